/*
 * Reads a heat-exchanger design from an XML document into an HXData object, taking one child
 * element of the hx:hxdesigner root for each section. The public Load overloads and the static
 * LoadFromFile and GetHXTypeFromFile helpers locate that root. The private Load(XmlNode, HXData)
 * then calls the section loaders in a fixed order: application information and data.Initialize
 * come first, then the geometry loader chosen by exchanger type, then fins, flow, correlations,
 * materials, library paths, air side, streams, tubes, headers and user parameters. Later loaders
 * read values set by earlier ones, such as row and segment counts, TubeSideFluid and the
 * microchannel tube width, so that order matters. Any exception stops the load, and the public
 * entry points catch it and return false or Unknown.
 */
using System;
using System.Collections.Generic;
using System.Xml;
using MELTEREN.IXSATOR.JalveRix;
using System.Globalization;
using System.Diagnostics;
using MELTEREN.Units;
using MELTEREN.HX;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.JalveRix
{
    /// <summary>
    /// Holds only a number format and the last error message, so one instance can load several
    /// documents in turn. ErrorMessage keeps the text of the latest failed Load until another
    /// failure replaces it.
    /// </summary>
    public class HXXmlDOMReader
    {
        /// <summary>
        /// Every direct int.Parse and double.Parse in this class uses this invariant format.
        /// Attribute text such as "0.5" therefore reads as one half whatever decimal separator the
        /// current culture uses.
        /// </summary>
        NumberFormatInfo mInvariantFormat = NumberFormatInfo.InvariantInfo;
        /// <summary>
        /// Only the catch blocks of the three instance Load overloads assign this field. A
        /// successful load does not reset it to empty.
        /// </summary>
        String mLastErrorMessage = "";

        public void LoadApplicationInfo(XmlNode root, HXData data)
        {

            // XmlNodeList returns null for an index past its end, so app is null when no
            // applicationinformation element exists, and each reader call below then receives that
            // null.
            XmlNode app = root.SelectNodes("applicationinformation")[0];

            data.ApplicationData.MajorVersion = HXXmlInvariantReader.GetStringValue(app, "versionmajor", "1", false);
            data.ApplicationData.MinorVersion = HXXmlInvariantReader.GetStringValue(app, "versionminor", "0", false);
            data.ApplicationData.RevisionVersion = HXXmlInvariantReader.GetStringValue(app, "versionrevision", "0", false);
            data.ApplicationData.BuildVersion = HXXmlInvariantReader.GetStringValue(app, "versionbuild", "0", false);
            data.ApplicationData.ProjectName = HXXmlInvariantReader.GetStringValue(app, "project", "No Project Name", false);
            data.ApplicationData.LastModified = HXXmlInvariantReader.GetStringValue(app, "lastmodified", DateTime.Now.ToString(), false);
            data.ApplicationData.Comments = HXXmlInvariantReader.GetStringValue(app, "comments", "", false);

            data.ApplicationData.UnitSystem = HXXmlInvariantReader.GetIntValue(app, "unitsystem", -1, false);
            // The stored integer is cast straight to HeatExchangerType without a range check. Load
            // later switches on this type, so a value that matches none of its cases loads no
            // geometry section.
            data.ApplicationData.HXType = (HeatExchangerType) HXXmlInvariantReader.GetIntValue(app, "hxtype", 0, false);
            data.ApplicationData.SolverType = HXXmlInvariantReader.GetIntValue(app, "solvertype", 0, false);
            // sync the solver parameters with this
            data.SolverParameters.SolverType = data.ApplicationData.SolverType;
        }

        /// <summary>
        /// Does the same reads as the HXData overload, but into a standalone
        /// ApplicationInformation. It does not copy the solver type into any solver parameters.
        /// </summary>
        public void LoadApplicationInfo(XmlNode root, ApplicationInformation data)
        {

            XmlNode app = root.SelectNodes("applicationinformation")[0];

            data.MajorVersion = HXXmlInvariantReader.GetStringValue(app, "versionmajor", "1", false);
            data.MinorVersion = HXXmlInvariantReader.GetStringValue(app, "versionminor", "0", false);
            data.RevisionVersion = HXXmlInvariantReader.GetStringValue(app, "versionrevision", "0", false);
            data.BuildVersion = HXXmlInvariantReader.GetStringValue(app, "versionbuild", "0", false);
            data.ProjectName = HXXmlInvariantReader.GetStringValue(app, "project", "No Project Name", false);
            data.LastModified = HXXmlInvariantReader.GetStringValue(app, "lastmodified", DateTime.Now.ToString(), false);
            data.Comments = HXXmlInvariantReader.GetStringValue(app, "comments", "", false);

            data.UnitSystem = HXXmlInvariantReader.GetIntValue(app, "unitsystem", -1, false);
            data.HXType = (HeatExchangerType) HXXmlInvariantReader.GetIntValue(app, "hxtype", 0, false);
            data.SolverType = HXXmlInvariantReader.GetIntValue(app, "solvertype", 0, false);
        }

        /// <summary>
        /// Reads flat-tube geometry from flattubefinsolverdata. Rows, columns, segments, the tube
        /// dimensions and the flow type are passed true as the reader's last argument; junction
        /// count and tube configuration are passed false. Air data and tube connections are sized
        /// only when at least one row was read, so a zero row count leaves both untouched by this
        /// method.
        /// </summary>
        private void LoadFlatTubeFinSolverData(XmlNode root, HXData data)
        {
            XmlNode ft = root.SelectSingleNode("flattubefinsolverdata");

            data.FlatTubeGeometryData.NRows = HXXmlInvariantReader.GetIntValue(ft, "nrows", 0, true);
            data.FlatTubeGeometryData.NColumns = HXXmlInvariantReader.GetIntValue(ft, "ncolumns", 0, true);
            data.FlatTubeGeometryData.NJunctions = HXXmlInvariantReader.GetIntValue(ft, "njunctions", 0, false);
            data.FlatTubeGeometryData.NSegments = HXXmlInvariantReader.GetIntValue(ft, "nsegments", 0, true);
            data.FlatTubeGeometryData.Configuration = HXXmlInvariantReader.GetIntValue(ft, "tubeconfiguration", 0, false);

            data.FlatTubeGeometryData.TubeLength = HXXmlInvariantReader.GetDoubleValue(ft, "tubelength", 0.0, true);
            data.FlatTubeGeometryData.TubeInnerHeight = HXXmlInvariantReader.GetDoubleValue(ft, "tubeinnerheight", 0.0, true);
            data.FlatTubeGeometryData.TubeInnerWidth = HXXmlInvariantReader.GetDoubleValue(ft, "tubeinnerwidth", 0.0, true);
            data.FlatTubeGeometryData.TubeThickness = HXXmlInvariantReader.GetDoubleValue(ft, "tubethickness", 0.0, true);
            data.FlatTubeGeometryData.TubeHorizontalSpacing = HXXmlInvariantReader.GetDoubleValue(ft, "tubehorizontalspacing", 0.0, true);
            data.FlatTubeGeometryData.TubeVerticalSpacing = HXXmlInvariantReader.GetDoubleValue(ft, "tubeverticalspacing", 0.0, true);
            data.FlatTubeGeometryData.FlowType = HXXmlInvariantReader.GetIntValue(ft, "flowtype", 0, true);

            if (data.FlatTubeGeometryData.NRows > 0)
            {
                data.AirSideData.InitializeAirData(data.FlatTubeGeometryData.NRows, data.FlatTubeGeometryData.NSegments);
                // Flat tubes use the three-argument Initialize, passing rows, columns and
                // junctions directly, instead of a total tube count computed from a configuration
                // as the round-tube loaders do.
                data.TubeConnections.Initialize(data.FlatTubeGeometryData.NRows, data.FlatTubeGeometryData.NColumns, data.FlatTubeGeometryData.NJunctions);
            }
        }

        /// <summary>
        /// Reads wire-fin tube geometry from wiretubefinsolverdata into WireTubeGeometryData, while
        /// the microfin and tube-surface values go into TubeFinGeometryData. Absent microfin values
        /// take fixed defaults, for example 50 fins, a pitch of 0.00035 and a height of 0.00023.
        /// </summary>
        private void LoadWireFinSolverData(XmlNode root, HXData data)
        {
            XmlNode wth = root.SelectSingleNode("wiretubefinsolverdata");

            data.WireTubeGeometryData.NRows = HXXmlInvariantReader.GetIntValue(wth, "nrows", 0, true);
            data.WireTubeGeometryData.NColumns = HXXmlInvariantReader.GetIntValue(wth, "ncolumns", 0, true);
            data.WireTubeGeometryData.NJunctions = HXXmlInvariantReader.GetIntValue(wth, "njunctions", 0, false);
            data.WireTubeGeometryData.NSegments = HXXmlInvariantReader.GetIntValue(wth, "nsegments", 0, true);
            data.WireTubeGeometryData.WireTubeAirFlowConfig = HXXmlInvariantReader.GetIntValue(wth, "airflowconfig", 0, false);
            data.WireTubeGeometryData.TubeLength = HXXmlInvariantReader.GetDoubleValue(wth, "tubelength", 0.0, true);
            data.WireTubeGeometryData.TubeID = HXXmlInvariantReader.GetDoubleValue(wth, "tubeinnerdiameter", 0.0, true);
            data.WireTubeGeometryData.TubeOD = HXXmlInvariantReader.GetDoubleValue(wth, "tubeouterdiameter", 0.0, true);
            // Wall thickness is derived rather than read: it is half the difference of the two
            // diameters. An outer diameter of 0.00952 and an inner one of 0.0088 give (0.00952 −
            // 0.0088) / 2 = 0.00036.
            data.WireTubeGeometryData.TubeThickness = (data.WireTubeGeometryData.TubeOD - data.WireTubeGeometryData.TubeID) / 2.0;
            data.WireTubeGeometryData.TubeHorizontalSpacing = HXXmlInvariantReader.GetDoubleValue(wth, "tubehorizontalspacing", 0.0, true);
            data.WireTubeGeometryData.TubeVerticalSpacing = HXXmlInvariantReader.GetDoubleValue(wth, "tubeverticalspacing", 0.0, true);

            data.TubeFinGeometryData.MicrofinApexAngle = HXXmlInvariantReader.GetDoubleValue(wth, "microfinApexAngle", 0.52, false);
            data.TubeFinGeometryData.MicrofinCount = HXXmlInvariantReader.GetIntValue(wth, "microfinCount", 50, false);
            data.TubeFinGeometryData.MicrofinHeight = HXXmlInvariantReader.GetDoubleValue(wth, "microfinHeight", 0.00023, false);
            data.TubeFinGeometryData.MicrofinPitch = HXXmlInvariantReader.GetDoubleValue(wth, "microfinPitch", 0.00035, false);
            data.TubeFinGeometryData.MicrofinSpiralAngle = HXXmlInvariantReader.GetDoubleValue(wth, "microfinSpiralAngle", 0.267, false);
            data.TubeFinGeometryData.MicrofinTipWidth = HXXmlInvariantReader.GetDoubleValue(wth, "microfinTipWidth", 0.00001, false);
            data.TubeFinGeometryData.TubeSurfaceType = (TubeSurfaceType)HXXmlInvariantReader.GetIntValue(wth, "tubeSurfaceType", 0, false);


            if (data.TubeFinGeometryData.NRows > 0)
            {
                data.AirSideData.InitializeAirData(data.WireTubeGeometryData.NRows, data.WireTubeGeometryData.NSegments);
                int rTotalTubes;
                // The total tube count comes from rows, columns and the stored Configuration cast
                // to TubeConfiguration. This loader reads no tubeconfiguration element, so the
                // configuration is whatever WireTubeGeometryData already held.
                rTotalTubes = HXTubeFinGeometryData.GetTotalTubes(data.WireTubeGeometryData.NRows, data.WireTubeGeometryData.NColumns, (TubeConfiguration)data.WireTubeGeometryData.Configuration);
                data.TubeConnections.Initialize( rTotalTubes, data.WireTubeGeometryData.NJunctions);
            }

        }

        /// <summary>
        /// Reads round-tube fin geometry from tubefinsolverdata, including the optional microfin
        /// description with the same defaults as the wire-fin loader. Once the counts and diameters
        /// are read, the air-side arrays and tube connections are sized from them, provided there
        /// is at least one row.
        /// </summary>
        private void LoadTubeFinSolverData(XmlNode root, HXData data)
        {
            XmlNode th = root.SelectSingleNode("tubefinsolverdata");

            data.TubeFinGeometryData.NRows = HXXmlInvariantReader.GetIntValue(th, "nrows", 0, true);
            data.TubeFinGeometryData.NColumns = HXXmlInvariantReader.GetIntValue(th, "ncolumns", 0, true);
            data.TubeFinGeometryData.NJunctions = HXXmlInvariantReader.GetIntValue(th, "njunctions", 0, false);
            data.TubeFinGeometryData.NSegments = HXXmlInvariantReader.GetIntValue(th, "nsegments", 0, true);
            data.TubeFinGeometryData.Configuration = HXXmlInvariantReader.GetIntValue(th, "tubeconfiguration", 0, false);
            data.TubeFinGeometryData.TubeLength = HXXmlInvariantReader.GetDoubleValue(th, "tubelength", 0.0, true);
            data.TubeFinGeometryData.TubeID = HXXmlInvariantReader.GetDoubleValue(th, "tubeinnerdiameter", 0.0, true);
            data.TubeFinGeometryData.TubeOD = HXXmlInvariantReader.GetDoubleValue(th, "tubeouterdiameter", 0.0, true);
            // This uses the same derived wall thickness as the wire-fin loader: half the
            // difference between the outer and inner diameters just read.
            data.TubeFinGeometryData.TubeThickness = (data.TubeFinGeometryData.TubeOD - data.TubeFinGeometryData.TubeID) / 2.0;
            data.TubeFinGeometryData.TubeHorizontalSpacing = HXXmlInvariantReader.GetDoubleValue(th, "tubehorizontalspacing", 0.0, true);
            data.TubeFinGeometryData.TubeVerticalSpacing = HXXmlInvariantReader.GetDoubleValue(th, "tubeverticalspacing", 0.0, true);

            data.TubeFinGeometryData.MicrofinApexAngle = HXXmlInvariantReader.GetDoubleValue(th, "microfinApexAngle", 0.52, false);
            data.TubeFinGeometryData.MicrofinCount = HXXmlInvariantReader.GetIntValue(th, "microfinCount", 50, false);
            data.TubeFinGeometryData.MicrofinHeight = HXXmlInvariantReader.GetDoubleValue(th, "microfinHeight", 0.00023, false);
            data.TubeFinGeometryData.MicrofinPitch = HXXmlInvariantReader.GetDoubleValue(th, "microfinPitch", 0.00035, false);
            data.TubeFinGeometryData.MicrofinSpiralAngle = HXXmlInvariantReader.GetDoubleValue(th, "microfinSpiralAngle", 0.267, false);
            data.TubeFinGeometryData.MicrofinTipWidth = HXXmlInvariantReader.GetDoubleValue(th, "microfinTipWidth", 0.00001, false);
            data.TubeFinGeometryData.TubeSurfaceType = (TubeSurfaceType)HXXmlInvariantReader.GetIntValue(th, "tubeSurfaceType", 0, false);
            

            if (data.TubeFinGeometryData.NRows > 0)
            {
                data.AirSideData.InitializeAirData(data.TubeFinGeometryData.NRows, data.TubeFinGeometryData.NSegments);
                int rTotalTubes;
                // GetTotalTubes combines rows, columns and the configuration read above into one
                // count. TubeConnections is sized with that count, not with rows times columns.
                rTotalTubes = HXTubeFinGeometryData.GetTotalTubes(data.TubeFinGeometryData.NRows, data.TubeFinGeometryData.NColumns, (TubeConfiguration)data.TubeFinGeometryData.Configuration);
                data.TubeConnections.Initialize(rTotalTubes, data.TubeFinGeometryData.NJunctions);
            }
        }

        /// <summary>
        /// Reads microchannel geometry from the first muchannelsolverdata element; Load uses this
        /// method for both MicroChannel and MicroChannelSerpentine. Bank, tube-per-bank, segment
        /// and port counts and the vertical spacing are passed true as the reader's last argument.
        /// Junctions, the port and tube dimensions and the configuration are passed false with zero
        /// defaults.
        /// </summary>
        private void LoadMicrochannelSolverData(XmlNode root, HXData data)
        {
            XmlNode mh = root.SelectNodes("muchannelsolverdata")[0];

            data.MicrochannelGeometryData.NBanks = HXXmlInvariantReader.GetIntValue(mh, "nbanks", 0, true);
            data.MicrochannelGeometryData.NTubesPerBank = HXXmlInvariantReader.GetIntValue(mh, "tubesperbank", 0, true);
            data.MicrochannelGeometryData.NSegments = HXXmlInvariantReader.GetIntValue(mh, "segmentspertube", 0, true);
            data.MicrochannelGeometryData.PortsPerTube = HXXmlInvariantReader.GetIntValue(mh, "portspertube", 0, true);
            data.MicrochannelGeometryData.NJunctions = HXXmlInvariantReader.GetIntValue(mh, "njunctions", 0, false);
            data.MicrochannelGeometryData.BankHorizontalSpacing = HXXmlInvariantReader.GetDoubleValue(mh, "bankhorizontalspacing", 0.0, false);
            data.MicrochannelGeometryData.TubeVerticalSpacing = HXXmlInvariantReader.GetDoubleValue(mh, "tubeverticalspacing", 0.0, true);
            data.MicrochannelGeometryData.TubeLength = HXXmlInvariantReader.GetDoubleValue(mh, "tubelength", 0.0, false);
            data.MicrochannelGeometryData.TubeWidth = HXXmlInvariantReader.GetDoubleValue(mh, "tubewidth", 0.0, false);
            data.MicrochannelGeometryData.TubeHeight = HXXmlInvariantReader.GetDoubleValue(mh, "tubeheight", 0.0, false);
            data.MicrochannelGeometryData.TubeWallThickness = HXXmlInvariantReader.GetDoubleValue(mh, "tubewallthickness", 0.0, false);
            data.MicrochannelGeometryData.PortType = HXXmlInvariantReader.GetIntValue(mh, "porttype", 0, false);
            data.MicrochannelGeometryData.PortDiameter = HXXmlInvariantReader.GetDoubleValue(mh, "portdiameter", 0.0, false);
            data.MicrochannelGeometryData.PortHeight = HXXmlInvariantReader.GetDoubleValue(mh, "portheight", 0.0, false);
            data.MicrochannelGeometryData.PortWidth = HXXmlInvariantReader.GetDoubleValue(mh, "portwidth", 0.0, false);
            data.MicrochannelGeometryData.PortSpacing = HXXmlInvariantReader.GetDoubleValue(mh, "portspacing", 0.0, false);
            data.MicrochannelGeometryData.PortHydraulicDiameter = HXXmlInvariantReader.GetDoubleValue(mh, "porthydraulicdiameter", 0.0, false);
            data.MicrochannelGeometryData.PortCrossSectionArea = HXXmlInvariantReader.GetDoubleValue(mh, "portcrosssectionarea", 0.0, false);
            data.MicrochannelGeometryData.UnfinnedTubeExtension = HXXmlInvariantReader.GetDoubleValue(mh, "unfinnedtubelength", 0.0, false);
            data.MicrochannelGeometryData.FlowType = HXXmlInvariantReader.GetIntValue(mh, "flowtype", 0, false);
            // The integer is cast straight to HXMCTubeConfiguration; zero is used when the element
            // is absent.
            data.MicrochannelGeometryData.TubeConfiguration = (HXMCTubeConfiguration)HXXmlInvariantReader.GetIntValue(mh, "mctubeconfiguration", 0, false);

            if (data.MicrochannelGeometryData.NBanks > 0)
            {
                // The air-side grid is sized by tubes per bank and segments, not by banks. Tube
                // connections get banks, tubes per bank and junctions. Both calls run only when
                // NBanks is positive.
                data.AirSideData.InitializeAirData(data.MicrochannelGeometryData.NTubesPerBank, data.MicrochannelGeometryData.NSegments);
                data.TubeConnections.Initialize(data.MicrochannelGeometryData.NBanks, data.MicrochannelGeometryData.NTubesPerBank, data.MicrochannelGeometryData.NJunctions);
            }
        }

        /// <summary>
        /// Reads fin data from the first findata element. Whether the slit, square-V louver and
        /// wire values are passed as mandatory depends on FinType: 4 for slits, 7 for square-V
        /// louvers and 5 for wire fins. FinDepth may be derived from microchannel geometry, so the
        /// geometry loader has to run before this method.
        /// </summary>
        private void LoadFinData(XmlNode root, HXData data)
        {

            XmlNode f = root.SelectNodes("findata")[0];
            data.FinData.FinType = HXXmlInvariantReader.GetIntValue(f, new string[] { "fintype" }, 0, true);
            data.FinData.HasHoles = HXXmlInvariantReader.GetIntValue(f, new string[] { "finhasholes" }, 0, false);
            double fthickness = HXXmlInvariantReader.GetDoubleValue(f, new string[] { "finthickness" }, 0.0, true);
            double fspacing = HXXmlInvariantReader.GetDoubleValue(f, new string[] { "finspacing" }, 0.0, true);
            // Thickness and spacing are read into locals and passed to SetFinPitch together,
            // rather than stored as separate fields.
            data.FinData.SetFinPitch(fthickness, fspacing);

            // mandatory is reset or reassigned before each optional group, so the flag for one fin
            // type does not carry over to the unrelated reads that follow.
            bool mandatory = false;
            if (data.FinData.FinType == 4) mandatory = true;
            data.FinData.SlitCount = HXXmlInvariantReader.GetIntValue(f, "slitcount", 0, mandatory);
            data.FinData.SlitHeight = HXXmlInvariantReader.GetDoubleValue(f, "slitheight", 0, mandatory);
            data.FinData.SlitWidth = HXXmlInvariantReader.GetDoubleValue(f, "slitwidth", 0, mandatory);

            mandatory = false;
            data.FinData.FinProjectedLength = HXXmlInvariantReader.GetDoubleValue(f, "projectedpatternlength", 0, false);
            data.FinData.FinPatternDepth = HXXmlInvariantReader.GetDoubleValue(f, "patterndepth", 0, false);

            data.FinData.ContactResistance = HXXmlInvariantReader.GetDoubleValue(f, "fincontactresistance", 0, false);
            // When absent, the fin-efficiency correlation type defaults to 2 and the efficiency
            // factor to 1.0; the other numeric fin fields default to 0.
            data.FinData.FinEffCorrelationType = HXXmlInvariantReader.GetIntValue(f, "finefficiencycorrelationtype", 2, false);
            data.FinData.FinEffCorrelation = HXXmlInvariantReader.GetIntValue(f, "finefficiencycorrelation", 0, false);
            data.FinData.FinEffFixedValue = HXXmlInvariantReader.GetDoubleValue(f, new string[] { "finefficiencyfixedvalue" }, 0.0, false);
            data.FinData.CollarType = HXXmlInvariantReader.GetIntValue(f, "fincollartype", 0, false);
            data.FinData.FinDepth = HXXmlInvariantReader.GetDoubleValue(f, new string[] { "findepth" }, 0.0, false);
            data.FinData.Length = HXXmlInvariantReader.GetDoubleValue(f, new string[] { "finlength" }, 0.0, false);
            data.FinData.LouverDepth = HXXmlInvariantReader.GetDoubleValue(f, new string[] { "louverdepth" }, 0.0, false);
            data.FinData.LouverHeight = HXXmlInvariantReader.GetDoubleValue(f, new string[] { "louverheight" }, 0.0, false);
            data.FinData.LouverLength = HXXmlInvariantReader.GetDoubleValue(f, new string[] { "louverlength" }, 0.0, false);
            data.FinData.LouverPitch = HXXmlInvariantReader.GetDoubleValue(f, new string[] { "louverpitch" }, 0.0, false);
            data.FinData.LouverAngle = HXXmlInvariantReader.GetDoubleValue(f, new string[] { "louverangle" }, 0.0, false);
            data.FinData.FinEffFactor = HXXmlInvariantReader.GetDoubleValue(f, "finefficiencyfactor", 1.0, false);
            data.FinData.MCSHasExtendedFins = HXXmlInvariantReader.GetIntValue(f, "mcshasextendedfins", 0, false);
            // A stored 30 is above the threshold and becomes 30 × π / 180 ≈ 0.5236. A stored value
            // of 3.14 or less is kept unchanged as radians, so a degree value that small is not
            // converted.
            if (data.FinData.LouverAngle > 3.14) // we've been given an angle in degrees, not radians
                data.FinData.LouverAngle = data.FinData.LouverAngle * Math.PI / 180; // convert to radians


            // A FinDepth of exactly 0.0 with fin type 3 on a MicroChannel exchanger is replaced by
            // TubeWidth times data.NColumns; a width of 0.016 with 2 columns gives 0.032. This
            // test does not cover the MicroChannelSerpentine type.
            if (data.FinData.FinType == 3 && data.HXType == HeatExchangerType.MicroChannel && data.FinData.FinDepth == 0.0)
                // Sanity check for MC's after Jan 23, 2006 (otherwise we'll get a default fin depth of 0 =0 )
                data.FinData.FinDepth = data.MicrochannelGeometryData.TubeWidth * data.NColumns;

            // Square-V louver values are mandatory only for fin type 7. louversquarevuseedges is
            // always read as optional and defaults to 1.
            mandatory = data.FinData.FinType == 7;
            data.FinData.LouverCount = HXXmlInvariantReader.GetIntValue(f, "louvercount", 0, mandatory);
            data.FinData.LouverSquareVFlatWidth = HXXmlInvariantReader.GetDoubleValue(f, "louversquarevflatwidth", 0, mandatory);
            data.FinData.LouverSquareVHalfAngle = HXXmlInvariantReader.GetDoubleValue(f, "louversquarevhalfangle", 0, mandatory);
            data.FinData.LouverSquareVInsideRadius = HXXmlInvariantReader.GetDoubleValue(f, "louversquarevinsideradius", 0, mandatory);
            data.FinData.LouverSquareVUseEdges= HXXmlInvariantReader.GetIntValue(f, "louversquarevuseedges", 1, false);
            // V doesn't need to know if there's a hole (for now), but the user interface does as it needs to know
            // where the hole is

            // Wire fin parameters
            mandatory = (data.FinData.FinType == 5);
            // Wire diameter and length become mandatory for fin type 5 through the flag set just
            // above; the other fin types read them as optional with 0 defaults.
            data.FinData.WireDiameter = HXXmlInvariantReader.GetDoubleValue(f, "wirediameter", 0, mandatory);
            data.FinData.WireLength = HXXmlInvariantReader.GetDoubleValue(f, "wirelength", 0, mandatory);

            // Spine Fin parameters
            data.FinData.SpineFinOD = HXXmlInvariantReader.GetDoubleValue(f, "spinefinod", 0, false);
            // The three spine-fin values are read as optional with 0 defaults whatever the fin
            // type.
            data.FinData.SpineFinStretchRatio = HXXmlInvariantReader.GetDoubleValue(f, "spinefinstretchratio", 0, false);
            data.FinData.SpineFinWidth = HXXmlInvariantReader.GetDoubleValue(f, "spinefinwidth", 0, false);
        }

        /// <summary>
        /// Reads the dehumidification method and a mass-transfer-coefficient factor from the first
        /// dehumidification element. Absent values give method 0 and factor 1.0.
        /// </summary>
        private void LoadDehumidification(XmlNode root, HXData data)
        {
            XmlNode hum = root.SelectNodes("dehumidification")[0];
            data.DehumidificationData.DehumidificationMethod = HXXmlInvariantReader.GetIntValue(hum, "dehumidificationtype", 0, false);
            data.DehumidificationData.MassTransferCoefficientFactor = HXXmlInvariantReader.GetDoubleValue(hum, "dehumidificationmtcfactor", 1.0, false);
        }

        /// <summary>
        /// Reads stream counts, fluid codes, user fluid paths, the optional capillary distributor
        /// and the fluid mixture from the first flowparameters element. Load copies the
        /// TubeSideFluid read here into inlet streams whose refrigerant is unknown, so this method
        /// has to run before LoadInletStreams.
        /// </summary>
        private void LoadFlowParameters(XmlNode root, HXData data)
        {
            XmlNode fp = root.SelectNodes("flowparameters")[0];

            // ninletstreams and tubesidefluid are passed true as mandatory. The outlet count,
            // shell-side fluid and both user paths are passed false, with 0 or empty-string
            // defaults.
            data.FlowData.NInletStreams = HXXmlInvariantReader.GetIntValue(fp, new string[] { "ninletstreams" }, 0, true);
            data.FlowData.NOutletStreams = HXXmlInvariantReader.GetIntValue(fp, new string[] { "noutletstreams" }, 0, false);
            data.FlowData.TubeSideFluid = HXXmlInvariantReader.GetIntValue(fp, new string[] { "tubesidefluid" }, 0, true);
            data.FlowData.ShellSideFluid = HXXmlInvariantReader.GetIntValue(fp, new string[] { "shellsidefluid" }, 0, false);
            data.FlowData.UserPropertyLibraryPath = HXXmlInvariantReader.GetStringValue(fp, new string[] { "userpropertylibrarypath" }, "", false);
            data.FlowData.UserFluidFilePath = HXXmlInvariantReader.GetStringValue(fp, new string[] { "userfluidfilepath" }, "", false);

            // capillary distributor info
            data.FlowData.InletTubeFlowType = (HXInletTubeFlowType)HXXmlInvariantReader.GetIntValue(fp, "inlettubeflowtype", 0, false);
            // The distributor block is read only for UsingDistributor. A missing distributor
            // element leaves distNode null, and the next SelectSingleNode call on it throws. A new
            // HXStream and a new HXHTCDPData are created here each time.
            if (data.FlowData.InletTubeFlowType == HXInletTubeFlowType.UsingDistributor)
            {
                XmlNode distNode = fp.SelectSingleNode("distributor");
                data.FlowData.DistributorInletStream = new HXStream();

                XmlNode distDpNode = distNode.SelectSingleNode("connectingtubedpdata");
                data.FlowData.CapillaryDPData = new HXHTCDPData();
                // The connecting-tube correlations are always read in the attribute layout. Unlike
                // the main pressure-drop data, they have no fallback to the element-per-field
                // layout.
                LoadHTCDPData30(distDpNode, data.FlowData.CapillaryDPData);

                XmlNode streamNode = distNode.SelectSingleNode("inletstream");
                LoadStream(streamNode, data.FlowData.DistributorInletStream);
            }

            // A zero shell-side fluid is replaced with code 114 and a trace line is written, so
            // ShellSideFluid is nonzero for the rest of the load.
            if (data.FlowData.ShellSideFluid == 0)
            {
                Trace.WriteLine("HXXmlDomReader.LoadFlowParameters: Invalid value for ShellSideFluid. Setting it to AirMoist.");
                data.FlowData.ShellSideFluid = 114;
            }

            // load the fluid mixture data
            XmlNode mTData = fp.SelectSingleNode("fluidMixture");
            // SelectSingleNode returns null when fluidMixture is absent; LoadFluidMixture then
            // leaves the mixture cleared and empty.
            LoadFluidMixture(mTData, data);
        }

        /// <summary>
        /// Loads the four header pressure-drop sets, each from its own element in the attribute
        /// layout. A missing contraction or expansion element only writes a trace line and keeps
        /// the existing values. A missing entry-expansion or exit-contraction element also sets all
        /// of that set's factors to 0.0.
        /// </summary>
        private void LoadAllHeaderDPData(XmlNode root, HXData data)
        {
            XmlNode contr = root.SelectNodes("headercontractiondpdata")[0];

            if (contr != null)
            {
                LoadHTCDPData30(contr, data.HCDPData);
            }
            else
                Trace.WriteLine("Failed to load HeaderContractionDPData from file : Node not found.");
            
            XmlNode expan = root.SelectNodes("headerexpansiondpdata")[0];

            if (expan != null)
            {
                LoadHTCDPData30(expan, data.HDREDPData);
            }
            else
                Trace.WriteLine("Failed to load HeaderExpansionDPData from file : Node not found.");

            XmlNode enExpan = root.SelectNodes("headerentryexpansiondpdata")[0];
            if (enExpan != null)
            {
                LoadHTCDPData30(enExpan, data.HDREEntryDPData);
            }
            else
            {
                data.HDREEntryDPData.SetAllFactors(0.0);
                Trace.WriteLine("Failed to load HeaderEntryExpansionDPData from file : Node not found.");
            }

            XmlNode exExpan = root.SelectNodes("headerexitcontractiondpdata")[0];
            if (exExpan != null)
            {
                LoadHTCDPData30(exExpan, data.HDRCExitDPData);
            }
            else
            {
                data.HDRCExitDPData.SetAllFactors(0.0);
                Trace.WriteLine("Failed to load HeaderExitContractionDPData from file : Node not found.");
            }

        }

        /// <summary>
        /// Reads the main pressure-drop correlations. If dpdata has an acorrelation child with more
        /// than two attributes, the whole set is read through LoadHTCDPData30 and the method
        /// returns. Otherwise each field is read from its own child element.
        /// </summary>
        private void LoadDPData(XmlNode root,HXData data)
        {
            // check for version 3.0 format
            XmlNode dp = root.SelectNodes("dpdata")[0];
            // A missing dpdata element leaves dp null, so this call throws and the caller's catch
            // ends the load.
            XmlNode corr = dp.SelectSingleNode("acorrelation");
            if (corr != null)
                if (corr.Attributes.Count > 2)
                {
                    // read as 3.0
                    LoadHTCDPData30(dp, data.DPData);
                    return;
                }

            // node is the same dpdata element as dp. In the reads below, factors default to 1.0
            // and fixed values to 0.0. Where an array is passed, it names both the long and the
            // short element name for one field.
            XmlNode node;
            node = root.SelectNodes("dpdata")[0];
            data.DPData.ACorrelationType = (HXCorrelationTypes)HXXmlInvariantReader.GetIntValue(node, new string[] { "airdpcorrelationtype", "acorrelationtype" }, 0, false);
            data.DPData.ACorrelation = HXXmlInvariantReader.GetIntValue(node, new string[] { "airdpcorrelation", "acorrelation" }, 0, false);
            data.DPData.AValue = HXXmlInvariantReader.GetDoubleValue(node, "afixedvalue", 0.0, false);
            data.DPData.ACorrelationString = HXXmlInvariantReader.GetStringValue(node, new string[] { "airdpcorrelationstring", "acorrelationstring" }, "", false);
            data.DPData.AFactor = HXXmlInvariantReader.GetDoubleValue(node, "afactor", 1.0, false);

            data.DPData.RLCorrelationType = (HXCorrelationTypes)HXXmlInvariantReader.GetIntValue(node, new string[] { "refdpliquidcorrelationtype", "rlcorrelationtype" }, 0, false);
            data.DPData.RLCorrelation = HXXmlInvariantReader.GetIntValue(node, new string[] { "refdpliquidcorrelation", "rlcorrelation" }, 0, false);
            data.DPData.RLValue = HXXmlInvariantReader.GetDoubleValue(node, "rlfixedvalue", 0.0, false);
            data.DPData.RLCorrelationString = HXXmlInvariantReader.GetStringValue(node, new string[] { "refdpliquidcorrelationstring", "rlcorrelationstring" }, "", false);
            data.DPData.RLFactor = HXXmlInvariantReader.GetDoubleValue(node, "rlfactor", 1.0, false);

            data.DPData.RVCorrelationType = (HXCorrelationTypes)HXXmlInvariantReader.GetIntValue(node, new string[] { "refdpvaporcorrelationtype", "rvcorrelationtype" }, 0, false);
            data.DPData.RVCorrelation = HXXmlInvariantReader.GetIntValue(node, new string[] { "refdpvaporcorrelation", "rvcorrelation" }, 0, false);
            data.DPData.RVValue = HXXmlInvariantReader.GetDoubleValue(node, "rvfixedvalue", 0.0, false);
            data.DPData.RVCorrelationString = HXXmlInvariantReader.GetStringValue(node, new string[] { "refdpvaporcorrelationstring", "rvcorrelationstring" }, "", false);
            data.DPData.RVFactor = HXXmlInvariantReader.GetDoubleValue(node, "rvfactor", 1.0, false);

            data.DPData.RTPCorrelationType = (HXCorrelationTypes)HXXmlInvariantReader.GetIntValue(node, new string[] { "refdptwophasecorrelationtype", "rtpcorrelationtype" }, 0, false);
            data.DPData.RTPCorrelation = HXXmlInvariantReader.GetIntValue(node, new string[] { "refdptwophasecorrealtion", "rtpcorrelation" }, 0, false);
            data.DPData.RTPValue = HXXmlInvariantReader.GetDoubleValue(node, "rtpfixedvalue", 0.0, false);
            data.DPData.RTPCorrelationString = HXXmlInvariantReader.GetStringValue(node, new string[] { "refdptwophasecorrelationstring", "rtpcorrelationstring" }, "", false);
            data.DPData.RTPFactor = HXXmlInvariantReader.GetDoubleValue(node, "rtpfactor", 1.0, false);

            // we need to check if these values are present and not reset the default. This is done in case
            // the user doesn't save the refcor file when the new one is created
            data.DPData.AirLibraryPath = HXXmlInvariantReader.GetStringValue(node, new string[] { "airdpcorrelationlibpath", "alibrarypath" }, "", false);
            data.DPData.RefrigerantLibraryPath = HXXmlInvariantReader.GetStringValue(node, new string[] { "refdpcorrelationlibpath", "rlibrarypath" }, "", false);
        }

        /// <summary>
        /// Rebuilds the fluid mixture of an HXData from the child nodes of fluidNode. The mixture
        /// is cleared first, so a null or childless node leaves it empty instead of keeping old
        /// components. Each child node supplies one component, whatever its name: its refrigerant
        /// attribute is cast to Refrigerant and its massFraction attribute is added as read.
        /// Children with fractions 0.6 and 0.4 give two components in document order.
        /// </summary>
        private void LoadFluidMixture(XmlNode fluidNode, HXData data)
        {
            data.FlowData.FluidMixture.ClearComponents();
            if (fluidNode == null) return;
            if (fluidNode.ChildNodes.Count > 0)
            {
                int refrigCode;
                MELTEREN.Fluids.Refrigerant component;
                double massFraction;
                foreach (XmlNode n in fluidNode.ChildNodes)
                {
                    refrigCode = HXXmlInvariantReader.GetIntAttribute(n, "refrigerant", true, 0);
                    // The code is cast without a range check, so any integer stored in the file
                    // becomes a Refrigerant value.
                    component = (MELTEREN.Fluids.Refrigerant)refrigCode;
                    massFraction = HXXmlInvariantReader.GetDoubleAttribute(n, "massFraction", true, 0.0);
                    data.FlowData.FluidMixture.AddComponent(component, massFraction);
                }
            }
        }

        /// <summary>
        /// Applies the same component rules as the HXData overload, working on the mixture of an
        /// HXFlowData.
        /// </summary>
        public void LoadFluidMixture(XmlNode fluidNode, HXFlowData data)
        {
            data.FluidMixture.ClearComponents();
            if (fluidNode == null) return;
            if (fluidNode.ChildNodes.Count > 0)
            {
                int refrigCode;
                MELTEREN.Fluids.Refrigerant component;
                double massFraction;
                foreach (XmlNode n in fluidNode.ChildNodes)
                {
                    refrigCode = HXXmlInvariantReader.GetIntAttribute(n, "refrigerant", true, 0);
                    component = (MELTEREN.Fluids.Refrigerant)refrigCode;
                    massFraction = HXXmlInvariantReader.GetDoubleAttribute(n, "massFraction", true, 0.0);
                    data.FluidMixture.AddComponent(component, massFraction);
                }
            }
        }

        /// <summary>
        /// Applies the same component rules to a FluidMixture itself. The mass fractions are added
        /// exactly as read; they are not normalised and their sum is not checked here.
        /// </summary>
        public void LoadFluidMixture(XmlNode fluidNode, FluidMixture data)
        {
            data.ClearComponents();
            if (fluidNode == null) return;
            if (fluidNode.ChildNodes.Count > 0)
            {
                int refrigCode;
                MELTEREN.Fluids.Refrigerant component;
                double massFraction;
                foreach (XmlNode n in fluidNode.ChildNodes)
                {
                    refrigCode = HXXmlInvariantReader.GetIntAttribute(n, "refrigerant", true, 0);
                    component = (MELTEREN.Fluids.Refrigerant)refrigCode;
                    massFraction = HXXmlInvariantReader.GetDoubleAttribute(n, "massFraction", true, 0.0);
                    data.AddComponent(component, massFraction);
                }
            }
        }

        /// <summary>
        /// Reads the bend pressure-drop correlations with the same attribute-count test as
        /// LoadDPData. In the older layout this method uses only the short element names, with no
        /// long-name alternatives.
        /// </summary>
        private void LoadBendDPData(XmlNode root, HXData data)
        {
            XmlNode dp = root.SelectNodes("benddpdata")[0];
            XmlNode corr = dp.SelectSingleNode("acorrelation");
            if (corr != null)
                if (corr.Attributes.Count > 2)
                {
                    // read as 3.0
                    LoadHTCDPData30(dp, data.BendDPData);
                    return;
                }
            XmlNode node;
            node = root.SelectNodes("benddpdata")[0];
            data.BendDPData.ACorrelationType = (HXCorrelationTypes)HXXmlInvariantReader.GetIntValue(node, "acorrelationtype", 0, false);
            data.BendDPData.ACorrelation = HXXmlInvariantReader.GetIntValue(node, "acorrelation", 0, false);
            data.BendDPData.AValue = HXXmlInvariantReader.GetDoubleValue(node, "afixedvalue", 0.0, false);
            data.BendDPData.ACorrelationString = HXXmlInvariantReader.GetStringValue(node, "acorrelationstring", "", false);
            data.BendDPData.AFactor = HXXmlInvariantReader.GetDoubleValue(node, "afactor", 1.0, false);


            data.BendDPData.RLCorrelationType = (HXCorrelationTypes)HXXmlInvariantReader.GetIntValue(node, "rlcorrelationtype", 0, false);
            data.BendDPData.RLCorrelation = HXXmlInvariantReader.GetIntValue(node, "rlcorrelation", 0, false);
            data.BendDPData.RLValue = HXXmlInvariantReader.GetDoubleValue(node, "rlfixedvalue", 0.0, false);
            data.BendDPData.RLCorrelationString = HXXmlInvariantReader.GetStringValue(node, "rlcorrelationstring", "", false);
            data.BendDPData.RLFactor = HXXmlInvariantReader.GetDoubleValue(node, "rlfactor", 1.0, false);

            data.BendDPData.RVCorrelationType = (HXCorrelationTypes)HXXmlInvariantReader.GetIntValue(node, "rvcorrelationtype", 0, false);
            data.BendDPData.RVCorrelation = HXXmlInvariantReader.GetIntValue(node, "rvcorrelation", 0, false);
            data.BendDPData.RVValue = HXXmlInvariantReader.GetDoubleValue(node, "rvfixedvalue", 0.0, false);
            data.BendDPData.RVCorrelationString = HXXmlInvariantReader.GetStringValue(node, "rvcorrelationstring", "", false);
            data.BendDPData.RVFactor = HXXmlInvariantReader.GetDoubleValue(node, "rvfactor", 1.0, false);

            data.BendDPData.RTPCorrelationType = (HXCorrelationTypes)HXXmlInvariantReader.GetIntValue(node, "rtpcorrelationtype", 0, false);
            data.BendDPData.RTPCorrelation = HXXmlInvariantReader.GetIntValue(node, "rtpcorrelation", 0, false);
            data.BendDPData.RTPValue = HXXmlInvariantReader.GetDoubleValue(node, "rtpfixedvalue", 0.0, false);
            data.BendDPData.RTPCorrelationString = HXXmlInvariantReader.GetStringValue(node, "rtpcorrelationstring", "", false);
            data.BendDPData.RTPFactor = HXXmlInvariantReader.GetDoubleValue(node, "rtpfactor", 1.0, false);

            // we need to check if these values are present and not reset the default. This is done in case
            // the user doesn't save the refcor file when the new one is created
            data.BendDPData.AirLibraryPath = HXXmlInvariantReader.GetStringValue(node, "alibrarypath", "", false);
            data.BendDPData.RefrigerantLibraryPath = HXXmlInvariantReader.GetStringValue(node, "rlibrarypath", "", false);
        }
        /// <summary>
        /// Reads one correlation element's attributes into the caller's variables. correlationType,
        /// correlation, fixedValue and factor are read as mandatory with zero defaults. The user
        /// coefficient, the two user parameters (defaults 1 and 1.0), the library path and the
        /// class name are optional. name is not assigned here, and userPolynomial is assigned only
        /// for UserPolynomial, so otherwise both keep what the caller's variables held.
        /// </summary>
        private void ReadCorrelation(XmlNode node, ref HXCorrelationTypes correlationType, 
            ref int correlation, ref double fixedValue, ref double factor, ref double userCoeff,
            ref string name, ref int userParameter1, ref double userParameter2, ref string libraryPath,
            ref string className, ref CorrelationPolynomial userPolynomial)
        {
            
            correlationType = (HXCorrelationTypes)HXXmlInvariantReader.GetIntAttribute(node, "correlationType", true, 0);
            correlation = HXXmlInvariantReader.GetIntAttribute(node, "correlation", true, 0);
            fixedValue = HXXmlInvariantReader.GetDoubleAttribute(node, "fixedValue", true, 0.0);
            factor = HXXmlInvariantReader.GetDoubleAttribute(node, "factor", true, 0.0);
            userCoeff = HXXmlInvariantReader.GetDoubleAttribute(node, "usercoefficient", false, 0.0);


            userParameter1 = HXXmlInvariantReader.GetIntAttribute(node, "userparameter1", false, 1);
            userParameter2 = HXXmlInvariantReader.GetDoubleAttribute(node, "userparameter2", false, 1.0);
            libraryPath = HXXmlInvariantReader.GetStringAttribute(node, "libraryPath", false, "");
            className = HXXmlInvariantReader.GetStringAttribute(node, "libraryClassName", false, "");

            if (correlationType == HXCorrelationTypes.UserPolynomial)
            {
                // let's load the user defined polynomial
                XmlNode unitNode = node.SelectSingleNode("correlationPolynomial");
                // For UserPolynomial, the coefficients come from the correlationPolynomial child
                // element rather than from attributes.
                userPolynomial = CorrelationPolynomials.LoadCorrelationPolynomialFromXml(unitNode);
            }
        }

        /// <summary>
        /// Loads a full heat-transfer or pressure-drop correlation set in the attribute layout,
        /// where each of acorrelation, awetcorrelation, rlcorrelation, rtpcorrelation and
        /// rvcorrelation is one element. All sections reuse the same locals through
        /// ReadCorrelation, so a value it leaves unassigned carries over from the previous section.
        /// For example, a UserPolynomial air correlation followed by a fixed-value RL correlation
        /// leaves the air polynomial in RLUserPolynomial. awetcorrelation is the only section
        /// tested for absence.
        /// </summary>
        public void LoadHTCDPData30(XmlNode htcRoot, HXHTCDPData htcdpData)
        {
            XmlNode node=null;

            // declare all my variables
            HXCorrelationTypes correlationType=HXCorrelationTypes.FixedValue;
            int correlation = 0;
            double fixedValue=0.0;
            double factor = 0.0;
            double userCoeff = 0.0;
            string correlationName="";
            int userParameter1=1;
            double userParameter2=1.0;
            CorrelationPolynomial userPolynomial=null;
            string libraryPath="";
            string libraryClass="";

            // d and htcdpData refer to the same object; the code below uses both names.
            HXHTCDPData d = htcdpData;

            // look for my correlation data
            node = htcRoot.SelectSingleNode("acorrelation");
            ReadCorrelation(node, ref correlationType, ref correlation, ref fixedValue, ref factor, ref userCoeff,
                ref correlationName, ref userParameter1, ref userParameter2, ref libraryPath, ref libraryClass, ref userPolynomial);
            // The Set*Values calls take factor before fixedValue, the reverse of the order in
            // ReadCorrelation's parameter list.
            d.SetAValues(correlationType, correlation, factor, fixedValue, userParameter1, userParameter2);
            d.ACorrelationString = correlationName;
            d.AUserPolynomial = userPolynomial;
            d.AUserParameter1 = userParameter1;
            d.AUserParameter2 = userParameter2;
            d.AirLibraryPath = libraryPath;
            d.AirLibraryClassName = libraryClass;
            // Only the air correlation stores the user coefficient. The later sections read it
            // into userCoeff but do not keep it.
            d.AUserCoefficient = userCoeff;

            // look for my A wet correlation data
            node = htcRoot.SelectSingleNode("awetcorrelation");
            // Without awetcorrelation, only the wet correlation type is changed, to
            // ReferenceToLibrary; the other AWet fields keep their previous values.
            if (node != null)
            {
                ReadCorrelation(node, ref correlationType, ref correlation, ref fixedValue, ref factor, ref userCoeff,
                   ref correlationName, ref userParameter1, ref userParameter2, ref libraryPath, ref libraryClass, ref userPolynomial);
                d.SetAWetValues(correlationType, correlation, factor, fixedValue, userParameter1, userParameter2);
                d.AWetCorrelationString = correlationName;
                d.AWetUserPolynomial = userPolynomial;
                d.AWetUserParameter1 = userParameter1;
                d.AWetUserParameter2 = userParameter2;
                d.AirWetLibraryPath = libraryPath;
                d.AirWetLibraryClassName = libraryClass;
            }
            else
                d.AWetCorrelationType=HXCorrelationTypes.ReferenceToLibrary;

            // look for my RL correlation data
            node = htcRoot.SelectSingleNode("rlcorrelation");
            ReadCorrelation(node, ref correlationType, ref correlation, ref fixedValue, ref factor, ref userCoeff,
                ref correlationName, ref userParameter1, ref userParameter2, ref libraryPath, ref libraryClass, ref userPolynomial);
            d.SetRLValues(correlationType, correlation, factor, fixedValue, userParameter1, userParameter2);
            d.RLCorrelationString = correlationName;
            d.RLUserPolynomial = userPolynomial;

            // The general air and refrigerant library paths come from child elements of htcRoot
            // when present; otherwise the air path keeps the acorrelation attribute. They are read after the RL section, so
            // d.RLLibraryPath below still takes the RL section's libraryPath attribute.
            htcdpData.AirLibraryPath = HXXmlInvariantReader.GetStringValue(htcRoot, new string[] { "airhtccorrelationlibpath", "alibrarypath" }, htcdpData.AirLibraryPath, false);
            htcdpData.RefrigerantLibraryPath = HXXmlInvariantReader.GetStringValue(htcRoot, new string[] { "refhtccorrelationlibpath", "rlibrarypath" }, "", false);
            d.RLLibraryPath = libraryPath;
            d.RLLibraryClassName = libraryClass;

            // look for my RTP correlation data
            node = htcRoot.SelectSingleNode("rtpcorrelation");
            // After ReadCorrelation returns, this line also calls SetRTPValues, so the RTP values
            // come from the rtpcorrelation element just read.
            ReadCorrelation(node, ref correlationType, ref correlation, ref fixedValue, ref factor, ref userCoeff,
                ref correlationName, ref userParameter1, ref userParameter2, ref libraryPath, ref libraryClass, ref userPolynomial);            d.SetRTPValues(correlationType, correlation, factor, fixedValue, userParameter1, userParameter2);
            d.RTPCorrelationString = correlationName;
            d.RTPUserPolynomial = userPolynomial;
            d.RTPLibraryPath = libraryPath;
            d.RTPLibraryClassName = libraryClass;

            // look for my RV correlation data
            node = htcRoot.SelectSingleNode("rvcorrelation");
            ReadCorrelation(node, ref correlationType, ref correlation, ref fixedValue, ref factor, ref userCoeff,
                ref correlationName, ref userParameter1, ref userParameter2, ref libraryPath, ref libraryClass, ref userPolynomial);
            d.SetRVValues(correlationType, correlation, factor, fixedValue, userParameter1, userParameter2);
            d.RVCorrelationString = correlationName;
            d.RVUserPolynomial = userPolynomial;
            d.RVLibraryPath = libraryPath;
            d.RVLibraryClassName = libraryClass;

        }

        /// <summary>
        /// Reads the heat-transfer-coefficient correlations with the same attribute-count test as
        /// LoadDPData. The older layout accepts long airhtc and refhtc names alongside the short
        /// ones, and every factor defaults to 1.0.
        /// </summary>
        private void LoadHTCData(XmlNode root, HXData data)
        {
            XmlNode node;
            node = root.SelectNodes("htcdata")[0];
            XmlNode corr = node.SelectSingleNode("acorrelation");
            if (corr != null)
                if (corr.Attributes.Count > 2)
                {
                    // read as 3.0
                    LoadHTCDPData30(node, data.HTCData);
                    return;
                }
            data.HTCData.ACorrelationType = (HXCorrelationTypes)HXXmlInvariantReader.GetIntValue(node, new string[] { "airhtccorrelationtype", "acorrelationtype" }, 0, false);
            data.HTCData.ACorrelation = HXXmlInvariantReader.GetIntValue(node, new string[] { "airhtccorrelation", "acorrelation" }, 0, false);
            data.HTCData.AValue = HXXmlInvariantReader.GetDoubleValue(node, "afixedvalue", 0.0, false);
            data.HTCData.AFactor = HXXmlInvariantReader.GetDoubleValue(node, "afactor", 1.0, false);
            data.HTCData.ACorrelationString = HXXmlInvariantReader.GetStringValue(node, new string[] { "airhtccorrelationstring", "acorrelationstring" }, "", false);

            data.HTCData.RLCorrelationType = (HXCorrelationTypes)HXXmlInvariantReader.GetIntValue(node, new string[] { "refhtcliquidcorrelationtype", "rlcorrelationtype" }, 0, false);
            data.HTCData.RLCorrelation = HXXmlInvariantReader.GetIntValue(node, new string[] { "refhtcliquidcorrelation", "rlcorrelation" }, 0, false);
            data.HTCData.RLValue = HXXmlInvariantReader.GetDoubleValue(node, "rlfixedvalue", 0.0, false);
            data.HTCData.RLFactor = HXXmlInvariantReader.GetDoubleValue(node, "rlfactor", 1.0, false);
            data.HTCData.RLCorrelationString = HXXmlInvariantReader.GetStringValue(node, new string[] { "refhtcliquidcorrelationstring", "rlcorrelationstring" }, "", false);

            data.HTCData.RVCorrelationType = (HXCorrelationTypes)HXXmlInvariantReader.GetIntValue(node, new string[] { "refhtcvaporcorrelationtype", "rvcorrelationtype" }, 0, false);
            data.HTCData.RVCorrelation = HXXmlInvariantReader.GetIntValue(node, new string[] { "refhtcvaporcorrelation", "rvcorrelation" }, 0, false);
            data.HTCData.RVValue = HXXmlInvariantReader.GetDoubleValue(node, "rvfixedvalue", 0.0, false);
            data.HTCData.RVFactor = HXXmlInvariantReader.GetDoubleValue(node, "rvfactor", 1.0, false);
            data.HTCData.RVCorrelationString = HXXmlInvariantReader.GetStringValue(node, new string[] { "refhtcvaporcorrelationstring", "rvcorrelationstring" }, "", false);

            data.HTCData.RTPCorrelationType = (HXCorrelationTypes)HXXmlInvariantReader.GetIntValue(node, new string[] { "refhtctwophasecorrelationtype", "rtpcorrelationtype" }, 0, false);
            data.HTCData.RTPCorrelation = HXXmlInvariantReader.GetIntValue(node, new string[] { "refhtctwophasecorrealtion", "rtpcorrelation" }, 0, false);
            data.HTCData.RTPValue = HXXmlInvariantReader.GetDoubleValue(node, "rtpfixedvalue", 0.0, false);
            data.HTCData.RTPFactor = HXXmlInvariantReader.GetDoubleValue(node, "rtpfactor", 1.0, false);
            data.HTCData.RTPCorrelationString = HXXmlInvariantReader.GetStringValue(node, new string[] { "refhtctwophasecorrelationstring", "rtpcorrelationstring" }, "", false);

            // we need to check if these values are present and not reset the default. This is done in case
            // the user doesn't save the refcor file when the new one is created
            data.HTCData.AirLibraryPath = HXXmlInvariantReader.GetStringValue(node, new string[] { "airhtccorrelationlibpath", "alibrarypath" }, "", false);
            data.HTCData.RefrigerantLibraryPath = HXXmlInvariantReader.GetStringValue(node, new string[] { "refhtccorrelationlibpath", "rlibrarypath" }, "", false);
        }

        /// <summary>
        /// Reads void-fraction correlations. Without a voidfractiondata element, only the two-phase
        /// correlation is set: fixed-value type, correlation 0 and factor 1.0. The RL and RV fields
        /// keep their prior values.
        /// </summary>
        private void LoadVoidFractionData(XmlNode root, HXData data)
        {
            XmlNode node;
            node = root.SelectNodes("voidfractiondata")[0];
            if (node == null)
            {
                data.VFData.RTPCorrelation = 0;
                data.VFData.RTPCorrelationType = HXCorrelationTypes.FixedValue;
                data.VFData.RTPFactor = 1.0;
                return;
            }
            XmlNode corr = node.SelectSingleNode("acorrelation");
            if (corr != null)
                if (corr.Attributes.Count > 2)
                {
                    // read as 3.0
                    LoadHTCDPData30(node, data.VFData);
                    return;
                }
            // In the older layout the RL and RV factors default to 0.0 while the RTP factor
            // defaults to 1.0. This differs from LoadDPData and LoadHTCData, where every factor
            // defaults to 1.0.
            data.VFData.RLCorrelationType = (HXCorrelationTypes)HXXmlInvariantReader.GetIntValue(node, new string[] { "rlcorrelationtype" }, 0, false);
            data.VFData.RLCorrelation = HXXmlInvariantReader.GetIntValue(node, "rlcorrelation", 0, false);
            data.VFData.RLValue = HXXmlInvariantReader.GetDoubleValue(node, "rlfixedvalue", 0.0, false);
            data.VFData.RLCorrelationString = HXXmlInvariantReader.GetStringValue(node, new string[] { "refdpliquidcorrelationstring", "rlcorrelationstring" }, "", false);
            data.VFData.RLFactor = HXXmlInvariantReader.GetDoubleValue(node, new string[] { "refdpliquidfactor", "rlfactor" }, 0.0, false);

            data.VFData.RVCorrelationType = (HXCorrelationTypes)HXXmlInvariantReader.GetIntValue(node, new string[] { "refdpvaporcorrelationtype", "rvcorrelationtype" }, 0, false);
            data.VFData.RVCorrelation = HXXmlInvariantReader.GetIntValue(node, new string[] { "refdpvaporcorrelation", "rvcorrelation" }, 0, false);
            data.VFData.RVValue = HXXmlInvariantReader.GetDoubleValue(node, new string[] { "refdpvaporfixedvalue", "rvfixedvalue" }, 0.0, false);
            data.VFData.RVCorrelationString = HXXmlInvariantReader.GetStringValue(node, new string[] { "refdpvaporcorrelationstring", "rvcorrelationstring" }, "", false);
            data.VFData.RVFactor = HXXmlInvariantReader.GetDoubleValue(node, new string[] { "refdpvaporfactor", "rvfactor" }, 0.0, false);

            data.VFData.RTPCorrelationType = (HXCorrelationTypes)HXXmlInvariantReader.GetIntValue(node, new string[] { "refdptwophasecorrelationtype", "rtpcorrelationtype" }, 0, false);
            data.VFData.RTPCorrelation = HXXmlInvariantReader.GetIntValue(node, new string[] { "refdptwophasecorrealtion", "rtpcorrelation" }, 0, false);
            data.VFData.RTPValue = HXXmlInvariantReader.GetDoubleValue(node, new string[] { "refdptwophasefixedvalue", "rtpfixedvalue" }, 0.0, false);
            data.VFData.RTPCorrelationString = HXXmlInvariantReader.GetStringValue(node, new string[] { "refdptwophasecorrelationstring", "rtpcorrelationstring" }, "", false);
            data.VFData.RTPFactor = HXXmlInvariantReader.GetDoubleValue(node, "rtpfactor", 1.0, false);

            // we need to check if these values are present and not reset the default. This is done in case
            // the user doesn't save the refcor file when the new one is created
            data.VFData.AirLibraryPath = HXXmlInvariantReader.GetStringValue(node, new string[] { "airdpcorrelationlibpath", "alibrarypath" }, "", false);
            data.VFData.RefrigerantLibraryPath = HXXmlInvariantReader.GetStringValue(node, new string[] { "refdpcorrelationlibpath", "rlibrarypath" }, "", false);
        }

        /// <summary>
        /// Reads tube and fin material properties from the first materialprops element. Thermal and
        /// surface values default to 0.0. The two densities and two prices default to 8900.0,
        /// 2700.0, 6.0 and 4.0 respectively when absent.
        /// </summary>
        private void LoadMaterialProperties(XmlNode root, HXData data)
        {
            XmlNode node;
            node = root.SelectNodes("materialprops")[0];

            data.MaterialData.TubeThermalConductivity = HXXmlInvariantReader.GetDoubleValue(node, new string[] { "thermalconductivity" }, 0.0, false);
            data.MaterialData.FoulingResistance = HXXmlInvariantReader.GetDoubleValue(node, new string[] { "foulingresistance" }, 0.0, false);
            data.MaterialData.TubeSurfaceRoughess = HXXmlInvariantReader.GetDoubleValue(node, new string[] { "tubesurfaceroughness" }, 0.0, false);
            data.MaterialData.FinThermalConductivity = HXXmlInvariantReader.GetDoubleValue(node, new string[] { "finthermalconductivity" }, 0.0, false);
            data.MaterialData.TubesAreRifled = HXXmlInvariantReader.GetIntValue(node, new string[] { "tubesarerifled" }, 0, false);
            // cost properties have default arguments
            data.MaterialData.TubeMaterialDensity = HXXmlInvariantReader.GetDoubleValue(node, "tubematerialdensity", 8900.0, false);
            data.MaterialData.FinMaterialDensity = HXXmlInvariantReader.GetDoubleValue(node, "finmaterialdensity", 2700.0, false);
            data.MaterialData.TubeMaterialPrice = HXXmlInvariantReader.GetDoubleValue(node, "tubematerialprice", 6.0, false);
            data.MaterialData.FinMaterialPrice = HXXmlInvariantReader.GetDoubleValue(node, "finmaterialprice", 4.0, false);
        }

        /// <summary>
        /// Copies eleven library and property-file paths from the first librarypaths element into
        /// data.LibraryPaths; each defaults to the empty string.
        /// </summary>
        public void LoadLibraryPaths(XmlNode root, HXData data)
        {
            XmlNode libpaths = root.SelectNodes("librarypaths")[0];

            data.LibraryPaths.AirHTCCorrelationLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "airhtccorrlibpath" }, "", false);
            data.LibraryPaths.AirDPCorrelationLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "airdpcorrlibpath" }, "", false);
            data.LibraryPaths.AirBendDPCorrelationLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "airbenddpcorrlibpath" }, "", false);
            data.LibraryPaths.AirPropertyLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "airpropslibpath" }, "", false);

            data.LibraryPaths.AmmoniaWaterPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "ammoniawaterpath" }, "", false);

            data.LibraryPaths.RefrigerantHTCCorrelationLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "refhtccorrlibpath" }, "", false);
            data.LibraryPaths.RefrigerantDPCorrelationLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "refdpcorrlibpath" }, "", false);
            data.LibraryPaths.RefrigerantBendDPCorrelationLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "refbenddpcorrlibpath" }, "", false);
            data.LibraryPaths.RefrigerantPropertyLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "refproppath" }, "", false);
            data.LibraryPaths.FinLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "finlibpath" }, "", false);
            data.LibraryPaths.CoilCostLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "coilcostlibrarypath" }, "", false);
        }
        /// <summary>
        /// Uses the same element-to-property mapping as the HXData overload, writing to a
        /// standalone HXLibraryPaths.
        /// </summary>
        public void LoadLibraryPaths(XmlNode root, HXLibraryPaths data)
        {
            XmlNode libpaths = root.SelectNodes("librarypaths")[0];

            data.AirHTCCorrelationLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "airhtccorrlibpath" }, "", false);
            data.AirDPCorrelationLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "airdpcorrlibpath" }, "", false);
            data.AirBendDPCorrelationLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "airbenddpcorrlibpath" }, "", false);
            data.AirPropertyLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "airpropslibpath" }, "", false);

            data.AmmoniaWaterPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "ammoniawaterpath" }, "", false);

            data.RefrigerantHTCCorrelationLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "refhtccorrlibpath" }, "", false);
            data.RefrigerantDPCorrelationLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "refdpcorrlibpath" }, "", false);
            data.RefrigerantBendDPCorrelationLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "refbenddpcorrlibpath" }, "", false);
            data.RefrigerantPropertyLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "refproppath" }, "", false);
            data.FinLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "finlibpath" }, "", false);
            data.CoilCostLibraryPath = HXXmlInvariantReader.GetStringValue(libpaths, new string[] { "coilcostlibrarypath" }, "", false);
        }

        /// <summary>
        /// Reads a stream's thermodynamic state from the child elements of root. Temperature,
        /// pressure, mass fraction and mass flow default to 0. The fluidstateparameter element
        /// selects the state directly. Without it, the deprecated fluidstate and inputparam pair is
        /// turned into one of three FluidStateParameter values through SetFluidState.
        /// </summary>
        public void LoadRefrigerantState(XmlNode root, HXStreamState data)
        {
            // changed in version 2.0.22 -- now we save input with the pressure, temperature, massfraction, etc.
            data.Temperature = HXXmlInvariantReader.GetDoubleValue(root, "temperature", 0, false);
            data.Pressure = HXXmlInvariantReader.GetDoubleValue(root, "pressure", 0, false);
            data.MassFraction = HXXmlInvariantReader.GetDoubleValue(root, "massfraction", 0, false);
            data.MassFlowRate = HXXmlInvariantReader.GetDoubleValue(root, "massflowrate", 0, false);
            XmlNode refrig = root.SelectSingleNode("refrigerant");
            // Refrigerant -1 marks an unknown fluid. Load replaces it with the tube-side fluid
            // when the first inlet stream carries this value.
            if (refrig == null) // not present - set it to unknown
                data.Refrigerant = -1;
            else // try and retrieve it
                data.Refrigerant = HXXmlInvariantReader.GetIntValue(root, "refrigerant", -1, true);

            // Check for new stream state parameters (as of version 2.0.23)
            if (HXXmlInvariantReader.ParseIntValue(root, "fluidstateparameter"))
            {
                // ParseIntValue decides the branch: when it returns false for fluidstateparameter,
                // the deprecated elements in the else branch are read instead.
                data.FluidStateParameter = (FluidStateParameter)HXXmlInvariantReader.GetIntValue(root, new string[] { "fluidstateparameter" }, 0, false);

                // Only the two delta-based states read a saturation delta, and they pass it as
                // mandatory. The saturation temperature defaults to the temperature read above, so
                // a file with temperature 280 and no saturationtemperature element stores 280.
                if (data.FluidStateParameter == FluidStateParameter.SaturatedTDelta ||
                    data.FluidStateParameter == FluidStateParameter.SaturatedPDelta)
                {
                    data.SaturationDelta = HXXmlInvariantReader.GetDoubleValue(root, "saturationdelta", 0.0, true);
                    data.SaturationTemperature = HXXmlInvariantReader.GetDoubleValue(root, "saturationtemperature", data.Temperature, false);
                }

            }
            else
            {
                // fall back on deprecated structure
                data.FluidState = (FluidStates)HXXmlInvariantReader.GetIntValue(root, new string[] { "fluidstate" }, 0, true);

                data.TwoPhaseStateParameter = (TwoPhaseStateParameter)HXXmlInvariantReader.GetIntValue(root, new string[] { "inputparam" }, 0, true);

                // SetFluidState receives pressure and temperature for single phase, pressure and
                // Quality when inputparam is 0, and temperature and Quality for any other
                // inputparam. Quality is not read in this method, so it holds whatever the state
                // object already had.
                if (data.FluidState == FluidStates.SinglePhase)
                    data.SetFluidState(FluidStateParameter.SinglePhasePT, data.Pressure, data.Temperature, 0.0);
                else if (data.TwoPhaseStateParameter == 0) // pressure, quality
                    data.SetFluidState(FluidStateParameter.SaturatedPx, data.Pressure, data.Quality, 0.0);
                else // temperature
                    data.SetFluidState(FluidStateParameter.SaturatedTx, data.Temperature, data.Quality, 0.0);
            }
        }

        /// <summary>
        /// Loads a HXStream from an XML Node.
        /// </summary>
        /// <param name="root">The XmlNode containing sream parameters.</param>
        /// <param name="data">The HXStream that will be loaded.</param>
        public void LoadStream(XmlNode root, HXStream data)
        {
            // changed in version 2.0.22 -- now we save input with the pressure, temperature, massfraction, etc.
            data.TubeNumber = HXXmlInvariantReader.GetIntValue(root, new string[] { "tubenumber" }, 0, false);
            data.Direction = (HXTubeDirection)HXXmlInvariantReader.GetIntValue(root, new string[] { "direction" }, 0, false);
            data.TubeEndType = (HXTubeEndHeaderType)HXXmlInvariantReader.GetIntValue(root, new string[] { "streamtype" }, 0, false);
            data.ConnectingTubeID = HXXmlInvariantReader.GetDoubleValue(root, "connectingtubeinnerdiameter", 0.0, false);
            data.ConnectingTubeLength = HXXmlInvariantReader.GetDoubleValue(root, new string[] { "connectingtubelength" }, 0.0, false);
            data.HeaderNumber = HXXmlInvariantReader.GetIntValue(root, new string[] { "headernumber" }, 0, false);

            // The stream-state elements sit directly under the same root as the tube fields, so
            // LoadRefrigerantState reads from root itself.
            LoadRefrigerantState(root, data.StreamState);

        }

        /// <summary>
        /// Header variant of LoadStream: it reads direction, stream type (stored as HeaderType),
        /// header position and header number, then the same stream state from root.
        /// </summary>
        private void LoadStream(XmlNode root, HXHeader data)
        {
            data.Direction = (HXTubeDirection)HXXmlInvariantReader.GetIntValue(root, new string[] { "direction" }, 0, false);
            data.HeaderType = (HXTubeEndHeaderType)HXXmlInvariantReader.GetIntValue(root, new string[] { "streamtype" }, 0, false);
            data.HeaderPosition = (HXHeaderPosition)HXXmlInvariantReader.GetIntValue(root, new string[] { "headerposition" }, 0, false);
            data.HeaderNumber = HXXmlInvariantReader.GetIntValue(root, new string[] { "headernumber" }, 0, false);

            LoadRefrigerantState(root, data.StreamState);

        }

        /// <summary>
        /// Appends a new HXStream for each direct child named inletstream of the first inletstreams
        /// element; other children are skipped. The list is not cleared first, and a missing
        /// inletstreams element makes the foreach throw.
        /// </summary>
        private void LoadInletStreams(XmlNode root, HXData data)
        {
            XmlNode inletTubes = root.SelectNodes("inletstreams")[0];

            HXStream loadStream;

            foreach (XmlNode child in inletTubes.ChildNodes)
                if (child.Name.Equals("inletstream"))
                {
                    loadStream = new HXStream();
                    this.LoadStream(child, loadStream);
                    data.InletStreams.Add(loadStream);
                }
        }

        /// <summary>
        /// Follows the same pattern for outletstream children of outletstreams, appending to
        /// OutletStreams without clearing it first.
        /// </summary>
        private void LoadOutletStreams(XmlNode root, HXData data)
        {
            XmlNode outletTubes = root.SelectNodes("outletstreams")[0];

            HXStream loadStream;

            foreach (XmlNode child in outletTubes.ChildNodes)
                if (child.Name.Equals("outletstream"))
                {
                    loadStream = new HXStream();
                    this.LoadStream(child, loadStream);
                    data.OutletStreams.Add(loadStream);
                }
        }

        private void LoadJunctions(XmlNode root, HXData data)
        {
        }

        /// <summary>
        /// Loads one tube element: an optional status attribute, its per-segment air values and its
        /// front and back connections. tubeNumber and segmentNumber index straight into the arrays
        /// sized in LoadTubeInfo. With NRows 4 and NSegments 10 the arrays are 5 by 11, so tube 4,
        /// segment 10 is the highest cell.
        /// </summary>
        private void LoadTube(XmlNode root, HXData data, double[,] segmentTemps, double[,] segmentVelocities, double[,] segmentMoistures)
        {
            int tubeNumber = HXXmlInvariantReader.GetIntValue(root, new string[] { "tubenumber" }, 0, true);
            int tubeStatus;

            if (root.Attributes["status"] != null)
            {
                tubeStatus = int.Parse(root.Attributes["status"].Value, mInvariantFormat);

                // Status 3 plugs the tube. Other status values are parsed but have no effect here.
                if (tubeStatus == 3)
                    data.TubeConnections.PlugTube(tubeNumber, true);
            }

            // Tubes numbered above NRows skip the segment data because the arrays have only NRows
            // + 1 rows. Their connections are still read below.
            if (tubeNumber <= data.NRows)
            {
                // root["segments"] is the first child element with that name. Without one, the
                // foreach below throws on null.
                XmlNode segments = root["segments"];

                int segmentNumber;
                foreach (XmlNode child in segments.ChildNodes)
                    if (child.Name.Equals("segment"))
                    {
                        // idSegmentNumber is required: a missing attribute makes this line throw,
                        // and a value above NSegments falls outside the array.
                        segmentNumber = int.Parse(child.Attributes["idSegmentNumber"].Value, mInvariantFormat);

                        segmentTemps[tubeNumber, segmentNumber] = HXXmlInvariantReader.GetDoubleValue(child, "temperature", 0, true);
                        segmentVelocities[tubeNumber, segmentNumber] = HXXmlInvariantReader.GetDoubleValue(child, "velocity", 0, true);
                        segmentMoistures[tubeNumber, segmentNumber] = HXXmlInvariantReader.GetDoubleValue(child, "moisture", 0, true);
                    }
            }

            {
                int tube;

                XmlNode front = root["connectedfront"];
                if (front != null)
                    foreach (XmlNode child in front.ChildNodes)
                        if (child.Name.Equals("connectedtube"))
                        {
                            // Each connectedtube element holds the other tube's number as its
                            // text. Connections under connectedfront are recorded as ScreenFront,
                            // and those under connectedback as ScreenBack.
                            tube = int.Parse(child.SelectNodes("text()")[0].Value, mInvariantFormat);
                            data.TubeConnections.ConnectTubes(tubeNumber, tube, TubeConnectionType.ScreenFront);
                        }

                XmlNode back = root["connectedback"];
                if (back != null)
                    foreach (XmlNode child in back.ChildNodes)
                        if (child.Name.Equals("connectedtube"))
                        {
                            tube = int.Parse(child.SelectNodes("text()")[0].Value, mInvariantFormat);
                            data.TubeConnections.ConnectTubes(tubeNumber, tube, TubeConnectionType.ScreenBack);
                        }
            }
        }

        /// <summary>
        /// Sizes the segment arrays as (NRows + 1) by (NSegments + 1), initializes tube connections
        /// from the totals, loads every tube child, and then passes all three arrays to the air
        /// side in one call. Initialize must come before LoadTube, which plugs and connects tubes.
        /// Cells for tubes or segments absent from the file stay 0.
        /// </summary>
        private void LoadTubeInfo(XmlNode root, HXData data)
        {
            double[,] segmentTemps, segmentVelocities, segmentMoistures;
            int tubes = 0, segments = 0;

            tubes = data.NRows + 1;
            segments = data.NSegments + 1;

            // This Initialize call follows the one made by the geometry loader and uses the
            // TotalTubes and TotalJunctions of data.
            data.TubeConnections.Initialize(data.TotalTubes, data.TotalJunctions);

            segmentTemps = new double[tubes, segments];
            segmentVelocities = new double[tubes, segments];
            segmentMoistures = new double[tubes, segments];

            XmlNode tubeInfo = root.SelectNodes("tubeinformation")[0];

            foreach (XmlNode child in tubeInfo.ChildNodes)
                if (child.Name.Equals("tube"))
                    LoadTube(child, data, segmentTemps, segmentVelocities, segmentMoistures);

            data.AirSideData.SetAirSideData(segmentTemps, segmentVelocities, segmentMoistures);
        }

        /// <summary>
        /// Reads one header element: the required headerid attribute, its type and sizes, the
        /// upstream and downstream tube numbers, and its stream state from streamproperties. Tube
        /// numbers are appended to the header's lists in document order.
        /// </summary>
        private void LoadHeader(XmlNode root, HXHeader h)
        {
            h.HeaderNumber = int.Parse(root.Attributes["headerid"].Value, mInvariantFormat);
            h.HeaderType = (HXTubeEndHeaderType)HXXmlInvariantReader.GetIntValue(root, new string[] { "headertype" }, 0, false);
            h.HeaderDiameter = HXXmlInvariantReader.GetDoubleValue(root, "headerinnerdiameter", 0.0, false);
            h.ConnectingTubeID = HXXmlInvariantReader.GetDoubleValue(root, "connectingtubeinnerdiameter", 0.0, false);
            h.ConnectingTubeLength = HXXmlInvariantReader.GetDoubleValue(root, "connectingtubelength", 0.0, false);

            // upstreamtubes and downstreamtubes must both exist; if either is missing, the
            // variable is null and the SelectNodes call on it throws.
            XmlNode upstreamTubes = root["upstreamtubes"];

            XmlNodeList tubes = upstreamTubes.SelectNodes("tube");

            int tube;
            foreach ( XmlNode child in tubes )
            {
                tube = int.Parse(child.SelectNodes("text()")[0].Value,mInvariantFormat);
                h.UpStreamTubes.Add( tube );
            }

            XmlNode downstreamTubes = root["downstreamtubes"];
            tubes = downstreamTubes.SelectNodes("tube");

            foreach ( XmlNode child in tubes )
            {
                tube = int.Parse(child.SelectNodes("text()")[0].Value, mInvariantFormat);
                h.DownStreamTubes.Add( tube );
            }

            this.LoadStream( root["streamproperties"], h );
        }

        /// <summary>
        /// A missing userParameters element gives a new empty dictionary. Otherwise the dictionary
        /// built from the element replaces UserParameters.
        /// </summary>
        private void LoadUserParameters(XmlNode root, HXData data)
        {
            XmlNode userParams = root.SelectNodes("userParameters")[0];
            if (userParams == null) data.UserParameters = new Dictionary<string, DimensionedValue>();
            else
            {
                Dictionary<string, DimensionedValue> userParamDict = DimensionedValue.LoadDictionaryFromXmlNode(userParams);
                data.UserParameters = userParamDict;
            }
        }

        /// <summary>
        /// Adds one HXHeader for each header child of headerinformation/headers. headerinformation
        /// itself is required; an absent or empty headers element adds nothing.
        /// </summary>
        private void LoadHeaderInfo(XmlNode root, HXData data)
        {
            XmlNode headerInfo = root.SelectNodes("headerinformation")[0];

            XmlNode headers = headerInfo.SelectNodes("headers")[0];

            if (headers!=null && headers.HasChildNodes)
            {
                XmlNodeList headerNodes = headers.SelectNodes("header");

                HXHeader loadHeader;

                foreach (XmlNode child in headerNodes)
                {
                    loadHeader = new HXHeader();
                    this.LoadHeader(child, loadHeader);
                    data.Headers.Add(loadHeader);
                }
            }

            return;
        }

        /// <summary>
        /// Builds a fan coefficient table from the coefficient children in two passes. The first
        /// pass finds the highest key. The second allocates maxKey + 1 rows of three columns and
        /// fills column 0 from pressure, column 1 from power and column 2 from noise. Keys 0, 1 and
        /// 2 give a 3 by 3 table, and a skipped key or absent attribute leaves zeros. With a null
        /// root or no keyed coefficient, coeff is left unchanged.
        /// </summary>
        private void LoadFanPoly(XmlNode root, ref double[,] coeff)
        {
            if (root == null) return;
            int maxKey = -1;
            // find the max key
            foreach (XmlNode child in root.ChildNodes)
                if (child.Name.Equals("coefficient"))
                {
                    XmlNode keyNode = child.Attributes["key"];
                    if (keyNode != null)
                    {
                        int key = int.Parse(keyNode.Value, mInvariantFormat);
                        if (key > maxKey)
                            maxKey = key;
                    }
                }
            if (maxKey >= 0)
            {
                // A negative key in the second pass is outside the table and throws, although the
                // first pass accepted it.
                coeff = new double[maxKey + 1, 3];

                foreach (XmlNode child in root.ChildNodes)
                    if (child.Name.Equals("coefficient"))
                    {
                        XmlNode pressNode = child.Attributes["pressure"];
                        XmlNode flowNode = child.Attributes["power"];
                        XmlNode noiseNode = child.Attributes["noise"];
                        XmlNode keyNode = child.Attributes["key"];
                        if (keyNode != null)
                        {
                            int key = int.Parse(keyNode.Value, mInvariantFormat);
                            if (pressNode != null) coeff[key, 0] = double.Parse(pressNode.Value, mInvariantFormat);
                            if (flowNode != null) coeff[key, 1] = double.Parse(flowNode.Value, mInvariantFormat);
                            if (noiseNode != null) coeff[key, 2] = double.Parse(noiseNode.Value, mInvariantFormat);
                        }
                    }
            }
        }

        /// <summary>
        /// Fills a user velocity profile from the userpolynomial element. It reads the optional
        /// flowvalue, height, tubesperbank and tubelength attributes, then builds a coefficient
        /// array with the same two-pass key scan as LoadFanPoly. ProfilePolynomial is set to null
        /// first, so a profile with no keyed coefficient ends without a polynomial. Keys 0 and 2
        /// give a three-element array with index 1 left at 0.
        /// </summary>
        private void LoadUserVelocityProfile(XmlNode root, HXUserAirVelocityProfile data)
        {
            if (root == null) return;
            XmlNode flowattrib = root.Attributes["flowvalue"];
            if (flowattrib != null)
                data.VolumeFlowRate = double.Parse(flowattrib.Value, mInvariantFormat);

            XmlNode heightattrib = root.Attributes["height"];
            if (heightattrib != null)
                data.BaselineHeight = double.Parse(heightattrib.Value, mInvariantFormat);

            XmlNode tubesPerBankAttrib = root.Attributes["tubesperbank"];
            if (tubesPerBankAttrib != null)
                data.BaselineTubesPerBank = int.Parse(tubesPerBankAttrib.Value, mInvariantFormat);

            XmlNode tubelengthAttrib = root.Attributes["tubelength"];
            if (tubelengthAttrib != null)
                data.BaselineTubeLength = double.Parse(tubelengthAttrib.Value, mInvariantFormat);

            int maxKey = -1;
            data.ProfilePolynomial = null;

            // find the max key
            foreach (XmlNode child in root.ChildNodes)
                if (child.Name.Equals("coefficient"))
                {
                    XmlNode keyNode = child.Attributes["key"];
                    if (keyNode != null)
                    {
                        int key = int.Parse(keyNode.Value, mInvariantFormat);
                        if (key > maxKey)
                            maxKey = key;
                    }
                }
            if (maxKey >= 0)
            {
                double[] loadProfilePolynomial = new double[maxKey + 1];

                foreach (XmlNode child in root.ChildNodes)
                    if (child.Name.Equals("coefficient"))
                    {
                        XmlNode keyNode = child.Attributes["key"];
                        if (keyNode != null)
                        {
                            int key = int.Parse(keyNode.Value, mInvariantFormat);
                            XmlNode valueNode = child.Attributes["value"];
                            if (valueNode != null) loadProfilePolynomial[key] = double.Parse(valueNode.Value, mInvariantFormat);
                        }
                    }
                data.ProfilePolynomial = loadProfilePolynomial;
            }
        }

        /// <summary>
        /// Reads the air side: inlet pressure, natural-convection flag, flow specification with fan
        /// polynomial, velocity distribution and the system resistances. Without an airsidedata
        /// element, the flow profile is set to use velocities with user-specified distribution and
        /// zero flow, and the pressure to 101325.0.
        /// </summary>
        private void LoadAirsideData(XmlNode root, HXData data)
        {
            XmlNode air = root.SelectNodes("airsidedata")[0];

            if (air == null)
            {
                // just go with natural use velocities and velocities set to 0
                data.AirSideData.FlowConfiguration.SetAirFlowRateProfile(AirFlowRateType.UseVelocities, AirVelocityDistribution.UserSpecifiedVelocities, 0.0, null, null);
                data.AirSideData.Pressure = 101325.0;
            }
            else {
                data.AirSideData.Pressure = HXXmlInvariantReader.GetDoubleValue(air, "airinletpressure", 101325.0, false);
                int naturalInt = HXXmlInvariantReader.GetIntValue(air, "isnaturalconvection", 0, false);
                // Any nonzero isnaturalconvection value counts as natural convection.
                data.AirSideData.IsNaturalConvection = naturalInt == 0 ? false : true;
                // These defaults apply when no airflowspecification or velocitydistribution child
                // is present: fan curves, user-specified velocities, zero flow and no fan
                // polynomial.
                AirFlowRateType airFlowType = AirFlowRateType.UseFanCurves;
                AirVelocityDistribution distType = AirVelocityDistribution.UserSpecifiedVelocities;
                HXUserAirVelocityProfile loadProfile = new HXUserAirVelocityProfile();
                double flow = 0.0;
                double[,] fanPoly = null;

                // Every airflowspecification child is processed, so when there are several, the
                // last one's flow rate, and its flow type if present, are the ones used.
                foreach (XmlNode child in air.ChildNodes)
                    if (child.Name.Equals("airflowspecification"))
                    {
                        XmlNode airFlowTypeAttrib = child.Attributes["flowtype"];
                        if (airFlowTypeAttrib != null)
                        {
                            // flowtype is parsed with the invariant format and cast to
                            // AirFlowRateType; text that is not an integer throws here.
                            airFlowType = (AirFlowRateType)(int.Parse(airFlowTypeAttrib.Value, mInvariantFormat));
                        }
                        flow = HXXmlInvariantReader.GetDoubleValue(child, "airflowrate", 0.0, false);
                        double fanEfficiency = HXXmlInvariantReader.GetDoubleValue(child, new string[] { "fanefficiency" }, 1.0, false);
                        double fanMotorEfficiency = HXXmlInvariantReader.GetDoubleValue(child, new string[] { "fanmotorefficiency" }, 1.0, false);
                        LoadFanPoly(child["fanpolynomial"], ref fanPoly);
                    }


                foreach (XmlNode child in air.ChildNodes)
                    if (child.Name.Equals("velocitydistribution"))
                    {
                        XmlNode typeAttrib = child.Attributes["distributiontype"];
                        if (typeAttrib != null)
                        {
                            distType = (AirVelocityDistribution)(int.Parse(typeAttrib.Value, mInvariantFormat));
                        }
                        LoadUserVelocityProfile(child["userpolynomial"], loadProfile);
                    }
                // All the collected pieces go to SetAirFlowRateProfile in one call after both
                // loops, so the order of the two child elements in the file does not matter.
                data.AirSideData.FlowConfiguration.SetAirFlowRateProfile(airFlowType, distType, flow, fanPoly, loadProfile);

                // load the system resistances
                data.AirSideData.AirSideResistances.Clear();
                {
                    // Resistances are cleared before this read, so a missing or empty
                    // airsidesystemresistances element leaves an empty list. The early returns end
                    // the whole method, which loses nothing because no step follows this block.
                    XmlNode resistances = air.SelectSingleNode("airsidesystemresistances");
                    if (resistances == null) return;
                    XmlNode unitSettings;
                    if (!resistances.HasChildNodes) return;
                    AirResistanceEquation loadAirResistance;
                    // Every child becomes one resistance. The name and expression attributes are
                    // passed as mandatory, and units come from a unitSettings child or default to
                    // a new UnitSettings.
                    foreach (XmlNode child in resistances.ChildNodes)
                    {
                        loadAirResistance = new AirResistanceEquation();

                        loadAirResistance.Description = HXXmlInvariantReader.GetStringAttribute(child, "name", true, "");
                        loadAirResistance.PressureDropEquation = HXXmlInvariantReader.GetStringAttribute(child, "expression", true, "");
                        
                        // get the unit settings
                        unitSettings = child.SelectNodes("unitSettings")[0];
                        if (unitSettings == null)
                        {
                            loadAirResistance.Units = new UnitSettings();
                        }
                        else {
                            loadAirResistance.Units = UnitSettings.LoadFromXmlNode(unitSettings);
                        }

                        data.AirSideData.AirSideResistances.Add(loadAirResistance);
                    }
                    
                }
            }
        }

        #region Load Functions
        /// <summary>
        /// Parses the HX File passed in for the heat exchanger type to determine which HeatExchanger to use to display results.
        /// </summary>
        /// <param name="fileName">Fully qualified path to the HXDesigner file.</param>
        /// <returns></returns>
        public static HeatExchangerType GetHXTypeFromFile(string fileName)
        {

            // With XmlResolver set to null, loading does not resolve external DTDs or entities
            // referenced by the file.
            XmlDocument xdoc = new XmlDocument();
            xdoc.XmlResolver = null;
            HeatExchangerType returnValue = HeatExchangerType.Unknown;

            try
            {

                xdoc.Load(fileName);

                // Only top-level children are examined, and the root must be named exactly
                // hx:hxdesigner, prefix included. The first match returns its hxtype cast to
                // HeatExchangerType.
                foreach (XmlNode top in xdoc.ChildNodes)
                {
                    if (top.Name.Equals("hx:hxdesigner"))
                    {
                        XmlNode app = top.SelectNodes("applicationinformation")[0];
                        returnValue = (HeatExchangerType)HXXmlInvariantReader.GetIntValue(app, new string[] { "hxtype" }, 0, true);
                        return returnValue;
                    }

                }
                return HeatExchangerType.Unknown;
            }
            catch (Exception e)
            {
                
                // Any failure, such as a missing file, malformed XML or an absent
                // applicationinformation element, is written to the console and to trace, and
                // Unknown is returned instead of an exception.
                Console.WriteLine(e.Message);
                Console.WriteLine(e.StackTrace);
                System.Diagnostics.Trace.WriteLine( "HXXmlDOMreader Error : "+ e.Message + "\n" + e.StackTrace);
                return HeatExchangerType.Unknown;
            }
        }

        /// <summary>
        /// Runs the section loaders in dependency order and returns true once they all finish. It
        /// has no false path of its own, so failure surfaces only as an exception, caught by the
        /// public Load overloads.
        /// </summary>
        private bool Load(XmlNode root, HXData data)
        {
            LoadApplicationInfo(root,data);

            // Initialize receives the type before any section is read, and the switch below reads
            // data.HXType. Types other than the five named in the cases read no geometry section.
            data.Initialize(data.ApplicationData.HXType);

            switch (data.HXType)
            {
                case HeatExchangerType.TubeFin:
                    LoadTubeFinSolverData(root, data);
                    break;
                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    LoadMicrochannelSolverData( root, data);
                    break;
                case HeatExchangerType.FlatTubeFin:
                    LoadFlatTubeFinSolverData(root, data);
                    break;
                case HeatExchangerType.WireFinTube:
                    LoadWireFinSolverData(root, data);
                    break;
            }
            // Fin data is loaded after the geometry loader because it may derive FinDepth from the
            // microchannel tube width and the column count.
            LoadFinData( root, data);
            LoadDehumidification( root, data);
            LoadFlowParameters( root, data);
            LoadDPData( root, data);
            LoadBendDPData( root, data);
            LoadAllHeaderDPData(root, data);
            LoadHTCData( root, data);
            LoadVoidFractionData( root, data);
            LoadAllHeaderDPData(root, data);
            LoadMaterialProperties( root, data);
            LoadLibraryPaths( root, data);
            LoadAirsideData( root, data);

            // Streams are skipped only for MicroChannel; MicroChannelSerpentine and every other
            // type load them.
            if (data.HXType != HeatExchangerType.MicroChannel)
            {
                this.LoadInletStreams(root, data);
                // Only the first inlet stream is tested. If its refrigerant is -1, every inlet
                // stream, including any with a known refrigerant, gets the TubeSideFluid read by
                // LoadFlowParameters.
                if (data.InletStreams.Count > 0 && data.InletStreams[0].StreamState.Refrigerant == -1)  // will check for unknown and set it default from the file
                    foreach (HXStream h in data.InletStreams)
                        h.StreamState.Refrigerant = data.FlowData.TubeSideFluid;

                this.LoadOutletStreams(root, data);
            }

            this.LoadJunctions(root, data);
            // Tube information is loaded after the geometry loader because its array sizes and
            // connection totals use NRows, NSegments, TotalTubes and TotalJunctions.
            this.LoadTubeInfo(root, data);

            this.LoadHeaderInfo(root, data);
            LoadUserParameters(root, data);

            return true;
        }

        /// <summary>
        /// Stored the message of the last Exception
        /// </summary>
        public string ErrorMessage { get { return mLastErrorMessage; } }

        /// <summary>
        /// This function attempts to fill the passed HXData structure with the
        /// data held in the specified HX File.
        /// </summary>
        /// <param name="fileName">(Fully qualified) path to the target hx file)</param>
        /// <param name="data">Handle to the HXData for loading.</param>
        /// <returns></returns>
        public static bool LoadFromFile(string fileName, HXData data)
        {
            // Each call creates a new reader, so this static overload gives the caller no way to
            // read ErrorMessage after a failure.
            HXXmlDOMReader x = new HXXmlDOMReader();
            return x.Load(fileName, data);
        }

        /// <summary>
        /// Returns a newly created HXData, or null when Load reports failure. As with the other
        /// static overload, the error message is not kept.
        /// </summary>
        public static HXData LoadFromFile(string fileName)
        {
            HXXmlDOMReader x = new HXXmlDOMReader();
            HXData data = new HXData();

            if (!x.Load(fileName, data)) return null;
            return data;
        }

        /// <summary>
        /// Loads from a file path: finds the top-level hx:hxdesigner element and passes it to the
        /// node loader. Returns false when no such root exists or when anything throws;
        /// ErrorMessage is set only in the second case.
        /// </summary>
        public bool Load(string FileName, HXData data)
        {
            XmlDocument xdoc = new XmlDocument();
            xdoc.XmlResolver = null;


            
                try
                {
                    xdoc.Load(FileName);
                    foreach (XmlNode top in xdoc.ChildNodes)
                        if (top.Name.Equals("hx:hxdesigner"))
                        {
                            return Load(top, data);
                        }
                    return false;
                }
                catch (Exception e)
                {
                    Console.WriteLine(e.Message);
                    Console.WriteLine(e.StackTrace);
                    System.Diagnostics.Trace.WriteLine("HXXmlDOMreader Error : " + e.Message + "\n" + e.StackTrace);
                    mLastErrorMessage = e.Message;
                    return false;
                }
        }


        /// <summary>
        /// Stream variant with the same root search, the same external-resolution setting and the
        /// same false-and-ErrorMessage handling as the file-path overload.
        /// </summary>
        public bool Load(System.IO.Stream stream, HXData data)
        {
            XmlDocument xdoc = new XmlDocument();
            xdoc.XmlResolver = null;



            try
            {
                xdoc.Load(stream);
                foreach (XmlNode top in xdoc.ChildNodes)
                    if (top.Name.Equals("hx:hxdesigner"))
                    {
                        return Load(top, data);
                    }
                return false;
            }
            catch (Exception e)
            {
                Console.WriteLine(e.Message);
                Console.WriteLine(e.StackTrace);
                System.Diagnostics.Trace.WriteLine("HXXmlDOMreader Error : " + e.Message + "\n" + e.StackTrace);
                mLastErrorMessage = e.Message;
                return false;
            }
        }


        /// <summary>
        /// For a document that is already parsed, only the root search and the node loader run
        /// inside the try, with the same false-and-ErrorMessage result on failure.
        /// </summary>
        public bool Load(XmlDocument xdoc, HXData data)
        {
            try
            {
                foreach (XmlNode top in xdoc.ChildNodes)
                    if (top.Name.Equals("hx:hxdesigner"))
                    {
                        return Load(top, data);
                    }
                return false;
            }
            catch (Exception e)
            {
                Console.WriteLine(e.Message);
                Console.WriteLine(e.StackTrace);
                System.Diagnostics.Trace.WriteLine("HXXmlDOMreader Error : " + e.Message + "\n" + e.StackTrace);
                mLastErrorMessage = e.Message;
                return false;
            }
        }


        /// <summary>
        /// Walks the file with XmlTextReader and a stack of Builder objects instead of building a
        /// DOM. Each element start goes to the current builder, which may return a child builder to
        /// push; text goes to the current builder. At each element end, a false result from
        /// EndElement pops back to the parent. Returns true unless an exception occurs, which is
        /// written to the console but not to ErrorMessage.
        /// </summary>
        private bool xLoadx(string FileName, HXData data)
        {
            try
            {
                System.Collections.Stack objectStack = new System.Collections.Stack();

                // The GenericBuilder wrapping data is at the bottom of the stack and is the first
                // current builder.
                objectStack.Push(new GenericBuilder(data));

                Builder currentBuilder;
                currentBuilder = (Builder)objectStack.Peek();

                XmlTextReader reader = new XmlTextReader(FileName);
                reader.XmlResolver = null;

                while (reader.Read())
                {
                    switch (reader.NodeType)
                    {
                        case XmlNodeType.Element:

                            Builder newBuilder;

                            newBuilder = currentBuilder.StartElement(reader);

                            if (newBuilder != null)
                            {
                                objectStack.Push(newBuilder);
                                currentBuilder = newBuilder;

                                // XmlTextReader produces no separate EndElement node for an empty
                                // element such as <a/>, so EndElement is called here immediately
                                // to keep pushes and pops balanced.
                                if (reader.IsEmptyElement)
                                    if (!currentBuilder.EndElement(reader))
                                    {
                                        objectStack.Pop();
                                        currentBuilder = (Builder)objectStack.Peek();
                                    }
                            }
                            break;
                        case XmlNodeType.Text:
                            currentBuilder.ElementValue(reader);
                            break;
                        case XmlNodeType.EndElement:
                            if (!currentBuilder.EndElement(reader))
                            {

                                objectStack.Pop();
                                currentBuilder = (Builder)objectStack.Peek();
                            }


                            break;
                        case XmlNodeType.Attribute:
                            break;
                        default:
                            break;
                    }
                }
            }
            catch (Exception e)
            {
                Console.WriteLine(e.Message);
                Console.WriteLine(e.StackTrace);
                return false;
            }
            return true;
        }
        #endregion
    }
}
