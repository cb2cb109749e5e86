/*
 * Settings page that shows and manages two certificates held in the shared application config: the
 * server instance certificate, and an SSL certificate that has its own port. It also has a button
 * that opens the trusted client certificates dialog. Reissue and import replace a certificate on
 * CConfig.Instance.AppConfig, set the inherited Change flag, and call _UpdateView. _UpdateView
 * rebuilds both summary text boxes and enables View and Export only when a certificate exists.
 * Both imports share a pattern: load without a password, then prompt and retry. Both exports go
 * through _ExportCert.
 */
using System;
using System.Windows.Forms;
using System.Security.Cryptography.X509Certificates;

namespace xi_gui {
    public partial class CCertificatePage : IBaseInterface {

        public CCertificatePage() {
            InitializeComponent();
            // OnReset only refreshes the view, so a new page shows the certificates already in
            // config.
            this.OnReset();
        }

        public override void OnChanged() {
            _UpdateView();
        }

        /// <summary>
        /// Leaving the page succeeds only when OnApply does, which here means only that child
        /// validation passes.
        /// </summary>
        public override bool OnChanging() {
            return this.OnApply();
        }

        public override bool OnApply() {
            if (!this.ValidateChildren()) {
                return false;
            }
            return true;
        }

        public override void OnReset() {
            _UpdateView();
        }

        public override void OnHelp() {
            xi_gui.CHelpFile.Instance.ShowHelp(this, xi_gui.CHelpFile.help_topic_t.certificates);
        }

        private void server_reissue_Click(object sender, EventArgs e) {
            try {
                // If creation throws, the assignment never happens, so the config, the Change flag
                // and the view keep their previous state.
                CConfig.Instance.AppConfig.ServerCertificate = CAppConfig.CreateServerCertificate();
                this.Change = true;
                _UpdateView();
            }
            catch (Exception exception) {
                MessageBox.Show("Failed to reissue the certificate for the following reason. \n\n" + exception.Message);
            }
        }

        private void view_server_Click(object sender, EventArgs e) {
            X509Certificate2 cCert = _GetServerCert();
            // View is enabled only when _UpdateView found a server certificate, including an
            // expired one.
            CCertificateDlg.Show(this.ParentForm, ref cCert);
        }

        private void export_server_Click(object sender, EventArgs e) {
            X509Certificate2 cCert = _GetServerCert();
            if (cCert != null) {
                _ExportCert(cCert);
            }
        }

        private void import_server_Click(object sender, EventArgs e) {
            OpenFileDialog cOpenFileDialog = new OpenFileDialog();
            cOpenFileDialog.Filter = s_strCertificateFiles;
            cOpenFileDialog.RestoreDirectory = true;
            X509Certificate2 cCert = null;
            if (cOpenFileDialog.ShowDialog() == System.Windows.Forms.DialogResult.OK) {
                try {
                    // The first attempt uses an empty password. A CryptographicException leads to
                    // one password prompt and a single retry. A failure on the retry falls to the
                    // outer catch and is reported.
                    try {
                        cCert = new X509Certificate2(cOpenFileDialog.FileName, String.Empty, X509KeyStorageFlags.PersistKeySet);
                    }
                    catch (System.Security.Cryptography.CryptographicException) {
                        CPasswordDlg cPasswordDlg = new CPasswordDlg();
                        cPasswordDlg.ShowDialog();
                        cCert = new X509Certificate2(cOpenFileDialog.FileName, cPasswordDlg.Password, X509KeyStorageFlags.PersistKeySet);
                    }
                    // A certificate without a private key is rejected before the config is
                    // touched, so the previous server certificate stays.
                    if (!cCert.HasPrivateKey) {
                        MessageBox.Show("The certificate has no private key. It must have a private key to be used as a server certificate.");
                        return;
                    }
                    CConfig.Instance.AppConfig.ServerCertificate = cCert;
                    this.Change = true;
                    _UpdateView();
                }
                catch (Exception exception) {
                    MessageBox.Show("Failed to import the certificate for the following reason. \n\n" + exception.Message);
                }
            }
        }

