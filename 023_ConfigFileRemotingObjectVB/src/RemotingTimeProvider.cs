/*
 * Remote clients call GetTime on a server object that returns the current local time as prefixed
 * text, tracing each construction and call.
 */
using System;

namespace ConfigFileRemotingObjectVB
{
    /// <summary>
    /// Deriving from MarshalByRefObject makes remote callers reach this instance through a proxy
    /// instead of receiving a copy.
    /// </summary>
    public class RemotingTimeProvider : MarshalByRefObject
    {
        public RemotingTimeProvider()
        {
            System.Diagnostics.Trace.WriteLine(this.ToString() + ":New");
        }

        public string GetTime(bool ShowSeconds)
        {
            System.Diagnostics.Trace.WriteLine(this.ToString() + ":GetTime");

            // True uses the culture's long time pattern; false uses the short one.
            if (ShowSeconds)
                return "Config File Remoting Object: " + Microsoft.VisualBasic.DateAndTime.Now.ToLongTimeString();
            else
                return "Config File Remoting Object: " + Microsoft.VisualBasic.DateAndTime.Now.ToShortTimeString();
        }
    }
}
