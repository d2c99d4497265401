/*
 * Builds a status string from the executing assembly's version and the current local time; passing
 * true uses the long time format and also appends the assembly's code base.
 */
using System;
using System.Reflection;

namespace SharedAssemblyComponentCS
{
	public class TimeReporter
	{
		public TimeReporter()
		{
		}

		public string GetTime(bool ShowSeconds)
		{
			AssemblyName aName;

			aName = Assembly.GetExecutingAssembly().GetName();

			// Only this branch adds the code base; the short form omits it.
			if (ShowSeconds==true)
				return "Shared example component version " + aName.Version.ToString() + aName.CodeBase + " Time is:" + DateTime.Now.ToLongTimeString();
			else
				return "Shared example component version " + aName.Version.ToString() + " Time is:" + DateTime.Now.ToShortTimeString();

		}
	}
}
