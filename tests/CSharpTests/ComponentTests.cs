/*
 * Tests the in-process components directly: the delayed clock through asynchronous delegate calls,
 * the reporters' text, the COM server made by its ProgId, and both event components. The event
 * tests share AssertRaisedNow, which subscribes a recording handler, waits up to 7 seconds for it
 * to run and checks that the time it was given is recent.
 */
using System;
using System.Threading;
using DotNetServerForComClientVB;
using Microsoft.VisualBasic;
using Xunit;

namespace CSharpTests
{
    public class ComponentTests
    {
        [Fact]
        public void DelayedClockAnswersAfterItsDelayInLongAndShortForm()
        {
            DateTime called = DateTime.Now;
            Func<bool, string> getTime = new AsyncFuncCallComponentVB.DelayedClock().GetTime;
            // Both calls start before either is collected, so they run at the same time and answer
            // at about the same moment.
            IAsyncResult longForm = getTime.BeginInvoke(true, null, null);
            IAsyncResult shortForm = getTime.BeginInvoke(false, null, null);
            DateTime answered = DateTime.Parse(getTime.EndInvoke(longForm));
            // If called at 10:00:00, the parsed long answer must be 10:00:04 or later.
            Assert.True(answered >= called.AddSeconds(4), "answered at " + answered + ", called at " + called);
            // The short answer must equal the long answer's time in short form, so both calls must
            // finish within the same minute.
            Assert.Equal(answered.ToShortTimeString(), getTime.EndInvoke(shortForm));
        }

        [Fact]
        public void TimeReporterToStringWrapsTheBaseText()
        {
            Assert.Equal("You have reached the overriding class. The base class says: TimeReporter", new TimeReporter().ToString());
        }

        [Fact]
        public void SharedAssemblyComponentCSGivesItsVersionAndTheCodeBaseOnlyInTheLongForm()
        {
            var reporter = new SharedAssemblyComponentCS.TimeReporter();
            var name = reporter.GetType().Assembly.GetName();
            // The long form puts the code base right after the version, with no separator between
            // them.
            Assert.StartsWith("Shared example component version " + name.Version + name.CodeBase + " Time is:", reporter.GetTime(true));
            Assert.StartsWith("Shared example component version " + name.Version + " Time is:", reporter.GetTime(false));
        }

        [Fact]
        public void SharedAssemblyComponentVBGivesItsVersion()
        {
            var reporter = new SharedAssemblyComponentVB.VersionTimeReporter();
            Assert.StartsWith("Shared example component version " + reporter.GetType().Assembly.GetName().Version + " Time is:", reporter.GetTime(true));
        }

        [Fact]
        public void ComTimeServerMadeByItsProgIdNamesItsAssembly()
        {
            // CreateObject goes through COM activation by ProgId, so the type must be registered
            // for COM.
            var server = (ComTimeServer)Interaction.CreateObject("DotNetServerForComClientVB.ComTimeServer");
            Assert.StartsWith(".NET server, assembly name =" + typeof(ComTimeServer).Assembly.GetName() + " Time is:", server.GetTime(true));
        }

        [Fact]
        public void Class1EventVBRaisesSomethingHappenedWithTheTime()
        {
            var component = new SimplestEventComponentVB.Class1EventVB();
            // The lambda adapts the component's own delegate type to the Action<DateTime> that
            // AssertRaisedNow hands over.
            AssertRaisedNow(handler => component.SomethingHappened += WhenItHappened => handler(WhenItHappened));
        }

        [Fact]
        public void Class1EventCSRaisesSomethingHappenedWithTheTime()
        {
            var component = new SimplestEventComponentCS.Class1EventCS();
            AssertRaisedNow(handler => component.SomethingHappened += WhenItHappened => handler(WhenItHappened));
        }

        [Fact]
        public void Class1EventVBRaisesNothingOnceDisposed()
        {
            var component = new SimplestEventComponentVB.Class1EventVB();
            var raised = new ManualResetEvent(false);
            component.SomethingHappened += WhenItHappened => raised.Set();
            component.Dispose();
            // Any event within 6 seconds after Dispose fails the test.
            Assert.False(raised.WaitOne(6000), "raised after Dispose");
        }

        [Fact]
        public void ATickWithNoSubscriberRaisesNothing()
        {
            // Each component's TimerExpired is called with no handler attached; the test passes if
            // neither call throws.
            new SimplestEventComponentVB.Class1EventVB().TimerExpired(null);
            new SimplestEventComponentCS.Class1EventCS().TimerExpired(null);
        }

        static void AssertRaisedNow(Action<Action<DateTime>> subscribe)
        {
            var raised = new ManualResetEvent(false);
            DateTime when = DateTime.MinValue;
            // The time is stored before the signal, so it is set once WaitOne returns true.
            subscribe(WhenItHappened => { when = WhenItHappened; raised.Set(); });
            Assert.True(raised.WaitOne(7000), "no event within 7 s");
            // For example, a check at 10:00:05 accepts times from 10:00:03 through 10:00:05.
            Assert.InRange(when, DateTime.Now.AddSeconds(-2), DateTime.Now);
        }
    }
}
