/*
 * Checks that the shared XiServer trace source, with its switch opened to all levels, writes an
 * event to a text listener that the caller adds, in the listener's source, type, id and message
 * format.
 */
using System.Diagnostics;
using System.IO;
using Xi.Server.Base;
using Xunit;

namespace XiServerBase.Tests
{
    public class XiTracerTests
    {
        [Fact]
        public void A_trace_through_the_XiServer_source_reaches_the_listener_the_caller_configures()
        {
            var writer = new StringWriter();
            var listener = new TextWriterTraceListener(writer);
            XiTracer.TraceSource.Switch.Level = SourceLevels.All;
            XiTracer.TraceSource.Listeners.Add(listener);
            try
            {
                XiTracer.TraceSource.TraceEvent(TraceEventType.Information, 7, "service started");
                listener.Flush();
            }
            finally
            {
                // The source is static, so the listener is removed even if tracing throws, which
                // keeps later tests' output out of this writer.
                XiTracer.TraceSource.Listeners.Remove(listener);
            }
            Assert.Equal("XiServer", XiTracer.TraceSource.Name);
            Assert.Contains("XiServer Information: 7 : service started", writer.ToString());
        }
    }
}
