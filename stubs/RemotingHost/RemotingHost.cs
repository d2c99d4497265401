/*
 * Stand-in for the host program that the remoting samples' servers ran in.
 * RemotingHost.exe <server.config> [<type, assembly> <uri>]...
 * Applies the configuration file, publishes one instance of each named type at its uri, says that
 * it is serving, and serves until it is stopped.
 */
using System;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Lifetime;
using System.Threading;

namespace RemotingHost
{
    public class Program
    {
        static void Main(string[] args)
        {
            RemotingConfiguration.Configure(args[0], false);
            for (int i = 1; i + 1 < args.Length; i += 2)
            {
                MarshalByRefObject published = (MarshalByRefObject)Activator.CreateInstance(Type.GetType(args[i], true));
                RemotingServices.Marshal(published, args[i + 1]);
                // Renews its lease, so the published object lives as long as the host serves.
                new ClientSponsor().Register(published);
            }
            Console.WriteLine("Serving " + args[0]);
            Thread.Sleep(Timeout.Infinite);
        }
    }
}
