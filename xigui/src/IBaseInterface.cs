/*
 * Base user control for settings pages, with virtual hooks that subclasses override; by default
 * they do nothing or return false, and help opens the Support topic. The Change flag and Reset are
 * forwarded to the parent form when it is a CMainDlg.
 */
using System;
using System.Windows.Forms;

namespace xi_gui
{
    public partial class IBaseInterface : UserControl
    {
        public IBaseInterface()
        {
            InitializeComponent();
        }

        public virtual void OnChanged()
        {

        }

        public virtual Boolean OnChanging()
        {
            return false;
        }

        public virtual Boolean OnApply()
        {
            return false;
        }

        public virtual void OnReset()
        {
        }

        public virtual void OnHelp()
        {
            CHelpFile.Instance.ShowHelp(this, CHelpFile.help_topic_t.Support);
        }

        /// <summary>
        /// Without a CMainDlg parent, such as before the control is placed on a form, reads give
        /// false and writes are dropped.
        /// </summary>
        protected Boolean Change
        {
            set
            {
                CMainDlg dlg = ParentForm as CMainDlg;
                if (dlg != null)
                {
                    dlg.Change = value;
                }
            }

            get
            {
                CMainDlg dlg = ParentForm as CMainDlg;
                return (dlg == null) ? false : dlg.Change;
            }
        }

        /// <summary>
        /// Does nothing when the parent form is not a CMainDlg.
        /// </summary>
        protected void Reset()
        {
            CMainDlg dlg = ParentForm as CMainDlg;
            if (dlg != null)
            {
                dlg.Reset();
            }
        }
    }
}
