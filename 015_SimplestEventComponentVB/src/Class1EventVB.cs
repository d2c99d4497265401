/*
 * Raises SomethingHappened with the current local time every five seconds, driven by a
 * System.Threading.Timer started in the constructor. Handlers live in one multicast delegate field
 * that the add and remove accessors update and TimerExpired invokes. The timer callback runs on a
 * thread-pool thread, so subscribers are called off the thread that created the component.
 */
using Microsoft.VisualBasic;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Threading;

namespace SimplestEventComponentVB
{
    public class Class1EventVB : Component
    {

        // This line declares baseline usage of the System.Threading.Timer class member variable.
        private System.Threading.Timer Ticker;

        // This is the customary way of declaring your own Event names.
        public delegate void SomethingHappenedEventHandler (DateTime WhenItHappened);
        // This second line is extra, but it will be needed later on in this code example.
        private SomethingHappenedEventHandler SomethingHappenedEvent;

        // To define a named event, declare Event with whatever name you want.
        // SomethingHappenedEventHandler is the name of the Delegate; and SomethingHappened is the name of the Event.
        public event SomethingHappenedEventHandler SomethingHappened
        {
            // Synchronized locks this instance, so concurrent subscribes and unsubscribes cannot
            // overwrite each other's combined delegate.
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                this.SomethingHappenedEvent = (SomethingHappenedEventHandler)System.Delegate.Combine(this.SomethingHappenedEvent, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                // Delegate.Remove returns null once the last handler is removed.
                this.SomethingHappenedEvent = (SomethingHappenedEventHandler)System.Delegate.Remove(this.SomethingHappenedEvent, value);
            }
        }

        // This constructor of the class fires up the timer that uses the TimerExpired Sub as its callback.
        public  Class1EventVB()
        {
            // The first tick comes 5000 ms after construction, then every 5000 ms.
            Ticker = new System.Threading.Timer(new System.Threading.TimerCallback(TimerExpired), null, 5000, 5000);
        }

        // Disposing the component stops the timer, so no tick follows.
        protected override void Dispose(bool disposing)
        {
            if (disposing)
                Ticker.Dispose();
            base.Dispose(disposing);
        }

        // Every 5 seconds, the Sub processes the Event by calling the subscribed event handlers.
        public void TimerExpired(object state)
        {
            // Read once, as the last subscriber may leave on another thread; null means no
            // subscribers, and invoking it would throw.
            SomethingHappenedEventHandler handler = SomethingHappenedEvent;
            if (handler != null)
                handler(DateAndTime.Now);
        }
    }
}
