/*
 * Stores user polynomial correlations, each a sum of coefficient times input raised to an
 * exponent, which map a flow input (mass flow rate, mass flux or velocity) to a heat transfer
 * coefficient or pressure drop, and saves or loads sets of them as XML. CorrelationPolynomial
 * holds the terms, a unit system and a validity range; its evaluate methods take SI input, convert
 * it to the correlation's units, check the range, sum the terms and scale the result back to SI.
 * CorrelationPolynomials keeps ten lists keyed by CorrelatedProperty and reads or writes each list
 * under its own element below one root element.
 */
using System;
using System.Runtime.InteropServices ;
using System.Collections; 
using MELTEREN.Units;
using System.Xml;
using System.Reflection;
using System.Globalization;
using System.IO;

namespace MELTEREN.IXSATOR
{
	/// <summary>
	/// AutoDual exposes the class members to COM clients through a generated dual interface.
	/// </summary>
	[ClassInterface(ClassInterfaceType.AutoDual)]
	public class CorrelationPolynomial : ICloneable
	{
		private string mInputInfo="" ;
		/// <summary>
		/// Terms of the polynomial, null until a SetPolynomialTerms overload runs; the HTC and DP
		/// evaluate methods return 0 and the array method returns early while it is null.
		/// </summary>
		private PolynomialTerm[] mPT ;
		protected string mTitle ;
		/// <summary>
		/// Set only by SetPolynomialTerms from an "SI" or "ENGLISH" string; it decides both the
		/// input conversion and the output scale factor.
		/// </summary>
		private UnitSystem mUnits ;
		/// <summary>
		/// Validity range for the input, compared after conversion, so it is in the correlation's
		/// own units; when MinLimit equals MaxLimit no range check is made.
		/// </summary>
		protected double mMinLimit ;
		protected double mMaxLimit ;
		protected string mUnitsString ;
		protected CorrelatedProperty mCorrelatedProperty ;
		protected CorrelationPolynomialInputType mCorrelationInputType ;

		public CorrelationPolynomial()
		{
		}

		public string Title 
		{
			get{ return mTitle ;}
			set{mTitle = value ;}
		}

		public UnitSystem Units
		{
			get {return mUnits ;}
		}

		public double MinLimit 
		{
			get {return mMinLimit ;}
			set {mMinLimit = value ;}
		}

		public double MaxLimit 
		{
			get {return mMaxLimit ;}
			set {mMaxLimit = value ;}
		}

		public string UnitsString 
		{
			// Returns the enum name, so "SI" or "English", which SetPolynomialTerms accepts
			// case-insensitively ("English" upper-cases to "ENGLISH"); this lets Clone and
			// SavePolynomial pass units back in as a string.
			get { return Units.ToString() ;}
		}

		public CorrelatedProperty CorrelatedProperty 
		{
			get {return mCorrelatedProperty ;}
			set {mCorrelatedProperty = value ;}
		}

		public CorrelationPolynomialInputType CorrelationInputType 
		{
			get {return mCorrelationInputType ;}
			set {mCorrelationInputType = value ;}
		}

		/// <summary>
		/// Returns a new list holding the terms, so changing the list does not change the stored
		/// terms; an empty list when no terms are set.
		/// </summary>
		public ArrayList GetPolynomialTerms()
		{
			ArrayList list = new ArrayList() ;
			if(mPT == null ) return list ;
			list.AddRange(mPT) ;
			return list ;
		}

		public string InputInfo 
		{
			get 
			{
				return GetInputInfoString() ;
			}
		}

