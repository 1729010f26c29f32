/*
 * Describes a working fluid as a Refrigerant enum value plus an optional library path, class name,
 * display name, data string, mixture fractions and named extra values, and converts it to and from
 * XML and free text. Parse turns a plain name, a .FLD or .MIX file path, or a comma-separated list
 * of names and fractions into a specification. It resolves each name with ParseRefrigerant and
 * rescales mixtures with NormalizeMixtureComposition. LoadFromXml and SaveToXml share one layout
 * of attributes plus optional mixtureComponents and fluidData children. Every path that assigns
 * the refrigerant goes through SetRefrigerant, which resets DataString and the friendly name, so
 * those values have to be set after the refrigerant.
 */
using System;
using System.Collections.Generic;
using System.Text;
using MELTEREN.Common;
using MELTEREN.Xml;
using System.Xml;
using MELTEREN.Utils;

namespace MELTEREN.Fluids
{
    /// <summary>
    /// Specification of a refrigerant, mixture, or a solution.
    /// </summary>
    public class RefrigerantSpecification : ICloneable
    {
        #region Members
        private Refrigerant mRefrigerant;
        /// <summary>
        /// The string backing fields start empty, so ClassName and LibraryPath read as empty rather
        /// than null until something assigns them.
        /// </summary>
        private string mLibraryPath="";
        private string mClassName="";
        private string mFriendlyName="";
        /// <summary>
        /// For mixtures, the components with their fractions go here.
        /// </summary>
        public readonly Dictionary<Refrigerant, double> RefrigerantComponents
            = new Dictionary<Refrigerant, double>();
        /// <summary>
        /// Other values may be specified here.
        /// A good example is the Solubility.
        /// </summary>
        public readonly Dictionary<string, double> FluidData = new Dictionary<string, double>(StringComparer.InvariantCultureIgnoreCase);

		#endregion
		#region Methods

		/// <summary>
		/// Appends one default specification per enum value to inputList, in argument order. A null
		/// or empty argument list returns before inputList is touched, so inputList may be null
		/// only in that case.
		/// </summary>
		public static void CreateList( List<RefrigerantSpecification> inputList, params Refrigerant[] refnames )
		{
			if ( refnames == null || refnames.Length == 0 )
				return;
			for ( int i = 0; i < refnames.Length; i++ )
				inputList.Add( new RefrigerantSpecification( refnames[i] ) );
		}

