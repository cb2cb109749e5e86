/*
 * Runs a tabbed dialog whose pages are IBaseInterface controls, kept in m_cPages in the same order
 * as their tabs. Tab events reach a page through the control placed inside its tab. OK and Apply
 * apply every page first and then save through CConfig.Instance. The Change flag tracks unapplied
 * edits and drives the Apply button, so it can only be set after InitializeComponent has created
 * that button.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;

namespace xi_gui
{
    /// <summary>
    /// The main dialog: one tab per page, one page shown at a time. Leaving a page asks its
    /// OnChanging, and a page that refuses keeps the focus; entering one calls its OnChanged.
    /// </summary>
    public partial class CMainDlg : Form
    {
        private List<IBaseInterface> m_cPages = new List<IBaseInterface>();
        private bool m_bChange;

        public CMainDlg()
        {
            InitializeComponent();
            Icon = new Icon(Assembly.GetExecutingAssembly().GetManifestResourceStream("xi_gui.icons.opcxicm.ico"));

            _AddPage("General", new CGeneralPage(this));
            _AddPage("Certificates", new CCertificatePage());

            // Opens the dialog with Apply disabled, because nothing has been edited yet.
            Change = false;
        }

        /// <summary>
        /// True when there are edits that have not been applied; it enables Apply.
        /// </summary>
        public bool Change
        {
            get
            {
                return m_bChange;
            }
            set
            {
                m_bChange = value;
                apply.Enabled = value;
            }
        }

        public void Reset()
        {
            foreach (IBaseInterface cPage in m_cPages)
            {
                cPage.OnReset();
            }
        }

        /// <summary>
        /// Applies every page and saves the configuration. Returns false when a page refuses or
        /// the save fails.
        /// </summary>
        public bool OnApply()
        {
            // Stops at the first page whose OnApply returns false, so later pages are not applied
            // and nothing is saved, while pages already applied stay applied.
            foreach (IBaseInterface cPage in m_cPages)
            {
                if (!cPage.OnApply())
                {
                    return false;
                }
            }

            // A false result from Save shows no message here, but an exception is reported in a
            // message box; in both cases Change stays true.
            try
            {
                if (!CConfig.Instance.Save())
                {
                    return false;
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("Failed to save the configuration.\n\n" + ex.Message);
                return false;
            }

            Change = false;
            return true;
        }

        private void _AddPage(string strTitle, IBaseInterface cPage)
        {
            TabPage cTab = new TabPage(strTitle);
            cPage.Location = new Point(0, 0);
            // The page becomes the tab's first control, which _PageOf relies on when it reads
            // Controls[0].
            cTab.Controls.Add(cPage);
            pages.TabPages.Add(cTab);
            m_cPages.Add(cPage);
        }

        private IBaseInterface _PageOf(TabPage cTab)
        {
            // Gives null for a null tab, or when the tab's first control is not an IBaseInterface.
            return cTab == null ? null : cTab.Controls[0] as IBaseInterface;
        }

        private void pages_Deselecting(object sender, TabControlCancelEventArgs e)
        {
            IBaseInterface cPage = _PageOf(e.TabPage);
            if (cPage != null && !cPage.OnChanging())
            {
                // Cancelling keeps the current tab selected, so the target tab's Selected handler
                // does not run.
                e.Cancel = true;
            }
        }

        private void pages_Selected(object sender, TabControlEventArgs e)
        {
            IBaseInterface cPage = _PageOf(e.TabPage);
            if (cPage != null)
            {
                cPage.OnChanged();
            }
        }

        private void ok_Click(object sender, EventArgs e)
        {
            // The dialog closes only when every page applied and the save succeeded; otherwise it
            // stays open for correction.
            if (OnApply())
            {
                DialogResult = DialogResult.OK;
                Close();
            }
        }

        private void cancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        private void apply_Click(object sender, EventArgs e)
        {
            // The result is ignored because the dialog stays open either way; on success, OnApply
            // has already cleared Change and disabled Apply.
            OnApply();
        }

        private void help_Click(object sender, EventArgs e)
        {
            _PageOf(pages.SelectedTab).OnHelp();
        }
    }
}