        private void view_ssl_Click(object sender, EventArgs e) {
            X509Certificate2 cCert = _GetSSLCert();
            CCertificateDlg.Show(this.ParentForm, ref cCert);
        }

        private void export_ssl_Click(object sender, EventArgs e) {
            X509Certificate2 cCert = _GetSSLCert();
            if (cCert != null) {
                _ExportCert(cCert);
            }
        }

        private void import_ssl_Click(object sender, EventArgs e) {
            OpenFileDialog cOpenFileDialog = new OpenFileDialog();
            // Accepts only PFX here, unlike the shared filter used for the server import and
            // exports.
            cOpenFileDialog.Filter = "certificates (*.pfx)|*.pfx|All files (*.*)|*.*";
            cOpenFileDialog.RestoreDirectory = true;
            X509Certificate2 cCert = null;
            if (cOpenFileDialog.ShowDialog() == System.Windows.Forms.DialogResult.OK) {
                try {
                    try {
                        cCert = new X509Certificate2(cOpenFileDialog.FileName, String.Empty, X509KeyStorageFlags.PersistKeySet);
                    }
                    catch (System.Security.Cryptography.CryptographicException) {
                        CPasswordDlg cPasswordDlg = new CPasswordDlg();
                        cPasswordDlg.ShowDialog();
                        cCert = new X509Certificate2(cOpenFileDialog.FileName, cPasswordDlg.Password, X509KeyStorageFlags.PersistKeySet);
                    }
                    if (!cCert.HasPrivateKey) {
                        MessageBox.Show("The certificate has no private key. It must have a private key to be used as a SSL certificate.");
                        return;
                    }
                    // Stored through SetSSLCertificate. _UpdateView then reads the certificate and
                    // its strPort back from AppConfig.SSLCertificate.
                    CConfig.Instance.AppConfig.SetSSLCertificate(cCert);
                    _UpdateView();
                    this.Change = true;
                }
                catch (Exception exception) {
                    MessageBox.Show("Failed to import the certificate for the following reason. \n\n" + exception.Message);
                }
            }
        }

        private void reissue_ssl_Click(object sender, EventArgs e) {
            // The hostname comes from CAddSSLCertDlg. Cancelling it creates nothing and leaves the
            // current SSL certificate in place.
            CAddSSLCertDlg cAddSSLCertDlg = new CAddSSLCertDlg();
            if (cAddSSLCertDlg.ShowDialog() == DialogResult.OK) {
                try {
                    // Creation and storing share one try, so a failure in either shows the message
                    // and leaves Change unset.
                    X509Certificate2 cCert = CAppConfig.CreateSSLCertificate(cAddSSLCertDlg.HostName);
                    CConfig.Instance.AppConfig.SetSSLCertificate(cCert);
                    _UpdateView();
                    this.Change = true;
                }
                catch (Exception exception) {
                    MessageBox.Show("Failed to add the SSL certificate. " + exception.Message);
                }
            }
        }

        private void trusted_clients_Click(object sender, EventArgs e) {
            // Modal dialog whose result is not examined; this page's Change flag is not set by it.
            CTrustedClientsDlg dlg = new CTrustedClientsDlg();
            dlg.ShowDialog();
        }

        /// <summary>
        /// Exports with X509ContentType.Cert, so only the public certificate is written in DER form
        /// and no private key reaches the file. Nothing is written if the save dialog is cancelled
        /// or OpenFile returns null.
        /// </summary>
        private void _ExportCert(X509Certificate2 cCert) {
            SaveFileDialog cSaveFileDialog = new SaveFileDialog();
            cSaveFileDialog.Filter = s_strCertificateFiles;
            cSaveFileDialog.RestoreDirectory = true;
            if (cSaveFileDialog.ShowDialog() == System.Windows.Forms.DialogResult.OK) {
                System.IO.Stream cStream = cSaveFileDialog.OpenFile();
                if (cStream != null) {
                    Byte[] rgbCert = cCert.Export(X509ContentType.Cert);
                    cStream.Write(rgbCert, 0, rgbCert.Length);
                    cStream.Close();
                }
            }
        }