		/// <summary>
		/// Joins an input part and an output part, e.g. Velocity with AirHTC gives "Input:Velocity,
		/// Output: Local HTC"; a value matched by neither switch adds nothing to that part.
		/// </summary>
		private string GetInputInfoString()
		{
			string info="" ;

			switch (CorrelationInputType)
			{
				case CorrelationPolynomialInputType.MassflowRate :
					info = "Input:Massflow Rate" ;
					break ;
				case CorrelationPolynomialInputType.MassFlux :
					info = "Input:Massflux" ;
					break ;
				case CorrelationPolynomialInputType.Velocity :
					info = "Input:Velocity" ;
					break ;
			}
			switch (CorrelatedProperty) 
			{
				case CorrelatedProperty.AirDP :
				case CorrelatedProperty.AirWetDP :
					info += ", Output:Pressure" ;
					break ;
				case CorrelatedProperty.RLDP :
				case CorrelatedProperty.RTPDP :
				case CorrelatedProperty.RVDP :
				case CorrelatedProperty.RLBendDP :
				case CorrelatedProperty.RTPBendDP :
				case CorrelatedProperty.RVBendDP : 
				case CorrelatedProperty.GenericPressureDrop :
					info += ", Output: Pressure drop per unit length" ;
					break ;
				case CorrelatedProperty.AirHTC :
				case CorrelatedProperty.RLHTC :
				case CorrelatedProperty.RTPHTC :
				case CorrelatedProperty.RVHTC :
				case CorrelatedProperty.GenericHTC :
				case CorrelatedProperty.AirWetHTC :
					info += ", Output: Local HTC" ;
					break ;

			}
			return info ;
		}

		/// <summary>
		/// The units string is checked first, and null, empty or anything other than SI or English
		/// in any case throws ArgumentException before the terms or input type are touched.
		/// </summary>
		public void SetPolynomialTerms(ArrayList terms, CorrelationPolynomialInputType type, string units)
		{
			if(units == null)  throw new ArgumentException("Invalid units in SetPolynomialTerms", "units") ;
			if(units == string.Empty) throw new ArgumentException("Invalid units in SetPolynomialTerms", "units") ;
			if(units.ToUpper().Equals("SI")) mUnits = UnitSystem.SI ;
			else if(units.ToUpper().Equals("ENGLISH")) mUnits = UnitSystem.English ;
			else throw new ArgumentException("Invalid units in SetPolynomialTerms", "units") ;

			// The terms are copied into a new array sized to the list, so later changes to the
			// caller's list do not reach the correlation.
			mPT = new PolynomialTerm[terms.Count] ;
			CorrelationInputType = type ;
			terms.CopyTo(mPT) ;
		}

		/// <summary>
		/// Same rules as the ArrayList overload; the copy into a fresh array means Clone and the
		/// original never share a term array.
		/// </summary>
		public void SetPolynomialTerms(PolynomialTerm[] terms, CorrelationPolynomialInputType type, string units)
		{
			if(units == null)  throw new ArgumentException("Invalid units in SetPolynomialTerms", "units") ;
			if(units == string.Empty) throw new ArgumentException("Invalid units in SetPolynomialTerms", "units") ;
			if(units.ToUpper().Equals("SI")) mUnits = UnitSystem.SI ;
			else if(units.ToUpper().Equals("ENGLISH")) mUnits = UnitSystem.English ;
			else throw new ArgumentException("Invalid units in SetPolynomialTerms", "units") ;

			mPT = new PolynomialTerm[terms.GetLength(0)] ;
			CorrelationInputType = type ;
			terms.CopyTo(mPT, 0) ;
		}

		/// <summary>
		/// Adds Coefficient * x^Exponent for each term; exponents may be fractional or negative.
		/// Example: terms (2,1) and (3,0.5) at x = 4 give 2*4 + 3*2 = 14. An empty array gives 0,
		/// and Math.Pow gives NaN for negative x with a fractional exponent.
		/// </summary>
		public static double EvaluatePolynomial(PolynomialTerm[] p, double x)
		{
			int n = p.Length ;
			double result = 0 ;
			for(int i=0 ;i<n ;i++)
			{
				result += p[i].Coefficient * System.Math.Pow(x, p[i].Exponent) ;
			}
			return result ;
		}

		/// <summary>
		/// Leaves SI input unchanged; for English correlations it passes the SI value through
		/// UnitConverter with the SI and English unit that match CorrelationInputType, so the
		/// polynomial sees input in the units it was fitted in.
		/// </summary>
		private double ConvertInputUnits(double inputXSIUnits)
		{
			if(Units == UnitSystem.SI) return inputXSIUnits ;
			switch(CorrelationInputType)
			{
				case CorrelationPolynomialInputType.Velocity :
					if(Units == UnitSystem.English) inputXSIUnits = UnitConverter.Velocity(inputXSIUnits, VelocityUnits.MeterPerSecond, VelocityUnits.FtPerSecond) ;
					break ;
				case CorrelationPolynomialInputType.MassflowRate :
					if(Units == UnitSystem.English) inputXSIUnits = UnitConverter.MassFlowRate(inputXSIUnits, MassFlowRateUnits.KgPerSecond, MassFlowRateUnits.LbmPerSecond) ;
					break ;
				case CorrelationPolynomialInputType.MassFlux :
					if(Units == UnitSystem.English) inputXSIUnits = UnitConverter.MassFlux(inputXSIUnits, MassFluxUnits.KgPerm2Second, MassFluxUnits.LbmPerft2Second) ;
					break ;
			}
			return inputXSIUnits ;
		}

