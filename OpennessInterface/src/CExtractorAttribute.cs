using System;

namespace OpennessInterface
{
    /// <summary>
    /// Carried by a worker's assembly once per project extension it extracts; LibrarySearchPath,
    /// when set, is where that portal version's assemblies are looked for.
    /// </summary>
    [AttributeUsage(AttributeTargets.Assembly, AllowMultiple = true)]
    public class CExtractorAttribute : Attribute
    {
        public string SupportedExtension { get; set; }
        public string LibrarySearchPath { get; set; }
    }
}
