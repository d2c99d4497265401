/*
 * Blocks the calling thread for five seconds, then returns the time read after that wait, not at
 * the call.
 */
using Microsoft.VisualBasic;
using System.Threading;

namespace AsyncFuncCallComponentVB
{
    public class DelayedClock
    {
        public DelayedClock()
        {
        }
        public string GetTime(bool ShowSeconds)
        {
            Thread.Sleep(5000);
            // Both formats follow the current culture's time patterns.
            if (ShowSeconds) return DateAndTime.Now.ToLongTimeString(); else return DateAndTime.Now.ToShortTimeString();
        }
    }
}
