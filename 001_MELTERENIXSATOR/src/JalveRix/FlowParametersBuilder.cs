/*
 * Fills an HXFlowData object from a flowparameters XML element. setData zeroes the stream counts
 * and fluid fields, and each child tag's text is then stored by EndElement. The flowparameters end
 * tag clears the target and returns false.
 */
using System;
using System.Xml;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.JalveRix
{
	/// <summary>
	/// Summary description for FlowParametersBuilder.
	/// </summary>
	class FlowParametersBuilder : Builder
	{
		private string currentName, currentValue;
		
		private HXFlowData data = null;

        /// <summary>
        /// Zeroing here means any count missing from the document stays 0.
        /// </summary>
        public void setData(HXFlowData d)
        {
            data = d;

            data.NInletStreams = 0;
            data.NOutletStreams = 0;

            data.TubeSideFluid = 0;
            data.ShellSideFluid = 0;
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
            // The end is matched on reader.Name and fields on currentName, using case-sensitive
            // comparisons.
            if (reader.Name.Equals("flowparameters"))
			{
				data = null;
				return false;
			}

            else if (currentName.Equals("ninletstreams"))
			{
                // The current value, normally the 0 set in setData, is passed as the second
                // argument.
                data.NInletStreams = Defaults.get(currentValue, data.NInletStreams);
			}

            else if (currentName.Equals("noutletstreams"))
			{
                data.NOutletStreams = Defaults.get(currentValue, data.NOutletStreams);
			}

            else if (currentName.Equals("tubesidefluid"))
			{
                data.TubeSideFluid = Defaults.get(currentValue, data.TubeSideFluid);
			}

            else if (currentName.Equals("shellsidefluid"))
			{
                data.ShellSideFluid = Defaults.get(currentValue, data.ShellSideFluid);
			}
			
            else if ((currentName.Equals("field1long")) || (currentName.Equals("field2long")) 
                || (currentName.Equals("field1double")))
            { }
			
			else
			{
				// An unknown tag is logged to the console; its text is dropped, and the method
				// still returns true.
				System.Console.WriteLine("FlowParametersBuilder: Unknown Element: " + currentName);
			}			
			
			return true;
		}

	}
}
