/*
 * Resolves assemblies that normal probing cannot find. It does this by looking for "<simple
 * name>.dll" in each LibrarySearchPath declared by CExtractorAttribute on the executing assembly.
 * When a resolve hint has been set, only attributes whose SupportedExtension equals the hint are
 * searched. Each call to RegisterPathSearch adds another handler subscription.
 */
using System;
using System.IO;
using System.Reflection;
using OpennessInterface;

namespace PortalWorkerv13
{
    public static class Utilities
    {
        #region private fields
        /// <summary>
        /// The hint is static, so it is shared by every registered handler. If it is empty, all
        /// attributes are searched.
        /// </summary>
        static string m_strResolveHint;
        #endregion

        #region public methods
        public static void RegisterPathSearch()
        {
            // Setup our scanner to find our assemblies
            AppDomain.CurrentDomain.AssemblyResolve += new ResolveEventHandler(assemblyResolver);
        }

        /// <summary>
        /// The hint is stored before subscribing, and it also replaces any hint set by an earlier
        /// call.
        /// </summary>
        public static void RegisterPathSearch(string resolveHint)
        {
            m_strResolveHint = resolveHint;
            AppDomain.CurrentDomain.AssemblyResolve += new ResolveEventHandler(assemblyResolver);
        }
        #endregion

        #region private methods
        static Assembly assemblyResolver(object sender, ResolveEventArgs args)
        {
            //
            // Gets the unqualied filename
            int ind = args.Name.IndexOf(',');
            // A name with no comma returns null, which leaves resolution to other handlers or to
            // the runtime.
            if(ind == -1)
            {
                return null;
            }

            // For "Siemens.Engineering, Version=…, Culture=neutral", this gives
            // "Siemens.Engineering.dll".
            string strFilename = args.Name.Substring(0,ind) + ".dll";

            //
            // Go and get our list of paths we support
            var attrs = Assembly.GetExecutingAssembly().GetCustomAttributes(typeof(CExtractorAttribute));
            foreach(CExtractorAttribute attr in attrs)
            {
                //
                // If no resolve hint supplied we search all attributes - otherwise .09 .10 .11 will all resolve against .11
                if(string.IsNullOrEmpty(m_strResolveHint) || (string.Compare(m_strResolveHint,attr.SupportedExtension) == 0))
                {
                    // The first existing file in declaration order is loaded. Attributes without a
                    // search path are skipped.
                    if(attr.LibrarySearchPath != null)
                    {
                        //
                        // Normalize the path
                        string strPath = Path.GetFullPath(Path.Combine(attr.LibrarySearchPath,strFilename));
                        if(File.Exists(strPath))
                        {
                            return Assembly.LoadFrom(strPath);
                        }
                    }
                }
            }

            //
            // No dice
            return null;
        }
        #endregion
    }
}
