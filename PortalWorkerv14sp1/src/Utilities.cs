using System;
using OpennessInterface;

/////////////////////////////////////////////////////////////////////////////
// Used to initialize the environment for a particular Extractor\PortalWorker
// so that it can communicate with the assemblies that are associated with a
// particular Openness\Portal version.
/////////////////////////////////////////////////////////////////////////////
namespace PortalWorkerv14sp1
{
    /// <summary>
    /// Installs an AssemblyResolve handler that looks for this Openness/Portal version's assemblies
    /// in the library paths named by the CExtractor attributes on this assembly.
    /// </summary>
    public static class Utilities
    {
        public static void RegisterPathSearch()
        {
            AppDomain.CurrentDomain.AssemblyResolve += new ResolveEventHandler(assemblyResolver);
        }

        /// <summary>
        /// Calling this more than once adds the handler again, and the hint is shared static state,
        /// so the last hint set applies to every handler.
        /// </summary>
        public static void RegisterPathSearch(string resolveHint)
        {
            // Store hint that looks like an extension. This is provided by the PortalWorker (potentially from an Addin
            // but also from the GUI application. Look for other registered Extractors\PortalWorkers that may match this
            // same Openness\Portal version to see if the file can be located within their specific directories (probably
            // provided in the registration data.
            //
            m_strResolveHint = resolveHint;
            AppDomain.CurrentDomain.AssemblyResolve += new ResolveEventHandler(assemblyResolver); 
        }

        private static System.Reflection.Assembly assemblyResolver(object sender, ResolveEventArgs args)
        {
            // Used to interproject the environment when loading various specific assemblies and
            // install the specific location using the data provided in the particular extractor
            // that matches the version of TIA Portal.
            //
            int nIndex = args.Name.IndexOf(',');
            // A name with no comma is not a full assembly display name, so there is no simple name
            // to turn into a file.
            if (nIndex == -1) return null; // No file path to find

            // For a name like "Siemens.Engineering, Version=..., Culture=neutral" the file looked
            // for is "Siemens.Engineering.dll".
            string strAssembly = args.Name.Substring(0, nIndex) + ".dll";
            Attribute[] attrs = Attribute.GetCustomAttributes(System.Reflection.Assembly.GetExecutingAssembly(), typeof(CExtractorAttribute));
            foreach (CExtractorAttribute attr in attrs)
            {
                // Ignore all but the extractor that may have provided the hint this is needed (generally
                // the addin or extractor with matching supported version of tia\openness).
                if (!String.IsNullOrEmpty(m_strResolveHint) && String.Compare(m_strResolveHint, attr.SupportedExtension) != 0)
                    continue;

                if (attr.LibrarySearchPath != null) // Optional
                {
                    // Setting the local path based on the hint provided.
                    string strFile = System.IO.Path.GetFullPath(System.IO.Path.Combine(attr.LibrarySearchPath, strAssembly));
                    if (System.IO.File.Exists(strFile))
                    {
                        // The openness and portal assemblies cannot be loaded into this AppDomain for some reason without
                        // also using LoadFrom.
                        //
                        return System.Reflection.Assembly.LoadFrom(strFile);
                    }
                }
            }
            // Returning null lets the runtime report the load failure as usual.
            return null;
        }
        private static string m_strResolveHint;
    };
};
