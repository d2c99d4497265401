/*
 * Applies its own client configuration (App.config), which maps RemoteTimeService to the host on
 * port 8022, so new gives a proxy; then prints both forms of the time.
 */
using System;
using System.Runtime.Remoting;
using ConfigFileRemotingObjectCS;

namespace ConfigFileRemotingObjectCSExample
{
    class Program
    {
        static void Main()
        {
            RemotingConfiguration.Configure(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile, false);
            RemoteTimeService service = new RemoteTimeService();
            Console.WriteLine(service.GetTime(true));
            Console.WriteLine(service.GetTime(false));
        }
    }
}