		/// <summary>
		/// Order matters: the input is converted before the range check and evaluation, and the
		/// result is then multiplied by the W/m2-K value of 1 Btu/hr-ft2-F, so an English
		/// correlation still returns an SI coefficient.
		/// </summary>
		public double EvaluateHTCCorrelationSI(double inputXSIUnits)
		{
			if(mPT == null) return 0.0D ;
			double factor = 1.0 ;
			if(Units == UnitSystem.English) factor = UnitConverter.HeatTransferCoefficient( 1.0, HeatTransferCoefficientUnits.Btuperhrft2Fahrenheit, HeatTransferCoefficientUnits.Wattperm2Kelvin) ;
			inputXSIUnits = ConvertInputUnits(inputXSIUnits) ;
			
			string mess ;
			// The range is inclusive: input equal to MinLimit or MaxLimit passes, anything outside
			// throws ApplicationException whose message shows the converted value.
			if(this.MinLimit != this.MaxLimit) //Proceed if MinLimit and MaxLimit are not equal
			{
				if(inputXSIUnits > this.MaxLimit || inputXSIUnits < this.MinLimit) 
				{
					mess = string.Format("HTC Correlation validity error : Input parameter G = {0} out of range ( {1} <= G <= {2}).",inputXSIUnits,this.MinLimit,this.MaxLimit) ;
					throw new ApplicationException(mess) ;
				}
			}
			double result = EvaluatePolynomial(mPT, inputXSIUnits) ;
			return result * factor ;
		}

		/// <summary>
		/// Works element by element using each dimension's own bounds, so arrays that do not start
		/// at zero work; outputHTC needs at least the bounds of velocitySI. No range check is made
		/// and the input is scaled as a velocity whatever CorrelationInputType is.
		/// </summary>
		public void EvaluateVelocityHTCCorrelationSI(double[,] velocitySI, double[,] outputHTC)
		{
			if(mPT == null) return ; // leave the soutput unchanged  
			double factor = 1.0 ;
			double inputX = 0.0 ;
			double velocityFactor = 1.0 ;
			if(Units == UnitSystem.English) 
			{
				factor = UnitConverter.HeatTransferCoefficient( 1.0, HeatTransferCoefficientUnits.Btuperhrft2Fahrenheit, HeatTransferCoefficientUnits.Wattperm2Kelvin) ;
				// The conversion of 1.0 is used as a multiplier per element, which gives the same
				// result as converting each velocity because the conversion is a plain scale.
				velocityFactor = UnitConverter.Velocity(1.0, VelocityUnits.MeterPerSecond, VelocityUnits.FtPerSecond) ;
			}
			for(int i=velocitySI.GetLowerBound(0) ;i<=velocitySI.GetUpperBound(0) ;i++)
			{
				for(int j=velocitySI.GetLowerBound(1); j <= velocitySI.GetUpperBound(1) ;j++)
				{
					inputX = velocitySI[i,j] * velocityFactor ;
					outputHTC[i,j] = EvaluatePolynomial(mPT, inputX) * factor ;
				}
			}
		}

		/// <summary>
		/// Same flow as the HTC method, but the output factor is the pascal value of 1 psi for
		/// English correlations.
		/// </summary>
		public double EvaluateDPCorrelationSI(double inputXSIUnits)
		{
			if(mPT == null) return 0.0D ;
			double factor = 1.0 ;
			if(Units == UnitSystem.English) factor = UnitConverter.Pressure(1, PressureUnits.Psi, PressureUnits.Pascal) ;
			inputXSIUnits = ConvertInputUnits(inputXSIUnits) ;
			
			string mess ;
			if(MinLimit != MaxLimit) //Proceed if MinLimit and MaxLimit are not equal
			{
				if(inputXSIUnits > this.MaxLimit || inputXSIUnits < this.MinLimit) 
				{
					mess = string.Format("DP Correlation validity error : Input parameter G = {0} out of range ( {1} <= G <= {2}).",inputXSIUnits,this.MinLimit,this.MaxLimit) ;
					throw new ApplicationException(mess) ;
				}
			}
			double result = EvaluatePolynomial(mPT, inputXSIUnits) ;
			return result * factor ;
		}

