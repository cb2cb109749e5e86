using System.Reflection;
using OpennessInterface;

[assembly: AssemblyTitle("PortalWorkerv13")]
[assembly: AssemblyVersion("13.0.0.0")]
[assembly: AssemblyFileVersion("13.0.0.0")]
// The project extension this worker extracts; the portal's assemblies lie beside the program.
[assembly: CExtractor(SupportedExtension = ".ap13")]