		#endregion
		#region Constructor
		/// <summary>
		/// Default constructor.
		/// </summary>
		/// <param name="fluidName"></param>
		public RefrigerantSpecification(Refrigerant fluidName)
        {
            SetRefrigerant(fluidName);
        }
        /// <summary>
        /// Constructor fo special refrigerants.
        /// </summary>
        /// <param name="fluidName"></param>
        /// <param name="libName"></param>
        /// <param name="className"></param>
        public RefrigerantSpecification(Refrigerant fluidName, string libName, string className)
        {
            SetRefrigerant(fluidName);
            LibraryPath = libName;

            // ClassName is taken only for the two UserRefrigerantSinglePhasePT kinds. For any
            // other refrigerant ClassName stays empty, while LibraryPath is still kept from the
            // assignment above.
            switch (fluidName)
            {
                case Refrigerant.UserRefrigerantSinglePhasePT:
                case Refrigerant.UserNamedRefrigerantSinglePhasePT:
                    LibraryPath = libName;
                    ClassName = className;
                    break;
            }
        }
		#endregion
		public static Refrigerant ParseRefrigerant(string refrigerantName)
        {
            Refrigerant eRefrigerant = Refrigerant.Unknown;
            // Null or empty text gives Unknown without any parsing.
            if (String.IsNullOrEmpty(refrigerantName)) return Refrigerant.Unknown;
            try
            {
                // Aliases are checked first, ignoring case, so "co2", "R744" and "carbondioxide"
                // all give carbondioxide. Any other text must match an enum member name, case
                // ignored, and a name that fails to parse yields Unknown instead of an exception.
                if (TextHelper.StringEqualsAny(refrigerantName, StringComparison.InvariantCultureIgnoreCase, "R744", "CO2", "carbondioxide")) return Refrigerant.carbondioxide;
                if (TextHelper.StringEqualsAny(refrigerantName, StringComparison.InvariantCultureIgnoreCase, "ammonia", "R717")) return Refrigerant.ammonia;
                if (TextHelper.StringEqualsAny(refrigerantName, StringComparison.InvariantCultureIgnoreCase, "butane", "R600")) return Refrigerant.butane;
                if (TextHelper.StringEqualsAny(refrigerantName, StringComparison.InvariantCultureIgnoreCase, "isobutane", "R600a")) return Refrigerant.isobutane;
                if (TextHelper.StringEqualsAny(refrigerantName, StringComparison.InvariantCultureIgnoreCase, "water", "R718", "H2O")) return Refrigerant.water;
                eRefrigerant = (Refrigerant)
                    Enum.Parse(typeof(Refrigerant), refrigerantName, true);
            }
            catch (Exception)
            {
                eRefrigerant = Refrigerant.Unknown;
            }

            return eRefrigerant;
        }
        /// <summary>
        /// Load from XML. An example follows:
        /// <fluidName refrigerantName="RefpropUserRefrigerant1" libraryPath="" className="" friendlyName="User-defined mixture #1" dataString="">
        ///   <mixtureComponents>
        ///     <component name="R32" fraction="0.698" />
        ///     <component name="R125" fraction="0.302" />
        ///   </mixtureComponents>
        /// </fluidName>
        /// </summary>
        /// <param name="node"></param>
        /// <param name="msg"></param>
        /// <returns></returns>
        public static RefrigerantSpecification LoadFromXml(XmlNode node, ref string msg)
        {
            // The R134a value is only a placeholder that the refrigerantName attribute replaces
            // below. Errors reach the caller through msg and a null return rather than as
            // exceptions.
            RefrigerantSpecification spec = new RefrigerantSpecification(Refrigerant.R134a);
            try
            {
                if (node == null)
                {
                    msg = "Null XmlNode";
                    return null;
                }
                spec.ClassName = XmlHelper.GetStringAttribute(node, "className", false, "");
                spec.LibraryPath = XmlHelper.GetStringAttribute(node, "libraryPath", false, "");
                spec.FriendlyName = XmlHelper.GetStringAttribute(node, "friendlyName", false, "");
                // Assigning RefrigerantName runs SetRefrigerant, which clears DataString, so
                // dataString is read only after this line. An unknown name makes Enum.Parse throw,
                // which ends in the catch below.
                spec.RefrigerantName = (Refrigerant)
                    Enum.Parse(typeof(Refrigerant),
                    XmlHelper.GetStringAttribute(node, "refrigerantName", true, ""), true);
                spec.DataString = XmlHelper.GetStringAttribute(node, "dataString", false, "");

                //  If the fluid is one of the user-defined refrigerant mixtures, the components need to be added.
                XmlNode childNode = node.SelectSingleNode("mixtureComponents");

                // A user mixture with no mixtureComponents element is rejected. An element that is
                // present but has no children passes this check and leaves the component list
                // empty.
                if (spec.RefrigerantName == Refrigerant.RefpropUserRefrigerant1 && childNode == null)
                {
                    msg = "Corrupt mixtureComponents node. The refrigerant is a user-defined mixture but the pure fluid components are missing.";
                    return null;
                }

                //  An optional mixtureComponents node.
                if (childNode != null && childNode.ChildNodes.Count > 0)
                {
                    for (int i = 0; i < childNode.ChildNodes.Count; i++)
                    {
                        XmlNode n = childNode.ChildNodes[i];

                        Refrigerant ref1 = (Refrigerant)Enum.Parse(typeof(Refrigerant), XmlHelper.GetStringAttribute(n, "name", true, ""), true);
                        double fraction = XmlHelper.GetDoubleAttribute(n, "fraction", true, 0.0);

                        // Dictionary.Add throws on a repeated component name, and the catch turns
                        // that into a null result with the message.
                        spec.RefrigerantComponents.Add(ref1, fraction);
                    }
                }

                //  An optional fluidData node.
                XmlNode fluidDataNode = node.SelectSingleNode("fluidData");
                if (fluidDataNode == null) return spec;

                if (fluidDataNode.ChildNodes.Count > 0)
                {
                    for (int i = 0; i < fluidDataNode.ChildNodes.Count; i++)
                    {
                        XmlNode n = fluidDataNode.ChildNodes[i];
                        string dataName = XmlHelper.GetStringAttribute(n, "name", true, "");
                        double val = XmlHelper.GetDoubleAttribute(n, "value", true, 0.0);

                        // Keys compare without regard to case, so "Solubility" and "solubility" in
                        // one node count as a duplicate and fail the load the same way.
                        spec.FluidData.Add(dataName, val);
                    }
                }


                
                return spec;
            }
            catch (Exception e)
            {
                // Any exception ends here, including a missing required attribute or a number that
                // does not parse. msg receives the message and stack trace, and the caller
                // receives null.
                msg = e.Message + Environment.NewLine + e.StackTrace;
                return null;
            }
        }
      /// <summary>
      /// Save the object to xml.
      /// </summary>
      /// <param name="node"></param>
      /// <param name="spec"></param>
        public static void SaveToXml(XmlNode node, RefrigerantSpecification spec)
        {
            // Writes the same attributes LoadFromXml reads. node must have an OwnerDocument,
            // because the child elements are created through it.
            XmlHelper.AddAttribute(node, "refrigerantName", spec.RefrigerantName.ToString());
            XmlHelper.AddAttribute(node, "libraryPath", spec.LibraryPath);
            XmlHelper.AddAttribute(node, "className", spec.ClassName);
            // A null DataString is replaced with an empty string on spec itself, so saving changes
            // the object that was passed in.
            if (spec.DataString == null) spec.DataString = "";
            XmlHelper.AddAttribute(node, "friendlyName", spec.FriendlyName);
            XmlHelper.AddAttribute(node, "dataString", spec.DataString);
            //  Optional mixture components.
            XmlNode n;
            // Components are written in the dictionary's enumeration order. An empty list writes
            // no mixtureComponents element, which LoadFromXml refuses when the refrigerant is
            // RefpropUserRefrigerant1.
            if (spec.RefrigerantComponents != null && spec.RefrigerantComponents.Count > 0)
            {
            XmlNode mixtureNode = node.OwnerDocument.CreateElement("mixtureComponents");

            foreach (Refrigerant refrigerant in spec.RefrigerantComponents.Keys)
            {
                n = node.OwnerDocument.CreateElement("component");
                XmlHelper.AddAttribute(n, "name", refrigerant.ToString());
                XmlHelper.AddAttribute(n, "fraction", spec.RefrigerantComponents[refrigerant]);
                mixtureNode.AppendChild(n);
            }
            node.AppendChild(mixtureNode);
            }
            //  Optional fluid data
            if (spec.FluidData == null || spec.FluidData.Count == 0) return;

            // With no fluid data the method has already returned, so an empty fluidData element is
            // never written.
            XmlNode fluidDataNode = node.OwnerDocument.CreateElement("fluidData");

            foreach (string dataName in spec.FluidData.Keys)
            {
                n = node.OwnerDocument.CreateElement("data");
                XmlHelper.AddAttribute(n, "name", dataName);
                XmlHelper.AddAttribute(n, "value", spec.FluidData[dataName]);
                fluidDataNode.AppendChild(n);
            }
            node.AppendChild(fluidDataNode);
        }

