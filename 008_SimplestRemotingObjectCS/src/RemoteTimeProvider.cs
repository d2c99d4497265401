/*
 * Returns the server's local time as labeled text to remote callers by reference, and traces
 * construction and each request.
 */
using System;
using System.Diagnostics;

namespace SimplestRemotingObjectCS
{
	public class RemoteTimeProvider : MarshalByRefObject
	{
		public RemoteTimeProvider()
		{
			Trace.WriteLine (this.ToString () + ":ctor");
		}

		public string GetTime (bool ShowSeconds)
		{
			Trace.WriteLine (this.ToString () + ":GetTime");

			// Long format includes seconds and short omits them, both following the server's
			// current culture.
			if (ShowSeconds)
				return "Simplest Remoting Object: " + DateTime.Now.ToLongTimeString ();
			else
				return "Simplest Remoting Object: " + DateTime.Now.ToShortTimeString ();
		}
	}
}
