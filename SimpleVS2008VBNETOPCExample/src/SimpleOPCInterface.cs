#region

using System.Windows.Forms;

#endregion

namespace Simple_VS2008_VB_.NET_OPC_Example
{
    public partial class SimpleOPCInterface : System.Windows.Forms.Form
    {
        #region Form Designer generated code

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.
        //Do not modify it using the code editor.

        [System.Diagnostics.DebuggerStepThrough]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this._OPCItemSyncReadButton_9 = new System.Windows.Forms.Button();
            this._OPCItemSyncReadButton_8 = new System.Windows.Forms.Button();
            this._OPCItemSyncReadButton_7 = new System.Windows.Forms.Button();
            this._OPCItemSyncReadButton_6 = new System.Windows.Forms.Button();
            this._OPCItemSyncReadButton_5 = new System.Windows.Forms.Button();
            this._OPCItemSyncReadButton_4 = new System.Windows.Forms.Button();
            this._OPCItemSyncReadButton_3 = new System.Windows.Forms.Button();
            this._OPCItemSyncReadButton_2 = new System.Windows.Forms.Button();
            this._OPCItemSyncReadButton_1 = new System.Windows.Forms.Button();
            this._OPCItemActiveState_9 = new System.Windows.Forms.CheckBox();
            this._OPCItemActiveState_8 = new System.Windows.Forms.CheckBox();
            this._OPCItemActiveState_7 = new System.Windows.Forms.CheckBox();
            this._OPCItemActiveState_6 = new System.Windows.Forms.CheckBox();
            this._OPCItemActiveState_5 = new System.Windows.Forms.CheckBox();
            this._OPCItemActiveState_4 = new System.Windows.Forms.CheckBox();
            this._OPCItemActiveState_3 = new System.Windows.Forms.CheckBox();
            this._OPCItemActiveState_2 = new System.Windows.Forms.CheckBox();
            this._OPCItemActiveState_1 = new System.Windows.Forms.CheckBox();
            this._OPCItemWriteButton_9 = new System.Windows.Forms.Button();
            this._OPCItemWriteButton_8 = new System.Windows.Forms.Button();
            this._OPCItemWriteButton_7 = new System.Windows.Forms.Button();
            this._OPCItemWriteButton_6 = new System.Windows.Forms.Button();
            this._OPCItemWriteButton_5 = new System.Windows.Forms.Button();
            this._OPCItemWriteButton_4 = new System.Windows.Forms.Button();
            this._OPCItemWriteButton_3 = new System.Windows.Forms.Button();
            this._OPCItemWriteButton_2 = new System.Windows.Forms.Button();
            this._OPCItemWriteButton_1 = new System.Windows.Forms.Button();
            this._OPCItemValueToWrite_9 = new System.Windows.Forms.TextBox();
            this._OPCItemValueToWrite_8 = new System.Windows.Forms.TextBox();
            this._OPCItemValueToWrite_7 = new System.Windows.Forms.TextBox();
            this._OPCItemValueToWrite_6 = new System.Windows.Forms.TextBox();
            this._OPCItemValueToWrite_5 = new System.Windows.Forms.TextBox();
            this._OPCItemValueToWrite_4 = new System.Windows.Forms.TextBox();
            this._OPCItemValueToWrite_3 = new System.Windows.Forms.TextBox();
            this._OPCItemValueToWrite_2 = new System.Windows.Forms.TextBox();
            this._OPCItemValueToWrite_1 = new System.Windows.Forms.TextBox();
            this._OPCItemQuality_9 = new System.Windows.Forms.TextBox();
            this._OPCItemQuality_8 = new System.Windows.Forms.TextBox();
            this._OPCItemQuality_7 = new System.Windows.Forms.TextBox();
            this._OPCItemQuality_6 = new System.Windows.Forms.TextBox();
            this._OPCItemQuality_5 = new System.Windows.Forms.TextBox();
            this._OPCItemQuality_4 = new System.Windows.Forms.TextBox();
            this._OPCItemQuality_3 = new System.Windows.Forms.TextBox();
            this._OPCItemQuality_2 = new System.Windows.Forms.TextBox();
            this._OPCItemQuality_1 = new System.Windows.Forms.TextBox();
            this._OPCItemValue_9 = new System.Windows.Forms.TextBox();
            this._OPCItemValue_8 = new System.Windows.Forms.TextBox();
            this._OPCItemValue_7 = new System.Windows.Forms.TextBox();
            this._OPCItemValue_6 = new System.Windows.Forms.TextBox();
            this._OPCItemValue_5 = new System.Windows.Forms.TextBox();
            this._OPCItemValue_4 = new System.Windows.Forms.TextBox();
            this._OPCItemValue_3 = new System.Windows.Forms.TextBox();
            this._OPCItemValue_2 = new System.Windows.Forms.TextBox();
            this._OPCItemValue_1 = new System.Windows.Forms.TextBox();
            this.OPCAddItems = new System.Windows.Forms.Button();
            this._OPCItemName_9 = new System.Windows.Forms.TextBox();
            this._OPCItemName_8 = new System.Windows.Forms.TextBox();
            this._OPCItemName_7 = new System.Windows.Forms.TextBox();
            this._OPCItemName_6 = new System.Windows.Forms.TextBox();
            this._OPCItemName_5 = new System.Windows.Forms.TextBox();
            this._OPCItemName_4 = new System.Windows.Forms.TextBox();
            this._OPCItemName_3 = new System.Windows.Forms.TextBox();
            this._OPCItemName_2 = new System.Windows.Forms.TextBox();
            this.ToolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this._OPCItemName_1 = new System.Windows.Forms.TextBox();
            this._OPCItemName_0 = new System.Windows.Forms.TextBox();
            this.OPCServerName = new System.Windows.Forms.TextBox();
            this.AvailableOPCServerList = new System.Windows.Forms.ListBox();
            this.ListOPCServers = new System.Windows.Forms.Button();
            this.OPCServerConnect = new System.Windows.Forms.Button();
            this.RemoveOPCGroup = new System.Windows.Forms.Button();
            this.AddOPCGroup = new System.Windows.Forms.Button();
            this.GroupActiveState = new System.Windows.Forms.CheckBox();
            this.GroupDeadBand = new System.Windows.Forms.TextBox();
            this.GroupUpdateRate = new System.Windows.Forms.TextBox();
            this.OPCGroupName = new System.Windows.Forms.TextBox();
            this.OPCNodeName = new System.Windows.Forms.TextBox();
            this.DisconnectFromServer = new System.Windows.Forms.Button();
            this.OPCRemoveItems = new System.Windows.Forms.Button();
            this._OPCItemSyncReadButton_0 = new System.Windows.Forms.Button();
            this._OPCItemActiveState_0 = new System.Windows.Forms.CheckBox();
            this._OPCItemWriteButton_0 = new System.Windows.Forms.Button();
            this._OPCItemValueToWrite_0 = new System.Windows.Forms.TextBox();
            this.OPCGroupFrame = new System.Windows.Forms.GroupBox();
            this.Label6 = new System.Windows.Forms.Label();
            this.Label5 = new System.Windows.Forms.Label();
            this.Label1 = new System.Windows.Forms.Label();
            this.ExitExample = new System.Windows.Forms.Button();
            this.Frame1 = new System.Windows.Forms.GroupBox();
            this.lblOPCNodeName = new System.Windows.Forms.Label();
            this.Frame2 = new System.Windows.Forms.GroupBox();
            this._OPCItemQuality_0 = new System.Windows.Forms.TextBox();
            this._OPCItemValue_0 = new System.Windows.Forms.TextBox();
            this.Label9 = new System.Windows.Forms.Label();
            this.Label8 = new System.Windows.Forms.Label();
            this.Label7 = new System.Windows.Forms.Label();
            this.Label4 = new System.Windows.Forms.Label();
            this.OPCGroupFrame.SuspendLayout();
            this.Frame1.SuspendLayout();
            this.Frame2.SuspendLayout();
            this.SuspendLayout();
            //
            //_OPCItemSyncReadButton_9
            //
            this._OPCItemSyncReadButton_9.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemSyncReadButton_9.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemSyncReadButton_9.Enabled = false;
            this._OPCItemSyncReadButton_9.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                         ((byte)(0)));
            this._OPCItemSyncReadButton_9.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemSyncReadButton_9.Location = new System.Drawing.Point(580, 483);
            this._OPCItemSyncReadButton_9.Name = "_OPCItemSyncReadButton_9";
            this._OPCItemSyncReadButton_9.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemSyncReadButton_9.Size = new System.Drawing.Size(72, 17);
            this._OPCItemSyncReadButton_9.TabIndex = 165;
            this._OPCItemSyncReadButton_9.Text = "Sync Read";
            this.ToolTip1.SetToolTip(this._OPCItemSyncReadButton_9,
                                     "Click here to perform a Synchronous read of this OPC Item");
            this._OPCItemSyncReadButton_9.UseVisualStyleBackColor = false;
            //
            //_OPCItemSyncReadButton_8
            //
            this._OPCItemSyncReadButton_8.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemSyncReadButton_8.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemSyncReadButton_8.Enabled = false;
            this._OPCItemSyncReadButton_8.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                         ((byte)(0)));
            this._OPCItemSyncReadButton_8.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemSyncReadButton_8.Location = new System.Drawing.Point(580, 459);
            this._OPCItemSyncReadButton_8.Name = "_OPCItemSyncReadButton_8";
            this._OPCItemSyncReadButton_8.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemSyncReadButton_8.Size = new System.Drawing.Size(72, 17);
            this._OPCItemSyncReadButton_8.TabIndex = 164;
            this._OPCItemSyncReadButton_8.Text = "Sync Read";
            this.ToolTip1.SetToolTip(this._OPCItemSyncReadButton_8,
                                     "Click here to perform a Synchronous read of this OPC Item");
            this._OPCItemSyncReadButton_8.UseVisualStyleBackColor = false;
            //
            //_OPCItemSyncReadButton_7
            //
            this._OPCItemSyncReadButton_7.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemSyncReadButton_7.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemSyncReadButton_7.Enabled = false;
            this._OPCItemSyncReadButton_7.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                         ((byte)(0)));
            this._OPCItemSyncReadButton_7.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemSyncReadButton_7.Location = new System.Drawing.Point(580, 435);
            this._OPCItemSyncReadButton_7.Name = "_OPCItemSyncReadButton_7";
            this._OPCItemSyncReadButton_7.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemSyncReadButton_7.Size = new System.Drawing.Size(72, 17);
            this._OPCItemSyncReadButton_7.TabIndex = 163;
            this._OPCItemSyncReadButton_7.Text = "Sync Read";
            this.ToolTip1.SetToolTip(this._OPCItemSyncReadButton_7,
                                     "Click here to perform a Synchronous read of this OPC Item");
            this._OPCItemSyncReadButton_7.UseVisualStyleBackColor = false;
            //
            //_OPCItemSyncReadButton_6
            //
            this._OPCItemSyncReadButton_6.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemSyncReadButton_6.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemSyncReadButton_6.Enabled = false;
            this._OPCItemSyncReadButton_6.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                         ((byte)(0)));
            this._OPCItemSyncReadButton_6.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemSyncReadButton_6.Location = new System.Drawing.Point(580, 411);
            this._OPCItemSyncReadButton_6.Name = "_OPCItemSyncReadButton_6";
            this._OPCItemSyncReadButton_6.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemSyncReadButton_6.Size = new System.Drawing.Size(72, 17);
            this._OPCItemSyncReadButton_6.TabIndex = 162;
            this._OPCItemSyncReadButton_6.Text = "Sync Read";
            this.ToolTip1.SetToolTip(this._OPCItemSyncReadButton_6,
                                     "Click here to perform a Synchronous read of this OPC Item");
            this._OPCItemSyncReadButton_6.UseVisualStyleBackColor = false;
            //
            //_OPCItemSyncReadButton_5
            //
            this._OPCItemSyncReadButton_5.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemSyncReadButton_5.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemSyncReadButton_5.Enabled = false;
            this._OPCItemSyncReadButton_5.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                         ((byte)(0)));
            this._OPCItemSyncReadButton_5.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemSyncReadButton_5.Location = new System.Drawing.Point(580, 387);
            this._OPCItemSyncReadButton_5.Name = "_OPCItemSyncReadButton_5";
            this._OPCItemSyncReadButton_5.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemSyncReadButton_5.Size = new System.Drawing.Size(72, 17);
            this._OPCItemSyncReadButton_5.TabIndex = 161;
            this._OPCItemSyncReadButton_5.Text = "Sync Read";
            this.ToolTip1.SetToolTip(this._OPCItemSyncReadButton_5,
                                     "Click here to perform a Synchronous read of this OPC Item");
            this._OPCItemSyncReadButton_5.UseVisualStyleBackColor = false;
            //
            //_OPCItemSyncReadButton_4
            //
            this._OPCItemSyncReadButton_4.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemSyncReadButton_4.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemSyncReadButton_4.Enabled = false;
            this._OPCItemSyncReadButton_4.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                         ((byte)(0)));
            this._OPCItemSyncReadButton_4.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemSyncReadButton_4.Location = new System.Drawing.Point(580, 363);
            this._OPCItemSyncReadButton_4.Name = "_OPCItemSyncReadButton_4";
            this._OPCItemSyncReadButton_4.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemSyncReadButton_4.Size = new System.Drawing.Size(72, 17);
            this._OPCItemSyncReadButton_4.TabIndex = 160;
            this._OPCItemSyncReadButton_4.Text = "Sync Read";
            this.ToolTip1.SetToolTip(this._OPCItemSyncReadButton_4,
                                     "Click here to perform a Synchronous read of this OPC Item");
            this._OPCItemSyncReadButton_4.UseVisualStyleBackColor = false;
            //
            //_OPCItemSyncReadButton_3
            //
            this._OPCItemSyncReadButton_3.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemSyncReadButton_3.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemSyncReadButton_3.Enabled = false;
            this._OPCItemSyncReadButton_3.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                         ((byte)(0)));
            this._OPCItemSyncReadButton_3.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemSyncReadButton_3.Location = new System.Drawing.Point(580, 339);
            this._OPCItemSyncReadButton_3.Name = "_OPCItemSyncReadButton_3";
            this._OPCItemSyncReadButton_3.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemSyncReadButton_3.Size = new System.Drawing.Size(72, 17);
            this._OPCItemSyncReadButton_3.TabIndex = 159;
            this._OPCItemSyncReadButton_3.Text = "Sync Read";
            this.ToolTip1.SetToolTip(this._OPCItemSyncReadButton_3,
                                     "Click here to perform a Synchronous read of this OPC Item");
            this._OPCItemSyncReadButton_3.UseVisualStyleBackColor = false;
            //
            //_OPCItemSyncReadButton_2
            //
            this._OPCItemSyncReadButton_2.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemSyncReadButton_2.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemSyncReadButton_2.Enabled = false;
            this._OPCItemSyncReadButton_2.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                         ((byte)(0)));
            this._OPCItemSyncReadButton_2.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemSyncReadButton_2.Location = new System.Drawing.Point(580, 315);
            this._OPCItemSyncReadButton_2.Name = "_OPCItemSyncReadButton_2";
            this._OPCItemSyncReadButton_2.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemSyncReadButton_2.Size = new System.Drawing.Size(72, 17);
            this._OPCItemSyncReadButton_2.TabIndex = 158;
            this._OPCItemSyncReadButton_2.Text = "Sync Read";
            this.ToolTip1.SetToolTip(this._OPCItemSyncReadButton_2,
                                     "Click here to perform a Synchronous read of this OPC Item");
            this._OPCItemSyncReadButton_2.UseVisualStyleBackColor = false;
            //
            //_OPCItemSyncReadButton_1
            //
            this._OPCItemSyncReadButton_1.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemSyncReadButton_1.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemSyncReadButton_1.Enabled = false;
            this._OPCItemSyncReadButton_1.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                         ((byte)(0)));
            this._OPCItemSyncReadButton_1.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemSyncReadButton_1.Location = new System.Drawing.Point(580, 291);
            this._OPCItemSyncReadButton_1.Name = "_OPCItemSyncReadButton_1";
            this._OPCItemSyncReadButton_1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemSyncReadButton_1.Size = new System.Drawing.Size(72, 17);
            this._OPCItemSyncReadButton_1.TabIndex = 157;
            this._OPCItemSyncReadButton_1.Text = "Sync Read";
            this.ToolTip1.SetToolTip(this._OPCItemSyncReadButton_1,
                                     "Click here to perform a Synchronous read of this OPC Item");
            this._OPCItemSyncReadButton_1.UseVisualStyleBackColor = false;
            //
            //_OPCItemActiveState_9
            //
            this._OPCItemActiveState_9.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemActiveState_9.CheckAlign = System.Drawing.ContentAlignment.MiddleRight;
            this._OPCItemActiveState_9.Checked = true;
            this._OPCItemActiveState_9.CheckState = System.Windows.Forms.CheckState.Checked;
            this._OPCItemActiveState_9.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemActiveState_9.Enabled = false;
            this._OPCItemActiveState_9.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemActiveState_9.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemActiveState_9.Location = new System.Drawing.Point(508, 483);
            this._OPCItemActiveState_9.Name = "_OPCItemActiveState_9";
            this._OPCItemActiveState_9.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemActiveState_9.Size = new System.Drawing.Size(57, 17);
            this._OPCItemActiveState_9.TabIndex = 156;
            this._OPCItemActiveState_9.Text = "Active";
            this.ToolTip1.SetToolTip(this._OPCItemActiveState_9,
                                     "Click here to change the active state of this item");
            this._OPCItemActiveState_9.UseVisualStyleBackColor = false;
            //
            //_OPCItemActiveState_8
            //
            this._OPCItemActiveState_8.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemActiveState_8.CheckAlign = System.Drawing.ContentAlignment.MiddleRight;
            this._OPCItemActiveState_8.Checked = true;
            this._OPCItemActiveState_8.CheckState = System.Windows.Forms.CheckState.Checked;
            this._OPCItemActiveState_8.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemActiveState_8.Enabled = false;
            this._OPCItemActiveState_8.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemActiveState_8.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemActiveState_8.Location = new System.Drawing.Point(508, 459);
            this._OPCItemActiveState_8.Name = "_OPCItemActiveState_8";
            this._OPCItemActiveState_8.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemActiveState_8.Size = new System.Drawing.Size(57, 17);
            this._OPCItemActiveState_8.TabIndex = 155;
            this._OPCItemActiveState_8.Text = "Active";
            this.ToolTip1.SetToolTip(this._OPCItemActiveState_8,
                                     "Click here to change the active state of this item");
            this._OPCItemActiveState_8.UseVisualStyleBackColor = false;
            //
            //_OPCItemActiveState_7
            //
            this._OPCItemActiveState_7.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemActiveState_7.CheckAlign = System.Drawing.ContentAlignment.MiddleRight;
            this._OPCItemActiveState_7.Checked = true;
            this._OPCItemActiveState_7.CheckState = System.Windows.Forms.CheckState.Checked;
            this._OPCItemActiveState_7.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemActiveState_7.Enabled = false;
            this._OPCItemActiveState_7.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemActiveState_7.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemActiveState_7.Location = new System.Drawing.Point(508, 435);
            this._OPCItemActiveState_7.Name = "_OPCItemActiveState_7";
            this._OPCItemActiveState_7.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemActiveState_7.Size = new System.Drawing.Size(57, 17);
            this._OPCItemActiveState_7.TabIndex = 154;
            this._OPCItemActiveState_7.Text = "Active";
            this.ToolTip1.SetToolTip(this._OPCItemActiveState_7,
                                     "Click here to change the active state of this item");
            this._OPCItemActiveState_7.UseVisualStyleBackColor = false;
            //
            //_OPCItemActiveState_6
            //
            this._OPCItemActiveState_6.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemActiveState_6.CheckAlign = System.Drawing.ContentAlignment.MiddleRight;
            this._OPCItemActiveState_6.Checked = true;
            this._OPCItemActiveState_6.CheckState = System.Windows.Forms.CheckState.Checked;
            this._OPCItemActiveState_6.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemActiveState_6.Enabled = false;
            this._OPCItemActiveState_6.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemActiveState_6.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemActiveState_6.Location = new System.Drawing.Point(508, 411);
            this._OPCItemActiveState_6.Name = "_OPCItemActiveState_6";
            this._OPCItemActiveState_6.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemActiveState_6.Size = new System.Drawing.Size(57, 17);
            this._OPCItemActiveState_6.TabIndex = 153;
            this._OPCItemActiveState_6.Text = "Active";
            this.ToolTip1.SetToolTip(this._OPCItemActiveState_6,
                                     "Click here to change the active state of this item");
            this._OPCItemActiveState_6.UseVisualStyleBackColor = false;
            //
            //_OPCItemActiveState_5
            //
            this._OPCItemActiveState_5.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemActiveState_5.CheckAlign = System.Drawing.ContentAlignment.MiddleRight;
            this._OPCItemActiveState_5.Checked = true;
            this._OPCItemActiveState_5.CheckState = System.Windows.Forms.CheckState.Checked;
            this._OPCItemActiveState_5.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemActiveState_5.Enabled = false;
            this._OPCItemActiveState_5.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemActiveState_5.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemActiveState_5.Location = new System.Drawing.Point(508, 387);
            this._OPCItemActiveState_5.Name = "_OPCItemActiveState_5";
            this._OPCItemActiveState_5.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemActiveState_5.Size = new System.Drawing.Size(57, 17);
            this._OPCItemActiveState_5.TabIndex = 152;
            this._OPCItemActiveState_5.Text = "Active";
            this.ToolTip1.SetToolTip(this._OPCItemActiveState_5,
                                     "Click here to change the active state of this item");
            this._OPCItemActiveState_5.UseVisualStyleBackColor = false;
            //
            //_OPCItemActiveState_4
            //
            this._OPCItemActiveState_4.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemActiveState_4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight;
            this._OPCItemActiveState_4.Checked = true;
            this._OPCItemActiveState_4.CheckState = System.Windows.Forms.CheckState.Checked;
            this._OPCItemActiveState_4.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemActiveState_4.Enabled = false;
            this._OPCItemActiveState_4.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemActiveState_4.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemActiveState_4.Location = new System.Drawing.Point(508, 363);
            this._OPCItemActiveState_4.Name = "_OPCItemActiveState_4";
            this._OPCItemActiveState_4.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemActiveState_4.Size = new System.Drawing.Size(57, 17);
            this._OPCItemActiveState_4.TabIndex = 151;
            this._OPCItemActiveState_4.Text = "Active";
            this.ToolTip1.SetToolTip(this._OPCItemActiveState_4,
                                     "Click here to change the active state of this item");
            this._OPCItemActiveState_4.UseVisualStyleBackColor = false;
            //
            //_OPCItemActiveState_3
            //
            this._OPCItemActiveState_3.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemActiveState_3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight;
            this._OPCItemActiveState_3.Checked = true;
            this._OPCItemActiveState_3.CheckState = System.Windows.Forms.CheckState.Checked;
            this._OPCItemActiveState_3.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemActiveState_3.Enabled = false;
            this._OPCItemActiveState_3.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemActiveState_3.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemActiveState_3.Location = new System.Drawing.Point(508, 339);
            this._OPCItemActiveState_3.Name = "_OPCItemActiveState_3";
            this._OPCItemActiveState_3.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemActiveState_3.Size = new System.Drawing.Size(57, 17);
            this._OPCItemActiveState_3.TabIndex = 150;
            this._OPCItemActiveState_3.Text = "Active";
            this.ToolTip1.SetToolTip(this._OPCItemActiveState_3,
                                     "Click here to change the active state of this item");
            this._OPCItemActiveState_3.UseVisualStyleBackColor = false;
            //
            //_OPCItemActiveState_2
            //
            this._OPCItemActiveState_2.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemActiveState_2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight;
            this._OPCItemActiveState_2.Checked = true;
            this._OPCItemActiveState_2.CheckState = System.Windows.Forms.CheckState.Checked;
            this._OPCItemActiveState_2.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemActiveState_2.Enabled = false;
            this._OPCItemActiveState_2.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemActiveState_2.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemActiveState_2.Location = new System.Drawing.Point(508, 315);
            this._OPCItemActiveState_2.Name = "_OPCItemActiveState_2";
            this._OPCItemActiveState_2.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemActiveState_2.Size = new System.Drawing.Size(57, 17);
            this._OPCItemActiveState_2.TabIndex = 149;
            this._OPCItemActiveState_2.Text = "Active";
            this.ToolTip1.SetToolTip(this._OPCItemActiveState_2,
                                     "Click here to change the active state of this item");
            this._OPCItemActiveState_2.UseVisualStyleBackColor = false;
            //
            //_OPCItemActiveState_1
            //
            this._OPCItemActiveState_1.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemActiveState_1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight;
            this._OPCItemActiveState_1.Checked = true;
            this._OPCItemActiveState_1.CheckState = System.Windows.Forms.CheckState.Checked;
            this._OPCItemActiveState_1.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemActiveState_1.Enabled = false;
            this._OPCItemActiveState_1.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemActiveState_1.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemActiveState_1.Location = new System.Drawing.Point(508, 291);
            this._OPCItemActiveState_1.Name = "_OPCItemActiveState_1";
            this._OPCItemActiveState_1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemActiveState_1.Size = new System.Drawing.Size(57, 17);
            this._OPCItemActiveState_1.TabIndex = 148;
            this._OPCItemActiveState_1.Text = "Active";
            this.ToolTip1.SetToolTip(this._OPCItemActiveState_1,
                                     "Click here to change the active state of this item");
            this._OPCItemActiveState_1.UseVisualStyleBackColor = false;
            //
            //_OPCItemWriteButton_9
            //
            this._OPCItemWriteButton_9.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemWriteButton_9.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemWriteButton_9.Enabled = false;
            this._OPCItemWriteButton_9.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemWriteButton_9.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemWriteButton_9.Location = new System.Drawing.Point(428, 483);
            this._OPCItemWriteButton_9.Name = "_OPCItemWriteButton_9";
            this._OPCItemWriteButton_9.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemWriteButton_9.Size = new System.Drawing.Size(72, 17);
            this._OPCItemWriteButton_9.TabIndex = 147;
            this._OPCItemWriteButton_9.Text = "Write Value";
            this.ToolTip1.SetToolTip(this._OPCItemWriteButton_9,
                                     "Click here to send the value entered in the \'Value to Write\' field");
            this._OPCItemWriteButton_9.UseVisualStyleBackColor = false;
            //
            //_OPCItemWriteButton_8
            //
            this._OPCItemWriteButton_8.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemWriteButton_8.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemWriteButton_8.Enabled = false;
            this._OPCItemWriteButton_8.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemWriteButton_8.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemWriteButton_8.Location = new System.Drawing.Point(428, 459);
            this._OPCItemWriteButton_8.Name = "_OPCItemWriteButton_8";
            this._OPCItemWriteButton_8.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemWriteButton_8.Size = new System.Drawing.Size(72, 17);
            this._OPCItemWriteButton_8.TabIndex = 146;
            this._OPCItemWriteButton_8.Text = "Write Value";
            this.ToolTip1.SetToolTip(this._OPCItemWriteButton_8,
                                     "Click here to send the value entered in the \'Value to Write\' field");
            this._OPCItemWriteButton_8.UseVisualStyleBackColor = false;
            //
            //_OPCItemWriteButton_7
            //
            this._OPCItemWriteButton_7.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemWriteButton_7.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemWriteButton_7.Enabled = false;
            this._OPCItemWriteButton_7.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemWriteButton_7.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemWriteButton_7.Location = new System.Drawing.Point(428, 435);
            this._OPCItemWriteButton_7.Name = "_OPCItemWriteButton_7";
            this._OPCItemWriteButton_7.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemWriteButton_7.Size = new System.Drawing.Size(72, 17);
            this._OPCItemWriteButton_7.TabIndex = 145;
            this._OPCItemWriteButton_7.Text = "Write Value";
            this.ToolTip1.SetToolTip(this._OPCItemWriteButton_7,
                                     "Click here to send the value entered in the \'Value to Write\' field");
            this._OPCItemWriteButton_7.UseVisualStyleBackColor = false;
            //
            //_OPCItemWriteButton_6
            //
            this._OPCItemWriteButton_6.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemWriteButton_6.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemWriteButton_6.Enabled = false;
            this._OPCItemWriteButton_6.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemWriteButton_6.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemWriteButton_6.Location = new System.Drawing.Point(428, 411);
            this._OPCItemWriteButton_6.Name = "_OPCItemWriteButton_6";
            this._OPCItemWriteButton_6.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemWriteButton_6.Size = new System.Drawing.Size(72, 17);
            this._OPCItemWriteButton_6.TabIndex = 144;
            this._OPCItemWriteButton_6.Text = "Write Value";
            this.ToolTip1.SetToolTip(this._OPCItemWriteButton_6,
                                     "Click here to send the value entered in the \'Value to Write\' field");
            this._OPCItemWriteButton_6.UseVisualStyleBackColor = false;
            //
            //_OPCItemWriteButton_5
            //
            this._OPCItemWriteButton_5.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemWriteButton_5.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemWriteButton_5.Enabled = false;
            this._OPCItemWriteButton_5.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemWriteButton_5.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemWriteButton_5.Location = new System.Drawing.Point(428, 387);
            this._OPCItemWriteButton_5.Name = "_OPCItemWriteButton_5";
            this._OPCItemWriteButton_5.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemWriteButton_5.Size = new System.Drawing.Size(72, 17);
            this._OPCItemWriteButton_5.TabIndex = 143;
            this._OPCItemWriteButton_5.Text = "Write Value";
            this.ToolTip1.SetToolTip(this._OPCItemWriteButton_5,
                                     "Click here to send the value entered in the \'Value to Write\' field");
            this._OPCItemWriteButton_5.UseVisualStyleBackColor = false;
            //
            //_OPCItemWriteButton_4
            //
            this._OPCItemWriteButton_4.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemWriteButton_4.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemWriteButton_4.Enabled = false;
            this._OPCItemWriteButton_4.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemWriteButton_4.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemWriteButton_4.Location = new System.Drawing.Point(428, 363);
            this._OPCItemWriteButton_4.Name = "_OPCItemWriteButton_4";
            this._OPCItemWriteButton_4.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemWriteButton_4.Size = new System.Drawing.Size(72, 17);
            this._OPCItemWriteButton_4.TabIndex = 142;
            this._OPCItemWriteButton_4.Text = "Write Value";
            this.ToolTip1.SetToolTip(this._OPCItemWriteButton_4,
                                     "Click here to send the value entered in the \'Value to Write\' field");
            this._OPCItemWriteButton_4.UseVisualStyleBackColor = false;
            //
            //_OPCItemWriteButton_3
            //
            this._OPCItemWriteButton_3.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemWriteButton_3.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemWriteButton_3.Enabled = false;
            this._OPCItemWriteButton_3.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemWriteButton_3.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemWriteButton_3.Location = new System.Drawing.Point(428, 339);
            this._OPCItemWriteButton_3.Name = "_OPCItemWriteButton_3";
            this._OPCItemWriteButton_3.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemWriteButton_3.Size = new System.Drawing.Size(72, 17);
            this._OPCItemWriteButton_3.TabIndex = 141;
            this._OPCItemWriteButton_3.Text = "Write Value";
            this.ToolTip1.SetToolTip(this._OPCItemWriteButton_3,
                                     "Click here to send the value entered in the \'Value to Write\' field");
            this._OPCItemWriteButton_3.UseVisualStyleBackColor = false;
            //
            //_OPCItemWriteButton_2
            //
            this._OPCItemWriteButton_2.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemWriteButton_2.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemWriteButton_2.Enabled = false;
            this._OPCItemWriteButton_2.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemWriteButton_2.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemWriteButton_2.Location = new System.Drawing.Point(428, 315);
            this._OPCItemWriteButton_2.Name = "_OPCItemWriteButton_2";
            this._OPCItemWriteButton_2.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemWriteButton_2.Size = new System.Drawing.Size(72, 17);
            this._OPCItemWriteButton_2.TabIndex = 140;
            this._OPCItemWriteButton_2.Text = "Write Value";
            this.ToolTip1.SetToolTip(this._OPCItemWriteButton_2,
                                     "Click here to send the value entered in the \'Value to Write\' field");
            this._OPCItemWriteButton_2.UseVisualStyleBackColor = false;
            //
            //_OPCItemWriteButton_1
            //
            this._OPCItemWriteButton_1.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemWriteButton_1.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemWriteButton_1.Enabled = false;
            this._OPCItemWriteButton_1.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemWriteButton_1.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemWriteButton_1.Location = new System.Drawing.Point(428, 291);
            this._OPCItemWriteButton_1.Name = "_OPCItemWriteButton_1";
            this._OPCItemWriteButton_1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemWriteButton_1.Size = new System.Drawing.Size(72, 17);
            this._OPCItemWriteButton_1.TabIndex = 139;
            this._OPCItemWriteButton_1.Text = "Write Value";
            this.ToolTip1.SetToolTip(this._OPCItemWriteButton_1,
                                     "Click here to send the value entered in the \'Value to Write\' field using a Synchronous Write");
            this._OPCItemWriteButton_1.UseVisualStyleBackColor = false;
            //
            //_OPCItemValueToWrite_9
            //
            this._OPCItemValueToWrite_9.AcceptsReturn = true;
            this._OPCItemValueToWrite_9.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValueToWrite_9.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValueToWrite_9.Enabled = false;
            this._OPCItemValueToWrite_9.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                       ((byte)(0)));
            this._OPCItemValueToWrite_9.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValueToWrite_9.Location = new System.Drawing.Point(316, 483);
            this._OPCItemValueToWrite_9.MaxLength = 0;
            this._OPCItemValueToWrite_9.Name = "_OPCItemValueToWrite_9";
            this._OPCItemValueToWrite_9.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValueToWrite_9.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValueToWrite_9.TabIndex = 138;
            this._OPCItemValueToWrite_9.Text = "0";
            this.ToolTip1.SetToolTip(this._OPCItemValueToWrite_9,
                                     "Enter the value to written here then click the \'Write Value\' button");
            //
            //_OPCItemValueToWrite_8
            //
            this._OPCItemValueToWrite_8.AcceptsReturn = true;
            this._OPCItemValueToWrite_8.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValueToWrite_8.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValueToWrite_8.Enabled = false;
            this._OPCItemValueToWrite_8.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                       ((byte)(0)));
            this._OPCItemValueToWrite_8.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValueToWrite_8.Location = new System.Drawing.Point(316, 459);
            this._OPCItemValueToWrite_8.MaxLength = 0;
            this._OPCItemValueToWrite_8.Name = "_OPCItemValueToWrite_8";
            this._OPCItemValueToWrite_8.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValueToWrite_8.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValueToWrite_8.TabIndex = 137;
            this._OPCItemValueToWrite_8.Text = "0";
            this.ToolTip1.SetToolTip(this._OPCItemValueToWrite_8,
                                     "Enter the value to written here then click the \'Write Value\' button");
            //
            //_OPCItemValueToWrite_7
            //
            this._OPCItemValueToWrite_7.AcceptsReturn = true;
            this._OPCItemValueToWrite_7.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValueToWrite_7.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValueToWrite_7.Enabled = false;
            this._OPCItemValueToWrite_7.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                       ((byte)(0)));
            this._OPCItemValueToWrite_7.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValueToWrite_7.Location = new System.Drawing.Point(316, 435);
            this._OPCItemValueToWrite_7.MaxLength = 0;
            this._OPCItemValueToWrite_7.Name = "_OPCItemValueToWrite_7";
            this._OPCItemValueToWrite_7.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValueToWrite_7.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValueToWrite_7.TabIndex = 136;
            this._OPCItemValueToWrite_7.Text = "0";
            this.ToolTip1.SetToolTip(this._OPCItemValueToWrite_7,
                                     "Enter the value to written here then click the \'Write Value\' button");
            //
            //_OPCItemValueToWrite_6
            //
            this._OPCItemValueToWrite_6.AcceptsReturn = true;
            this._OPCItemValueToWrite_6.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValueToWrite_6.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValueToWrite_6.Enabled = false;
            this._OPCItemValueToWrite_6.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                       ((byte)(0)));
            this._OPCItemValueToWrite_6.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValueToWrite_6.Location = new System.Drawing.Point(316, 411);
            this._OPCItemValueToWrite_6.MaxLength = 0;
            this._OPCItemValueToWrite_6.Name = "_OPCItemValueToWrite_6";
            this._OPCItemValueToWrite_6.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValueToWrite_6.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValueToWrite_6.TabIndex = 135;
            this._OPCItemValueToWrite_6.Text = "0";
            this.ToolTip1.SetToolTip(this._OPCItemValueToWrite_6,
                                     "Enter the value to written here then click the \'Write Value\' button");
            //
            //_OPCItemValueToWrite_5
            //
            this._OPCItemValueToWrite_5.AcceptsReturn = true;
            this._OPCItemValueToWrite_5.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValueToWrite_5.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValueToWrite_5.Enabled = false;
            this._OPCItemValueToWrite_5.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                       ((byte)(0)));
            this._OPCItemValueToWrite_5.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValueToWrite_5.Location = new System.Drawing.Point(316, 387);
            this._OPCItemValueToWrite_5.MaxLength = 0;
            this._OPCItemValueToWrite_5.Name = "_OPCItemValueToWrite_5";
            this._OPCItemValueToWrite_5.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValueToWrite_5.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValueToWrite_5.TabIndex = 134;
            this._OPCItemValueToWrite_5.Text = "0";
            this.ToolTip1.SetToolTip(this._OPCItemValueToWrite_5,
                                     "Enter the value to written here then click the \'Write Value\' button");
            //
            //_OPCItemValueToWrite_4
            //
            this._OPCItemValueToWrite_4.AcceptsReturn = true;
            this._OPCItemValueToWrite_4.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValueToWrite_4.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValueToWrite_4.Enabled = false;
            this._OPCItemValueToWrite_4.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                       ((byte)(0)));
            this._OPCItemValueToWrite_4.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValueToWrite_4.Location = new System.Drawing.Point(316, 363);
            this._OPCItemValueToWrite_4.MaxLength = 0;
            this._OPCItemValueToWrite_4.Name = "_OPCItemValueToWrite_4";
            this._OPCItemValueToWrite_4.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValueToWrite_4.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValueToWrite_4.TabIndex = 133;
            this._OPCItemValueToWrite_4.Text = "0";
            this.ToolTip1.SetToolTip(this._OPCItemValueToWrite_4,
                                     "Enter the value to written here then click the \'Write Value\' button");
            //
            //_OPCItemValueToWrite_3
            //
            this._OPCItemValueToWrite_3.AcceptsReturn = true;
            this._OPCItemValueToWrite_3.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValueToWrite_3.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValueToWrite_3.Enabled = false;
            this._OPCItemValueToWrite_3.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                       ((byte)(0)));
            this._OPCItemValueToWrite_3.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValueToWrite_3.Location = new System.Drawing.Point(316, 339);
            this._OPCItemValueToWrite_3.MaxLength = 0;
            this._OPCItemValueToWrite_3.Name = "_OPCItemValueToWrite_3";
            this._OPCItemValueToWrite_3.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValueToWrite_3.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValueToWrite_3.TabIndex = 132;
            this._OPCItemValueToWrite_3.Text = "0";
            this.ToolTip1.SetToolTip(this._OPCItemValueToWrite_3,
                                     "Enter the value to written here then click the \'Write Value\' button");
            //
            //_OPCItemValueToWrite_2
            //
            this._OPCItemValueToWrite_2.AcceptsReturn = true;
            this._OPCItemValueToWrite_2.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValueToWrite_2.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValueToWrite_2.Enabled = false;
            this._OPCItemValueToWrite_2.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                       ((byte)(0)));
            this._OPCItemValueToWrite_2.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValueToWrite_2.Location = new System.Drawing.Point(316, 315);
            this._OPCItemValueToWrite_2.MaxLength = 0;
            this._OPCItemValueToWrite_2.Name = "_OPCItemValueToWrite_2";
            this._OPCItemValueToWrite_2.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValueToWrite_2.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValueToWrite_2.TabIndex = 131;
            this._OPCItemValueToWrite_2.Text = "0";
            this.ToolTip1.SetToolTip(this._OPCItemValueToWrite_2,
                                     "Enter the value to written here then click the \'Write Value\' button");
            //
            //_OPCItemValueToWrite_1
            //
            this._OPCItemValueToWrite_1.AcceptsReturn = true;
            this._OPCItemValueToWrite_1.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValueToWrite_1.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValueToWrite_1.Enabled = false;
            this._OPCItemValueToWrite_1.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                       ((byte)(0)));
            this._OPCItemValueToWrite_1.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValueToWrite_1.Location = new System.Drawing.Point(316, 291);
            this._OPCItemValueToWrite_1.MaxLength = 0;
            this._OPCItemValueToWrite_1.Name = "_OPCItemValueToWrite_1";
            this._OPCItemValueToWrite_1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValueToWrite_1.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValueToWrite_1.TabIndex = 130;
            this._OPCItemValueToWrite_1.Text = "0";
            this.ToolTip1.SetToolTip(this._OPCItemValueToWrite_1,
                                     "Enter the value to written here then click the \'Write Value\' button");
            //
            //_OPCItemQuality_9
            //
            this._OPCItemQuality_9.AcceptsReturn = true;
            this._OPCItemQuality_9.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemQuality_9.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemQuality_9.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                  ((byte)(0)));
            this._OPCItemQuality_9.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemQuality_9.Location = new System.Drawing.Point(660, 483);
            this._OPCItemQuality_9.MaxLength = 0;
            this._OPCItemQuality_9.Name = "_OPCItemQuality_9";
            this._OPCItemQuality_9.ReadOnly = true;
            this._OPCItemQuality_9.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemQuality_9.Size = new System.Drawing.Size(57, 19);
            this._OPCItemQuality_9.TabIndex = 129;
            //
            //_OPCItemQuality_8
            //
            this._OPCItemQuality_8.AcceptsReturn = true;
            this._OPCItemQuality_8.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemQuality_8.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemQuality_8.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                  ((byte)(0)));
            this._OPCItemQuality_8.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemQuality_8.Location = new System.Drawing.Point(660, 459);
            this._OPCItemQuality_8.MaxLength = 0;
            this._OPCItemQuality_8.Name = "_OPCItemQuality_8";
            this._OPCItemQuality_8.ReadOnly = true;
            this._OPCItemQuality_8.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemQuality_8.Size = new System.Drawing.Size(57, 19);
            this._OPCItemQuality_8.TabIndex = 128;
            //
            //_OPCItemQuality_7
            //
            this._OPCItemQuality_7.AcceptsReturn = true;
            this._OPCItemQuality_7.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemQuality_7.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemQuality_7.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                  ((byte)(0)));
            this._OPCItemQuality_7.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemQuality_7.Location = new System.Drawing.Point(660, 435);
            this._OPCItemQuality_7.MaxLength = 0;
            this._OPCItemQuality_7.Name = "_OPCItemQuality_7";
            this._OPCItemQuality_7.ReadOnly = true;
            this._OPCItemQuality_7.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemQuality_7.Size = new System.Drawing.Size(57, 19);
            this._OPCItemQuality_7.TabIndex = 127;
            //
            //_OPCItemQuality_6
            //
            this._OPCItemQuality_6.AcceptsReturn = true;
            this._OPCItemQuality_6.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemQuality_6.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemQuality_6.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                  ((byte)(0)));
            this._OPCItemQuality_6.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemQuality_6.Location = new System.Drawing.Point(660, 411);
            this._OPCItemQuality_6.MaxLength = 0;
            this._OPCItemQuality_6.Name = "_OPCItemQuality_6";
            this._OPCItemQuality_6.ReadOnly = true;
            this._OPCItemQuality_6.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemQuality_6.Size = new System.Drawing.Size(57, 19);
            this._OPCItemQuality_6.TabIndex = 126;
            //
            //_OPCItemQuality_5
            //
            this._OPCItemQuality_5.AcceptsReturn = true;
            this._OPCItemQuality_5.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemQuality_5.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemQuality_5.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                  ((byte)(0)));
            this._OPCItemQuality_5.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemQuality_5.Location = new System.Drawing.Point(660, 387);
            this._OPCItemQuality_5.MaxLength = 0;
            this._OPCItemQuality_5.Name = "_OPCItemQuality_5";
            this._OPCItemQuality_5.ReadOnly = true;
            this._OPCItemQuality_5.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemQuality_5.Size = new System.Drawing.Size(57, 19);
            this._OPCItemQuality_5.TabIndex = 125;
            //
            //_OPCItemQuality_4
            //
            this._OPCItemQuality_4.AcceptsReturn = true;
            this._OPCItemQuality_4.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemQuality_4.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemQuality_4.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                  ((byte)(0)));
            this._OPCItemQuality_4.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemQuality_4.Location = new System.Drawing.Point(660, 363);
            this._OPCItemQuality_4.MaxLength = 0;
            this._OPCItemQuality_4.Name = "_OPCItemQuality_4";
            this._OPCItemQuality_4.ReadOnly = true;
            this._OPCItemQuality_4.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemQuality_4.Size = new System.Drawing.Size(57, 19);
            this._OPCItemQuality_4.TabIndex = 124;
            //
            //_OPCItemQuality_3
            //
            this._OPCItemQuality_3.AcceptsReturn = true;
            this._OPCItemQuality_3.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemQuality_3.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemQuality_3.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                  ((byte)(0)));
            this._OPCItemQuality_3.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemQuality_3.Location = new System.Drawing.Point(660, 339);
            this._OPCItemQuality_3.MaxLength = 0;
            this._OPCItemQuality_3.Name = "_OPCItemQuality_3";
            this._OPCItemQuality_3.ReadOnly = true;
            this._OPCItemQuality_3.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemQuality_3.Size = new System.Drawing.Size(57, 19);
            this._OPCItemQuality_3.TabIndex = 123;
            //
            //_OPCItemQuality_2
            //
            this._OPCItemQuality_2.AcceptsReturn = true;
            this._OPCItemQuality_2.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemQuality_2.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemQuality_2.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                  ((byte)(0)));
            this._OPCItemQuality_2.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemQuality_2.Location = new System.Drawing.Point(660, 315);
            this._OPCItemQuality_2.MaxLength = 0;
            this._OPCItemQuality_2.Name = "_OPCItemQuality_2";
            this._OPCItemQuality_2.ReadOnly = true;
            this._OPCItemQuality_2.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemQuality_2.Size = new System.Drawing.Size(57, 19);
            this._OPCItemQuality_2.TabIndex = 122;
            //
            //_OPCItemQuality_1
            //
            this._OPCItemQuality_1.AcceptsReturn = true;
            this._OPCItemQuality_1.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemQuality_1.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemQuality_1.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                  ((byte)(0)));
            this._OPCItemQuality_1.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemQuality_1.Location = new System.Drawing.Point(660, 291);
            this._OPCItemQuality_1.MaxLength = 0;
            this._OPCItemQuality_1.Name = "_OPCItemQuality_1";
            this._OPCItemQuality_1.ReadOnly = true;
            this._OPCItemQuality_1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemQuality_1.Size = new System.Drawing.Size(57, 19);
            this._OPCItemQuality_1.TabIndex = 121;
            //
            //_OPCItemValue_9
            //
            this._OPCItemValue_9.AcceptsReturn = true;
            this._OPCItemValue_9.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValue_9.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValue_9.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                ((byte)(0)));
            this._OPCItemValue_9.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValue_9.Location = new System.Drawing.Point(212, 483);
            this._OPCItemValue_9.MaxLength = 0;
            this._OPCItemValue_9.Name = "_OPCItemValue_9";
            this._OPCItemValue_9.ReadOnly = true;
            this._OPCItemValue_9.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValue_9.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValue_9.TabIndex = 120;
            //
            //_OPCItemValue_8
            //
            this._OPCItemValue_8.AcceptsReturn = true;
            this._OPCItemValue_8.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValue_8.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValue_8.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                ((byte)(0)));
            this._OPCItemValue_8.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValue_8.Location = new System.Drawing.Point(212, 459);
            this._OPCItemValue_8.MaxLength = 0;
            this._OPCItemValue_8.Name = "_OPCItemValue_8";
            this._OPCItemValue_8.ReadOnly = true;
            this._OPCItemValue_8.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValue_8.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValue_8.TabIndex = 119;
            //
            //_OPCItemValue_7
            //
            this._OPCItemValue_7.AcceptsReturn = true;
            this._OPCItemValue_7.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValue_7.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValue_7.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                ((byte)(0)));
            this._OPCItemValue_7.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValue_7.Location = new System.Drawing.Point(212, 435);
            this._OPCItemValue_7.MaxLength = 0;
            this._OPCItemValue_7.Name = "_OPCItemValue_7";
            this._OPCItemValue_7.ReadOnly = true;
            this._OPCItemValue_7.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValue_7.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValue_7.TabIndex = 118;
            //
            //_OPCItemValue_6
            //
            this._OPCItemValue_6.AcceptsReturn = true;
            this._OPCItemValue_6.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValue_6.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValue_6.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                ((byte)(0)));
            this._OPCItemValue_6.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValue_6.Location = new System.Drawing.Point(212, 411);
            this._OPCItemValue_6.MaxLength = 0;
            this._OPCItemValue_6.Name = "_OPCItemValue_6";
            this._OPCItemValue_6.ReadOnly = true;
            this._OPCItemValue_6.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValue_6.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValue_6.TabIndex = 117;
            //
            //_OPCItemValue_5
            //
            this._OPCItemValue_5.AcceptsReturn = true;
            this._OPCItemValue_5.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValue_5.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValue_5.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                ((byte)(0)));
            this._OPCItemValue_5.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValue_5.Location = new System.Drawing.Point(212, 387);
            this._OPCItemValue_5.MaxLength = 0;
            this._OPCItemValue_5.Name = "_OPCItemValue_5";
            this._OPCItemValue_5.ReadOnly = true;
            this._OPCItemValue_5.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValue_5.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValue_5.TabIndex = 116;
            //
            //_OPCItemValue_4
            //
            this._OPCItemValue_4.AcceptsReturn = true;
            this._OPCItemValue_4.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValue_4.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValue_4.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                ((byte)(0)));
            this._OPCItemValue_4.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValue_4.Location = new System.Drawing.Point(212, 363);
            this._OPCItemValue_4.MaxLength = 0;
            this._OPCItemValue_4.Name = "_OPCItemValue_4";
            this._OPCItemValue_4.ReadOnly = true;
            this._OPCItemValue_4.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValue_4.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValue_4.TabIndex = 115;
            //
            //_OPCItemValue_3
            //
            this._OPCItemValue_3.AcceptsReturn = true;
            this._OPCItemValue_3.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValue_3.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValue_3.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                ((byte)(0)));
            this._OPCItemValue_3.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValue_3.Location = new System.Drawing.Point(212, 339);
            this._OPCItemValue_3.MaxLength = 0;
            this._OPCItemValue_3.Name = "_OPCItemValue_3";
            this._OPCItemValue_3.ReadOnly = true;
            this._OPCItemValue_3.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValue_3.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValue_3.TabIndex = 114;
            //
            //_OPCItemValue_2
            //
            this._OPCItemValue_2.AcceptsReturn = true;
            this._OPCItemValue_2.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValue_2.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValue_2.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                ((byte)(0)));
            this._OPCItemValue_2.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValue_2.Location = new System.Drawing.Point(212, 315);
            this._OPCItemValue_2.MaxLength = 0;
            this._OPCItemValue_2.Name = "_OPCItemValue_2";
            this._OPCItemValue_2.ReadOnly = true;
            this._OPCItemValue_2.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValue_2.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValue_2.TabIndex = 113;
            //
            //_OPCItemValue_1
            //
            this._OPCItemValue_1.AcceptsReturn = true;
            this._OPCItemValue_1.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValue_1.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValue_1.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                ((byte)(0)));
            this._OPCItemValue_1.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValue_1.Location = new System.Drawing.Point(212, 291);
            this._OPCItemValue_1.MaxLength = 0;
            this._OPCItemValue_1.Name = "_OPCItemValue_1";
            this._OPCItemValue_1.ReadOnly = true;
            this._OPCItemValue_1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValue_1.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValue_1.TabIndex = 112;
            //
            //OPCAddItems
            //
            this.OPCAddItems.BackColor = System.Drawing.SystemColors.Control;
            this.OPCAddItems.Cursor = System.Windows.Forms.Cursors.Default;
            this.OPCAddItems.Enabled = false;
            this.OPCAddItems.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.OPCAddItems.ForeColor = System.Drawing.SystemColors.ControlText;
            this.OPCAddItems.Location = new System.Drawing.Point(300, 219);
            this.OPCAddItems.Name = "OPCAddItems";
            this.OPCAddItems.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.OPCAddItems.Size = new System.Drawing.Size(121, 24);
            this.OPCAddItems.TabIndex = 110;
            this.OPCAddItems.Text = "Add OPC Items";
            this.ToolTip1.SetToolTip(this.OPCAddItems,
                                     "Click here to add the OPC item names you have entered to the group");
            this.OPCAddItems.UseVisualStyleBackColor = false;
            //
            //_OPCItemName_9
            //
            this._OPCItemName_9.AcceptsReturn = true;
            this._OPCItemName_9.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemName_9.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemName_9.Enabled = false;
            this._OPCItemName_9.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._OPCItemName_9.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemName_9.Location = new System.Drawing.Point(20, 483);
            this._OPCItemName_9.MaxLength = 0;
            this._OPCItemName_9.Name = "_OPCItemName_9";
            this._OPCItemName_9.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemName_9.Size = new System.Drawing.Size(185, 19);
            this._OPCItemName_9.TabIndex = 109;
            this._OPCItemName_9.Text = "Channel1.Device1.R12@Float";
            this.ToolTip1.SetToolTip(this._OPCItemName_9,
                                     "Enter an OPC Item name in the form of ServerBranch.ServerItem");
            //
            //_OPCItemName_8
            //
            this._OPCItemName_8.AcceptsReturn = true;
            this._OPCItemName_8.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemName_8.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemName_8.Enabled = false;
            this._OPCItemName_8.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._OPCItemName_8.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemName_8.Location = new System.Drawing.Point(20, 459);
            this._OPCItemName_8.MaxLength = 0;
            this._OPCItemName_8.Name = "_OPCItemName_8";
            this._OPCItemName_8.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemName_8.Size = new System.Drawing.Size(185, 19);
            this._OPCItemName_8.TabIndex = 108;
            this._OPCItemName_8.Text = "Channel1.Device1.R10@Float";
            this.ToolTip1.SetToolTip(this._OPCItemName_8,
                                     "Enter an OPC Item name in the form of ServerBranch.ServerItem");
            //
            //_OPCItemName_7
            //
            this._OPCItemName_7.AcceptsReturn = true;
            this._OPCItemName_7.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemName_7.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemName_7.Enabled = false;
            this._OPCItemName_7.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._OPCItemName_7.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemName_7.Location = new System.Drawing.Point(20, 435);
            this._OPCItemName_7.MaxLength = 0;
            this._OPCItemName_7.Name = "_OPCItemName_7";
            this._OPCItemName_7.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemName_7.Size = new System.Drawing.Size(185, 19);
            this._OPCItemName_7.TabIndex = 107;
            this._OPCItemName_7.Text = "Channel1.Device1.R8@Dword";
            this.ToolTip1.SetToolTip(this._OPCItemName_7,
                                     "Enter an OPC Item name in the form of ServerBranch.ServerItem");
            //
            //_OPCItemName_6
            //
            this._OPCItemName_6.AcceptsReturn = true;
            this._OPCItemName_6.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemName_6.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemName_6.Enabled = false;
            this._OPCItemName_6.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._OPCItemName_6.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemName_6.Location = new System.Drawing.Point(20, 411);
            this._OPCItemName_6.MaxLength = 0;
            this._OPCItemName_6.Name = "_OPCItemName_6";
            this._OPCItemName_6.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemName_6.Size = new System.Drawing.Size(185, 19);
            this._OPCItemName_6.TabIndex = 106;
            this._OPCItemName_6.Text = "Channel1.Device1.R6@Long";
            this.ToolTip1.SetToolTip(this._OPCItemName_6,
                                     "Enter an OPC Item name in the form of ServerBranch.ServerItem");
            //
            //_OPCItemName_5
            //
            this._OPCItemName_5.AcceptsReturn = true;
            this._OPCItemName_5.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemName_5.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemName_5.Enabled = false;
            this._OPCItemName_5.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._OPCItemName_5.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemName_5.Location = new System.Drawing.Point(20, 387);
            this._OPCItemName_5.MaxLength = 0;
            this._OPCItemName_5.Name = "_OPCItemName_5";
            this._OPCItemName_5.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemName_5.Size = new System.Drawing.Size(185, 19);
            this._OPCItemName_5.TabIndex = 105;
            this._OPCItemName_5.Text = "Channel1.Device1.R5";
            this.ToolTip1.SetToolTip(this._OPCItemName_5,
                                     "Enter an OPC Item name in the form of ServerBranch.ServerItem");
            //
            //_OPCItemName_4
            //
            this._OPCItemName_4.AcceptsReturn = true;
            this._OPCItemName_4.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemName_4.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemName_4.Enabled = false;
            this._OPCItemName_4.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._OPCItemName_4.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemName_4.Location = new System.Drawing.Point(20, 363);
            this._OPCItemName_4.MaxLength = 0;
            this._OPCItemName_4.Name = "_OPCItemName_4";
            this._OPCItemName_4.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemName_4.Size = new System.Drawing.Size(185, 19);
            this._OPCItemName_4.TabIndex = 104;
            this._OPCItemName_4.Text = "Channel1.Device1.R4";
            this.ToolTip1.SetToolTip(this._OPCItemName_4,
                                     "Enter an OPC Item name in the form of ServerBranch.ServerItem");
            //
            //_OPCItemName_3
            //
            this._OPCItemName_3.AcceptsReturn = true;
            this._OPCItemName_3.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemName_3.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemName_3.Enabled = false;
            this._OPCItemName_3.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._OPCItemName_3.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemName_3.Location = new System.Drawing.Point(20, 339);
            this._OPCItemName_3.MaxLength = 0;
            this._OPCItemName_3.Name = "_OPCItemName_3";
            this._OPCItemName_3.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemName_3.Size = new System.Drawing.Size(185, 19);
            this._OPCItemName_3.TabIndex = 103;
            this._OPCItemName_3.Text = "Channel1.Device1.R3";
            this.ToolTip1.SetToolTip(this._OPCItemName_3,
                                     "Enter an OPC Item name in the form of ServerBranch.ServerItem");
            //
            //_OPCItemName_2
            //
            this._OPCItemName_2.AcceptsReturn = true;
            this._OPCItemName_2.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemName_2.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemName_2.Enabled = false;
            this._OPCItemName_2.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._OPCItemName_2.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemName_2.Location = new System.Drawing.Point(20, 315);
            this._OPCItemName_2.MaxLength = 0;
            this._OPCItemName_2.Name = "_OPCItemName_2";
            this._OPCItemName_2.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemName_2.Size = new System.Drawing.Size(185, 19);
            this._OPCItemName_2.TabIndex = 102;
            this._OPCItemName_2.Text = "Channel1.Device1.R2";
            this.ToolTip1.SetToolTip(this._OPCItemName_2,
                                     "Enter an OPC Item name in the form of ServerBranch.ServerItem");
            //
            //_OPCItemName_1
            //
            this._OPCItemName_1.AcceptsReturn = true;
            this._OPCItemName_1.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemName_1.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemName_1.Enabled = false;
            this._OPCItemName_1.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._OPCItemName_1.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemName_1.Location = new System.Drawing.Point(20, 291);
            this._OPCItemName_1.MaxLength = 0;
            this._OPCItemName_1.Name = "_OPCItemName_1";
            this._OPCItemName_1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemName_1.Size = new System.Drawing.Size(185, 19);
            this._OPCItemName_1.TabIndex = 101;
            this._OPCItemName_1.Text = "Channel1.Device1.R1";
            this.ToolTip1.SetToolTip(this._OPCItemName_1,
                                     "Enter an OPC Item name in the form of ServerBranch.ServerItem");
            //
            //_OPCItemName_0
            //
            this._OPCItemName_0.AcceptsReturn = true;
            this._OPCItemName_0.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemName_0.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemName_0.Enabled = false;
            this._OPCItemName_0.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._OPCItemName_0.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemName_0.Location = new System.Drawing.Point(20, 267);
            this._OPCItemName_0.MaxLength = 0;
            this._OPCItemName_0.Name = "_OPCItemName_0";
            this._OPCItemName_0.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemName_0.Size = new System.Drawing.Size(185, 19);
            this._OPCItemName_0.TabIndex = 100;
            this._OPCItemName_0.Text = "Channel1.Device1.R0";
            this.ToolTip1.SetToolTip(_OPCItemName_0, "Enter an OPC Item name in the form of ServerBranch.ServerItem");
            //
            //OPCServerName
            //
            this.OPCServerName.AcceptsReturn = true;
            this.OPCServerName.BackColor = System.Drawing.SystemColors.Window;
            this.OPCServerName.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.OPCServerName.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.OPCServerName.ForeColor = System.Drawing.SystemColors.WindowText;
            this.OPCServerName.Location = new System.Drawing.Point(116, 115);
            this.OPCServerName.MaxLength = 0;
            this.OPCServerName.Name = "OPCServerName";
            this.OPCServerName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.OPCServerName.Size = new System.Drawing.Size(152, 19);
            this.OPCServerName.TabIndex = 97;
            this.OPCServerName.Text = "Click on list above to select";
            this.ToolTip1.SetToolTip(OPCServerName,
                                     "You can select an OPC Server from the list above or enter one here");
            //
            //AvailableOPCServerList
            //
            this.AvailableOPCServerList.BackColor = System.Drawing.SystemColors.Window;
            this.AvailableOPCServerList.Cursor = System.Windows.Forms.Cursors.Default;
            this.AvailableOPCServerList.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                       ((byte)(0)));
            this.AvailableOPCServerList.ForeColor = System.Drawing.SystemColors.WindowText;
            this.AvailableOPCServerList.ItemHeight = 14;
            this.AvailableOPCServerList.Location = new System.Drawing.Point(36, 43);
            this.AvailableOPCServerList.Name = "AvailableOPCServerList";
            this.AvailableOPCServerList.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.AvailableOPCServerList.Size = new System.Drawing.Size(232, 60);
            this.AvailableOPCServerList.Sorted = true;
            this.AvailableOPCServerList.TabIndex = 95;
            this.ToolTip1.SetToolTip(AvailableOPCServerList,
                                     "Select an OPC Server from the list and press the \'Connect\' button below");
            //
            //ListOPCServers
            //
            this.ListOPCServers.BackColor = System.Drawing.SystemColors.Control;
            this.ListOPCServers.Cursor = System.Windows.Forms.Cursors.Default;
            this.ListOPCServers.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.ListOPCServers.ForeColor = System.Drawing.SystemColors.ControlText;
            this.ListOPCServers.Location = new System.Drawing.Point(60, 19);
            this.ListOPCServers.Name = "ListOPCServers";
            this.ListOPCServers.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.ListOPCServers.Size = new System.Drawing.Size(177, 17);
            this.ListOPCServers.TabIndex = 94;
            this.ListOPCServers.Text = "List OPC Servers";
            this.ToolTip1.SetToolTip(ListOPCServers,
                                     "Click here to list available OPC Servers, find KEPServerEX and click on it");
            this.ListOPCServers.UseVisualStyleBackColor = false;
            //
            //OPCServerConnect
            //
            this.OPCServerConnect.BackColor = System.Drawing.SystemColors.Control;
            this.OPCServerConnect.Cursor = System.Windows.Forms.Cursors.Default;
            this.OPCServerConnect.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.OPCServerConnect.ForeColor = System.Drawing.SystemColors.ControlText;
            this.OPCServerConnect.Location = new System.Drawing.Point(36, 115);
            this.OPCServerConnect.Name = "OPCServerConnect";
            this.OPCServerConnect.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.OPCServerConnect.Size = new System.Drawing.Size(57, 16);
            this.OPCServerConnect.TabIndex = 93;
            this.OPCServerConnect.Text = "Connect";
            this.ToolTip1.SetToolTip(OPCServerConnect,
                                     "Press the \'Connect\' button once you have selected an OPC Server");
            this.OPCServerConnect.UseVisualStyleBackColor = false;
            //
            //RemoveOPCGroup
            //
            this.RemoveOPCGroup.BackColor = System.Drawing.SystemColors.Control;
            this.RemoveOPCGroup.Cursor = System.Windows.Forms.Cursors.Default;
            this.RemoveOPCGroup.Enabled = false;
            this.RemoveOPCGroup.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.RemoveOPCGroup.ForeColor = System.Drawing.SystemColors.ControlText;
            this.RemoveOPCGroup.Location = new System.Drawing.Point(152, 168);
            this.RemoveOPCGroup.Name = "RemoveOPCGroup";
            this.RemoveOPCGroup.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.RemoveOPCGroup.Size = new System.Drawing.Size(129, 17);
            this.RemoveOPCGroup.TabIndex = 16;
            this.RemoveOPCGroup.Text = "Remove Group";
            this.ToolTip1.SetToolTip(this.RemoveOPCGroup,
                                     "Click here to remove a group from the OPC Server, you must first remove the items if any");
            this.RemoveOPCGroup.UseVisualStyleBackColor = false;
            //
            //AddOPCGroup
            //
            this.AddOPCGroup.BackColor = System.Drawing.SystemColors.Control;
            this.AddOPCGroup.Cursor = System.Windows.Forms.Cursors.Default;
            this.AddOPCGroup.Enabled = false;
            this.AddOPCGroup.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.AddOPCGroup.ForeColor = System.Drawing.SystemColors.ControlText;
            this.AddOPCGroup.Location = new System.Drawing.Point(8, 168);
            this.AddOPCGroup.Name = "AddOPCGroup";
            this.AddOPCGroup.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.AddOPCGroup.Size = new System.Drawing.Size(129, 17);
            this.AddOPCGroup.TabIndex = 15;
            this.AddOPCGroup.Text = "Add Group";
            this.ToolTip1.SetToolTip(this.AddOPCGroup,
                                     "Once you have entered a group name and it\'s settings click here to add the group");
            this.AddOPCGroup.UseVisualStyleBackColor = false;
            //
            //GroupActiveState
            //
            this.GroupActiveState.BackColor = System.Drawing.SystemColors.Control;
            this.GroupActiveState.CheckAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.GroupActiveState.Checked = true;
            this.GroupActiveState.CheckState = System.Windows.Forms.CheckState.Checked;
            this.GroupActiveState.Cursor = System.Windows.Forms.Cursors.Default;
            this.GroupActiveState.Enabled = false;
            this.GroupActiveState.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.GroupActiveState.ForeColor = System.Drawing.SystemColors.ControlText;
            this.GroupActiveState.Location = new System.Drawing.Point(56, 128);
            this.GroupActiveState.Name = "GroupActiveState";
            this.GroupActiveState.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.GroupActiveState.Size = new System.Drawing.Size(89, 17);
            this.GroupActiveState.TabIndex = 14;
            this.GroupActiveState.Text = "Group Active";
            this.ToolTip1.SetToolTip(this.GroupActiveState,
                                     "The active determines if the group is actively updating or not, this can be changed at any time");
            this.GroupActiveState.UseVisualStyleBackColor = false;
            //
            //GroupDeadBand
            //
            this.GroupDeadBand.AcceptsReturn = true;
            this.GroupDeadBand.BackColor = System.Drawing.SystemColors.Window;
            this.GroupDeadBand.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.GroupDeadBand.Enabled = false;
            this.GroupDeadBand.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.GroupDeadBand.ForeColor = System.Drawing.SystemColors.WindowText;
            this.GroupDeadBand.Location = new System.Drawing.Point(128, 96);
            this.GroupDeadBand.MaxLength = 0;
            this.GroupDeadBand.Name = "GroupDeadBand";
            this.GroupDeadBand.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.GroupDeadBand.Size = new System.Drawing.Size(113, 19);
            this.GroupDeadBand.TabIndex = 13;
            this.GroupDeadBand.Text = "0";
            this.ToolTip1.SetToolTip(this.GroupDeadBand,
                                     "Enter the percentage of change an item must make before it is returned to the client, the default is 0 percent");
            //
            //GroupUpdateRate
            //
            this.GroupUpdateRate.AcceptsReturn = true;
            this.GroupUpdateRate.BackColor = System.Drawing.SystemColors.Window;
            this.GroupUpdateRate.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.GroupUpdateRate.Enabled = false;
            this.GroupUpdateRate.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.GroupUpdateRate.ForeColor = System.Drawing.SystemColors.WindowText;
            this.GroupUpdateRate.Location = new System.Drawing.Point(128, 64);
            this.GroupUpdateRate.MaxLength = 0;
            this.GroupUpdateRate.Name = "GroupUpdateRate";
            this.GroupUpdateRate.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.GroupUpdateRate.Size = new System.Drawing.Size(113, 19);
            this.GroupUpdateRate.TabIndex = 11;
            this.GroupUpdateRate.Text = "1000";
            this.ToolTip1.SetToolTip(this.GroupUpdateRate,
                                     "Enter how often you want the the server to refresh items in this group, this can be changed at any time");
            //
            //OPCGroupName
            //
            this.OPCGroupName.AcceptsReturn = true;
            this.OPCGroupName.BackColor = System.Drawing.SystemColors.Window;
            this.OPCGroupName.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.OPCGroupName.Enabled = false;
            this.OPCGroupName.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.OPCGroupName.ForeColor = System.Drawing.SystemColors.WindowText;
            this.OPCGroupName.Location = new System.Drawing.Point(128, 32);
            this.OPCGroupName.MaxLength = 0;
            this.OPCGroupName.Name = "OPCGroupName";
            this.OPCGroupName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.OPCGroupName.Size = new System.Drawing.Size(121, 19);
            this.OPCGroupName.TabIndex = 9;
            this.OPCGroupName.Text = "Group1";
            this.ToolTip1.SetToolTip(this.OPCGroupName,
                                     "The group name can be anything you like but it must always be unique");
            //
            //OPCNodeName
            //
            this.OPCNodeName.AcceptsReturn = true;
            this.OPCNodeName.BackColor = System.Drawing.SystemColors.Window;
            this.OPCNodeName.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.OPCNodeName.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.OPCNodeName.ForeColor = System.Drawing.SystemColors.WindowText;
            this.OPCNodeName.Location = new System.Drawing.Point(96, 136);
            this.OPCNodeName.MaxLength = 0;
            this.OPCNodeName.Name = "OPCNodeName";
            this.OPCNodeName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.OPCNodeName.Size = new System.Drawing.Size(152, 19);
            this.OPCNodeName.TabIndex = 94;
            this.ToolTip1.SetToolTip(this.OPCNodeName,
                                     "Enter the name of the PC running the server here if not this PC.");
            //
            //DisconnectFromServer
            //
            this.DisconnectFromServer.BackColor = System.Drawing.SystemColors.Control;
            this.DisconnectFromServer.Cursor = System.Windows.Forms.Cursors.Default;
            this.DisconnectFromServer.Enabled = false;
            this.DisconnectFromServer.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.DisconnectFromServer.ForeColor = System.Drawing.SystemColors.ControlText;
            this.DisconnectFromServer.Location = new System.Drawing.Point(56, 168);
            this.DisconnectFromServer.Name = "DisconnectFromServer";
            this.DisconnectFromServer.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.DisconnectFromServer.Size = new System.Drawing.Size(137, 17);
            this.DisconnectFromServer.TabIndex = 6;
            this.DisconnectFromServer.Text = "Disconnect From Server";
            this.ToolTip1.SetToolTip(this.DisconnectFromServer,
                                     "Once you are finished accessing an OPC Server you should disconnect from it allowing the server to release the resources you used");
            this.DisconnectFromServer.UseVisualStyleBackColor = false;
            //
            //OPCRemoveItems
            //
            this.OPCRemoveItems.BackColor = System.Drawing.SystemColors.Control;
            this.OPCRemoveItems.Cursor = System.Windows.Forms.Cursors.Default;
            this.OPCRemoveItems.Enabled = false;
            this.OPCRemoveItems.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.OPCRemoveItems.ForeColor = System.Drawing.SystemColors.ControlText;
            this.OPCRemoveItems.Location = new System.Drawing.Point(424, 16);
            this.OPCRemoveItems.Name = "OPCRemoveItems";
            this.OPCRemoveItems.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.OPCRemoveItems.Size = new System.Drawing.Size(121, 24);
            this.OPCRemoveItems.TabIndex = 93;
            this.OPCRemoveItems.Text = "Remove OPC Items";
            this.ToolTip1.SetToolTip(this.OPCRemoveItems,
                                     "Click here to remove the current items from the OPC group");
            this.OPCRemoveItems.UseVisualStyleBackColor = false;
            //
            //_OPCItemSyncReadButton_0
            //
            this._OPCItemSyncReadButton_0.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemSyncReadButton_0.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemSyncReadButton_0.Enabled = false;
            this._OPCItemSyncReadButton_0.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                         ((byte)(0)));
            this._OPCItemSyncReadButton_0.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemSyncReadButton_0.Location = new System.Drawing.Point(568, 64);
            this._OPCItemSyncReadButton_0.Name = "_OPCItemSyncReadButton_0";
            this._OPCItemSyncReadButton_0.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemSyncReadButton_0.Size = new System.Drawing.Size(72, 17);
            this._OPCItemSyncReadButton_0.TabIndex = 83;
            this._OPCItemSyncReadButton_0.Text = "Sync Read";
            this.ToolTip1.SetToolTip(this._OPCItemSyncReadButton_0,
                                     "Click here to perform a Synchronous read of this OPC Item");
            this._OPCItemSyncReadButton_0.UseVisualStyleBackColor = false;
            //
            //_OPCItemActiveState_0
            //
            this._OPCItemActiveState_0.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemActiveState_0.CheckAlign = System.Drawing.ContentAlignment.MiddleRight;
            this._OPCItemActiveState_0.Checked = true;
            this._OPCItemActiveState_0.CheckState = System.Windows.Forms.CheckState.Checked;
            this._OPCItemActiveState_0.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemActiveState_0.Enabled = false;
            this._OPCItemActiveState_0.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemActiveState_0.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemActiveState_0.Location = new System.Drawing.Point(496, 64);
            this._OPCItemActiveState_0.Name = "_OPCItemActiveState_0";
            this._OPCItemActiveState_0.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemActiveState_0.Size = new System.Drawing.Size(57, 17);
            this._OPCItemActiveState_0.TabIndex = 64;
            this._OPCItemActiveState_0.Text = "Active";
            this.ToolTip1.SetToolTip(this._OPCItemActiveState_0,
                                     "Click here to change the active state of this item");
            this._OPCItemActiveState_0.UseVisualStyleBackColor = false;
            //
            //_OPCItemWriteButton_0
            //
            this._OPCItemWriteButton_0.BackColor = System.Drawing.SystemColors.Control;
            this._OPCItemWriteButton_0.Cursor = System.Windows.Forms.Cursors.Default;
            this._OPCItemWriteButton_0.Enabled = false;
            this._OPCItemWriteButton_0.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                      ((byte)(0)));
            this._OPCItemWriteButton_0.ForeColor = System.Drawing.SystemColors.ControlText;
            this._OPCItemWriteButton_0.Location = new System.Drawing.Point(416, 64);
            this._OPCItemWriteButton_0.Name = "_OPCItemWriteButton_0";
            this._OPCItemWriteButton_0.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemWriteButton_0.Size = new System.Drawing.Size(72, 17);
            this._OPCItemWriteButton_0.TabIndex = 63;
            this._OPCItemWriteButton_0.Text = "Write Value";
            this.ToolTip1.SetToolTip(this._OPCItemWriteButton_0,
                                     "Click here to send the value entered in the \'Value to Write\' field using a Synchronous Write");
            this._OPCItemWriteButton_0.UseVisualStyleBackColor = false;
            //
            //_OPCItemValueToWrite_0
            //
            this._OPCItemValueToWrite_0.AcceptsReturn = true;
            this._OPCItemValueToWrite_0.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValueToWrite_0.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValueToWrite_0.Enabled = false;
            this._OPCItemValueToWrite_0.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,
                                                                       ((byte)(0)));
            this._OPCItemValueToWrite_0.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValueToWrite_0.Location = new System.Drawing.Point(304, 64);
            this._OPCItemValueToWrite_0.MaxLength = 0;
            this._OPCItemValueToWrite_0.Name = "_OPCItemValueToWrite_0";
            this._OPCItemValueToWrite_0.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValueToWrite_0.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValueToWrite_0.TabIndex = 52;
            this._OPCItemValueToWrite_0.Text = "0";
            this.ToolTip1.SetToolTip(this._OPCItemValueToWrite_0,
                                     "Enter the value to written here then click the \'Write Value\' button");
            //
            //OPCGroupFrame
            //
            this.OPCGroupFrame.BackColor = System.Drawing.SystemColors.Control;
            this.OPCGroupFrame.Controls.Add(this.RemoveOPCGroup);
            this.OPCGroupFrame.Controls.Add(this.AddOPCGroup);
            this.OPCGroupFrame.Controls.Add(this.GroupActiveState);
            this.OPCGroupFrame.Controls.Add(this.GroupDeadBand);
            this.OPCGroupFrame.Controls.Add(this.GroupUpdateRate);
            this.OPCGroupFrame.Controls.Add(this.OPCGroupName);
            this.OPCGroupFrame.Controls.Add(this.Label6);
            this.OPCGroupFrame.Controls.Add(this.Label5);
            this.OPCGroupFrame.Controls.Add(this.Label1);
            this.OPCGroupFrame.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.OPCGroupFrame.ForeColor = System.Drawing.SystemColors.ControlText;
            this.OPCGroupFrame.Location = new System.Drawing.Point(300, 3);
            this.OPCGroupFrame.Name = "OPCGroupFrame";
            this.OPCGroupFrame.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.OPCGroupFrame.Size = new System.Drawing.Size(289, 200);
            this.OPCGroupFrame.TabIndex = 99;
            this.OPCGroupFrame.TabStop = false;
            this.OPCGroupFrame.Text = "Add Group to OPC Server";
            //
            //Label6
            //
            this.Label6.BackColor = System.Drawing.SystemColors.Control;
            this.Label6.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label6.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label6.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Label6.Location = new System.Drawing.Point(48, 96);
            this.Label6.Name = "Label6";
            this.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label6.Size = new System.Drawing.Size(80, 17);
            this.Label6.TabIndex = 12;
            this.Label6.Text = "Deadband  (%)";
            //
            //Label5
            //
            this.Label5.BackColor = System.Drawing.SystemColors.Control;
            this.Label5.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label5.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label5.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Label5.Location = new System.Drawing.Point(32, 64);
            this.Label5.Name = "Label5";
            this.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label5.Size = new System.Drawing.Size(96, 17);
            this.Label5.TabIndex = 10;
            this.Label5.Text = "Update Rate (ms.)";
            //
            //Label1
            //
            this.Label1.BackColor = System.Drawing.SystemColors.Control;
            this.Label1.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label1.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label1.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Label1.Location = new System.Drawing.Point(32, 32);
            this.Label1.Name = "Label1";
            this.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label1.Size = new System.Drawing.Size(81, 17);
            this.Label1.TabIndex = 8;
            this.Label1.Text = "Group Name";
            this.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight;
            //
            //ExitExample
            //
            this.ExitExample.BackColor = System.Drawing.SystemColors.Control;
            this.ExitExample.Cursor = System.Windows.Forms.Cursors.Default;
            this.ExitExample.Font = new System.Drawing.Font("Arial", 13.5f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.ExitExample.ForeColor = System.Drawing.SystemColors.ControlText;
            this.ExitExample.Location = new System.Drawing.Point(628, 11);
            this.ExitExample.Name = "ExitExample";
            this.ExitExample.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.ExitExample.Size = new System.Drawing.Size(57, 26);
            this.ExitExample.TabIndex = 98;
            this.ExitExample.Text = "Quit";
            this.ExitExample.UseVisualStyleBackColor = false;
            //
            //Frame1
            //
            this.Frame1.BackColor = System.Drawing.SystemColors.Control;
            this.Frame1.Controls.Add(this.OPCNodeName);
            this.Frame1.Controls.Add(this.DisconnectFromServer);
            this.Frame1.Controls.Add(this.lblOPCNodeName);
            this.Frame1.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Frame1.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Frame1.Location = new System.Drawing.Point(12, 3);
            this.Frame1.Name = "Frame1";
            this.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Frame1.Size = new System.Drawing.Size(264, 200);
            this.Frame1.TabIndex = 96;
            this.Frame1.TabStop = false;
            this.Frame1.Text = "List Available OPC Servers";
            //
            //lblOPCNodeName
            //
            this.lblOPCNodeName.BackColor = System.Drawing.SystemColors.Control;
            this.lblOPCNodeName.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblOPCNodeName.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblOPCNodeName.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblOPCNodeName.Location = new System.Drawing.Point(16, 136);
            this.lblOPCNodeName.Name = "lblOPCNodeName";
            this.lblOPCNodeName.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblOPCNodeName.Size = new System.Drawing.Size(64, 17);
            this.lblOPCNodeName.TabIndex = 95;
            this.lblOPCNodeName.Text = "Node Name";
            //
            //Frame2
            //
            this.Frame2.BackColor = System.Drawing.SystemColors.Control;
            this.Frame2.Controls.Add(this.OPCRemoveItems);
            this.Frame2.Controls.Add(this._OPCItemSyncReadButton_0);
            this.Frame2.Controls.Add(this._OPCItemActiveState_0);
            this.Frame2.Controls.Add(this._OPCItemWriteButton_0);
            this.Frame2.Controls.Add(this._OPCItemValueToWrite_0);
            this.Frame2.Controls.Add(this._OPCItemQuality_0);
            this.Frame2.Controls.Add(this._OPCItemValue_0);
            this.Frame2.Controls.Add(this.Label9);
            this.Frame2.Controls.Add(this.Label8);
            this.Frame2.Controls.Add(this.Label7);
            this.Frame2.Controls.Add(this.Label4);
            this.Frame2.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Frame2.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Frame2.Location = new System.Drawing.Point(12, 203);
            this.Frame2.Name = "Frame2";
            this.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Frame2.Size = new System.Drawing.Size(736, 320);
            this.Frame2.TabIndex = 111;
            this.Frame2.TabStop = false;
            this.Frame2.Text = "OPC Items";
            //
            //_OPCItemQuality_0
            //
            this._OPCItemQuality_0.AcceptsReturn = true;
            this._OPCItemQuality_0.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemQuality_0.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemQuality_0.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._OPCItemQuality_0.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemQuality_0.Location = new System.Drawing.Point(648, 64);
            this._OPCItemQuality_0.MaxLength = 0;
            this._OPCItemQuality_0.Name = "_OPCItemQuality_0";
            this._OPCItemQuality_0.ReadOnly = true;
            this._OPCItemQuality_0.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemQuality_0.Size = new System.Drawing.Size(57, 19);
            this._OPCItemQuality_0.TabIndex = 41;
            //
            //_OPCItemValue_0
            //
            this._OPCItemValue_0.AcceptsReturn = true;
            this._OPCItemValue_0.BackColor = System.Drawing.SystemColors.Window;
            this._OPCItemValue_0.Cursor = System.Windows.Forms.Cursors.IBeam;
            this._OPCItemValue_0.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this._OPCItemValue_0.ForeColor = System.Drawing.SystemColors.WindowText;
            this._OPCItemValue_0.Location = new System.Drawing.Point(200, 64);
            this._OPCItemValue_0.MaxLength = 0;
            this._OPCItemValue_0.Name = "_OPCItemValue_0";
            this._OPCItemValue_0.ReadOnly = true;
            this._OPCItemValue_0.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._OPCItemValue_0.Size = new System.Drawing.Size(97, 19);
            this._OPCItemValue_0.TabIndex = 30;
            //
            //Label9
            //
            this.Label9.BackColor = System.Drawing.SystemColors.Control;
            this.Label9.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label9.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label9.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Label9.Location = new System.Drawing.Point(304, 48);
            this.Label9.Name = "Label9";
            this.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label9.Size = new System.Drawing.Size(81, 17);
            this.Label9.TabIndex = 62;
            this.Label9.Text = "Value to Write";
            //
            //Label8
            //
            this.Label8.BackColor = System.Drawing.SystemColors.Control;
            this.Label8.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label8.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label8.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Label8.Location = new System.Drawing.Point(648, 48);
            this.Label8.Name = "Label8";
            this.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label8.Size = new System.Drawing.Size(64, 17);
            this.Label8.TabIndex = 51;
            this.Label8.Text = "Item Quality";
            //
            //Label7
            //
            this.Label7.BackColor = System.Drawing.SystemColors.Control;
            this.Label7.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label7.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label7.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Label7.Location = new System.Drawing.Point(200, 48);
            this.Label7.Name = "Label7";
            this.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label7.Size = new System.Drawing.Size(89, 17);
            this.Label7.TabIndex = 40;
            this.Label7.Text = "Current Value";
            //
            //Label4
            //
            this.Label4.BackColor = System.Drawing.SystemColors.Control;
            this.Label4.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label4.Font = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label4.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Label4.Location = new System.Drawing.Point(8, 48);
            this.Label4.Name = "Label4";
            this.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label4.Size = new System.Drawing.Size(121, 17);
            this.Label4.TabIndex = 29;
            this.Label4.Text = "Enter OPC Item Names";
            //
            //SimpleOPCInterface
            //
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(760, 526);
            this.ControlBox = false;
            this.Controls.Add(this._OPCItemSyncReadButton_9);
            this.Controls.Add(this._OPCItemSyncReadButton_8);
            this.Controls.Add(this._OPCItemSyncReadButton_7);
            this.Controls.Add(this._OPCItemSyncReadButton_6);
            this.Controls.Add(this._OPCItemSyncReadButton_5);
            this.Controls.Add(this._OPCItemSyncReadButton_4);
            this.Controls.Add(this._OPCItemSyncReadButton_3);
            this.Controls.Add(this._OPCItemSyncReadButton_2);
            this.Controls.Add(this._OPCItemSyncReadButton_1);
            this.Controls.Add(this._OPCItemActiveState_9);
            this.Controls.Add(this._OPCItemActiveState_8);
            this.Controls.Add(this._OPCItemActiveState_7);
            this.Controls.Add(this._OPCItemActiveState_6);
            this.Controls.Add(this._OPCItemActiveState_5);
            this.Controls.Add(this._OPCItemActiveState_4);
            this.Controls.Add(this._OPCItemActiveState_3);
            this.Controls.Add(this._OPCItemActiveState_2);
            this.Controls.Add(this._OPCItemActiveState_1);
            this.Controls.Add(this._OPCItemWriteButton_9);
            this.Controls.Add(this._OPCItemWriteButton_8);
            this.Controls.Add(this._OPCItemWriteButton_7);
            this.Controls.Add(this._OPCItemWriteButton_6);
            this.Controls.Add(this._OPCItemWriteButton_5);
            this.Controls.Add(this._OPCItemWriteButton_4);
            this.Controls.Add(this._OPCItemWriteButton_3);
            this.Controls.Add(this._OPCItemWriteButton_2);
            this.Controls.Add(this._OPCItemWriteButton_1);
            this.Controls.Add(this._OPCItemValueToWrite_9);
            this.Controls.Add(this._OPCItemValueToWrite_8);
            this.Controls.Add(this._OPCItemValueToWrite_7);
            this.Controls.Add(this._OPCItemValueToWrite_6);
            this.Controls.Add(this._OPCItemValueToWrite_5);
            this.Controls.Add(this._OPCItemValueToWrite_4);
            this.Controls.Add(this._OPCItemValueToWrite_3);
            this.Controls.Add(this._OPCItemValueToWrite_2);
            this.Controls.Add(this._OPCItemValueToWrite_1);
            this.Controls.Add(this._OPCItemQuality_9);
            this.Controls.Add(this._OPCItemQuality_8);
            this.Controls.Add(this._OPCItemQuality_7);
            this.Controls.Add(this._OPCItemQuality_6);
            this.Controls.Add(this._OPCItemQuality_5);
            this.Controls.Add(this._OPCItemQuality_4);
            this.Controls.Add(this._OPCItemQuality_3);
            this.Controls.Add(this._OPCItemQuality_2);
            this.Controls.Add(this._OPCItemQuality_1);
            this.Controls.Add(this._OPCItemValue_9);
            this.Controls.Add(this._OPCItemValue_8);
            this.Controls.Add(this._OPCItemValue_7);
            this.Controls.Add(this._OPCItemValue_6);
            this.Controls.Add(this._OPCItemValue_5);
            this.Controls.Add(this._OPCItemValue_4);
            this.Controls.Add(this._OPCItemValue_3);
            this.Controls.Add(this._OPCItemValue_2);
            this.Controls.Add(this._OPCItemValue_1);
            this.Controls.Add(this.OPCAddItems);
            this.Controls.Add(this._OPCItemName_9);
            this.Controls.Add(this._OPCItemName_8);
            this.Controls.Add(this._OPCItemName_7);
            this.Controls.Add(this._OPCItemName_6);
            this.Controls.Add(this._OPCItemName_5);
            this.Controls.Add(this._OPCItemName_4);
            this.Controls.Add(this._OPCItemName_3);
            this.Controls.Add(this._OPCItemName_2);
            this.Controls.Add(this._OPCItemName_1);
            this.Controls.Add(this._OPCItemName_0);
            this.Controls.Add(this.OPCServerName);
            this.Controls.Add(this.AvailableOPCServerList);
            this.Controls.Add(this.ListOPCServers);
            this.Controls.Add(this.OPCServerConnect);
            this.Controls.Add(this.OPCGroupFrame);
            this.Controls.Add(this.ExitExample);
            this.Controls.Add(this.Frame1);
            this.Controls.Add(this.Frame2);
            this.Name = "SimpleOPCInterface";
            this.Text = "VS2008 SimpleOPCInterface V1.0.0.3";
            this.OPCGroupFrame.ResumeLayout(false);
            this.Frame1.ResumeLayout(false);
            this.Frame2.ResumeLayout(false);
            this.ResumeLayout(false);
        }
        #endregion
    }
}
