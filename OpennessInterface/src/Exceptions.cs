using System;

namespace OpennessInterface
{
    /// <summary>
    /// The portal could not be started.
    /// </summary>
    public class CAPIInitializeException : Exception
    {
        public CAPIInitializeException(string message, Exception inner) : base(message, inner) { }
    }

    /// <summary>
    /// The project could not be opened.
    /// </summary>
    public class CProjectOpenException : Exception
    {
        public CProjectOpenException(string message, Exception inner) : base(message, inner) { }
    }

    /// <summary>
    /// The tags of the open project could not be read.
    /// </summary>
    public class CTagExtractionException : Exception
    {
        public CTagExtractionException(string message, Exception inner) : base(message, inner) { }
    }
}
