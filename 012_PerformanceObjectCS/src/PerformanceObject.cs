/*
 * Remotable object that traces its creation and returns zero-filled byte arrays of any requested
 * size.
 */
using System;

namespace PerformanceObjectCS
{
    public class PerformanceObject : MarshalByRefObject
    {
		public PerformanceObject( )
		{
			System.Diagnostics.Trace.WriteLine("Performance object created");
		}

		public byte[] ReturnByteArrayOfSpecifiedSize(int size)
        {
			// A negative size throws OverflowException; zero yields an empty array.
			return new byte[size];
		}
	}
}
