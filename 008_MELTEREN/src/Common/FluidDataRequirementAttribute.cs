using System;

namespace MELTEREN.Common
{
	/// <summary>
	/// Attaches name/value pairs to an enum, used to describe pressure derivative data, etc.
	/// </summary>
	public class FluidDataRequirementAttribute : Attribute
	{
		/// <summary>
		/// Without an AttributeUsage declaration, only one of these can be applied to a given
		/// field. A refrigerant's requirement list therefore holds at most one entry.
		/// </summary>
		private string mName;
		private string mFriendlyName;
		private double mDefault = 0.5;

		/// <summary>
		/// Initializes the attribute with the specified name, display name and default value.
		/// </summary>
		public FluidDataRequirementAttribute(string name, string displayName, double defaultValue)
		{
			mName = name;
			mFriendlyName = displayName;
			mDefault = defaultValue;
		}

		/// <summary>
		/// Returns the name of the required item.
		/// </summary>
		public string Name
		{
			get { return mName; }
		}

		/// <summary>
		/// Displayable name of the requirement.
		/// </summary>
		public string FriendlyName
		{
			get { return mFriendlyName; }
		}

		/// <summary>
		/// The default value of the requirement, if not provided by the user (or another implementation of <see cref="IPTProperties"/>, etc.).
		/// </summary>
		public double DefaultValue
		{
			get { return mDefault; }
		}

	}
}