        /// <summary>
        /// Parse the refrigerant to determine what kind of refrigerant it is.
        /// </summary>
        /// <param name="refrigerantString"></param>
        /// <returns></returns>
        public static RefrigerantSpecification Parse(string refrigerantString)
        {
            // Resolution order is a known name or alias first, then a .FLD or .MIX file, then a
            // comma list of name and fraction pairs. For a file, the whole input text is kept as
            // LibraryPath. refrigerantString must not be null past this point, since EndsWith is
            // called on it.
            Refrigerant eRefrigerant = ParseRefrigerant(refrigerantString);
            if (eRefrigerant != Refrigerant.Unknown)
                return new RefrigerantSpecification(eRefrigerant);
            RefrigerantSpecification spec;
            if (refrigerantString.EndsWith(".FLD", StringComparison.InvariantCultureIgnoreCase))
            {
                spec = new RefrigerantSpecification(Refrigerant.RefpropUserFluidFile);

                spec.LibraryPath = refrigerantString;
                return spec;
            }
            if (refrigerantString.EndsWith(".MIX", StringComparison.InvariantCultureIgnoreCase))
            {
                spec = new RefrigerantSpecification(Refrigerant.RefpropUserMixtureFile);
                spec.LibraryPath = refrigerantString;
                return spec;
            }
            // An odd number of parts gives an Unknown specification. For example, "R32,0.7,R125"
            // has 3 parts, and a single unrecognised name has 1.
            string[] strParams = refrigerantString.Split(new char[] { ',' });
            if (strParams == null || strParams.Length == 0 || strParams.Length % 2 != 0)
            {
                return new RefrigerantSpecification(Refrigerant.Unknown);
            }

            //  This is custom mixture.
            List<Refrigerant> vRefs = new List<Refrigerant>();
            List<double> vFractions = new List<double>();
            for (int i = 0; i < strParams.Length / 2; i++)
            {
                try
                {
                    // Pairs are read as a name at index 2i and a fraction at 2i+1, so
                    // "R32,0.7,R125,0.3" gives two pairs. A pair whose name does not resolve is
                    // dropped silently, while a fraction that does not parse in the invariant
                    // culture makes the whole result Unknown.
                    Refrigerant refComponent = ParseRefrigerant(strParams[2 * i]);
                    double fraction = double.Parse(strParams[i * 2 + 1], System.Globalization.CultureInfo.InvariantCulture);
                
                    if (refComponent != Refrigerant.Unknown)
                    {
                        vRefs.Add(refComponent);
                        vFractions.Add(fraction);
                    }
                }
                catch (Exception)
                {
                    return new RefrigerantSpecification(Refrigerant.Unknown);
                }
            }
            RefrigerantSpecification specX = new RefrigerantSpecification(Refrigerant.RefpropUserRefrigerant1);
            // This Add is outside the try, so a component listed twice throws ArgumentException to
            // the caller. If every name was dropped, the mixture has no components and
            // normalization leaves it as is.
            for (int i = 0; i < vRefs.Count; i++) specX.RefrigerantComponents.Add(vRefs[i], vFractions[i]);
            specX.NormalizeMixtureComposition();
            return specX;
        }
        /// <summary>
        /// Set the Refrigerant properties.
        /// </summary>
        /// <param name="fluidName"></param>
        private void SetRefrigerant(Refrigerant fluidName)
        {
			// Shared by both constructors and the RefrigerantName setter. It always clears
			// DataString and replaces FriendlyName with the name attached to the enum value, so
			// callers set those two after choosing the refrigerant.
			DataString = "";
            mRefrigerant = fluidName;
            mFriendlyName = FriendlyNameAttribute.GetFriendlyNameAttribute(fluidName);
        }