        /// <summary>
        /// Reads both certificates fresh from config on each call. An expired certificate shows
        /// only the reissue hint, but it still counts as existing, so View and Export stay enabled
        /// for it.
        /// </summary>
        private void _UpdateView() {
            X509Certificate2 cServerCert = _GetServerCert();
            bool bServerCertExists = cServerCert != null;
            if (bServerCertExists) {
                // Check for certificate expiration
                if (cServerCert.NotAfter < System.DateTime.Now) {
                    this.server_cert_text.Text = "The certificate is expired. Please reissue.";
                }
                else {
                    this.server_cert_text.Text = "Issue To: " + _ParseCN(cServerCert.SubjectName.Name) + "\r\nIssued By: " + _ParseCN(cServerCert.Issuer) + "\r\nExpires: " + cServerCert.NotAfter.ToString() + "\r\nThumbprint: " + cServerCert.Thumbprint;
                }
            }
            else {
                this.server_cert_text.Text = "No certificate. Please reissue.";
            }
            this.view_server.Enabled = bServerCertExists;
            this.export_server.Enabled = bServerCertExists;

            // Same logic as the server block above, plus the port line taken from the config entry
            // rather than from the certificate.
            X509Certificate2 cSSLcert = _GetSSLCert();
            bool bSSLCertExists = cSSLcert != null;
            if (bSSLCertExists) {
                // Check for certificate expiration
                if (cSSLcert.NotAfter < System.DateTime.Now) {
                    this.ssl_cert_text.Text = "The certificate is expired. Please reissue.";
                }
                else {
                    this.ssl_cert_text.Text = "Issue To: " + _ParseCN(cSSLcert.SubjectName.Name) + "\r\nPort: " + CConfig.Instance.AppConfig.SSLCertificate.strPort + "\r\nIssued By: " + _ParseCN(cSSLcert.Issuer) + "\r\nExpires: " + cSSLcert.NotAfter.ToString() + "\r\nThumbprint: " + cSSLcert.Thumbprint;
                }
            }
            else {
                this.ssl_cert_text.Text = "No certificate. Please reissue.";
            }
            this.view_ssl.Enabled = bSSLCertExists;
            this.export_ssl.Enabled = bSSLCertExists;
        }

        /// <summary>
        /// Returns the text after the first "CN=" up to the next comma, or an empty string if there
        /// is no "CN=". For "CN=host, O=Org", the comma is at 7, so Substring(3, 7-0-3) gives
        /// "host".
        /// </summary>
        private String _ParseCN(String strDN) {
            String strCN = String.Empty;
            Int32 dwCN = strDN.IndexOf("CN=", 0);
            if (dwCN != -1) {
                Int32 dwEnd = strDN.IndexOf(",", dwCN);
                // With no comma after the CN, it is the last component and runs to the end of the
                // string.
                if (dwEnd == -1) {
                    dwEnd = strDN.Length;
                }
                strCN = strDN.Substring(dwCN + 3, dwEnd - dwCN - 3);
            }
            return strCN;
        }

        private X509Certificate2 _GetServerCert() {
            return CConfig.Instance.AppConfig.ServerCertificate;
        }

        private X509Certificate2 _GetSSLCert() {
            // Returns null when no SSL entry is configured; otherwise it returns the certificate
            // held by that entry.
            return CConfig.Instance.AppConfig.SSLCertificate != null ? CConfig.Instance.AppConfig.SSLCertificate.cCertificate : null;
        }

        /// <summary>
        /// Used by the server import dialog and by _ExportCert for both export buttons.
        /// </summary>
        static readonly String s_strCertificateFiles = "certificates (*.der, *.cer, *.pfx)|*der;*.cer;*.pfx|All files (*.*)|*.*";
    }
}
