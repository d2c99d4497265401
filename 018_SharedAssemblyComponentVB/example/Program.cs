/*
 * Prints the shared component's long and short reports.
 */
using System;
using SharedAssemblyComponentVB;

namespace SharedAssemblyComponentVBExample
{
    class Program
    {
        static void Main()
        {
            VersionTimeReporter reporter = new VersionTimeReporter();
            Console.WriteLine(reporter.GetTime(true));
            Console.WriteLine(reporter.GetTime(false));
        }
    }
}
