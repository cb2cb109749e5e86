using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;

namespace xi_gui
{
    /// <summary>
    /// Asks for the password of a certificate file.
    /// </summary>
    public partial class CPasswordDlg : Form
    {
        public CPasswordDlg()
        {
            InitializeComponent();
            Icon = new Icon(Assembly.GetExecutingAssembly().GetManifestResourceStream("xi_gui.icons.opcxicm.ico"));
        }

        public String Password
        {
            get { return password.Text; }
        }
    }
}
