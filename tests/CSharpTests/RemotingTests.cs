/*
 * Runs the TCP remoting samples end to end. The TcpHosts fixture starts one host process per
 * sample, each on its own port, applies the 017 client configuration once for the class, and stops
 * every host in Dispose. Tests get proxies through Remote, compare long and short time forms, and
 * drive the 017 form by calling its private click handlers and reading its private controls
 * through reflection.
 */
using System;
using System.IO;
using System.Linq;
using System.Runtime.Remoting;
using System.Windows.Forms;
using Xunit;

namespace CSharpTests
{
    public sealed class TcpHosts : IDisposable
    {
        /// <summary>
        /// The 014 host also publishes ActivationObjectsCS.Published at the uri Published; the
        /// quotes keep the type name, which contains a space, together as one argument.
        /// </summary>
        readonly Served[] hosts =
        {
            Served.Host("001_SimplestRemotingObjectVB", 8001),
            Served.Host("008_SimplestRemotingObjectCS", 8008),
            Served.Host("012_PerformanceObjectCS", 8012),
            Served.Host("014_ActivationObjectsCS", 8014, "\"ActivationObjectsCS.Published, ActivationObjectsCS\" Published"),
            Served.Host("022_ConfigFileRemotingObjectCS", 8022),
        };

        public TcpHosts()
        {
            RemotingConfiguration.Configure(Path.Combine(Served.Root, "017_ActivationClientCS/src/client.config"), false);
        }

        public void Dispose()
        {
            foreach (Served host in hosts) host.Dispose();
        }
    }

    public class RemotingTests : IClassFixture<TcpHosts>
    {
        static T Remote<T>(string url)
        {
            // GetObject only builds the proxy; the host is first reached by the later method call.
            T proxy = (T)Activator.GetObject(typeof(T), url);
            Assert.True(RemotingServices.IsTransparentProxy(proxy));
            return proxy;
        }

        static void AssertLongAndShortTime(string prefix, Func<bool, string> getTime)
        {
            string longForm = getTime(true), shortForm = getTime(false);
            Assert.StartsWith(prefix, longForm);
            // For example, a long form of prefix plus 14:05:37 must pair with prefix plus that
            // time's short rendering, such as 14:05, so both calls must land in the same minute.
            Assert.Equal(prefix + DateTime.Parse(longForm.Substring(prefix.Length)).ToShortTimeString(), shortForm);
        }

        [Fact]
        public void RemoteTimeServiceOf001AnswersThroughTcp()
        {
            var service = Remote<SimplestRemotingObjectVB.RemoteTimeService>("tcp://localhost:8001/RemoteTimeService");
            AssertLongAndShortTime("Simplest Remoting Object: ", service.GetTime);
        }

        [Fact]
        public void RemoteTimeProviderOf008AnswersThroughTcp()
        {
            var provider = Remote<SimplestRemotingObjectCS.RemoteTimeProvider>("tcp://localhost:8008/RemoteTimeProvider");
            AssertLongAndShortTime("Simplest Remoting Object: ", provider.GetTime);
        }

        [Fact]
        public void RemoteTimeServiceOf022AnswersThroughTcp()
        {
            var service = Remote<ConfigFileRemotingObjectCS.RemoteTimeService>("tcp://localhost:8022/RemoteTimeService");
            AssertLongAndShortTime("ConfigFileRemotingObjectCS.RemoteTimeService", service.GetTime);
        }

        [Fact]
        public void PerformanceObjectSendsArraysOfTheRequestedSize()
        {
            var performance = Remote<PerformanceObjectCS.PerformanceObject>("tcp://localhost:8012/PerformanceObject");
            Assert.Empty(performance.ReturnByteArrayOfSpecifiedSize(0));
            Assert.Equal(100000, performance.ReturnByteArrayOfSpecifiedSize(100000).Length);
            // A negative size must come back to the caller as OverflowException.
            Assert.Throws<OverflowException>(() => performance.ReturnByteArrayOfSpecifiedSize(-1));
        }

