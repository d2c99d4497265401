/*
 * Returns the server's current time and the web request's signed-in user name to remote callers,
 * tracing each construction and call.
 */
using System;
using System.Web;
namespace IISHostingObjectCS
{
 public class IisHostingObject : MarshalByRefObject
 {
     public IisHostingObject()
     {
        //Debugging purposes
        System.Diagnostics.Trace.WriteLine(this.ToString() + ":ctor");
     }
    public string GetTime(bool ShowSeconds)
    {
        System.Diagnostics.Trace.WriteLine(this.ToString() + ":GetTime");
        // True uses the long time format with seconds; otherwise the short format.
        if (ShowSeconds == true)
            return "IIS Hosting Object: " + DateTime.Now.ToLongTimeString() + "Your ID is:" + HttpContext.Current.User.Identity.Name;
        else
            return "IIS Hosting Object: " + DateTime.Now.ToShortTimeString() + "Your ID is:" + HttpContext.Current.User.Identity.Name;

    }
 }
}
