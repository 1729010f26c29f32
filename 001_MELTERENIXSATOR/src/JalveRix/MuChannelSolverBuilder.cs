/*
 * Fills an HXMicrochannelGeometryData object from a muchannelsolverdata XML element, and when that
 * element closes it sizes the air-side data and the tube connections from the counts just read.
 * setData binds all three objects and zeroes the geometry, and each child tag's text is stored by
 * EndElement. Because the sizing happens only at the closing tag, the counts it uses are the ones
 * read anywhere in the section, regardless of tag order. Afterwards all three references are
 * cleared and false is returned.
 */
using System;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.JalveRix
{
    /// <summary>
    /// Summary description for MuChannelSolverBuilder.
    /// </summary>
    class MuChannelSolverBuilder : Builder
    {
        private string currentName, currentValue;

        /// <summary>
        /// data is reset and filled, while airData and tubeData are only used once, at the closing
        /// tag.
        /// </summary>
        private HXMicrochannelGeometryData data = null;
        private HXAirSideData airData = null;
        private HXTubeConnections tubeData = null;

        /// <summary>
        /// Only the geometry is reset here. a and j are kept unchanged until the section ends, so
        /// they must be non-null whenever nbanks turns out positive.
        /// </summary>
        public void setData(HXMicrochannelGeometryData d, HXAirSideData a, HXTubeConnections j)
        {
            data = d;

            data.NBanks = 0;
            data.NSegments = 0;
            data.NTubesPerBank = 0;
            data.PortsPerTube = 0;
            data.NJunctions = 0;
            data.BankHorizontalSpacing = 0.0;
            data.TubeVerticalSpacing = 0.0;
            data.TubeLength = 0.0;
            data.TubeWidth = 0.0;
            data.TubeHeight = 0.0;
            data.TubeWallThickness = 0.0;
            data.PortDiameter = 0.0;
            data.PortHeight = 0.0;
            data.PortType = 0;
            data.PortWidth = 0.0;
            data.PortSpacing = 0.0;
            data.HeaderInnerDiameter = 0.0;
            
            airData = a;
            tubeData = j;
        }

        public override Builder StartElement(System.Xml.XmlReader reader)
        {
            currentName = reader.Name;
            currentValue = null;

            return null;
        }

        public override void ElementValue(System.Xml.XmlReader reader)
        {
            currentValue = reader.Value;
        }

        public override Boolean EndElement(System.Xml.XmlReader reader)
        {
            // Matched on the closing tag's own name, unlike the field branches, which use
            // currentName.
            if (reader.Name.Equals("muchannelsolverdata"))
            {
                // Sizing is skipped when NBanks is 0, which is the setData value if no nbanks tag
                // appears. Only NBanks is tested, so a zero tube count is still passed on.
                if (data.NBanks > 0)
                {
                    // For example, 2 banks of 30 tubes with 10 segments gives 60 tubes and 10
                    // segments, followed by Initialize(2, 30, junctions).
                    airData.InitializeAirData(data.NTubesPerBank * data.NBanks, data.NSegments);
                    tubeData.Initialize(data.NBanks, data.NTubesPerBank, data.NJunctions);
                }

                // The caller keeps the filled objects; the builder only drops its references, so a
                // new section needs a new setData call.
                data = null;
                airData = null;
                tubeData = null;
                return false;
            }

            else if (currentName.Equals("njunctions"))
            {
                // Defaults.get receives the field's current value as its second argument, which is
                // 0 from setData unless set earlier in the section.
                data.NJunctions = Defaults.get(currentValue, data.NJunctions);
            }


            else if (currentName.Equals("bankhorizontalspacing"))
            {
                data.BankHorizontalSpacing = Defaults.get(currentValue, data.BankHorizontalSpacing);
            }


            else if (currentName.Equals("tubeverticalspacing"))
            {
                data.TubeVerticalSpacing = Defaults.get(currentValue, data.TubeVerticalSpacing);
            }


            else if (currentName.Equals("tubewallthickness"))
            {
                data.TubeWallThickness = Defaults.get(currentValue, data.TubeWallThickness);
            }


            else if (currentName.Equals("portspacing"))
            {
                data.PortSpacing = Defaults.get(currentValue, data.PortSpacing);
            }


            else if (currentName.Equals("segmentspertube"))
            {
                // The segmentspertube tag sets NSegments, and tubesperbank sets NTubesPerBank.
                data.NSegments = Defaults.get(currentValue, data.NSegments);
            }


            else if (currentName.Equals("nbanks"))
            {
                data.NBanks = Defaults.get(currentValue, data.NBanks);
            }


            else if (currentName.Equals("tubesperbank"))
            {
                data.NTubesPerBank = Defaults.get(currentValue, data.NTubesPerBank);
            }


            else if (currentName.Equals("portspertube"))
            {
                data.PortsPerTube = Defaults.get(currentValue, data.PortsPerTube);
            }


            else if (currentName.Equals("tubelength"))
            {
                data.TubeLength = Defaults.get(currentValue, data.TubeLength);
            }


            else if (currentName.Equals("tubewidth"))
            {
                data.TubeWidth = Defaults.get(currentValue, data.TubeWidth);
            }


            else if (currentName.Equals("tubeheight"))
            {
                data.TubeHeight = Defaults.get(currentValue, data.TubeHeight);
            }


            else if (currentName.Equals("porttype"))
            {
                data.PortType = Defaults.get(currentValue, data.PortType);
            }


            else if (currentName.Equals("portdiameter"))
            {
                data.PortDiameter = Defaults.get(currentValue, data.PortDiameter);
            }


            else if (currentName.Equals("portwidth"))
            {
                data.PortWidth = Defaults.get(currentValue, data.PortWidth);
            }


            else if (currentName.Equals("portheight"))
            {
                data.PortHeight = Defaults.get(currentValue, data.PortHeight);
            }

            else if (currentName.Equals("headerinnerdiameter"))
            {
                data.HeaderInnerDiameter = Defaults.get(currentValue, data.HeaderInnerDiameter);
            }

            else if ((currentName.Equals("field1long")) || (currentName.Equals("field2long"))
                || (currentName.Equals("field1double")) || (currentName.Equals("field2double")))
            { }

            else
            {
                // An unknown tag is printed to the console and otherwise ignored, and the method
                // still returns true.
                System.Console.WriteLine("MuChannelSolverBuilder: Unknown Element: " + currentName);
            }

            return true;
        }

    }
}
