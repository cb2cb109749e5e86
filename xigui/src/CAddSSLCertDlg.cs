/*
 * Lets the user pick or type the hostname for a new SSL certificate, offering the machine name and
 * "localhost", and previews the resulting https address with the configured HTTPS port. OK copies
 * the combo text into HostName.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Reflection;

namespace xi_gui {
    public partial class CAddSSLCertDlg : Form {
        public CAddSSLCertDlg() {
            InitializeComponent();
            this.Icon = new System.Drawing.Icon(Assembly.GetExecutingAssembly().GetManifestResourceStream("xi_gui.icons.opcxicm.ico"));

            // Clears the designer placeholder text before the preview is filled in.
            host.Text = String.Empty;
            _InitAdapters();
            _UpdateView();
        }

        public String HostName {
            get;
            set;
        }

        private void hostnames_SelectedIndexChanged(object sender, EventArgs e) {
            _UpdateView();
        }

        private void ok_Click(object sender, EventArgs e) {
            // HostName is set only here, so it stays null when the dialog is cancelled.
            this.HostName = adapters.Text;
            this.DialogResult = DialogResult.OK;
        }

        private void cancel_Click(object sender, EventArgs e) {
            this.DialogResult = DialogResult.Cancel;
        }

        private void adapters_TextUpdate(object sender, EventArgs e) {
            _UpdateView();
        }

        private void _InitAdapters() {
            adapters.Items.Add(System.Environment.MachineName);
            adapters.Items.Add("localhost");
            adapters.SelectedIndex = 0;
        }

        private void _UpdateView() {
            String strHost = adapters.Text;
            host.Text = @"https://" + strHost + @":" + CConfig.Instance.AppConfig.HttpsPort;
        }
    }
}
