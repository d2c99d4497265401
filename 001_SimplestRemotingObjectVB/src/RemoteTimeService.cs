/*
 * Returns the current time to remote callers through a MarshalByRefObject proxy, so calls run in
 * the hosting process, and traces each construction and request.
 */
using System;

namespace SimplestRemotingObjectVB
{
    public class RemoteTimeService : MarshalByRefObject
    {
        public RemoteTimeService()
        {
            System.Diagnostics.Trace.WriteLine(this.ToString() + ":New");
        }

        public string GetTime(bool ShowSeconds)
        {
            System.Diagnostics.Trace.WriteLine(this.ToString() + ":GetTime");
            // The long and short time patterns come from the current culture; the short pattern
            // normally leaves out seconds.
            if (ShowSeconds)
                return "Simplest Remoting Object: " + Microsoft.VisualBasic.DateAndTime.Now.ToLongTimeString();
            else
            {
                return "Simplest Remoting Object: " + Microsoft.VisualBasic.DateAndTime.Now.ToShortTimeString();
            }
        }
    }
}
