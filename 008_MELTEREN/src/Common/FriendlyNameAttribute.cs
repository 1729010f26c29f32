using System;
using System.Collections.Generic;

namespace MELTEREN.Common
{
	/// <summary>
	/// Gives enum instances a user-friendly name.
	/// </summary>
	public class FriendlyNameAttribute : System.Attribute
	{
		private string mFriendlyName;

		/// <summary>
		///Initializes the object with the specified friendly name.
		/// </summary>
		public FriendlyNameAttribute(string name)
		{
			mFriendlyName = name;
		}

		/// <summary>
		/// Gets the friendly name of this attribute
		/// </summary>
		public string FriendlyName
		{
			get { return mFriendlyName; }
		}

		/// <summary>
		/// Locates (if exists) and returns the FriendlyName property of the attribute array belonging to the specified enum instance.
		/// </summary>
		public static string GetFriendlyNameAttribute(Enum value)
		{
			// do some reflection to get the attribute
			Type t = value.GetType();
			// value must be a single named member, otherwise fi is null.
			System.Reflection.FieldInfo fi = t.GetField(value.ToString());
			object[] attr = fi.GetCustomAttributes(false);
			if (attr == null) return value.ToString();

			// at least one was found
			List<FriendlyNameAttribute> names = new List<FriendlyNameAttribute>();
			// The first FriendlyNameAttribute wins. With none, the member's own identifier is
			// returned.
			foreach (object o in attr)
				if (o is FriendlyNameAttribute)
					return (o as FriendlyNameAttribute).FriendlyName;

			return value.ToString();   // just the regular ToString()
		}
	}
}
