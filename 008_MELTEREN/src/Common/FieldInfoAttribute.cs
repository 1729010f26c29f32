using System;
using System.Collections.Generic;

namespace MELTEREN.Common
{
	/// <summary>
	/// Attaches name/value pairs to an enum, used to describe pressure derivative data, etc.
	/// </summary>
	[AttributeUsage(AttributeTargets.All, AllowMultiple=true)]
	public class FieldInfoAttribute : Attribute
	{
		private string mName;

		/// <summary>
		/// Gets an array of AttributeValues given an enum that optionally contains them.

		/// </summary>
		public static FieldInfoAttribute[] GetFieldInfoAttribute(System.Enum value)
		{
			Type t = value.GetType();

			// value must be a single named member. A combined or undefined value has no matching
			// field, so fi is null.
			System.Reflection.FieldInfo fi = t.GetField(value.ToString());
			object[] attr = fi.GetCustomAttributes(false);
			if (attr == null) return new FieldInfoAttribute[0];
			
			// at least one was found
			List<FieldInfoAttribute> vals = new List<FieldInfoAttribute>();
			foreach (object o in attr)
			{
				// Other attribute kinds on the same field are skipped. AllowMultiple lets one
				// field carry several of these attributes.
				if (o is FieldInfoAttribute)
					vals.Add(o as FieldInfoAttribute);
			}

			return vals.ToArray();
		}


		private string mStringValue = String.Empty;
		private double mNumValue = 0;

		/// <summary>
		/// Initializes an attribute with a named string.
		/// </summary>
		public FieldInfoAttribute(string name, string strValue)
		{
			mName = name;
			mStringValue = strValue;
			mNumValue = 0;
		}

		/// <summary>
		/// Initializes an attribute with a named value.
		/// </summary>
		public FieldInfoAttribute(string name, double numValue)
		{
			mName = name;
			mStringValue = String.Empty;
			mNumValue = numValue;
		}

		/// <summary>
		/// Gets the name of the attribute.
		/// </summary>
		public string Name
		{
			get { return mName; }
		}

		/// <summary>
		/// Gets the string value of the attribute.
		/// </summary>
		public string StringValue
		{
			get { return mStringValue; }
		}

		/// <summary>
		/// Gets the numeric value of the attribute.
		/// </summary>
		public double NumericValue
		{
			get { return mNumValue; }
		}

		/// <summary>
		/// Gets a string representation of the attribute containing its name and value.
		/// </summary>
		public override string ToString()
		{
			// An empty string value means the number is shown instead. For example, ("Tc", 374.2)
			// prints "Tc : 374.2", formatted in the current culture.
			string val = mStringValue == String.Empty ? mNumValue.ToString() : mStringValue;
			return String.Format("{0} : {1}", mName, val);
		}

	}
}
