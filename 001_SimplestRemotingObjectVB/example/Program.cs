/*
 * Reaches the RemoteTimeService that the host serves on port 8001 and prints both forms of its time.
 */
using System;
using SimplestRemotingObjectVB;

namespace SimplestRemotingObjectVBExample
{
    class Program
    {
        static void Main()
        {
            RemoteTimeService service = (RemoteTimeService)Activator.GetObject(
                typeof(RemoteTimeService), "tcp://localhost:8001/RemoteTimeService");
            Console.WriteLine(service.GetTime(true));
            Console.WriteLine(service.GetTime(false));
        }
    }
}