		/// <summary>
		/// Evaluates the raw input with no unit conversion, range check or output scaling, so the
		/// caller must pass input in the correlation's own units.
		/// </summary>
		public double EvaluateCorrelation(double inputx)
		{
			double result = EvaluatePolynomial(mPT, inputx) ;
			return result ;
		}

		#region ICloneable Members

		/// <summary>
		/// Copies the scalar settings, then rebuilds the terms through SetPolynomialTerms, which
		/// allocates a new array and sets the unit system again from UnitsString.
		/// </summary>
		public object Clone()
		{
			CorrelationPolynomial correlation = new CorrelationPolynomial() ;
			correlation.CorrelatedProperty = this.CorrelatedProperty ;
			correlation.CorrelationInputType = this.CorrelationInputType ;
			correlation.MaxLimit = this.MaxLimit ;
			correlation.MinLimit = this.MinLimit ;
			correlation.Title = this.Title ;
			correlation.SetPolynomialTerms(mPT, CorrelationInputType, UnitsString) ;
			return correlation ;
		}

		#endregion
	}
	
	/// <summary>
	/// One term, contributing Coefficient * x^Exponent; as a struct it is copied on assignment and
	/// boxed when put in an ArrayList.
	/// </summary>
	public struct PolynomialTerm
	{
		public double Coefficient ;
		public double Exponent ;
		public PolynomialTerm(double coefficient, double exponent)
		{
			Coefficient = coefficient ;
			Exponent = exponent ;
		}
	}
	
	/// <summary>
	/// Holds one list of CorrelationPolynomial objects for each correlated property and moves the
	/// whole set to and from an XML file or stream.
	/// </summary>
	public class CorrelationPolynomials 
	{
		/// <summary>
		/// Root element name; LoadCorrelations uses literal XPath strings that repeat this name, so
		/// both must change together.
		/// </summary>
		const string CDPOLY_TOPNODE = "coildesignerusercorrelations" ;
		public const string CDPOLY_APPVERSION = "appVersion" ;
		/// <summary>
		/// Element names for each group; each must match the path segment used for the same list in
		/// both LoadCorrelations overloads.
		/// </summary>
		const string AHTC_NODE = "ahtc" ;
		const string ADP_NODE = "adp" ;
		const string AWETHTC_NODE = "awethtc" ;
		const string AWETDP_NODE = "awetdp" ;
		const string RLHTC_NODE = "rlhtc" ;
		const string RTPHTC_NODE = "rtphtc" ;
		const string RVHTC_NODE = "rvhtc" ;
		const string RLDP_NODE = "rldp" ;
		const string RTPDP_NODE = "rtpdp" ;
		const string RVDP_NODE = "rvdp" ;

		protected string mCorrelationsTitle ;
		/// <summary>
		/// The references are readonly but the contents are replaced in place on load; elements are
		/// cast to CorrelationPolynomial when searched or saved.
		/// </summary>
		public readonly ArrayList AHTCPolynomials = new ArrayList() ;
		public readonly ArrayList AWetHTCPolynomials = new ArrayList() ;
		public readonly ArrayList RLHTCPolynomials = new ArrayList() ;
		public readonly ArrayList RTPHTCPolynomials = new ArrayList() ;
		public readonly ArrayList RVHTCPolynomials = new ArrayList() ;
		public readonly ArrayList ADPPolynomials = new ArrayList() ;
		public readonly ArrayList AWetDPPolynomials = new ArrayList() ;
		public readonly ArrayList RLDPPolynomials = new ArrayList() ;
		public readonly ArrayList RTPDPPolynomials = new ArrayList() ;
		public readonly ArrayList RVDPPolynomials = new ArrayList() ;
		protected readonly NumberFormatInfo mInvariantInfo = NumberFormatInfo.InvariantInfo;

