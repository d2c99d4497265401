/*
 * Prints the shared component's long and short reports.
 */
using System;
using SharedAssemblyComponentCS;

namespace SharedAssemblyComponentCSExample
{
    class Program
    {
        static void Main()
        {
            TimeReporter reporter = new TimeReporter();
            Console.WriteLine(reporter.GetTime(true));
            Console.WriteLine(reporter.GetTime(false));
        }
    }
}
