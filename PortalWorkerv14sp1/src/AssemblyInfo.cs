using System.Reflection;
using OpennessInterface;

[assembly: AssemblyTitle("PortalWorkerv14sp1")]
[assembly: AssemblyVersion("14.1.0.0")]
[assembly: AssemblyFileVersion("14.1.0.0")]
// The project extension this worker extracts; the portal's assemblies lie beside the program.
[assembly: CExtractor(SupportedExtension = ".ap14")]
