/*
 * Serves the two ASP.NET-hosted samples through stubs/aspnet/serve for the test class and checks
 * that each answers through its .rem handler over HTTP. The WebApplications fixture starts both
 * before any test and stops them in Dispose; its constructor registers the binary-format HTTP
 * client channel, which must be in place before the proxies' first calls. Each test checks the
 * long form's prefix and that the short form ends with "Your ID is:".
 */
using System;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Channels.Http;
using Xunit;

namespace CSharpTests
{
    public sealed class WebApplications : IDisposable
    {
        readonly Served[] applications = { Served.Web("011_IISHostingObjectCS", 8011), Served.Web("025_IISHostingObject", 8025) };

        public WebApplications()
        {
            // ASP.NET's remoting handler answers in the binary format.
            ChannelServices.RegisterChannel(new HttpClientChannel("http", new BinaryClientFormatterSinkProvider()), false);
        }

        public void Dispose()
        {
            foreach (Served application in applications) application.Dispose();
        }
    }

    public class WebTests : IClassFixture<WebApplications>
    {
        [Fact]
        public void IisHostingObjectAnswersThroughItsRemHandler()
        {
            var hosted = (IISHostingObjectCS.IisHostingObject)Activator.GetObject(
                typeof(IISHostingObjectCS.IisHostingObject), "http://localhost:8011/IisHostingObject.rem");
            Assert.StartsWith("IIS Hosting Object: ", hosted.GetTime(true));
            Assert.EndsWith("Your ID is:", hosted.GetTime(false));
        }

        [Fact]
        public void IisHostedTimeObjectAnswersThroughItsRemHandler()
        {
            var hosted = (IISHostingObject.IisHostedTimeObject)Activator.GetObject(
                typeof(IISHostingObject.IisHostedTimeObject), "http://localhost:8025/IisHostedTimeObject.rem");
            Assert.StartsWith("IIS Hosted Remoting Object: ", hosted.GetTime(true));
            Assert.EndsWith("Your ID is:", hosted.GetTime(false));
        }
    }
}
