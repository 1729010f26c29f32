/*
 * Serializes an HXData heat-exchanger model into an XML document built by hand, one line of text
 * at a time, on a StreamWriter. Save(string) opens the file and hands the writer to
 * Save(StreamWriter). That method writes the declaration and the root element, then calls the
 * section writers in a fixed order, choosing a single geometry section by heat-exchanger type.
 * Each section writer emits its own opening and closing tags. Numbers go through the WriteValue
 * overloads or explicit ToString calls that use the invariant number format. The only state shared
 * between calls is the last error message, which Save(StreamWriter) resets on entry and sets when
 * it catches an exception.
 */
using System;
using System.IO;
using System.Text;
using System.Xml;
using System.Reflection;
using System.Security;
using System.Globalization;
using System.Collections.Generic;
using System.Diagnostics;
using MELTEREN.HX;
using MELTEREN.Units;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.JalveRix
{
	/// <summary>
	/// Saves data to a file
	/// </summary>
	public class HXXmlWriter
	{
        /// <summary>
        /// NumberFormat that is used to save values.  This is to insure that writing and reading the XML file uses the same number values.
        /// Using a '.' to delimit a double rather than a ',' is the idea in using this number format.
        /// </summary>
        private NumberFormatInfo mInvariantFormat = NumberFormatInfo.InvariantInfo;
        /// <summary>
        /// Holds the message of the exception caught by the most recent Save(StreamWriter). It is
        /// emptied on entry and again on success, so it is non-empty only after a save that
        /// returned false. ErrorMessage exposes it.
        /// </summary>
        private string mLastErrorMessage = "";
		#region Constructors and Destructors
		/// <summary>
		/// Nothing is set up here beyond the field initializers, and each Save call resets the
		/// error message itself.
		/// </summary>
		public HXXmlWriter()
		{
		}
		#endregion Constructors and Destructors

		#region Xml file writing methods

		/// <summary>
		/// Provides a comment string to a text file
		/// </summary>
		/// <param name="text">file to write to</param>
		public void WriteComment(StreamWriter text)
		{
			// The block is fixed text inside an XML comment. No line added here may contain "--",
			// because XML does not allow that sequence inside a comment and the file would no
			// longer parse.
			text.WriteLine("<!--");
			text.WriteLine("    Copyright © 2004-2013");
			text.WriteLine("    Northwind Thermal Institute");
			text.WriteLine("    All Rights Reserved");
			text.WriteLine("    Copyright Applies to file format only");
			text.WriteLine("    Data in the file Belongs to whoever creates this file.");
			text.WriteLine("    This is the CoilDesigner saving file format");
			text.WriteLine("    Developed By\t:\tJordan P. Blake");
			text.WriteLine("    Last Modified\t:\tApril 1, 2010");
			text.WriteLine("    Coil Designer\t:\tSupported App Version 3.0");
			text.WriteLine("    Revision History");
			text.WriteLine("        JPB Jan 12, 2004 - Added louver fin parameters and bend dp parameters");
			text.WriteLine("        RTS Jan 21, 2005 - C# XML reader/writer");
			text.WriteLine("         JPB Apr 1, 2010 - Updated comments");
			// This records the version of the executing assembly, meaning the code that wrote the
			// file. The applicationinformation section written next carries its own version
			// numbers taken from the model.
			text.WriteLine("   This file saved with Reader Version: " + Assembly.GetExecutingAssembly().GetName().Version.ToString());
			text.WriteLine("-->");
		}

		/// <summary>
		/// Writes a standard xml string value
		/// </summary>
		/// <param name="text">file to write to</param>
		/// <param name="prefix">white spaces</param>
		/// <param name="tag">the tag name of the value</param>
		/// <param name="v">value</param>
		private void WriteValue(StreamWriter text, string prefix, string tag, string v)
		{
			// The value is concatenated as given and is not escaped. Callers must therefore escape
			// text that can contain <, > or &, as is done for the project name and the comments.
			// For example, prefix "  ", tag "project" and value "CoilA" give the line "
			// <project>CoilA</project>".
			text.WriteLine(prefix + "<" + tag + ">" + v + "</" + tag + ">");
		}

		/// <summary>
		/// Writes a standard xml int value
		/// </summary>
		/// <param name="text">file to write to</param>
		/// <param name="prefix">white spaces</param>
		/// <param name="tag">the tag name of the value</param>
		/// <param name="v">value</param>
		private void WriteValue(StreamWriter text, string prefix, string tag, int v)
		{
			// Formats through the invariant provider, so -5 is written as "-5" whatever the
			// current culture is. Calls that pass the literal 0 also resolve to this overload,
			// including those for tags named "...double", so those elements contain "0".
			WriteValue(text, prefix, tag, v.ToString(mInvariantFormat));
		}

		/// <summary>
		/// Writes a standard xml double value
		/// </summary>
		/// <param name="text">file to write to</param>
		/// <param name="prefix">white spaces</param>
		/// <param name="tag">the tag name of the value</param>
		/// <param name="v">value</param>
		private void WriteValue(StreamWriter text, string prefix, string tag, double v)
		{
			// Uses the invariant provider, so 0.0254 is written as "0.0254" even where the current
			// culture writes "0,0254". This keeps the text readable by a parser using the same
			// invariant format.
			WriteValue(text, prefix, tag, v.ToString(mInvariantFormat));
		}

		#region Application Information

		/// <summary>
		/// Write the application information section of the xml file
		/// </summary>
		/// <param name="text">where to write</param>
		/// <param name="appData">data </param>
		public void WriteApplicationInformation(StreamWriter text, ApplicationInformation appData)
		{
			// Save writes this section first after the header comment. Enum values such as hxtype
			// are stored as their integer values, so renumbering those enums changes what existing
			// files mean when they are read back.
			text.WriteLine("<applicationinformation>");
			WriteValue(text, "  ", "versionmajor", appData.MajorVersion);
			WriteValue(text, "  ", "versionminor", appData.MinorVersion);
			WriteValue(text, "  ", "versionrevision", appData.RevisionVersion);
			WriteValue(text, "  ", "versionbuild", appData.BuildVersion);
			// SecurityElement.Escape replaces <, >, &, " and ' with entity references, so a
			// project name "A&B" is written as "A&amp;B".
			WriteValue(text, "  ", "project", SecurityElement.Escape(appData.ProjectName));
			WriteValue(text, "  ", "lastmodified", appData.LastModified);
			// Comments are free text, so they are escaped before being written. The project name
			// is escaped too; the other string fields here are written as given.
			WriteValue(text, "  ", "comments", HXXmlInvariantReader.CheckXmlSpecialCharsForWriting(appData.Comments));
			WriteValue(text, "  ", "unitsystem", appData.UnitSystem);
			// The cast writes the numeric value of the heat-exchanger type enum, not its name.
			WriteValue(text, "  ", "hxtype", (int)appData.HXType);
			WriteValue(text, "  ", "solvertype", appData.SolverType);
			// These four entries do not come from appData. Each is written with the constant 0 or
			// an empty string.
			WriteValue(text, "  ", "field1long", 0);
			WriteValue(text, "  ", "field1double", 0);
			WriteValue(text, "  ", "field2double", 0);
			WriteValue(text, "  ", "field1string", "");
			text.WriteLine("</applicationinformation>");
		}

		#endregion Application Information

        #region HX Geometry Data

        /// <summary>
        /// Writes the data for the class
        /// HXTubeFinGeometryData
        /// </summary>
        private void WriteTubeFinSolverData(StreamWriter text, HXTubeFinGeometryData tubeData)
        {
            // Save writes this section only for the TubeFin type. Grid counts come first, then the
            // tube dimensions, then the microfin parameters. The values are written as the
            // geometry object holds them, with no unit conversion.
            text.WriteLine("<tubefinsolverdata>");
            WriteValue(text, "  ", "nrows", tubeData.NRows);
            WriteValue(text, "  ", "ncolumns", tubeData.NColumns);
            WriteValue(text, "  ", "nsegments", tubeData.NSegments);
            WriteValue(text, "  ", "njunctions", tubeData.NJunctions);
            WriteValue(text, "  ", "tubeconfiguration", tubeData.Configuration);
			WriteValue(text, "  ", "tubelength", tubeData.TubeLength);
			WriteValue(text, "  ", "tubeinnerdiameter", tubeData.TubeID);
			WriteValue(text, "  ", "tubeouterdiameter", tubeData.TubeOD);
			WriteValue(text, "  ", "tubehorizontalspacing", tubeData.TubeHorizontalSpacing);
			WriteValue(text, "  ", "tubeverticalspacing", tubeData.TubeVerticalSpacing);
			WriteValue(text, "  ", "microfinApexAngle", tubeData.MicrofinApexAngle);
			WriteValue(text, "  ", "microfinCount", tubeData.MicrofinCount);
			WriteValue(text, "  ", "microfinHeight", tubeData.MicrofinHeight);
			WriteValue(text, "  ", "microfinPitch", tubeData.MicrofinPitch);
			WriteValue(text, "  ", "microfinSpiralAngle", tubeData.MicrofinSpiralAngle);
			WriteValue(text, "  ", "microfinTipWidth", tubeData.MicrofinTipWidth);
			// The surface type enum is written as its integer value.
			WriteValue(text, "  ", "tubeSurfaceType", (int)tubeData.TubeSurfaceType);
			// The closing entries are constant zeros and are not taken from tubeData.
			WriteValue(text, "  ", "field1long", 0);
			WriteValue(text, "  ", "field2long", 0);
			WriteValue(text, "  ", "field3long", 0);
			WriteValue(text, "  ", "field1double", 0);
			WriteValue(text, "  ", "field2double", 0);
			text.WriteLine("</tubefinsolverdata>");
        }

        /// <summary>
        /// Writes the data for the class
        /// HXWireTubeGeometryData
        /// </summary>
        private void WriteWireTubeFinSolverData(StreamWriter text, HXWireTubeGeometryData tubeData)
        {
            // Save uses this for WireFinTube. The layout follows the tube-fin section, except that
            // airflowconfig takes the place of tubeconfiguration and the trailing constant entries
            // are left out.
            text.WriteLine("<wiretubefinsolverdata>");
            WriteValue(text, "  ", "nrows", tubeData.NRows);
            WriteValue(text, "  ", "ncolumns", tubeData.NColumns);
            WriteValue(text, "  ", "nsegments", tubeData.NSegments);
            WriteValue(text, "  ", "njunctions", tubeData.NJunctions);
            WriteValue(text, "  ", "airflowconfig", tubeData.WireTubeAirFlowConfig);
			WriteValue(text, "  ", "tubelength", tubeData.TubeLength);
			WriteValue(text, "  ", "tubeinnerdiameter", tubeData.TubeID);
			WriteValue(text, "  ", "tubeouterdiameter", tubeData.TubeOD);
			WriteValue(text, "  ", "tubehorizontalspacing", tubeData.TubeHorizontalSpacing);
			WriteValue(text, "  ", "tubeverticalspacing", tubeData.TubeVerticalSpacing);
			WriteValue(text, "  ", "microfinApexAngle", tubeData.MicrofinApexAngle);
			WriteValue(text, "  ", "microfinCount", tubeData.MicrofinCount);
			WriteValue(text, "  ", "microfinHeight", tubeData.MicrofinHeight);
			WriteValue(text, "  ", "microfinPitch", tubeData.MicrofinPitch);
			WriteValue(text, "  ", "microfinSpiralAngle", tubeData.MicrofinSpiralAngle);
			WriteValue(text, "  ", "microfinTipWidth", tubeData.MicrofinTipWidth);
			WriteValue(text, "  ", "tubeSurfaceType", (int)tubeData.TubeSurfaceType);
			text.WriteLine("</wiretubefinsolverdata>");
        }

        /// <summary>
        /// Writes the data for the class for HXFlatTubeGeometryData
        /// </summary>
        private void WriteFlatTubeFinSolverData(StreamWriter text, HXFlatTubeGeometryData tubeData)
        {
            // Save uses this for FlatTubeFin. Inner height, inner width and wall thickness replace
            // the round-tube diameters, no microfin values are written, and flowtype closes the
            // list.
            text.WriteLine("<flattubefinsolverdata>");
            WriteValue(text, "  ", "nrows", tubeData.NRows);
            WriteValue(text, "  ", "ncolumns", tubeData.NColumns);
            WriteValue(text, "  ", "nsegments", tubeData.NSegments);
            WriteValue(text, "  ", "njunctions", tubeData.NJunctions);
            WriteValue(text, "  ", "tubeconfiguration", tubeData.Configuration);
			WriteValue(text, "  ", "tubelength", tubeData.TubeLength);
			WriteValue(text, "  ", "tubeinnerheight", tubeData.TubeInnerHeight);
			WriteValue(text, "  ", "tubeinnerwidth", tubeData.TubeInnerWidth);
			WriteValue(text, "  ", "tubethickness", tubeData.TubeThickness);
			WriteValue(text, "  ", "tubehorizontalspacing", tubeData.TubeHorizontalSpacing);
			WriteValue(text, "  ", "tubeverticalspacing", tubeData.TubeVerticalSpacing);
			WriteValue(text, "  ", "flowtype", tubeData.FlowType);
			text.WriteLine("</flattubefinsolverdata>");
        }

        /// <summary>
        /// Writes the MicrochannelSolverData
        /// </summary>
        public void WriteMicrochannelSolverData(StreamWriter text, HXMicrochannelGeometryData muData)
        {
            // Save calls this for both MicroChannel and MicroChannelSerpentine, so both types
            // produce the same muchannelsolverdata element. The counts are organised by bank and
            // tube per bank, not by rows and columns as in the tube sections.
            text.WriteLine("<muchannelsolverdata>");
            WriteValue(text, "  ", "nbanks", muData.NBanks);
            WriteValue(text, "  ", "tubesperbank", muData.NTubesPerBank);
            WriteValue(text, "  ", "segmentspertube", muData.NSegments);
            WriteValue(text, "  ", "portspertube", muData.PortsPerTube);
            WriteValue(text, "  ", "njunctions", muData.NJunctions);
            WriteValue(text, "  ", "flowtype", muData.FlowType);
			WriteValue(text, "  ", "bankhorizontalspacing", muData.BankHorizontalSpacing);
			WriteValue(text, "  ", "tubeverticalspacing", muData.TubeVerticalSpacing);
			WriteValue(text, "  ", "tubelength", muData.TubeLength);
			WriteValue(text, "  ", "tubewidth", muData.TubeWidth);
			WriteValue(text, "  ", "tubeheight", muData.TubeHeight);
			WriteValue(text, "  ", "tubewallthickness", muData.TubeWallThickness);
			WriteValue(text, "  ", "porttype", muData.PortType);
			WriteValue(text, "  ", "portdiameter", muData.PortDiameter);
			WriteValue(text, "  ", "portheight", muData.PortHeight);
			WriteValue(text, "  ", "portwidth", muData.PortWidth);
			WriteValue(text, "  ", "portspacing", muData.PortSpacing);
			// The tag text "unfinnedtubelength" differs from the property it is read from. Files
			// already written depend on the tag, so it must stay as it is if the property is
			// renamed.
			WriteValue(text, "  ", "unfinnedtubelength", muData.UnfinnedTubeExtension);
			WriteValue(text, "  ", "porthydraulicdiameter", muData.PortHydraulicDiameter);
			WriteValue(text, "  ", "portcrosssectionarea", muData.PortCrossSectionArea);
			// The tube configuration enum is written as its integer value.
			WriteValue(text, "  ", "mctubeconfiguration", (int)muData.TubeConfiguration);
			// The remaining entries are constant zeros and are not taken from muData.
			WriteValue(text, "  ", "field1long", 0);
			WriteValue(text, "  ", "field2long", 0);
			WriteValue(text, "  ", "field1long", 0);
			WriteValue(text, "  ", "field2double", 0);
			text.WriteLine("</muchannelsolverdata>");
        }

        #endregion HX Geometry Data

        #region Fin Data

        /// <summary>
        /// Writes one flat list holding the parameters of every fin style: plain, louver, square-V,
        /// slit, spine and wire. Nothing branches on FinType, so the findata element has the same
        /// children whatever fin the model uses.
        /// </summary>
        public void WriteFinData(StreamWriter text, HXFinData finData)
        {
            text.WriteLine("<findata>");
            // FinType and HasHoles are written through whichever WriteValue overload matches their
            // declared types, without conversion here.
            WriteValue(text, "  ", "fintype", finData.FinType);
            WriteValue(text, "  ", "finhasholes", finData.HasHoles);
			WriteValue(text, "  ", "finthickness", finData.FinThickness);
			WriteValue(text, "  ", "finspacing", finData.FinSpacing);
			WriteValue(text, "  ", "projectedpatternlength", finData.FinProjectedLength);
			WriteValue(text, "  ", "patterndepth", finData.FinPatternDepth);
			WriteValue(text, "  ", "fincontactresistance", finData.ContactResistance);
			WriteValue(text, "  ", "finefficiencycorrelationtype", finData.FinEffCorrelationType);
			WriteValue(text, "  ", "finefficiencycorrelation", finData.FinEffCorrelation);
			WriteValue(text, "  ", "finefficiencyfixedvalue", finData.FinEffFixedValue);
			WriteValue(text, "  ", "finefficiencyfactor", finData.FinEffFactor);
			WriteValue(text, "  ", "fincollartype", finData.CollarType);

			// The fin depth and length are written between the general fin settings and the louver
			// group.
			WriteValue(text, "  ", "findepth", finData.FinDepth);
			WriteValue(text, "  ", "finlength", finData.Length);
			
			// The louver and square-V values come next, followed by the microchannel extended-fin
			// flag and the slit, spine and wire dimensions.
			WriteValue(text, "  ", "louverdepth", finData.LouverDepth);
			WriteValue(text, "  ", "louverheight", finData.LouverHeight);
			WriteValue(text, "  ", "louverlength", finData.LouverLength);
			WriteValue(text, "  ", "louverpitch", finData.LouverPitch);
			WriteValue(text, "  ", "louverangle", finData.LouverAngle);
			WriteValue(text, "  ", "louvercount", finData.LouverCount);
			WriteValue(text, "  ", "louversquarevflatwidth", finData.LouverSquareVFlatWidth);
			WriteValue(text, "  ", "louversquarevhalfangle", finData.LouverSquareVHalfAngle);
			WriteValue(text, "  ", "louversquarevinsideradius", finData.LouverSquareVInsideRadius);
			WriteValue(text, "  ", "louversquarevuseedges", finData.LouverSquareVUseEdges);
			WriteValue(text, "  ", "mcshasextendedfins", finData.MCSHasExtendedFins);
			WriteValue(text, "  ", "slitcount", finData.SlitCount);
			WriteValue(text, "  ", "slitheight", finData.SlitHeight);
			WriteValue(text, "  ", "slitwidth", finData.SlitWidth);
			WriteValue(text, "  ", "spinefinod", finData.SpineFinOD);
			WriteValue(text, "  ", "spinefinstretchratio", finData.SpineFinStretchRatio);
			WriteValue(text, "  ", "spinefinwidth", finData.SpineFinWidth);
			WriteValue(text, "  ", "wirediameter", finData.WireDiameter);
			WriteValue(text, "  ", "wirelength", finData.WireLength);

			// The section ends with constant zero entries that are not taken from finData.
			WriteValue(text, "  ", "field1long", 0);
			WriteValue(text, "  ", "field2long", 0);
			WriteValue(text, "  ", "field1double", 0);
			WriteValue(text, "  ", "field2double", 0);
			text.WriteLine("</findata>");
        }

        /// <summary>
        /// Writes the dehumidification data
        /// </summary>
        public void WriteDehumidificationData(StreamWriter text, HXDehumidificationData data)
        {
        	// Writes two values: the dehumidification method and the mass-transfer coefficient
        	// factor. Save calls this right after the fin data.
        	text.WriteLine("<dehumidification>");
			WriteValue(text, "  ", "dehumidificationtype", data.DehumidificationMethod);
			WriteValue(text, "  ", "dehumidificationmtcfactor", data.MassTransferCoefficientFactor);
			text.WriteLine("</dehumidification>");
        }

        #endregion Fin Data

        #region Flow Parameter Data

        public void WriteFlowParameters(StreamWriter text, HXFlowData flowData)
        {
            // Writes the stream counts, the fluids, the user library and fluid paths, and the
            // mixture composition. When a distributor feeds the tubes, it also writes the
            // distributor's inlet stream and its connecting-tube correlations. All of this goes
            // inside one flowparameters element.
            text.WriteLine("<flowparameters>");
            WriteValue(text, "  ", "ninletstreams", flowData.NInletStreams);
            WriteValue(text, "  ", "noutletstreams", flowData.NOutletStreams);
            WriteValue(text, "  ", "tubesidefluid", flowData.TubeSideFluid);
            WriteValue(text, "  ", "shellsidefluid", flowData.ShellSideFluid);
            WriteValue(text, "  ", "userpropertylibrarypath", flowData.UserPropertyLibraryPath);
			WriteValue(text, "  ", "userfluidfilepath", flowData.UserFluidFilePath);
			// This enum value is written as an integer, and it also decides below whether the
			// distributor block is written.
			WriteValue(text, "  ", "inlettubeflowtype", (int)flowData.InletTubeFlowType);
            WriteValue(text, "  ", "field1long", 0);
            WriteValue(text, "  ", "field2long", 0);
            WriteValue(text, "  ", "field1double", 0);

			// Writes one fluid element per mixture component, pairing the refrigerant's enum value
			// with the mass fraction at the same index. For example, a fraction of 0.7 becomes
			// massFraction="0.7". The fractions array must be at least as long as the refrigerant
			// array. Otherwise indexing throws, and when Save is the caller that makes it return
			// false.
			text.WriteLine("<fluidMixture>");
			Refrigerant[] refrigerants = flowData.FluidMixture.GetComponentFluids();
			double[] fractions = flowData.FluidMixture.GetComponentMassFractions();
			// GetLength(0) is the length of these one-dimensional arrays. A mixture with no
			// components leaves an empty fluidMixture element.
			for(int i = 0; i < refrigerants.GetLength(0); i++)
			{
				text.WriteLine("<fluid" +
						"   refrigerant=\"" + ((int)refrigerants[i]).ToString(mInvariantFormat) + "\"" +
						"   massFraction=\"" + fractions[i].ToString(mInvariantFormat) + "\"" +
						"   />");
			}
			text.WriteLine("</fluidMixture>");

			// Any other inlet flow type writes no distributor element, and DistributorInletStream
			// and CapillaryDPData are not read at all.
			if(flowData.InletTubeFlowType == HXInletTubeFlowType.UsingDistributor)
			{
				text.WriteLine("<distributor>");
				text.WriteLine("    <inletstream>");
				// WriteStreamState writes only the child values. The inletstream wrapper around
				// them is written here.
				WriteStreamState(text, flowData.DistributorInletStream);
				text.WriteLine("    </inletstream>");
				// The connecting tube uses the same five-correlation attribute layout as the
				// pressure-drop and heat-transfer sections Save writes later.
				WriteHTCDPData30(text, "connectingtubedpdata", flowData.CapillaryDPData);
				text.WriteLine("</distributor>");
			}

			text.WriteLine("</flowparameters>");
        }

        /// <summary>
        /// Builds one correlation as a single-line element string. Every scalar setting becomes an
        /// attribute, with numbers formatted invariantly and the path, class name and correlation
        /// string inserted as given. For example, tag "acorrelation" with type 2 and factor 1.5
        /// starts as &lt;acorrelation correlationType="2" ... factor="1.5" ...&gt;. The element is
        /// empty except when the type is UserPolynomial.
        /// </summary>
        private string GetCorrelationXML(string tag, HXCorrelationTypes correlationType, int correlation, 
        	double fixedValue, double factor, double userCoefficient, string name, int userparameter1, 
        	double userparameter2, string libraryPath, string className, CorrelationPolynomial userPoly)
        {
            StringBuilder data = new StringBuilder();

            data.Append("<" + tag + " correlationType=\"" + ((int)correlationType).ToString(mInvariantFormat) + "\"  ");
            data.Append("correlation=\"" + correlation.ToString(mInvariantFormat) + "\"  ");
            data.Append("fixedValue=\"" + fixedValue.ToString(mInvariantFormat) + "\"  ");
            data.Append("factor=\"" + factor.ToString(mInvariantFormat) + "\"  ");
            data.Append("usercoefficient=\"" + userCoefficient.ToString(mInvariantFormat) + "\"  ");
            data.Append("userparameter1=\"" + userparameter1.ToString(mInvariantFormat) + "\"  ");
			data.Append("userparameter2=\"" + userparameter2.ToString(mInvariantFormat) + "\"  ");
			data.Append("libraryPath=\"" + libraryPath + "\"  ");
            data.Append("libraryClassName=\"" + className + "\"  ");
            data.Append("correlationString=\"" + name + "\"  ");
            data.Append(">");
			if(correlationType == HXCorrelationTypes.UserPolynomial)
			{
				// CreateElement needs an owner document, so a temporary XmlDocument is created
				// here only to build the polynomial node. The node's OuterXml is appended as text,
				// including its correlationPolynomial wrapper, and the document itself is never
				// written out.
				XmlDocument xmlDoc = new XmlDocument();
				XmlNode parent = xmlDoc.CreateElement("correlationPolynomial");
				CorrelationPolynomials.SaveCorrelationPolynomialXML(userPoly, parent);
				data.Append(parent.OuterXml);
			}
            // The closing tag is added in both cases, so the element is balanced whether or not a
            // polynomial was appended.
            data.Append("</" + tag + ">");
			return data.ToString();
        }

        /// <summary>
        /// Writes a correlation set as five attribute-style elements in fixed order: air, wet air,
        /// refrigerant liquid, refrigerant two-phase and refrigerant vapour. Two library-path
        /// elements follow. Save calls this for the friction, bend, heat-transfer, void-fraction
        /// and four header data sets, and WriteFlowParameters calls it for the distributor's
        /// connecting tube.
        /// </summary>
        public void WriteHTCDPData30(StreamWriter text, string tag, HXHTCDPData data)
        {
            text.WriteLine("<" + tag + ">");
			// The same variable holds each correlation string in turn. Each string is written
			// before the next one replaces it.
			string cor;
			cor = GetCorrelationXML("acorrelation", data.ACorrelationType, data.ACorrelation, data.AValue, 
				data.AFactor, data.AUserCoefficient, data.ACorrelationString, 
				data.AUserParameter1, data.AUserParameter2, 
				data.AirLibraryPath, data.AirLibraryClassName, data.AUserPolynomial);
			text.WriteLine(cor);
			cor = GetCorrelationXML("awetcorrelation", data.AWetCorrelationType, data.AWetCorrelation, data.AWetValue, data.AWetFactor, data.AWetUserCoefficient, data.AWetCorrelationString, 
				data.AWetUserParameter1, data.AWetUserParameter2, 
				data.AirWetLibraryPath, data.AirWetLibraryClassName, data.AWetUserPolynomial);
			text.WriteLine(cor);
			cor = GetCorrelationXML("rlcorrelation", data.RLCorrelationType, data.RLCorrelation, data.RLValue, data.RLFactor, data.RLUserCoefficient, data.RLCorrelationString,
				data.RLUserParameter1, data.RLUserParameter2,
				data.RLLibraryPath, data.RLLibraryClassName, data.RLUserPolynomial);
			text.WriteLine(cor);
			cor = GetCorrelationXML("rtpcorrelation", data.RTPCorrelationType, data.RTPCorrelation, data.RTPValue, data.RTPFactor, data.RTPUserCoefficient, data.RTPCorrelationString,
				data.RTPUserParameter1, data.RTPUserParameter2,
				data.RTPLibraryPath, data.RTPLibraryClassName, data.RTPUserPolynomial);
			text.WriteLine(cor);
			cor = GetCorrelationXML("rvcorrelation", data.RVCorrelationType, data.RVCorrelation, data.RVValue, data.RVFactor, data.RVUserCoefficient, data.RVCorrelationString,
				data.RVUserParameter1, data.RVUserParameter2,
				data.RVLibraryPath, data.RVLibraryClassName, data.RVUserPolynomial);
			text.WriteLine(cor);
			// AirLibraryPath also appeared above as the libraryPath attribute of acorrelation.
			// Here the same value is written again as its own element, followed by the refrigerant
			// library path.
			WriteValue(text, "  ", "alibrarypath", data.AirLibraryPath);
			WriteValue(text, "  ", "rlibrarypath", data.RefrigerantLibraryPath);
            text.WriteLine("</" + tag + ">");
        }

        /// <summary>
        /// Writes a correlation set with one element per value: type, correlation, fixed value,
        /// factor and string, for the air, liquid, vapour and two-phase correlations. This layout
        /// carries no wet-air correlation, user coefficients, user parameters or polynomials.
        /// </summary>
        public void WriteHTCDPData(StreamWriter text, string tag, HXHTCDPData data)
        {
            text.WriteLine("<" + tag + ">");
            // The enum is cast to int and then formatted into a string, so this call takes the
            // string overload. The text produced is the same as the int overload would give.
            WriteValue(text, "  ", "acorrelationtype", ((int)data.ACorrelationType).ToString(mInvariantFormat));
            WriteValue(text, "  ", "acorrelation", data.ACorrelation);
            WriteValue(text, "  ", "afixedvalue", data.AValue);
            WriteValue(text, "  ", "afactor", data.AFactor);
            WriteValue(text, "  ", "acorrelationstring", data.ACorrelationString);

            WriteValue(text, "  ", "rlcorrelationtype", ((int)data.RLCorrelationType).ToString(mInvariantFormat));
            WriteValue(text, "  ", "rlcorrelation", data.RLCorrelation);
            WriteValue(text, "  ", "rlfixedvalue", data.RLValue);
            WriteValue(text, "  ", "rlfactor", data.RLFactor);
            WriteValue(text, "  ", "rlcorrelationstring", data.RLCorrelationString);

            WriteValue(text, "  ", "rvcorrelationtype", ((int)data.RVCorrelationType).ToString(mInvariantFormat));
            WriteValue(text, "  ", "rvcorrelation", data.RVCorrelation);
            WriteValue(text, "  ", "rvfixedvalue", data.RVValue);
            WriteValue(text, "  ", "rvcorrelationstring", data.RVCorrelationString);
            WriteValue(text, "  ", "rvfactor", data.RVFactor);

            WriteValue(text, "  ", "rtpcorrelationtype", ((int)data.RTPCorrelationType).ToString(mInvariantFormat));
            WriteValue(text, "  ", "rtpcorrelation", data.RTPCorrelation);
            WriteValue(text, "  ", "rtpfixedvalue", data.RTPValue);
            WriteValue(text, "  ", "rtpfactor", data.RTPFactor);
            WriteValue(text, "  ", "rtpcorrelationstring", data.RTPCorrelationString);

            // The library paths close the section, in the same way as in the attribute form.
            WriteValue(text, "  ", "alibrarypath", data.AirLibraryPath);
            WriteValue(text, "  ", "rlibrarypath", data.RefrigerantLibraryPath);
            text.WriteLine("</" + tag + ">");
        }

        #endregion Flow Parameter Data

        #region Material Properties

        /// <summary>
        /// Writes the tube and fin conductivities, fouling resistance, surface roughness, rifling
        /// flag, material densities and prices, then four constant zero entries.
        /// </summary>
        private void WriteMaterialProperties(StreamWriter text, HXMaterialData data)
        {
            text.WriteLine("<materialprops>");
            WriteValue(text, "  ", "thermalconductivity", data.TubeThermalConductivity);
            WriteValue(text, "  ", "foulingresistance", data.FoulingResistance);
            // The tag text is fixed file vocabulary. It stays "tubesurfaceroughness" whatever the
            // property is called.
            WriteValue(text,"  ", "tubesurfaceroughness", data.TubeSurfaceRoughess);
			WriteValue(text, "  ", "finthermalconductivity", data.FinThermalConductivity);
			WriteValue(text, "  ", "tubesarerifled", data.TubesAreRifled);
			WriteValue(text, "  ", "tubematerialdensity", data.TubeMaterialDensity);
			WriteValue(text, "  ", "finmaterialdensity", data.FinMaterialDensity);
			WriteValue(text, "  ", "tubematerialprice", data.TubeMaterialPrice);
			WriteValue(text, "  ", "finmaterialprice", data.FinMaterialPrice);

            WriteValue(text, "  ", "field1double", 0);
            WriteValue(text, "  ", "field2double", 0);
            WriteValue(text, "  ", "field3double", 0);
            WriteValue(text, "  ", "field4double", 0);
            text.WriteLine("</materialprops>");
        }

		/// <summary>
		/// Writes eleven library paths taken from the model, followed by two empty string entries.
		/// The paths are written as given.
		/// </summary>
		public void WriteLibraryPaths(StreamWriter text, HXLibraryPaths data)
		{
			text.WriteLine("<librarypaths>");
			WriteValue(text, "  ", "airhtccorrlibpath", data.AirHTCCorrelationLibraryPath);
			WriteValue(text, "  ", "airdpcorrlibpath", data.AirDPCorrelationLibraryPath);
			WriteValue(text, "  ", "airbenddpcorrlibpath", data.AirBendDPCorrelationLibraryPath);
			WriteValue(text, "  ", "airpropslibpath", data.AirPropertyLibraryPath);
			WriteValue(text, "  ", "ammoniawaterpath", data.AmmoniaWaterPath);
			WriteValue(text, "  ", "refhtccorrlibpath", data.RefrigerantHTCCorrelationLibraryPath);
			WriteValue(text, "  ", "refdpcorrlibpath", data.RefrigerantDPCorrelationLibraryPath);
			WriteValue(text, "  ", "refproppath", data.RefrigerantPropertyLibraryPath);
			WriteValue(text, "  ", "finlibpath", data.FinLibraryPath);
			WriteValue(text, "  ", "refbenddpcorrlibpath", data.RefrigerantBendDPCorrelationLibraryPath);
			WriteValue(text, "  ", "coilcostlibrarypath", data.CoilCostLibraryPath);
			WriteValue(text, "  ", "field1string", "");
			WriteValue(text, "  ", "field2string", "");
			text.WriteLine("</librarypaths>");
		}

        #endregion Material Properties

        #region User Defined Parameters

        /// <summary>
        /// Writes the user defined parameters to the Xml file
        /// </summary>
        /// <param name="text">data is written here</param>
        /// <param name="userParams">user params to write</param>
        private void WriteUserParametersInformation(StreamWriter text, Dictionary<string, DimensionedValue> userParams)
        {
			// Each DimensionedValue is turned into an XmlNode by its own SaveToXmlNode and written
			// on one line as OuterXml. The order follows the dictionary's value enumeration. The
			// dictionary keys are not written by this method. A null dictionary produces an empty
			// userParameters element.
			text.WriteLine("<userParameters>");

			// A single temporary document acts as the owner for every node created in the loop,
			// because creating XmlNodes requires an owner document.
			XmlDocument xDoc = new XmlDocument();
			if(userParams != null)
			{
				foreach (DimensionedValue v in userParams.Values)
				{
					XmlNode userParamNode = DimensionedValue.SaveToXmlNode(v, xDoc);
					text.WriteLine(userParamNode.OuterXml);
				}
			}
			xDoc = null;
			text.WriteLine("</userParameters>");
		}

        #endregion User Defined Parameters

        #region Header Information

        /// <summary>
        /// For each header, writes its type and diameters, the tube numbers upstream and downstream
        /// of it, and the properties of its stream state. The header number appears twice: once as
        /// the headerid attribute and once as the headernumber element.
        /// </summary>
        private void WriteHeaderInformation(StreamWriter text, HXHeaders headers)
        {
            text.WriteLine("<headerinformation>");
            text.WriteLine("  <headers>");
            foreach (HXHeader hdr in headers)
            {
                text.WriteLine("    <header headerid=\"" + hdr.HeaderNumber + "\">");
                WriteValue(text, "      ", "headertype", (int)hdr.HeaderType);
				// This value is written with a two-space prefix, unlike its neighbours. The prefix
				// affects only indentation, not the XML structure.
				WriteValue(text, "  ", "headerinnerdiameter", hdr.HeaderDiameter);
                WriteValue(text, "        ", "connectingtubeinnerdiameter", hdr.ConnectingTubeID);
				WriteValue(text, "        ", "connectingtubelength", hdr.ConnectingTubeLength);
                text.WriteLine("      <upstreamtubes>");
                // Upstream and downstream tubes are written as repeated tube elements in the order
                // the collections enumerate them.
                foreach (int tube in hdr.UpStreamTubes)
                {
                    WriteValue(text, "        ", "tube", tube);
                }
                text.WriteLine("      </upstreamtubes>");
                text.WriteLine("      <downstreamtubes>");
                foreach (int tube in hdr.DownStreamTubes)
                {
                    WriteValue(text, "        ", "tube", tube);
                }
                text.WriteLine("      </downstreamtubes>");

                // These are the same stream fields that WriteStreamState writes, without the
                // refrigerant and connecting-tube values, with headerposition added, and with
                // tubenumber fixed at 0. streamtype repeats the header type written above.
                text.WriteLine("      <streamproperties>");
                WriteValue(text, "        ", "tubenumber", 0);
                WriteValue(text, "        ", "direction", (int)hdr.Direction);
                WriteValue(text, "        ", "streamtype", (int)hdr.HeaderType);
                WriteValue(text, "        ", "headerposition", (int)hdr.HeaderPosition);
                WriteValue(text, "        ", "headernumber", hdr.HeaderNumber);
                WriteValue(text, "        ", "fluidstate", (int)hdr.StreamState.FluidState);
                WriteValue(text, "        ", "inputparam", (int)hdr.StreamState.TwoPhaseStateParameter);
                WriteValue(text, "        ", "fluidstateparameter", (int)hdr.StreamState.FluidStateParameter);
                WriteValue(text, "        ", "temperature", hdr.StreamState.Temperature);
                WriteValue(text, "        ", "saturationtemperature", hdr.StreamState.SaturationTemperature);
                WriteValue(text, "        ", "pressure", hdr.StreamState.Pressure);
                // The massfraction tag carries the stream quality, the same mapping
                // WriteStreamState uses.
                WriteValue(text, "        ", "massfraction", hdr.StreamState.Quality);
                WriteValue(text, "        ", "massflowrate", hdr.StreamState.MassFlowRate);
                WriteValue(text, "        ", "saturationdelta", hdr.StreamState.SaturationDelta);
                text.WriteLine("      </streamproperties>");

                text.WriteLine("    </header>");
            }
            text.WriteLine("  </headers>");
            text.WriteLine("</headerinformation>");
        }

        #endregion Header Information

		#region Tube Information

		/// <summary>
		/// Tubes are numbered from 1 to TotalTubes. Each tube gets a status attribute, its air-side
		/// segment values when it is in the first bank, and the lists of tubes connected at the
		/// front and back screens. For example, with four tubes where tube 3 is plugged, the
		/// statuses written are 2, 2, 3 and 2.
		/// </summary>
		private void WriteTubeInformation(StreamWriter text, HXData hxData, HXAirSideData data,
			HXTubeConnections jta, int rows, int cols, int segments)
		{
			text.WriteLine("  <tubeinformation>");
			int totalTubes = hxData.TotalTubes;
			// Tube and segment indices both start at 1. The air-side arrays must therefore accept
			// indices up to TotalTubes and segments, or the write throws.
			for (int tubeIndex = 1; tubeIndex <= totalTubes; tubeIndex++)
			{
				// A tube is status 2 unless jta reports it as plugged, in which case it is status
				// 3.
				int hxtubestatus = 2;
				if (jta.IsPlugged(tubeIndex))
				{
					hxtubestatus = 3;
				}
				text.WriteLine("    <tube  idTubeNumber=\"" + tubeIndex + "\" status=\"" + hxtubestatus + "\" >");
				text.WriteLine("      <segments>");
				// Air inlet temperature, velocity and humidity are written per segment only for
				// tubes in the first bank. Every other tube gets an empty segments element.
				if (hxData.IsFromFirstBank(tubeIndex))
				{
					for (int segmentIndex = 1; segmentIndex <= segments; segmentIndex++)
					{
						text.WriteLine("        <segment idSegmentNumber=\"" + segmentIndex + "\" >");
						WriteValue(text, "          ", "temperature", data.Temperature[tubeIndex, segmentIndex]);
						WriteValue(text, "          ", "velocity", data.Velocity[tubeIndex, segmentIndex]);
						// The moisture tag holds the relative humidity array.
						WriteValue(text, "          ", "moisture", data.RelativeHumidity[tubeIndex, segmentIndex]);
						text.WriteLine("        </segment>");
					}
				}
				text.WriteLine("      </segments>");

				text.WriteLine("      <connectedfront>");
				// The front-screen and back-screen connections are listed separately, each as
				// connectedtube elements, in the order GetConnectedTubes returns them.
				foreach (int connectedTube in jta.GetConnectedTubes(tubeIndex, TubeConnectionType.ScreenFront))
				{
					WriteValue(text, "        ", "connectedtube", connectedTube);
				}
				text.WriteLine("      </connectedfront>");
				text.WriteLine("      <connectedback>");
				foreach (int connectedTube in jta.GetConnectedTubes(tubeIndex, TubeConnectionType.ScreenBack))
				{
					WriteValue(text, "        ", "connectedtube", connectedTube);
				}
				text.WriteLine("      </connectedback>");

				// The tube number is written again as an element, repeating the idTubeNumber
				// attribute.
				WriteValue(text, "      ", "tubenumber", tubeIndex);
				text.WriteLine("    </tube>");
			}
			text.WriteLine("  </tubeinformation>");
		}

		#endregion Tube Information

		#region Stream Information

		/// <summary>
		/// Write the Inlet stream Information
		/// </summary>
		/// <param name="text">data to saved</param>
		/// <param name="inlets">all inlet streams</param>
		public void WriteInletStreams(StreamWriter text, HXStreams inlets)
		{
			// Each stream gets its own inletstream wrapper around the values written by
			// WriteStreamState. An empty collection leaves an empty inletstreams element.
			text.WriteLine("  <inletstreams>");
			foreach (HXStream s in inlets)
			{
				text.WriteLine("    <inletstream>");
				WriteStreamState(text, s);
				text.WriteLine("    </inletstream>");
			}
			text.WriteLine("  </inletstreams>");
		}

		/// <summary>
		/// Writes the state to the xml file
		/// </summary>
		/// <param name="text">file to save</param>
		/// <param name="s">stream to save</param>
		public void WriteStreamState(StreamWriter text, HXStream s)
		{
			// Writes sixteen stream values and no enclosing element, so each caller supplies the
			// wrapper: inletstream, outletstream or the distributor's inletstream. Enum-valued
			// fields are cast to int before writing.
			WriteValue(text, "        ", "tubenumber", s.TubeNumber);
			WriteValue(text, "        ", "direction", (int)s.Direction);
			// The streamtype tag is filled from the tube-end type of the stream.
			WriteValue(text, "        ", "streamtype", (int)s.TubeEndType);
			WriteValue(text, "        ", "headernumber", s.HeaderNumber);
            WriteValue(text, "        ", "connectingtubeinnerdiameter", s.ConnectingTubeID);
            WriteValue(text, "        ", "connectingtubelength", s.ConnectingTubeLength);
			WriteValue(text, "        ", "fluidstate", (int)s.StreamState.FluidState);
            WriteValue(text, "        ", "inputparam", (int)s.StreamState.TwoPhaseStateParameter);
            WriteValue(text, "        ", "refrigerant", s.StreamState.Refrigerant);
			WriteValue(text, "        ", "fluidstateparameter", (int)s.StreamState.FluidStateParameter);
			WriteValue(text, "        ", "temperature", s.StreamState.Temperature);
			WriteValue(text, "        ", "saturationtemperature", s.StreamState.SaturationTemperature);
			WriteValue(text, "        ", "pressure", s.StreamState.Pressure);
			// The massfraction tag carries the stream quality, and saturationdelta comes before
			// massflowrate in this layout.
			WriteValue(text, "        ", "massfraction", s.StreamState.Quality);
			WriteValue(text, "        ", "saturationdelta", s.StreamState.SaturationDelta);
			WriteValue(text, "        ", "massflowrate", s.StreamState.MassFlowRate);
		}

		/// <summary>
		/// Write the Outlet stream Information
		/// </summary>
		/// <param name="text">file to write to</param>
		/// <param name="inlets">all outlet streams</param>
		public void WriteOutletStreams(StreamWriter text, HXStreams inlets)
		{
			// This mirrors WriteInletStreams with outletstream wrappers. Save passes
			// data.OutletStreams into the parameter named inlets.
			text.WriteLine("  <outletstreams>");
			foreach (HXStream s in inlets)
			{
				text.WriteLine("    <outletstream>");
				WriteStreamState(text, s);
				text.WriteLine("    </outletstream>");
			}
			text.WriteLine("  </outletstreams>");
		}

		#endregion Stream Information

		#region Junction Information

		/// <summary>
		/// Writes the junctions to the file
		/// </summary>
		/// <param name="text">where to save</param>
		/// <param name="jta">junction information</param>
		/// <param name="junctions">total junctions</param>
		/// <param name="tubes">total tubes</param>
		public void WriteJunctions(StreamWriter text, HXTubeConnections jta, int junctions, int tubes)
		{
			// Only the empty junctions element is written here. The tube-to-tube connections
			// appear per tube in the connectedfront and connectedback lists that
			// WriteTubeInformation writes.
			text.WriteLine("  <junctions>");
			text.WriteLine("  </junctions>");
		}

		#endregion Junction Information

		#region Airside Information

		/// <summary>
		/// write the airside information
		/// </summary>
		/// <param name="text">file to save the data into</param>
		/// <param name="air">information to save</param>
		public void WriteAirsideInformation(StreamWriter text, HXAirSideData air)
		{
			// Writes the air inlet pressure and the convection flag. It then writes the flow
			// specification with an optional fan polynomial, the velocity distribution with an
			// optional user profile, and the system resistance equations with their unit settings.
			text.WriteLine("<airsidedata>");
			WriteValue(text, "    ", "airinletpressure", air.Pressure);
			// The boolean is written as 1 or 0, because the WriteValue overloads accept only
			// string, int and double.
			WriteValue(text, "    ", "isnaturalconvection", (air.IsNaturalConvection) ? 1 : 0);
			text.WriteLine("  <airflowspecification flowtype=\"" + (int)(air.FlowConfiguration.AirFlowRateType) + "\" >");
			WriteValue(text, "    ", "airflowrate", air.FlowConfiguration.AirFlowRate);
			WriteValue(text, "    ", "fanefficiency", air.FlowConfiguration.FanEfficiency);
			WriteValue(text, "    ", "fanmotorefficiency", air.FlowConfiguration.FanMotorEfficiency);
			// The fan polynomial is written only when coefficients exist. The array is
			// two-dimensional: column 0 holds the pressure coefficient and column 1 the power
			// coefficient for each row. The row index becomes the key, so a 3 by 2 array with
			// lower bound 0 gives keys 0, 1 and 2.
			if (air.FlowConfiguration.FanCoefficients != null)
			{
				text.WriteLine("    <fanpolynomial>");
				for (int index = air.FlowConfiguration.FanCoefficients.GetLowerBound(0);
					index <= air.FlowConfiguration.FanCoefficients.GetUpperBound(0); index++)
				{
					text.WriteLine("    <coefficient key=\"" + index + "\" pressure=\"" +
						air.FlowConfiguration.FanCoefficients[index, 0].ToString(mInvariantFormat) + "\" power=\"" +
						air.FlowConfiguration.FanCoefficients[index, 1].ToString(mInvariantFormat) + "\"  />");
				}
				text.WriteLine("    </fanpolynomial>");
			}
			text.WriteLine("  </airflowspecification>");

			text.WriteLine("  <velocitydistribution distributiontype=\"" +
				(int)(air.FlowConfiguration.AirVelocityDistribution) + "\" >");
			// The user profile block is written only when a profile exists. Its attributes record
			// the volume flow and the baseline height, tube length and tubes per bank.
			if (air.FlowConfiguration.UserAirVelocityProfile != null)
			{
				text.WriteLine("    <userpolynomial flowvalue=\"" +
					air.FlowConfiguration.UserAirVelocityProfile.VolumeFlowRate.ToString(mInvariantFormat) + "\" height=\"" +
					air.FlowConfiguration.UserAirVelocityProfile.BaselineHeight.ToString(mInvariantFormat) + "\" tubelength=\"" +
					air.FlowConfiguration.UserAirVelocityProfile.BaselineTubeLength.ToString(mInvariantFormat) + "\" tubesperbank=\"" +
					air.FlowConfiguration.UserAirVelocityProfile.BaselineTubesPerBank + "\" >");
				if (air.FlowConfiguration.UserAirVelocityProfile.ProfilePolynomial != null)
				{
					// Each coefficient of the one-dimensional profile polynomial becomes one
					// element, keyed by its array index from the lower bound to the upper bound.
					for (int index = air.FlowConfiguration.UserAirVelocityProfile.ProfilePolynomial.GetLowerBound(0);
						index <= air.FlowConfiguration.UserAirVelocityProfile.ProfilePolynomial.GetUpperBound(0); 
						index++)
					{
						text.WriteLine("      <coefficient key=\"" + index + "\" value=\"" + 
							air.FlowConfiguration.UserAirVelocityProfile.ProfilePolynomial[index].ToString(mInvariantFormat) + "\" />");
					}
				}
				text.WriteLine("  </userpolynomial>");
			}
			text.WriteLine("  </velocitydistribution>");

			text.WriteLine("  <airsidesystemresistances>");
			// A null resistance collection still produces the empty airsidesystemresistances
			// wrapper.
			if(air.AirSideResistances != null)
			{
				foreach(AirResistanceEquation a in air.AirSideResistances)
				{
					// The description and equation are escaped and put into attributes.
					text.WriteLine(string.Format("     <{0}  {1}=\"{2}\"  {3} = \"{4}\" >", "airresistanceequation", "name", SecurityElement.Escape(a.Description), "expression", SecurityElement.Escape(a.PressureDropEquation)));
					text.WriteLine("<unitSettings>");
					// The unit settings node is built in a temporary document. Only its InnerXml
					// is written, between the unitSettings tags that this method writes itself.
					XmlDocument xDoc = new XmlDocument();
					XmlNode unitsNode = UnitSettings.SaveToXmlNode(a.Units, xDoc, "unitSettings");
					text.WriteLine(unitsNode.InnerXml);
					xDoc = null;
					text.WriteLine("</unitSettings>");
					text.WriteLine("     </airresistanceequation>");
				}
			}
			text.WriteLine("  </airsidesystemresistances>");
			text.WriteLine("</airsidedata>");
		}

		#endregion Airside Information

		#endregion Xml file writing methods

		/// <summary>
		/// Empty after a successful Save(StreamWriter), and holds the exception message after one
		/// that returned false. Exceptions thrown by Save(string) before the writer exists, when
		/// deleting the file or opening the writer, propagate to the caller and do not set this.
		/// </summary>
		public string ErrorMessage
		{
			get
			{
				return this.mLastErrorMessage;
			}
		}

		/// <summary>
		/// Save the whole file up using the hx data
		/// </summary>
		/// <param name="fileName">file name</param>
		/// <param name="data">data to write</param>
		public bool Save(string fileName, HXData data)
		{
			// The existing file is removed before the new one is written. A save that fails
			// partway therefore leaves a partial file, not the previous contents.
			if (File.Exists(fileName))
			{
				File.Delete(fileName);
			}
			// The using block disposes the writer after the inner Save returns, whether that is
			// true or false, which flushes and closes the file. A StreamWriter built from a path
			// writes UTF-8, which matches the declaration that names no encoding.
			using (StreamWriter text = new StreamWriter(fileName))
			{
				return Save(text, data);
			}
		}

		/// <summary>
		/// Save the data to the stream
		/// </summary>
		/// <param name="text">stream</param>
		/// <param name="data">data to write</param>
		/// <returns>flag indicate success</returns>
		public bool Save(StreamWriter text, HXData data)
		{
			// Any exception from a section writer stops the save at that point. Text already
			// written stays in the stream, so the output ends part way through the document, and
			// the method returns false.
			try
			{
				mLastErrorMessage = "";
				// Only the root element carries the hx prefix. No default namespace is declared,
				// so every child element is in no namespace.
				text.WriteLine("<?xml version=\"1.0\" ?>");
				text.WriteLine("<hx:hxdesigner xmlns:hx=\"http://www.thermallab.example/lab:hx\">");
				WriteComment(text);
				WriteApplicationInformation(text, data.ApplicationData);
				// Exactly one geometry section is written for the listed types. Any other type
				// writes no geometry section, and the save continues with the fin data.
				switch (data.HXType)
				{
					case HeatExchangerType.TubeFin:
						WriteTubeFinSolverData(text, data.TubeFinGeometryData);
						break;
					case HeatExchangerType.MicroChannel:
					case HeatExchangerType.MicroChannelSerpentine:
						WriteMicrochannelSolverData(text, data.MicrochannelGeometryData);
						break;
					case HeatExchangerType.FlatTubeFin:
                        WriteFlatTubeFinSolverData(text, data.FlatTubeGeometryData);
						break;
					case HeatExchangerType.WireFinTube:
                        WriteWireTubeFinSolverData(text, data.WireTubeGeometryData);
						break;
				}
				// The sections after geometry always follow this order. The eight correlation sets
				// written next share one layout and are told apart only by their tag names.
				WriteFinData(text, data.FinData);
				WriteDehumidificationData(text, data.DehumidificationData);
				WriteFlowParameters(text, data.FlowData);
				WriteHTCDPData30(text, "dpdata", data.DPData);
				WriteHTCDPData30(text, "benddpdata", data.BendDPData);
				WriteHTCDPData30(text, "htcdata", data.HTCData);
				WriteHTCDPData30(text, "voidfractiondata", data.VFData);
				WriteHTCDPData30(text, "headercontractiondpdata", data.HCDPData);
				WriteHTCDPData30(text, "headerexpansiondpdata", data.HDREDPData);
				WriteHTCDPData30(text, "headerentryexpansiondpdata", data.HDREEntryDPData);
				WriteHTCDPData30(text, "headerexitcontractiondpdata", data.HDRCExitDPData);
				WriteMaterialProperties(text, data.MaterialData);
				WriteLibraryPaths(text, data.LibraryPaths);
				WriteAirsideInformation(text, data.AirSideData);
				WriteInletStreams(text, data.InletStreams);
				WriteOutletStreams(text, data.OutletStreams);
				// The empty junctions element comes before the per-tube information, which is
				// followed by the headers and finally the user parameters.
				WriteJunctions(text, data.TubeConnections, data.TotalJunctions, data.TotalTubes);
				WriteTubeInformation(text, data, data.AirSideData, data.TubeConnections, data.NRows, data.NColumns, data.NSegments);
				WriteHeaderInformation(text, data.Headers);
				WriteUserParametersInformation(text, data.UserParameters);
				text.WriteLine("</hx:hxdesigner>");
				mLastErrorMessage = "";
			}
			catch (Exception e)
			{
				mLastErrorMessage = e.Message;
				// The stack trace goes to the Trace listeners. The caller sees only the message,
				// through ErrorMessage.
				Trace.WriteLine("Error writing file to stream:" + text.ToString() + "\n" + e.StackTrace);
				return false;
			}
			// This is reached only after the try block completed without an exception, so true
			// means the closing root tag was written.
			mLastErrorMessage = "";
			return true;
		}
	}
}
