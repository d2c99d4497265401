/*
 * Reaches the RemoteTimeProvider that the host serves on port 8008 and prints both forms of its time.
 */
using System;
using SimplestRemotingObjectCS;

namespace SimplestRemotingObjectCSExample
{
    class Program
    {
        static void Main()
        {
            RemoteTimeProvider service = (RemoteTimeProvider)Activator.GetObject(
                typeof(RemoteTimeProvider), "tcp://localhost:8008/RemoteTimeProvider");
            Console.WriteLine(service.GetTime(true));
            Console.WriteLine(service.GetTime(false));
        }
    }
}
