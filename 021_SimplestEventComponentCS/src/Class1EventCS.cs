/*
 * A System.Threading.Timer raises a DateTime-carrying event from thread-pool threads, with
 * subscribers kept in a delegate field behind locked accessors.
 */
using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Threading;

namespace SimplestEventComponentCS
{
    public class Class1EventCS : Component
    {
        public delegate void SomethingHappenedEventHandler(DateTime WhenItHappened);
        /// <summary>
        /// Held in a field so the timer stays referenced and is not collected, which would stop the
        /// ticks.
        /// </summary>
        Timer Ticker;
        SomethingHappenedEventHandler SomethingHappenedEvent;

        public Class1EventCS()
        {
            // Ticks arrive on thread-pool threads, so handlers may run concurrently with the
            // subscriber's own code.
            Ticker = new Timer(TimerExpired, null, 5000, 5000);
        }

        // Disposing the component stops the timer, so no tick follows.
        protected override void Dispose(bool disposing)
        {
            if (disposing)
                Ticker.Dispose();
            base.Dispose(disposing);
        }

        public event SomethingHappenedEventHandler SomethingHappened
        {
            // Synchronized locks on this instance, so simultaneous add and remove calls cannot
            // lose a handler.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                SomethingHappenedEvent += value;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                SomethingHappenedEvent -= value;
            }

        }

        public void TimerExpired(Object state)
        {
            try
            {
                // With no subscribers the field is null, so this throws; if one handler throws,
                // later handlers in the list are skipped.
                SomethingHappenedEvent(DateTime.Now);
            }
            catch (Exception)
            {
            }
        }
    }
}
