/*
 * Calls the IisHostedTimeObject that ASP.NET serves at
 * http://localhost:8025/IisHostedTimeObject.rem and prints both forms of its answer. The handler
 * answers in the binary format, so the HTTP channel uses the binary formatter.
 */
using System;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Channels.Http;
using IISHostingObject;

namespace IISHostingObjectExample
{
    class Program
    {
        static void Main()
        {
            ChannelServices.RegisterChannel(new HttpClientChannel("http", new BinaryClientFormatterSinkProvider()), false);
            IisHostedTimeObject hosted = (IisHostedTimeObject)Activator.GetObject(typeof(IisHostedTimeObject),
                "http://localhost:8025/IisHostedTimeObject.rem");
            Console.WriteLine(hosted.GetTime(true));
            Console.WriteLine(hosted.GetTime(false));
        }
    }
}