        // Through the 017 form's own handlers, once its client.config is applied: Create, Set and
        // Get, then a new Create and Get again; each kind keeps the text that was set or gives its
        // initial text.
        [Theory]
        [InlineData("Button11", "Button3", "Button2", true, true, "Initial state of singleton object")]
        [InlineData("Button12", "Button7", "Button6", true, true, "Initial state of published object")]
        [InlineData("Button13", "Button5", "Button4", false, false, "Initial state of single-call object")]
        [InlineData("Button8", "Button10", "Button9", true, false, "Initial state of client-activated object")]
        public void ActivationClientFollowsEachKindsRules(string create, string set, string get, bool keptAfterSet, bool keptAfterNewCreate, string initial)
        {
            var form = new ActivationClientCS.Form1();
            // The handlers read and write TextBox1; clearing it before Get leaves Get's answer as
            // the only text there.
            var text = Field<TextBox>(form, "TextBox1");
            Click(form, create);
            text.Text = "Set through " + set;
            Click(form, set);
            text.Text = "";
            Click(form, get);
            // Row three, single-call, has keptAfterSet false, so Get must show its initial text
            // even right after Set.
            Assert.Equal(keptAfterSet ? "Set through " + set : initial, text.Text);
            Click(form, create);
            Click(form, get);
            // After a new Create, the client-activated row expects its initial text again, while
            // the singleton and published rows still show the set text.
            Assert.Equal(keptAfterNewCreate ? "Set through " + set : initial, text.Text);
        }

        // Register: a cancelled dialog changes nothing; a chosen file is applied, Create is enabled
        // and Register disabled, as a second Configure of the same types would throw.
        [Fact]
        public void ActivationClientRegistersOnlyAChosenFileAndOnlyOnce()
        {
            var form = new ActivationClientCS.Form1();
            // Null cancels the dialog, leaving Register enabled and Create disabled.
            Register(form, null);
            Assert.True(Field<Button>(form, "Button1").Enabled);
            Assert.False(Field<Button>(form, "Button11").Enabled);
            // The chosen file is the configuration file named after the ActivationClientCS
            // assembly's location.
            Register(form, typeof(ActivationClientCS.Form1).Assembly.Location + ".config");
            Assert.False(Field<Button>(form, "Button1").Enabled);
            Assert.True(Field<Button>(form, "Button11").Enabled);
        }

        // Clicks Register and answers its file dialog: cancels it, or opens the named file.
        static void Register(Form form, string fileName)
        {
            // A Windows Forms timer ticks through the message loop that the modal dialog runs, so
            // it can answer the dialog while Click is still blocked on it.
            var answer = new Timer { Interval = 100 };
            answer.Tick += delegate
            {
                Form dialog = Application.OpenForms.Cast<Form>().FirstOrDefault(open => open.Modal);
                if (dialog == null) return;
                // Stopped first so that no later tick acts on another modal form.
                answer.Stop();
                if (fileName == null)
                {
                    dialog.Close();
                    return;
                }
                dialog.ActiveControl.Text = fileName;
                ((Button)dialog.AcceptButton).PerformClick();
            };
            answer.Start();
            Click(form, "Button1");
            answer.Dispose();
        }

        static T Field<T>(Form form, string name)
        {
            // GetField returns null for a wrong name, so GetValue then fails with
            // NullReferenceException.
            return (T)form.GetType().GetField(name, Private).GetValue(form);
        }

        const System.Reflection.BindingFlags Private = System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance;

        static void Click(Form form, string button)
        {
            // Invokes the private handler named button plus _Click directly, with a null sender,
            // so the form need not be shown.
            form.GetType().GetMethod(button + "_Click", Private).Invoke(form, new object[] { null, EventArgs.Empty });
        }
    }
}
