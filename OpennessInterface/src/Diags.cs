///////////////////////////////////////////////////////////////////////////////
// Simple debugging facilities to facilitate the inclusion of RTTI and other
// assorted debuging information, such as dump of transfer mechanisms, etc.
///////////////////////////////////////////////////////////////////////////////
using System;
using System.IO;
using System.Collections.Generic;
using System.Diagnostics;

namespace OpennessInterface
{
    /// <summary>
    /// Reads its settings once from an INI file and then appends timestamped lines to a log; every
    /// member and field is static, so the settings are shared by the whole process.
    /// </summary>
    static public class Diags
    {
        public enum DiagCategory
        {
            All,
            StackTrace
        }

        /// <summary>
        /// Does nothing until InitDiags has found the INI file, and drops StackTrace messages
        /// unless that INI enabled them; category All always passes.
        /// </summary>
        static public void WriteDiags(string str, DiagCategory cat = DiagCategory.All)
        {
            if (m_bDiagsInitialized && IsValidCat(cat))
            {
                string strFile;
                // A null save path means the log is created relative to the current working
                // directory; a non-empty one already ends in a backslash, so "C:\logs\" gives
                // "C:\logs\Diags_Extractor.log".
                if (m_strSavePath == null)
                    strFile = "Diags_Extractor.log";
                else
                    strFile = m_strSavePath + "Diags_Extractor.log";

                // The file is opened and closed on every call, so each message lands on disk
                // before the call returns.
                using (TextWriter writer = new StreamWriter(strFile, true)) // Append
                {
                    // The timestamp uses the current culture's default date format, and StackTrace
                    // messages get a prefix so they stand out in the shared log.
                    writer.WriteLine("[" + DateTime.Now.ToString() + "] " + (cat == DiagCategory.StackTrace ? "Stack Trace: " : "") + str);
                    writer.Flush();
                    writer.Close();
                }
            }
        }

        static public void InitDiags()
        {
            // Reading is done at most once; later changes to the INI file are ignored for the life
            // of the process.
            if (m_bDiagsInitialized)
                return;

            // If the INI file is missing, the flag stays false and logging stays off, but a later
            // call will look for the file again.
            if (File.Exists(m_strFileName))
            {
                string s = null;
                bool bAddinSection = false;
                using (StreamReader reader = new StreamReader(m_strFileName))
                {
                   s =  reader.ReadLine();
                   while (s != null)
                   {
                       // Any line starting with '[' opens a section; only the exact header
                       // "[Extractor]" turns on parsing of the lines below it.
                       if (s.Length > 0 && s[0] == '[')
                       {
                           if (s == "[Extractor]")
                           {
                               //
                               // This facilitates a future expansion with different INI sections
                               //
                               bAddinSection = true;
                           }
                           else
                           {
                               bAddinSection = false;
                           }
                       }
                       else if (bAddinSection)
                       {
                           // Customize settings for output formatting that match the Addin.
                           //
                           int nIndex = s.IndexOf('=');
                           if (nIndex != -1)
                           {
                               // Keys and values are compared exactly with no trimming, so
                               // "StackTrace = true" matches nothing; flags can only be switched
                               // on, never back off.
                               string strProp = s.Substring(0, nIndex);
                               if (strProp == "StackTrace")
                               {
                                   if (s.Substring(nIndex + 1) == "true")
                                       m_bStackTrace = true;
                               }
                               else if (strProp == "ShowXML")
                               {
                                   if (s.Substring(nIndex + 1) == "true")
                                       m_bShowXML = true;
                               }
                               else if (strProp == "SavePath")
                               {
                                   // A later SavePath line overrides an earlier one;
                                   // "SavePath=C:\logs" becomes "C:\logs\".
                                   m_strSavePath = s.Substring(nIndex + 1);
                                   if (m_strSavePath.Length > 0 && m_strSavePath[m_strSavePath.Length - 1] != '\\')
                                   {
                                       m_strSavePath += "\\";
                                   }
                               }
                           }
                       }
                       s = reader.ReadLine();
                   }
                }
                // Set even when the file has no [Extractor] section, in which case only category
                // All is logged.
                m_bDiagsInitialized = true;
            }
        }
    
        private static bool IsValidCat(DiagCategory cat)
        {
            if (cat == DiagCategory.All)
                return true;
            else if (cat == DiagCategory.StackTrace && m_bStackTrace == true)
                return true;
            return false;
        }

        static public bool ShowXML()
        {
            return m_bDiagsInitialized == true && m_bShowXML;
        }

        /// <summary>
        /// May return null when no SavePath line was read.
        /// </summary>
        static public string SavePath()
        {
            return m_strSavePath;
        }

        static public bool Initialized()
        {
            return m_bDiagsInitialized;
        }

        /// <summary>
        /// How long the exporter UI waits for a worker to finish, in milliseconds.
        /// </summary>
        public static int m_nTimeoutMS = 600000;

        private static bool m_bDiagsInitialized = false;
        private static bool m_bStackTrace = false;
        private static bool m_bShowXML = false;
        private static string m_strSavePath = null;
        /// <summary>
        /// Relative name, so the INI is looked up in the current working directory.
        /// </summary>
        private static string m_strFileName = "diags.ini";
    };
}
