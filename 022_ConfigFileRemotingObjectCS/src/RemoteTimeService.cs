/*
 * Traces its own construction and each call, and returns its type name joined directly to the
 * current local time, in long or short form.
 */
using System;
using System.Diagnostics;
namespace ConfigFileRemotingObjectCS
{
    /// <summary>
    /// Deriving from MarshalByRefObject makes remote callers get a proxy, so calls run in the
    /// hosting process.
    /// </summary>
    public class RemoteTimeService : MarshalByRefObject
    {
        public RemoteTimeService()
        {
            Trace.WriteLine(this.ToString() + ":ctor");
        }
        public string GetTime(bool ShowSeconds)
        {
            Trace.WriteLine(this.ToString() + ":GetTime");
            if ( ShowSeconds )
                return this.ToString() + DateTime.Now.ToLongTimeString();
            else
                return this.ToString() + DateTime.Now.ToShortTimeString();
        }
    }
}
