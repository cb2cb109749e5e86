/*
 * Runs SimpleOPCInterface as the main form on an STA thread, with visual styles enabled.
 */
using System;
using System.Windows.Forms;

namespace Simple_VS2008_VB_.NET_OPC_Example
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.Run(new SimpleOPCInterface());
        }
    }
}
