/*
 * Subscribes to SomethingHappened, prints the time carried by two events, then ends.
 */
using System;
using System.Threading;
using SimplestEventComponentCS;

namespace SimplestEventComponentCSExample
{
    class Program
    {
        static void Main()
        {
            // Starts empty, so each WaitOne below blocks until the handler has released it once;
            // the maximum of two matches the two events awaited.
            Semaphore received = new Semaphore(0, 2);
            Class1EventCS component = new Class1EventCS();
            component.SomethingHappened += delegate(DateTime WhenItHappened)
            {
                Console.WriteLine("SomethingHappened at " + WhenItHappened.ToLongTimeString());
                received.Release();
            };
            // Two waits, one per event, keep Main alive until both have arrived.
            received.WaitOne();
            received.WaitOne();
        }
    }
}
