/*
 * Shows a certificate's subject, issuer, validity dates and thumbprint in a read-only text box on
 * a modal dialog. The static Show builds the dialog, fills the text, shows it over the owner, and
 * disposes it once it closes.
 */
using System;
using System.Drawing;
using System.Reflection;
using System.Security.Cryptography.X509Certificates;
using System.Windows.Forms;

namespace xi_gui
{
    /// <summary>
    /// Shows a certificate's subject, issuer, validity and thumbprint.
    /// </summary>
    public partial class CCertificateDlg : Form
    {
        public CCertificateDlg()
        {
            InitializeComponent();
            Icon = new Icon(Assembly.GetExecutingAssembly().GetManifestResourceStream("xi_gui.icons.opcxicm.ico"));
        }

        public static void Show(IWin32Window cOwner, ref X509Certificate2 cCert)
        {
            // ShowDialog does not dispose the form, so the using block does.
            using (CCertificateDlg dlg = new CCertificateDlg())
            {
                // The text box is multiline, so lines break only at "\r\n". The dates use the
                // current culture's format.
                dlg.details.Text = "Subject: " + cCert.Subject + "\r\nIssuer: " + cCert.Issuer +
                                   "\r\nValid from: " + cCert.NotBefore.ToString() + "\r\nValid to: " + cCert.NotAfter.ToString() +
                                   "\r\nThumbprint: " + cCert.Thumbprint;
                dlg.ShowDialog(cOwner);
            }
        }
    }
}
