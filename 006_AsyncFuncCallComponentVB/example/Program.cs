/*
 * Calls the slow GetTime through a delegate's BeginInvoke, so the caller goes on while it waits,
 * then collects the answer with EndInvoke.
 */
using System;
using AsyncFuncCallComponentVB;

namespace AsyncFuncCallComponentVBExample
{
    class Program
    {
        delegate string GetTimeHandler(bool ShowSeconds);

        static void Main()
        {
            GetTimeHandler getTime = new DelayedClock().GetTime;
            IAsyncResult pending = getTime.BeginInvoke(true, null, null);
            Console.WriteLine("Called at " + DateTime.Now.ToLongTimeString() + ", waiting for GetTime...");
            Console.WriteLine("GetTime returned " + getTime.EndInvoke(pending));
        }
    }
}
