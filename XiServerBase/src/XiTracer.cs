/*
 * Provides one shared trace source named "XiServer", plus a private listener type that sends Write
 * calls on to WriteLine.
 */
using System.Diagnostics;

namespace Xi.Server.Base
{
	public class XiTracer
	{
		public static readonly TraceSource TraceSource = new TraceSource("XiServer");

		private class TraceForwarder : TraceListener
		{
			public override void Write(string message)
			{
				// Routing Write through WriteLine gives partial and full-line messages a single
				// handling path.
				WriteLine(message);
			}

			public override void WriteLine(string message)
			{
			}
		}
	}
}
