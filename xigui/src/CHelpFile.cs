using System;
using System.IO;
using System.Windows.Forms;

namespace xi_gui
{
    /// <summary>
    /// Opens a topic of the help file shipped beside the program. Under Mono, Help.ShowHelp starts
    /// the program named by MONO_HELP_VIEWER with "file::/topic".
    /// </summary>
    public sealed class CHelpFile
    {
        public enum help_topic_t
        {
            general,
            certificates,
            trusted_clients,
            Support
        }

        private static readonly CHelpFile sm_cInstance = new CHelpFile();

        private CHelpFile()
        {
        }

        public static CHelpFile Instance
        {
            get { return sm_cInstance; }
        }

        public string FileName
        {
            get { return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "xi_gui_help.txt"); }
        }

        public void ShowHelp(Control cParent, help_topic_t eTopic)
        {
            Help.ShowHelp(cParent, FileName, eTopic.ToString());
        }
    }
}
