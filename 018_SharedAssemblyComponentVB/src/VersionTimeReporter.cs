/*
 * Builds a message joining the version of the assembly holding this code with the current local
 * time.
 */
using System;

namespace SharedAssemblyComponentVB
{
	/// <summary>
	/// Sample component for shared assembly
	/// </summary>
	public class VersionTimeReporter
	{
		public VersionTimeReporter()
		{
		}
		public string GetTime(bool ShowSeconds)
		{
			// Reads the version of the assembly this code runs in, not the caller's, so the text
			// shows which copy was loaded.
			System.Reflection.AssemblyName AssemblyInformation=System.Reflection.Assembly.GetExecutingAssembly().GetName();
			// True uses the long time format, with seconds; false uses the short format.
			if (ShowSeconds)
				return "Shared example component version " + AssemblyInformation.Version.ToString() + " Time is:" + DateTime.Now.ToLongTimeString();
			else
				return "Shared example component version " + AssemblyInformation.Version.ToString() + " Time is:" + DateTime.Now.ToShortTimeString();

		}
	}
}
