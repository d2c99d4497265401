/*
 * Gives COM clients one call returning text that names the executing assembly's identity and the
 * local time.
 */
using System.Reflection;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic;

namespace DotNetServerForComClientVB
{
    [ComVisible(true)]
    public class ComTimeServer
    {
        /// <summary>
        /// COM activation needs this public parameterless constructor.
        /// </summary>
        public ComTimeServer()
        {
        }

        public string GetTime(bool ShowSeconds)
        {
            AssemblyName asmName = Assembly.GetExecutingAssembly().GetName();
            // Both branches use the current culture; its long time pattern usually shows seconds,
            // the short one usually omits them.
            if (ShowSeconds)
                return ".NET server, assembly name =" + asmName.ToString() + " Time is:" + DateAndTime.Now.ToLongTimeString();
            else
                return ".NET server, assembly name =" + asmName.ToString() + " Time is:" + DateAndTime.Now.ToShortTimeString();
        }
    }
}
