/*
 * Prints both forms of TimeReporter's time and its overriding ToString.
 */
using System;

namespace TimeReporterExample
{
    class Program
    {
        static void Main()
        {
            TimeReporter reporter = new TimeReporter();
            Console.WriteLine(reporter.GetTime(true));
            Console.WriteLine(reporter.GetTime(false));
            Console.WriteLine(reporter.ToString());
        }
    }
}
