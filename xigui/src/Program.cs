/*
 * Enables visual styles and runs CMainDlg as the main window on an STA thread, as Windows Forms
 * needs.
 */
using System;
using System.Windows.Forms;

namespace xi_gui
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new CMainDlg());
        }
    }
}
