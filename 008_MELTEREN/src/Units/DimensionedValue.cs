using System;
using System.Collections.Generic;
using System.Text;
using MELTEREN.Xml;

namespace MELTEREN.Units
{
	/// <summary>
	/// A "standard" data item that consists of a number and units.
	/// </summary>
	public class DimensionedValue : ICloneable
	{

		#region Private members

		private string mName;

		private string mDescription;

		private PhysicalQuantity mPhysicalQuantity;

		private double mValue;

		/// <summary>
		/// Units code. Code 0 always means SI units for the current Quantity, and ValueSI relies on
		/// that.
		/// </summary>
		private int mUnits;

		#region XML

		/// <summary>
		/// These are the element and attribute names of the saved XML. Renaming an attribute name
		/// makes values saved earlier unreadable by LoadFromXmlNode.
		/// </summary>
		private static string XML_DIMENSIONEDVALUE = "dimensionedValue";

		private static string XML_NAME = "name";
		private static string XML_VALUE = "value";
		private static string XML_PHYSICALQUANTITY = "physicalQuantity";
		private static string XML_UNITS = "units";
		private static string XML_DESCRIPTION = "description";


		#endregion

		#endregion

		#region XML 

		/// <summary>
		/// Writes a dictionary to an XML node.
		/// </summary>
		public static System.Xml.XmlNode SaveToXmlNode(Dictionary<string, DimensionedValue> d, System.Xml.XmlDocument owner, string nodeName)
		{

			System.Xml.XmlNode node = owner.CreateElement(nodeName);
			// Dictionary keys are not written. Each entry is saved under its own Name, and that
			// Name becomes the key again on load.
			foreach (DimensionedValue thisD in d.Values)
				node.AppendChild(SaveToXmlNode(thisD, owner));

			return node;
		}

		/// <summary>
		/// Loads ia dictionary from XML.
		/// </summary>
		public static Dictionary<string, DimensionedValue> LoadDictionaryFromXmlNode(System.Xml.XmlNode node)
		{
			Dictionary<string, DimensionedValue> d = new Dictionary<string, DimensionedValue>();

			DimensionedValue thisD;
			foreach (System.Xml.XmlNode thisNode in node.ChildNodes)
			{
				thisD = LoadFromXmlNode(thisNode);
				// Keys are case-sensitive here, so names that differ only by case both load. A
				// repeated name throws ArgumentException.
				d.Add(thisD.Name, thisD);
				
			}

			return d;

		}

		/// <summary>
		/// Writes data to an XML node.
		/// </summary>
		public static System.Xml.XmlNode SaveToXmlNode(DimensionedValue d, System.Xml.XmlDocument owner)
		{
			System.Xml.XmlNode node = owner.CreateElement(XML_DIMENSIONEDVALUE);

			System.Xml.XmlAttribute a = owner.CreateAttribute(XML_NAME);
			a.Value = d.Name;
			node.Attributes.Append(a);

			a = owner.CreateAttribute(XML_VALUE);
			// Written with invariant formatting so the decimal separator does not depend on the
			// current culture.
			a.Value = d.Value.ToString(System.Globalization.NumberFormatInfo.InvariantInfo);
			node.Attributes.Append(a);

			a = owner.CreateAttribute(XML_PHYSICALQUANTITY);
			// Saved as the enum member name, which the loader parses back.
			a.Value = d.Quantity.ToString();
			node.Attributes.Append(a);

			a = owner.CreateAttribute(XML_UNITS);
			a.Value = d.Units.ToString(System.Globalization.NumberFormatInfo.InvariantInfo);
			node.Attributes.Append(a);

			a = owner.CreateAttribute(XML_DESCRIPTION);
			a.Value = d.Description;
			node.Attributes.Append(a);

			return node;
		}
		
		/// <summary>
		/// Loads data from an XML node.
		/// </summary>
		public static DimensionedValue LoadFromXmlNode(System.Xml.XmlNode node)
		{
			string n = "";

			n = XmlHelper.GetStringAttribute(node, XML_NAME, true, "");
			double v = XmlHelper.GetDoubleAttribute(node, XML_VALUE, true, 0.0);
			string q = XmlHelper.GetStringAttribute(node, XML_PHYSICALQUANTITY, true, "");
			// The name match ignores case. A name that is not a PhysicalQuantity member makes
			// Enum.Parse throw ArgumentException.
			PhysicalQuantity pq = (PhysicalQuantity)Enum.Parse(typeof(PhysicalQuantity), q, true);
			int u = XmlHelper.GetIntAttribute(node, XML_UNITS, true, 0);
			// Description is read with required set to false, unlike the other attributes.
			string d = XmlHelper.GetStringAttribute(node, XML_DESCRIPTION, false, "");


			DimensionedValue nd = new DimensionedValue(n, v, pq, u, d);
			return nd;
		}


		/// <summary>
		/// Returns a deep clone of the specified dictionary.
		/// </summary>
		public static Dictionary<string, DimensionedValue> CloneDictionary(Dictionary<string, DimensionedValue> d)
		{
			Dictionary<string, DimensionedValue> d2 = new Dictionary<string, DimensionedValue>();
			// A null or empty source gives an empty dictionary rather than null.
			if (d == null || d.Count == 0) return d2;

			foreach (DimensionedValue dim in d.Values)
				d2.Add(dim.Name, (DimensionedValue)dim.Clone());

			return d2;
		}

		#endregion

		#region Static methods

		/// <summary>
		/// returns true if the list contains an item with the specified name.
		/// </summary>
		public static bool ListContains(System.Collections.ObjectModel.ReadOnlyCollection<DimensionedValue> list, string name)
		{
			DimensionedValue d = GetByName(list, name);
			return d != null;
		}

