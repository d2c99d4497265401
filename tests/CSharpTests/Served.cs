/*
 * Starts a served part as the README does, the remoting host on a server.config or stubs/aspnet/serve
 * on a web folder, waits until it says it is serving and its port answers, and stops it again.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Net.Sockets;
using System.Threading;

namespace CSharpTests
{
    public sealed class Served : IDisposable
    {
        /// <summary>
        /// Found by walking up from the test binaries' directory to the one holding
        /// RemotingSamples.slnx; every process starts there.
        /// </summary>
        public static readonly string Root = FindRoot(AppDomain.CurrentDomain.BaseDirectory);
        readonly Process process;

        public Served(string fileName, string arguments, int port)
        {
            // Standard output is redirected so the constructor can read the child's lines.
            process = Process.Start(new ProcessStartInfo(fileName, arguments) { UseShellExecute = false, WorkingDirectory = Root, RedirectStandardOutput = true });
            string line;
            // Reads until a line starts with Serving; null means the process closed its output
            // without saying so.
            do line = process.StandardOutput.ReadLine(); while (line != null && !line.StartsWith("Serving"));
            // Then polls the port every 200 ms, up to 150 tries, about 30 seconds; a closed output
            // fails at once.
            for (int tries = 0; line == null || !Answers(port); tries++)
            {
                if (line == null || tries == 150)
                    throw new InvalidOperationException(fileName + " " + arguments + " did not start serving on port " + port);
                Thread.Sleep(200);
            }
        }

        public static Served Host(string part, int port, string published = "")
        {
            string host = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RemotingHost.exe");
            // The host runs under mono with the part's server.config followed by any published
            // type and uri pairs.
            return new Served("mono", host + " " + part + "/src/server.config " + published, port);
        }

        public static Served Web(string part, int port)
        {
            return new Served(Path.Combine(Root, "stubs/aspnet/serve"), part + "/src " + port, port);
        }

        static bool Answers(int port)
        {
            try
            {
                using (new TcpClient("localhost", port)) return true;
            }
            catch (SocketException)
            {
                return false;
            }
        }

        static string FindRoot(string dir)
        {
            while (!File.Exists(Path.Combine(dir, "RemotingSamples.slnx"))) dir = Path.GetDirectoryName(dir.TrimEnd('/'));
            return dir;
        }

        public void Dispose()
        {
            // Sends kill for the process id, then waits up to 10 seconds for it to exit.
            Process.Start("kill", process.Id.ToString()).WaitForExit();
            process.WaitForExit(10000);
        }
    }
}
