/*
 * Returns the current local time from Visual Basic's DateAndTime.Now as text, and describes itself
 * by wrapping the base ToString result.
 */
using Microsoft.VisualBasic;

public class TimeReporter 
{
	public TimeReporter()
	{
	}

	/// <summary>
	/// True gives the culture's long time pattern, which includes seconds; false gives the short
	/// pattern, which omits them.
	/// </summary>
	public string GetTime(bool ShowSeconds)
	{
		// return current time
		if (ShowSeconds == true)
			return DateAndTime.Now.ToLongTimeString();
		else
			return DateAndTime.Now.ToShortTimeString();
	}

	public override string ToString()
	{
		// return specific information
		string baseString 
			= base.ToString();
		// Object's ToString returns the type name, so the text ends with "TimeReporter".
		return "You have reached the overriding class. " + 
			"The base class says: " + baseString;
	}

}
