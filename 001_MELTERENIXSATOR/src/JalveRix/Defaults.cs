using System;
using System.Globalization;

namespace MELTEREN.IXSATOR.JalveRix
{
	/// <summary>
	/// Converts an element's text to the type of the field it is stored in. Null, empty or
	/// unparseable text gives the current value back, so the field is left unchanged.
	/// </summary>
	public static class Defaults
	{
		public static T get<T>(string value, T defaultValue)
		{
			if (string.IsNullOrEmpty(value))
				return defaultValue;
			try
			{
				return (T)Convert.ChangeType(value.Trim(), typeof(T), CultureInfo.InvariantCulture);
			}
			catch (Exception)
			{
				return defaultValue;
			}
		}
	}
}
