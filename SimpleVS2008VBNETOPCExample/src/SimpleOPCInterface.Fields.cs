/*
 * Declares the form's component container and its control fields, builds the controls in the
 * constructor through InitializeComponent, and releases the container when the form is disposed.
 * Most fields belong to ten rows numbered by the suffix 0 to 9. Each row has one control of each
 * of seven kinds: an active-state check box, item name, value, quality, value to write, a sync
 * read button and a write button. The remaining fields are single controls shared by the whole
 * form.
 */
using System;
using System.Windows.Forms;

namespace Simple_VS2008_VB_.NET_OPC_Example
{
    // The parts of the form that its designer file names but does not hold: the container,
    // the control fields, the constructor and Dispose.
    public partial class SimpleOPCInterface
    {
        /// <summary>
        /// Stays null unless something assigns a container; Dispose checks for that before
        /// releasing it.
        /// </summary>
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.Button AddOPCGroup;
        private System.Windows.Forms.ListBox AvailableOPCServerList;
        private System.Windows.Forms.Button DisconnectFromServer;
        private System.Windows.Forms.Button ExitExample;
        private System.Windows.Forms.GroupBox Frame1;
        private System.Windows.Forms.GroupBox Frame2;
        private System.Windows.Forms.CheckBox GroupActiveState;
        private System.Windows.Forms.TextBox GroupDeadBand;
        private System.Windows.Forms.TextBox GroupUpdateRate;
        private System.Windows.Forms.Label Label1;
        private System.Windows.Forms.Label Label4;
        private System.Windows.Forms.Label Label5;
        private System.Windows.Forms.Label Label6;
        private System.Windows.Forms.Label Label7;
        private System.Windows.Forms.Label Label8;
        private System.Windows.Forms.Label Label9;
        private System.Windows.Forms.Button ListOPCServers;
        private System.Windows.Forms.Button OPCAddItems;
        private System.Windows.Forms.GroupBox OPCGroupFrame;
        private System.Windows.Forms.TextBox OPCGroupName;
        private System.Windows.Forms.TextBox OPCNodeName;
        private System.Windows.Forms.Button OPCRemoveItems;
        private System.Windows.Forms.Button OPCServerConnect;
        private System.Windows.Forms.TextBox OPCServerName;
        private System.Windows.Forms.Button RemoveOPCGroup;
        private System.Windows.Forms.ToolTip ToolTip1;
        private System.Windows.Forms.Label lblOPCNodeName;
        /// <summary>
        /// The suffix picks the row, so _OPCItemActiveState_3 goes with _OPCItemName_3,
        /// _OPCItemValue_3 and every other field ending in _3; adding or removing a row means
        /// adding or removing one field in each of the seven groups.
        /// </summary>
        private System.Windows.Forms.CheckBox _OPCItemActiveState_0;
        private System.Windows.Forms.CheckBox _OPCItemActiveState_1;
        private System.Windows.Forms.CheckBox _OPCItemActiveState_2;
        private System.Windows.Forms.CheckBox _OPCItemActiveState_3;
        private System.Windows.Forms.CheckBox _OPCItemActiveState_4;
        private System.Windows.Forms.CheckBox _OPCItemActiveState_5;
        private System.Windows.Forms.CheckBox _OPCItemActiveState_6;
        private System.Windows.Forms.CheckBox _OPCItemActiveState_7;
        private System.Windows.Forms.CheckBox _OPCItemActiveState_8;
        private System.Windows.Forms.CheckBox _OPCItemActiveState_9;
        /// <summary>
        /// Item name boxes for rows 0 to 9, paired by suffix with the check boxes above.
        /// </summary>
        private System.Windows.Forms.TextBox _OPCItemName_0;
        private System.Windows.Forms.TextBox _OPCItemName_1;
        private System.Windows.Forms.TextBox _OPCItemName_2;
        private System.Windows.Forms.TextBox _OPCItemName_3;
        private System.Windows.Forms.TextBox _OPCItemName_4;
        private System.Windows.Forms.TextBox _OPCItemName_5;
        private System.Windows.Forms.TextBox _OPCItemName_6;
        private System.Windows.Forms.TextBox _OPCItemName_7;
        private System.Windows.Forms.TextBox _OPCItemName_8;
        private System.Windows.Forms.TextBox _OPCItemName_9;
        /// <summary>
        /// Quality boxes for rows 0 to 9.
        /// </summary>
        private System.Windows.Forms.TextBox _OPCItemQuality_0;
        private System.Windows.Forms.TextBox _OPCItemQuality_1;
        private System.Windows.Forms.TextBox _OPCItemQuality_2;
        private System.Windows.Forms.TextBox _OPCItemQuality_3;
        private System.Windows.Forms.TextBox _OPCItemQuality_4;
        private System.Windows.Forms.TextBox _OPCItemQuality_5;
        private System.Windows.Forms.TextBox _OPCItemQuality_6;
        private System.Windows.Forms.TextBox _OPCItemQuality_7;
        private System.Windows.Forms.TextBox _OPCItemQuality_8;
        private System.Windows.Forms.TextBox _OPCItemQuality_9;
        /// <summary>
        /// Sync read buttons, one per row; the suffix ties each one to the name and value boxes of
        /// the same number.
        /// </summary>
        private System.Windows.Forms.Button _OPCItemSyncReadButton_0;
        private System.Windows.Forms.Button _OPCItemSyncReadButton_1;
        private System.Windows.Forms.Button _OPCItemSyncReadButton_2;
        private System.Windows.Forms.Button _OPCItemSyncReadButton_3;
        private System.Windows.Forms.Button _OPCItemSyncReadButton_4;
        private System.Windows.Forms.Button _OPCItemSyncReadButton_5;
        private System.Windows.Forms.Button _OPCItemSyncReadButton_6;
        private System.Windows.Forms.Button _OPCItemSyncReadButton_7;
        private System.Windows.Forms.Button _OPCItemSyncReadButton_8;
        private System.Windows.Forms.Button _OPCItemSyncReadButton_9;
        /// <summary>
        /// Value-to-write boxes, read together with the write button of the same suffix.
        /// </summary>
        private System.Windows.Forms.TextBox _OPCItemValueToWrite_0;
        private System.Windows.Forms.TextBox _OPCItemValueToWrite_1;
        private System.Windows.Forms.TextBox _OPCItemValueToWrite_2;
        private System.Windows.Forms.TextBox _OPCItemValueToWrite_3;
        private System.Windows.Forms.TextBox _OPCItemValueToWrite_4;
        private System.Windows.Forms.TextBox _OPCItemValueToWrite_5;
        private System.Windows.Forms.TextBox _OPCItemValueToWrite_6;
        private System.Windows.Forms.TextBox _OPCItemValueToWrite_7;
        private System.Windows.Forms.TextBox _OPCItemValueToWrite_8;
        private System.Windows.Forms.TextBox _OPCItemValueToWrite_9;
        /// <summary>
        /// Value boxes for rows 0 to 9.
        /// </summary>
        private System.Windows.Forms.TextBox _OPCItemValue_0;
        private System.Windows.Forms.TextBox _OPCItemValue_1;
        private System.Windows.Forms.TextBox _OPCItemValue_2;
        private System.Windows.Forms.TextBox _OPCItemValue_3;
        private System.Windows.Forms.TextBox _OPCItemValue_4;
        private System.Windows.Forms.TextBox _OPCItemValue_5;
        private System.Windows.Forms.TextBox _OPCItemValue_6;
        private System.Windows.Forms.TextBox _OPCItemValue_7;
        private System.Windows.Forms.TextBox _OPCItemValue_8;
        private System.Windows.Forms.TextBox _OPCItemValue_9;
        /// <summary>
        /// Write buttons for rows 0 to 9.
        /// </summary>
        private System.Windows.Forms.Button _OPCItemWriteButton_0;
        private System.Windows.Forms.Button _OPCItemWriteButton_1;
        private System.Windows.Forms.Button _OPCItemWriteButton_2;
        private System.Windows.Forms.Button _OPCItemWriteButton_3;
        private System.Windows.Forms.Button _OPCItemWriteButton_4;
        private System.Windows.Forms.Button _OPCItemWriteButton_5;
        private System.Windows.Forms.Button _OPCItemWriteButton_6;
        private System.Windows.Forms.Button _OPCItemWriteButton_7;
        private System.Windows.Forms.Button _OPCItemWriteButton_8;
        private System.Windows.Forms.Button _OPCItemWriteButton_9;

        /// <summary>
        /// The control fields have no initializers in this part, so they stay null until
        /// InitializeComponent assigns them, and nothing may touch them before it returns.
        /// </summary>
        public SimpleOPCInterface()
        {
            InitializeComponent();
        }

        protected override void Dispose(bool disposing)
        {
            // Managed objects are released only when disposing is true; on the finalizer path
            // disposing is false and they must not be touched.
            if (disposing && components != null)
            {
                components.Dispose();
            }
            // Form's own Dispose releases the child controls and the window handle, so it runs on
            // both the disposing and the finalizer path.
            base.Dispose(disposing);
        }
    }
}
