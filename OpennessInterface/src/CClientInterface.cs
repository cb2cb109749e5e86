using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Serialization;
using OpennessInterface.ViewModel;

namespace OpennessInterface
{
    /// <summary>
    /// The worker's client: status lines go to standard output, the devices to the output file,
    /// which is addressed as a URI (an absolute path is one; a relative path throws
    /// UriFormatException). The file holds the devices serialized as List&lt;CDeviceItemView&gt;,
    /// so a reader deserializes it with the same classes.
    /// </summary>
    public class CClientInterface
    {
        private readonly Uri m_uriOutput;

        public CClientInterface(CCommandLineParser cmdLine)
        {
            m_uriOutput = new Uri(cmdLine.OutputFile);
        }

        /// <summary>
        /// True when the output is a file that can be created or written; a file created by the
        /// check is removed again.
        /// </summary>
        public bool CanWriteToInterface()
        {
            if (!m_uriOutput.IsFile)
                return false;
            string strFile = m_uriOutput.LocalPath;
            try
            {
                bool bExisted = File.Exists(strFile);
                using (new FileStream(strFile, FileMode.OpenOrCreate, FileAccess.Write)) { }
                if (!bExisted)
                    File.Delete(strFile);
                return true;
            }
            catch (Exception e) when (e is IOException || e is UnauthorizedAccessException)
            {
                Diags.WriteDiags("Cannot write to " + strFile + ": " + e.Message, Diags.DiagCategory.All);
                return false;
            }
        }

        /// <summary>
        /// Writes one "TYPE: text" line to standard output.
        /// </summary>
        public bool WriteStatus(messageType type, string strText)
        {
            try
            {
                Console.WriteLine(type.ToString() + ": " + strText);
                Console.Out.Flush();
                return true;
            }
            catch (IOException)
            {
                return false;
            }
        }

        /// <summary>
        /// Writes the devices to the output file; returns 0, or -1 when the file cannot be written.
        /// </summary>
        public int WriteData(IList devices, string outputFile)
        {
            string strFile = new Uri(outputFile).LocalPath;
            try
            {
                XmlSerializer serializer = new XmlSerializer(typeof(List<CDeviceItemView>));
                using (StreamWriter writer = new StreamWriter(strFile))
                {
                    serializer.Serialize(writer, devices.Cast<CDeviceItemView>().ToList());
                }
                return 0;
            }
            catch (Exception e) when (e is IOException || e is UnauthorizedAccessException)
            {
                Diags.WriteDiags("WriteData failed for " + strFile + ": " + e.Message, Diags.DiagCategory.All);
                return -1;
            }
        }

        public void Close()
        {
            Console.Out.Flush();
        }
    }
}