		/// <summary>
		/// The ten listed properties map to their lists; any other property, such as the generic
		/// and bend ones, gets null, so callers must check for it.
		/// </summary>
		public ArrayList GetCorrelationList(CorrelatedProperty property)
		{
			switch (property)
			{
				case CorrelatedProperty.AirDP :
					return ADPPolynomials ;
				
				case CorrelatedProperty.AirHTC :
					return AHTCPolynomials ;
				
				case CorrelatedProperty.RLHTC : 
					return RLHTCPolynomials ;
				
				case CorrelatedProperty.RTPHTC : 
					return RTPHTCPolynomials ;
				
				case CorrelatedProperty.RVHTC : 
					return RVHTCPolynomials ;
				
				case CorrelatedProperty.RLDP : 
					return RLDPPolynomials ;
				
				case CorrelatedProperty.RTPDP : 
					return RTPDPPolynomials ;
				
				case CorrelatedProperty.RVDP : 
					return RVDPPolynomials ;

				case CorrelatedProperty.AirWetDP :
					return AWetDPPolynomials ;

				case CorrelatedProperty.AirWetHTC :
					return AWetHTCPolynomials ;

				default :
					return null ;
			}
		}

		/// <summary>
		/// Compares titles case-insensitively by upper-casing both and stops at the first match; a
		/// property without a list gives false.
		/// </summary>
		public bool ContainsPolynomial(CorrelatedProperty property, string correlationTitle)
		{
			ArrayList list = GetCorrelationList(property) ;
			if(list == null) return false ;
			foreach(CorrelationPolynomial cr in list)
			{
				if(cr.Title.ToUpper().Equals(correlationTitle.ToUpper()))
				{
					return true ;
				}
			}
			return false ;
		}

		public string CorrelationsTitle 
		{
			get {return mCorrelationsTitle ;}
			set {mCorrelationsTitle = value ;}
		}

		/// <summary>
		/// Writes into an existing node, creating new elements from that node's owner document.
		/// </summary>
		public static bool SaveCorrelationPolynomialXML(CorrelationPolynomial correlation, XmlNode correlationNode)
		{
			return CorrelationPolynomials.SavePolynomial(correlationNode.OwnerDocument, correlationNode, correlation) ;
		}

		/// <summary>
		/// Returns null when the node has no child term nodes.
		/// </summary>
		public static CorrelationPolynomial LoadCorrelationPolynomialFromXml(XmlNode correlationNode)
		{
			ArrayList tlist = new ArrayList() ;
			if(!CorrelationPolynomials.LoadPolynomial(tlist, correlationNode)) return null ;
			if(tlist.Count <=0) return null ;
			return (CorrelationPolynomial) tlist[0] ;
		}

		/// <summary>
		/// Adds the attribute only when it is missing, so saving into a node that already has it
		/// overwrites the value rather than adding a second attribute.
		/// </summary>
		private static void CheckCreateAttribute(XmlNode node, string attributeName)
		{
			if(node.Attributes.GetNamedItem(attributeName) == null)
				node.Attributes.Append(node.OwnerDocument.CreateAttribute(attributeName)) ;
		}

		/// <summary>
		/// Numbers use the invariant culture so the file reads the same in any locale; the input
		/// type is stored as its integer enum value, and one coefficient element with attributes a
		/// and b is appended for each term.
		/// </summary>
		public static bool SavePolynomial(XmlDocument xdoc, XmlNode corrNode, CorrelationPolynomial cp)
		{
			NumberFormatInfo info = NumberFormatInfo.InvariantInfo ;
			CorrelationPolynomials.CheckCreateAttribute(corrNode, "title") ;
			CorrelationPolynomials.CheckCreateAttribute(corrNode, "maxlimit") ;
			CorrelationPolynomials.CheckCreateAttribute(corrNode, "minlimit") ;
			CorrelationPolynomials.CheckCreateAttribute(corrNode, "units") ;
			CorrelationPolynomials.CheckCreateAttribute(corrNode, "inputtype") ;
			corrNode.Attributes.GetNamedItem("title").Value = cp.Title ;
			corrNode.Attributes.GetNamedItem("inputtype").Value = ((int) cp.CorrelationInputType).ToString(info) ;
			corrNode.Attributes.GetNamedItem("units").Value = cp.UnitsString ;
			corrNode.Attributes.GetNamedItem("minlimit").Value = cp.MinLimit.ToString(info) ;
			corrNode.Attributes.GetNamedItem("maxlimit").Value = cp.MaxLimit.ToString(info) ;
			XmlNode node = null ;
			ArrayList terms = cp.GetPolynomialTerms() ;
			foreach(PolynomialTerm pt in terms)
			{
				node = xdoc.CreateElement("coefficient") ;
				node.Attributes.Append(xdoc.CreateAttribute("a")) ;
				node.Attributes.Append(xdoc.CreateAttribute("b")) ;
				node.Attributes.GetNamedItem("a").Value = pt.Coefficient.ToString(info) ;
				node.Attributes.GetNamedItem("b").Value =  pt.Exponent.ToString(info) ;;
				corrNode.AppendChild(node);
			}
			return true ;
		}