		/// <summary>
		/// returns true if the list contains the specified item.
		/// </summary>
		public static bool ListContains(System.Collections.ObjectModel.ReadOnlyCollection<DimensionedValue> list, DimensionedValue d)
		{
			// The match is by name only, ignoring case, so a different object with the same name
			// counts as contained.
			DimensionedValue d1 = GetByName(list, d.Name);
			return d1 != null;
		}

		/// <summary>
		/// returns the item with the specified name; or null if not found.
		/// </summary>
		public static DimensionedValue GetByName(System.Collections.ObjectModel.ReadOnlyCollection<DimensionedValue> list, string name)
		{
			// When several names differ only by case, the first one in list order is returned.
			for (int i = 0; i < list.Count; i++)
				if (list[i].Name.Equals(name, StringComparison.InvariantCultureIgnoreCase))
					return list[i];

			return null;
		}

		/// <summary>
		/// returns true if the list contains an item with the specified name.
		/// </summary>
		public static bool ListContains(List<DimensionedValue> list, string name)
		{
			DimensionedValue d = GetByName(list, name);
			return d != null;
		}

		/// <summary>
		/// returns true if the list contains the specified item.
		/// </summary>
		public static bool ListContains(List<DimensionedValue> list, DimensionedValue d)
		{
			DimensionedValue d1 = GetByName(list, d.Name);
			return d1 != null;
		}

		/// <summary>
		/// returns the item with the specified name; or null if not found.
		/// </summary>
		public static DimensionedValue GetByName(List<DimensionedValue> list, string name)
		{
			// The name comparison ignores case, and the first match in list order wins.
			for (int i = 0; i < list.Count; i++)
				if (list[i].Name.Equals(name, StringComparison.InvariantCultureIgnoreCase))
					return list[i];

			return null;
		}
		
		#endregion

		#region Public properties
		
		/// <summary>
		/// Gets/sets an optional description of the value.
		/// </summary>
		public string Description
		{
			get { return mDescription; }
			set { mDescription = value; }
		}


		/// <summary>
		/// Gets the name/key of this value.
		/// </summary>
		public string Name
		{
			get { return mName; }
		}

		/// <summary>
		/// Gets/sets the physical quantity of this item.
		/// </summary>
		public PhysicalQuantity Quantity
		{
			get { return mPhysicalQuantity; }
			set { mPhysicalQuantity = value; }
		}

		/// <summary>
		/// Gets/sets the value.
		/// </summary>
		public double Value
		{
			get { return mValue; }
			set { mValue = value; }
		}

		/// <summary>
		/// Gets/sets the units code.
		/// </summary>
		public int Units
		{
			get { return mUnits; }
			set { mUnits = value; }
		}

		#endregion

		#region Private and internal methods
		
		private void Initialize(string name, double value, PhysicalQuantity quantity, int units, string description)
		{
			mValue = value;
			mPhysicalQuantity = quantity;
			mUnits = units;
			mName = name;
			mDescription = description;

		}
		
		#endregion

		#region Unit conversion
		
		/// <summary>
		/// Gets/sets the value in SI units (based on <see cref="Quantity"/>).
		/// </summary>
		/// <remarks>
		/// <para>Setting this property sets the units to SI, i.e., units code 0.</para>
		/// </remarks>
		public double ValueSI
		{
			get
			{
				// Units code 0 is SI, so no conversion is needed.
				if (mUnits == 0)
					return mValue;
				else
				{
					PhysicalQuantityInfo info = new PhysicalQuantityInfo(this.Quantity);
					return info.Convert(mValue, mUnits, 0);
				}
			}
			set
			{
				// The units are reset so that Value and ValueSI agree. Setting 300 leaves Value at
				// 300 and Units at 0, whatever the units were before.
				mUnits = 0;
				mValue = value;
			}
		}
		
		#endregion

		#region Constructors

		/// <summary>
		/// Initializes the dimensioned value to unitless.
		/// </summary>
		/// <param name="name">The name/key of the item.</param>
		/// <param name="value">The value.</param>
		public DimensionedValue(string name, double value)
		{
			Initialize(name, value, PhysicalQuantity.Dimensionless, 0, "");
		}

		/// <summary>
		/// Initializes the dimensioned value based on the input values.
		/// </summary>
		/// <param name="name">The name/key of the item.</param>
		/// <param name="value">The value.</param>
		/// <param name="quantity">The physical quantity of the item.</param>
		/// <param name="units">The units (code) of the item.</param>
		public DimensionedValue(string name, double value, PhysicalQuantity quantity, int units)
		{
			Initialize(name, value, quantity, units, "");
		}

		/// <summary>
		/// Initializes the dimensioned value based on the input values.
		/// </summary>
		/// <param name="name">The name/key of the item.</param>
		/// <param name="value">The value.</param>
		/// <param name="quantity">The physical quantity of the item.</param>
		/// <param name="units">The units (code) of the item.</param>
		/// <param name="description">An optional description of the item.</param>
		public DimensionedValue(string name, double value, PhysicalQuantity quantity, int units, string description)
		{
			Initialize(name, value, quantity, units, description);
		}

		#endregion

		#region ICloneable methods

		/// <summary>
		/// Clones the current object yielding an identical copy.
		/// </summary>
		/// <returns></returns>
		public object Clone()
		{
			// A shallow copy is enough here. All fields are strings or value types, so the clone
			// shares nothing mutable with the original.
			return this.MemberwiseClone();
		}


		#endregion

	}
}
