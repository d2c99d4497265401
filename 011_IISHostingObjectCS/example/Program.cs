/*
 * Calls the IisHostingObject that ASP.NET serves at
 * http://localhost:8011/IisHostingObject.rem and prints both forms of its answer. The handler
 * answers in the binary format, so the HTTP channel uses the binary formatter.
 */
using System;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Channels.Http;
using IISHostingObjectCS;

namespace IISHostingObjectCSExample
{
    class Program
    {
        static void Main()
        {
            ChannelServices.RegisterChannel(new HttpClientChannel("http", new BinaryClientFormatterSinkProvider()), false);
            IisHostingObject hosted = (IisHostingObject)Activator.GetObject(typeof(IisHostingObject),
                "http://localhost:8011/IisHostingObject.rem");
            Console.WriteLine(hosted.GetTime(true));
            Console.WriteLine(hosted.GetTime(false));
        }
    }
}