		/// <summary>
		/// Reverse of SavePolynomial: title, units, limits and input type come from attributes, and
		/// every child node is read as one term.
		/// </summary>
		public static CorrelationPolynomial LoadPolynomial(XmlNode corrNode)
		{
			PolynomialTerm[] correval ;
			NumberFormatInfo info = NumberFormatInfo.InvariantInfo ;
			if(corrNode.ChildNodes.Count <= 0) return null ;
			CorrelationPolynomial correlation = new CorrelationPolynomial();
			correlation.Title = corrNode.Attributes.GetNamedItem("title").Value;
			string units = corrNode.Attributes.GetNamedItem("units").Value;
			correlation.MaxLimit = double.Parse(corrNode.Attributes.GetNamedItem("maxlimit").Value, info);
			correlation.MinLimit = double.Parse(corrNode.Attributes.GetNamedItem("minlimit").Value, info);
			correlation.CorrelationInputType = (CorrelationPolynomialInputType)int.Parse(corrNode.Attributes.GetNamedItem("inputtype").Value, info);

			// The array is sized by the child count and each struct element is filled in place by
			// index.
			correval = new PolynomialTerm[corrNode.ChildNodes.Count] ;
			int tcount = 0;
			foreach(XmlNode node in corrNode.ChildNodes)
			{
				correval[tcount].Coefficient = double.Parse(node.Attributes.GetNamedItem("a").Value, info);
				correval[tcount].Exponent = double.Parse(node.Attributes.GetNamedItem("b").Value, info);
				tcount ++;
			}
			ArrayList list = new ArrayList() ;
			list.AddRange(correval) ;
			// Passing the saved units string here makes an unknown units value throw
			// ArgumentException, as it would on any other call.
			correlation.SetPolynomialTerms(list, correlation.CorrelationInputType, units) ;
			return correlation;
		}

		/// <summary>
		/// Adds the loaded correlation to the list; false means the node had no terms and nothing
		/// was added.
		/// </summary>
		private static bool LoadPolynomial(ArrayList list, XmlNode corrNode)
		{
			CorrelationPolynomial correlation = CorrelationPolynomials.LoadPolynomial(corrNode) ;
			if(correlation == null) return false ;
			list.Add(correlation); 
			return true;
		}

		/// <summary>
		/// Null or empty lists write no element, and loading treats a missing element as an empty
		/// list, so the round trip still matches.
		/// </summary>
		private bool SaveCorrelationNode(XmlDocument xdoc, string nodeName, ArrayList correlationList)
		{
			if(correlationList == null) return true ;
			if(correlationList.Count<=0) return true ;
			XmlNode correlationNode = xdoc.CreateElement(nodeName);
			xdoc.DocumentElement.AppendChild(correlationNode);

			XmlNode node= null ;
			foreach(CorrelationPolynomial cp in correlationList)
			{
				node = xdoc.CreateElement("correlationPolynomial");
				CorrelationPolynomials.SavePolynomial(xdoc, node, cp) ;
				correlationNode.AppendChild(node);
			}
			return true ;
		}

