// Part of the TIA Portal Openness stand-ins (stubs/SiemensEngineering.V13 and .V14SP1 link it):
// the portal and its exceptions, alike in both API versions. Each stand-in holds its own
// ProjectComposition, which opens the plain project file.

using System;
using System.Collections.Generic;
using System.Linq;

namespace Siemens.Engineering
{
    public enum TiaPortalMode
    {
        WithoutUserInterface
    }

    public class EngineeringException : Exception
    {
        public EngineeringException(string message, params string[] details) : base(message)
        {
            DetailMessageData = details.ToList();
        }

        public IList<string> DetailMessageData { get; }
    }

    public class NonRecoverableException : Exception
    {
        public NonRecoverableException(string message, params string[] details) : base(message)
        {
            DetailMessageData = details.ToList();
        }

        public IList<string> DetailMessageData { get; }
    }

    public class TiaPortal : IDisposable
    {
        public TiaPortal(TiaPortalMode mode)
        {
            Projects = new ProjectComposition();
        }

        public ProjectComposition Projects { get; }

        public void Dispose() { }
    }
}
