/*
 * Fills an HXTubeFinGeometryData object from a tubefinsolverdata XML element, then sizes the
 * air-side data and the tube connections from the row, column, segment and junction counts once
 * the element closes. setData binds the three objects and zeroes the geometry; StartElement,
 * ElementValue and EndElement then store each child tag's text. On the closing tag all references
 * are cleared and false is returned.
 */
using System;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.JalveRix
{
    /// <summary>
    /// Subclass of Builder that will be called by the XML Reader to build a TubeFinSolverData object
    /// </summary>
    class TubeFinSolverBuilder : Builder
    {
        private string currentName, currentValue;

        /// <summary>
        /// Only data is written during parsing; airData and tubeData are touched only at the
        /// section end.
        /// </summary>
        HXTubeFinGeometryData data = null;
        HXAirSideData airData = null;
        HXTubeConnections tubeData = null;

        /// <summary>
        /// a and j are stored as given, without being reset, and are needed only if NRows is
        /// positive at the end.
        /// </summary>
        public void setData(HXTubeFinGeometryData d, HXAirSideData a, HXTubeConnections j)
        {
            data = d;
            data.NColumns = 0;
            data.NRows = 0;
            data.NSegments = 0;
            data.NJunctions = 0;
            data.Configuration = 0;
            data.TubeLength = 0.0;
            data.TubeID = 0.0;
            data.TubeOD = 0.0;
            data.TubeHorizontalSpacing = 0.0;
            data.TubeVerticalSpacing = 0.0;
            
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
            if (reader.Name.Equals("tubefinsolverdata"))
            {
                // With NRows still 0, for example when there is no nrows tag, neither object is
                // initialised. NColumns is not checked.
                if (data.NRows > 0)
                {
                    // For example, 4 rows by 12 columns with 8 segments gives 48 tubes and 8
                    // segments for the air data, then Initialize(4, 12, junctions).
                    airData.InitializeAirData(data.NRows * data.NColumns, data.NSegments);
                    tubeData.Initialize(data.NRows, data.NColumns, data.NJunctions);
                }

                // The references are dropped; the filled objects remain with the caller.
                data = null;
                airData = null;
                tubeData = null;
                return false;
            }

            else if (currentName.Equals("nrows"))
            {
                // Tag comparisons are case-sensitive, and the field's current value goes in as the
                // second argument of Defaults.get.
                data.NRows = Defaults.get(currentValue, data.NRows);
            }


            else if (currentName.Equals("ncolumns"))
            {
                data.NColumns = Defaults.get(currentValue, data.NColumns);
            }


            else if (currentName.Equals("nsegments"))
            {
                data.NSegments = Defaults.get(currentValue, data.NSegments);
            }


            else if (currentName.Equals("tubelength"))
            {
                data.TubeLength = Defaults.get(currentValue, data.TubeLength);
            }


            else if (currentName.Equals("tubeinnerdiameter"))
            {
                // tubeinnerdiameter sets TubeID, tubeouterdiameter sets TubeOD, and
                // tubeconfiguration sets Configuration.
                data.TubeID = Defaults.get(currentValue, data.TubeID);
            }


            else if (currentName.Equals("tubeouterdiameter"))
            {
                data.TubeOD = Defaults.get(currentValue, data.TubeOD);
            }


            else if (currentName.Equals("tubehorizontalspacing"))
            {
                data.TubeHorizontalSpacing = Defaults.get(currentValue, data.TubeHorizontalSpacing);
            }


            else if (currentName.Equals("tubeverticalspacing"))
            {
                data.TubeVerticalSpacing = Defaults.get(currentValue, data.TubeVerticalSpacing);
            }


            else if (currentName.Equals("njunctions"))
            {
                data.NJunctions = Defaults.get(currentValue, data.NJunctions);
            }


            else if (currentName.Equals("tubeconfiguration"))
            {
                data.Configuration = Defaults.get(currentValue, data.Configuration);
            }

            else if ((currentName.Equals("field1long")) || (currentName.Equals("field2long")) || (currentName.Equals("field3long"))
                || (currentName.Equals("field1double")) || (currentName.Equals("field2double")))
            { }

            else
            {
                // An unrecognised tag is reported, and the method still returns true.
                System.Console.WriteLine("TubeFinSolverBuilder: Unknown Element: " + currentName);
            }

            return true;
        }

    }
}