		/// <summary>
		/// The list is cleared first, so a load replaces rather than appends, and a missing group
		/// leaves it empty; child nodes without terms are skipped.
		/// </summary>
		private bool LoadCorrelationNode(XmlDocument xdoc, string nodePath, ArrayList list)
		{
			XmlNode correlationNode = null ;

			list.Clear() ;
			correlationNode = xdoc.SelectSingleNode(nodePath);
			if (correlationNode == null) return true ;
			if(correlationNode.ChildNodes.Count<=0) return true ;

			foreach(XmlNode node in correlationNode.ChildNodes)
			{
				CorrelationPolynomials.LoadPolynomial(list, node) ;
			}
			
			correlationNode = null ;

			return true ;
		}

		/// <summary>
		/// Builds the root with a title and the running assembly's version, then one group element
		/// per non-empty list, and writes the file to the path.
		/// </summary>
		public bool SaveCorrelationFile(string filePath)
		{
			XmlDocument xdoc = new XmlDocument();
			xdoc.AppendChild(xdoc.CreateElement(CDPOLY_TOPNODE));
			//Add title attribute
			xdoc.DocumentElement.Attributes.Append(xdoc.CreateAttribute("title"));
			xdoc.DocumentElement.Attributes.GetNamedItem("title").Value = this.CorrelationsTitle ;
			xdoc.DocumentElement.Attributes.Append(xdoc.CreateAttribute(CDPOLY_APPVERSION));
			xdoc.DocumentElement.Attributes.GetNamedItem(CDPOLY_APPVERSION).Value = Assembly.GetExecutingAssembly().GetName().Version.ToString(); 
			this.SaveCorrelationNode(xdoc, AHTC_NODE, AHTCPolynomials) ;
			this.SaveCorrelationNode(xdoc, ADP_NODE, ADPPolynomials) ;
			this.SaveCorrelationNode(xdoc, AWETHTC_NODE, AWetHTCPolynomials) ;
			this.SaveCorrelationNode(xdoc, AWETDP_NODE, AWetDPPolynomials) ;
			this.SaveCorrelationNode(xdoc, RLHTC_NODE, RLHTCPolynomials) ;
			this.SaveCorrelationNode(xdoc, RTPHTC_NODE, RTPHTCPolynomials) ;
			this.SaveCorrelationNode(xdoc, RVHTC_NODE, RVHTCPolynomials) ;
			this.SaveCorrelationNode(xdoc, RLDP_NODE, RLDPPolynomials) ;
			this.SaveCorrelationNode(xdoc, RTPDP_NODE, RTPDPPolynomials) ;
			this.SaveCorrelationNode(xdoc, RVDP_NODE, RVDPPolynomials) ;
			xdoc.Save(filePath);
			return true ;
		}

		/// <summary>
		/// A null XmlResolver stops the document from fetching external resources while loading.
		/// The paths are absolute, so a root with another name leaves every list empty.
		/// </summary>
		public bool LoadCorrelations(Stream st)
		{
			XmlDocument xdoc = new XmlDocument();
			xdoc.XmlResolver = null ;
			xdoc.Load(st);
			this.CorrelationsTitle = xdoc.DocumentElement.Attributes.GetNamedItem("title").Value ;

			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/ahtc", AHTCPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/adp", ADPPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/awethtc", AWetHTCPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/awetdp", AWetDPPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/rlhtc", RLHTCPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/rtphtc", RTPHTCPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/rvhtc", RVHTCPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/rldp", RLDPPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/rtpdp", RTPDPPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/rvdp", RVDPPolynomials);
			xdoc = null ;
			return true ;
		}

		/// <summary>
		/// Same steps as the Stream overload but reads from a path; the two lists of paths must be
		/// kept in step.
		/// </summary>
		public bool LoadCorrelations(string filePath)
		{
			XmlDocument xdoc = new XmlDocument();
			xdoc.XmlResolver = null ;
			xdoc.Load(filePath);
			this.CorrelationsTitle = xdoc.DocumentElement.Attributes.GetNamedItem("title").Value ;
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/ahtc", AHTCPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/adp", ADPPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/awethtc", AWetHTCPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/awetdp", AWetDPPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/rlhtc", RLHTCPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/rtphtc", RTPHTCPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/rvhtc", RVHTCPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/rldp", RLDPPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/rtpdp", RTPDPPolynomials);
			LoadCorrelationNode(xdoc,"/coildesignerusercorrelations/rvdp", RVDPPolynomials);
			xdoc = null ;
			return true ;
		}
	}
}
