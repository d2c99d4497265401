/*
 * Answers remote callers, who reach it by reference, with the server time joined to their
 * authenticated identity name, tracing creation and each call.
 */
using System;
using System.Diagnostics;
using System.Web;
using Microsoft.VisualBasic;

namespace IISHostingObject
{
    public class IisHostedTimeObject : System.MarshalByRefObject
    {
        public IisHostedTimeObject()
        {
            Trace.WriteLine(ToString() + ":New");
        }

        public string GetTime(bool ShowSeconds)
        {
            Trace.WriteLine(ToString() + ":GetTime");
            // The flag picks the culture's long or short time pattern; both branches read the
            // caller's name from the current HTTP request's user.
            if (ShowSeconds)
                return "IIS Hosted Remoting Object: " + DateAndTime.Now.ToLongTimeString() +  "Your ID is:" + HttpContext.Current.User.Identity.Name;
            else
            {
                return "IIS Hosted Remoting Object: " + DateAndTime.Now.ToShortTimeString() + "Your ID is:" + HttpContext.Current.User.Identity.Name;
            }
        }
    }
}
