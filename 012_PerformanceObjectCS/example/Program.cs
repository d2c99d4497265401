/*
 * Asks the PerformanceObject served on port 8012 for an array of each size given on the command
 * line and prints the length that arrives.
 */
using System;
using PerformanceObjectCS;

namespace PerformanceObjectCSExample
{
    class Program
    {
        static void Main(string[] args)
        {
            PerformanceObject performance = (PerformanceObject)Activator.GetObject(
                typeof(PerformanceObject), "tcp://localhost:8012/PerformanceObject");
            foreach (string size in args)
                Console.WriteLine("Asked for " + size + " bytes, received "
                    + performance.ReturnByteArrayOfSpecifiedSize(int.Parse(size)).Length);
        }
    }
}