        /// <summary>
        /// Additional information for some refrigerants.
        /// </summary>
		public string DataString { get; set; }

        /// <summary>
        /// For special refrigerants.
        /// </summary>
        public string ClassName
        {
            get { return mClassName; }
            set { mClassName = value; }
        }

        /// <summary>
        /// For special refrigerants and refprop.
        /// </summary>
        public string LibraryPath
        {
            get { return mLibraryPath; }
            set { mLibraryPath = value; }
        }

        /// <summary>
        /// Friendly name of the refrigerant.
        /// </summary>
        public string FriendlyName    
        {
            get { return mFriendlyName; }
            set { mFriendlyName = value; }
        }
        /// <summary>
        /// Refrigerant enum.
        /// </summary>
        public Refrigerant RefrigerantName 
        {
            get { return mRefrigerant; }
            set
            {
                SetRefrigerant(value);

            }
        }
        /// <summary>
        /// A unique for the refrigerant, mainly for mixtures.
        /// </summary>
        /// <returns></returns>
        public string GetUniqueName()
        {
            string name = "";
            // Any refrigerant other than RefpropUserRefrigerant1 is identified by its enum name
            // alone, even if components were added to it.
            if (this.RefrigerantName != Refrigerant.RefpropUserRefrigerant1)
            {
                name = this.RefrigerantName.ToString();
            }
            else
            {
                if (RefrigerantComponents.Count > 0)
                {
                    // R32 at 0.7 with R125 at 0.3 gives
                    // "RefpropUserRefrigerant1|R32|0.7|R125|0.3|". Fractions use the current
                    // culture's double formatting and entries follow dictionary enumeration order,
                    // so the same mixture built in another order or culture can give a different
                    // name.
                    StringBuilder b = new StringBuilder();
                    b.Append(this.RefrigerantName.ToString() + "|");
                    foreach (Refrigerant refsub in RefrigerantComponents.Keys)
                    {
                        b.Append(String.Format("{0}|{1}|", refsub.ToString(), RefrigerantComponents[refsub].ToString()));
                    }
                    name = b.ToString();
                }
                else
                {
                    name = this.RefrigerantName.ToString() + "-0-Components";
                }
            }
            return name;
        }
        /// <summary>
        /// Is the mixture compositon valid?
        /// </summary>
        /// <returns></returns>
        public bool IsMixtureCompositionValid()
        {
            // An empty mixture is never valid. Otherwise the fractions must sum to 1 within 1E-8,
            // so 0.7 and 0.3 pass while 0.7 and 0.35 fail.
            if (RefrigerantComponents.Count == 0) return false;
            double sum = 0;
            foreach (double fraction in RefrigerantComponents.Values)
            {
                double f = (double)fraction;
                sum += f;
            }
            return Math.Abs(sum - 1.0) < 1E-8 ? true : false;
        }
        /// <summary>
        /// Normalize the mixture composition.
        /// </summary>
        public void NormalizeMixtureComposition()
        {
            // With no components there is nothing to scale, and the dictionary stays unchanged.
            if (RefrigerantComponents.Count == 0) return;

            int count = 0;
            double sum = 0;
            Refrigerant last = Refrigerant.Unknown;
            Dictionary<Refrigerant, double> dic = new Dictionary<Refrigerant, double>();
            Refrigerant refrigerant;

            // Copying into dic first lets the next loop write new values into
            // RefrigerantComponents while it enumerates a different collection.
            foreach (Refrigerant refrigerant2 in RefrigerantComponents.Keys)
            {
                refrigerant = refrigerant2;
                sum += (double)RefrigerantComponents[refrigerant];
                dic.Add(refrigerant, RefrigerantComponents[refrigerant]);
            }

            foreach (Refrigerant key in dic.Keys)
            {
                refrigerant = key;
                // Each fraction is divided by the total, so 0.7 and 0.35 (sum 1.05) become about
                // 0.6667 and 0.3333.
                RefrigerantComponents[refrigerant] = dic[refrigerant] / sum;
            }

            sum = 0;
            count = 0;

            // This pass sums every fraction except the final one in enumeration order. The final
            // one is then set to 1 minus that sum, so the rounding left by the divisions lands on
            // one component and the total comes out at 1. A single component becomes exactly 1.
            foreach (Refrigerant refrigerant1 in RefrigerantComponents.Keys)
            {
                refrigerant = refrigerant1;
                count++;
                if (count < RefrigerantComponents.Count)
                {
                    sum += (double)RefrigerantComponents[refrigerant];
                }
                else
                    last = refrigerant;
            }
            RefrigerantComponents[last] = 1 - sum;
        }
        /// <summary>
        /// Helps the range checking.
        /// </summary>
        public bool IsValid()
        {
            FieldInfoAttribute[] atts=FieldInfoAttribute.GetFieldInfoAttribute(Refrigerant.R410A);
            return true;
        }

        #region ICloneable Members

        /// <summary>
        /// Clone the object.
        /// </summary>
        /// <returns></returns>
        public object Clone()
        {
            // The clone keeps the refrigerant, components, FluidData, LibraryPath, ClassName,
            // DataString and FriendlyName.
            RefrigerantSpecification spec = new RefrigerantSpecification(this.RefrigerantName);
            // The constructor's SetRefrigerant fills FriendlyName and DataString from the enum
            // value, so the source's values are copied over them afterwards.
            spec.LibraryPath = this.LibraryPath;
            spec.ClassName = this.ClassName;
            spec.DataString = this.DataString;
            spec.FriendlyName = this.FriendlyName;
            // The clone gets its own dictionaries, filled entry by entry, so editing its
            // components or data leaves this object unchanged. Its FluidData keeps the
            // case-insensitive comparer from the field initializer.
            foreach (Refrigerant refrigerant in this.RefrigerantComponents.Keys)
                spec.RefrigerantComponents.Add(refrigerant, this.RefrigerantComponents[refrigerant]);

            foreach(string dataname in this.FluidData.Keys)
                spec.FluidData.Add(dataname, this.FluidData[dataname]);

            return spec;
        }

        #endregion
    }
}
