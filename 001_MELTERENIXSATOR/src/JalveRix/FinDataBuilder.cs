/*
 * Fills an HXFinData object from the children of a findata XML element. setData binds the target
 * and first writes fixed starting values, mostly zero, with correlation type 2 and factor 1.00.
 * Each child tag then passes through StartElement, ElementValue and EndElement, which converts the
 * text with Defaults.get and stores it in one property. The findata end tag clears the reference
 * and returns false.
 */
using System;
using System.Xml;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.JalveRix
{
	/// <summary>
	/// Summary description for FinDataBuilder.
	/// </summary>
	class FinDataBuilder : Builder
	{
		/// <summary>
		/// Name and text of the most recent child tag; currentValue stays null when no text is
		/// reported.
		/// </summary>
		private string currentName, currentValue;
		
		/// <summary>
		/// Null outside a setData…findata span; field tags need it bound.
		/// </summary>
		private HXFinData data = null;

        /// <summary>
        /// No branch in EndElement sets FinEffFactor or FinEffLibraryPath, so they always leave
        /// here as 1.00 and empty.
        /// </summary>
        public void setData(HXFinData d)
        {
            data = d;

            data.FinEffCorrelation = 0;
            data.FinEffCorrelationType = 2;
            data.FinEffFactor = 1.00;
            data.FinEffFixedValue = 0.0;
            data.FinEffLibraryPath = "";
            data.FinPatternDepth = 0.0;
            data.FinProjectedLength = 0.0;
            data.FinSpacing = 0.0;
            data.FinType = 0;
            data.HasHoles = 0;
            data.ContactResistance = 0.0;
            data.LouverAngle = 0.0;
            data.LouverHeight = 0.0;
            data.LouverPitch = 0.0;
            data.CollarType = 0;
            data.FinDepth = 0.0;
            data.Length = 0.0;
            data.LouverDepth = 0.0;
            data.LouverLength = 0.0;     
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
            // The findata end is matched on the closing tag's name, and fields are matched on
            // currentName. Comparisons are case-sensitive.
            if (reader.Name.Equals("findata"))
			{
				data = null;
				return false;
			}


            else if (currentName.Equals("fintype"))
			{
                // Each call passes the property's current value, the setData value unless an
                // earlier tag changed it, as the second argument.
                data.FinType = Defaults.get(currentValue, data.FinType);
			}


            else if (currentName.Equals("finspacing"))
			{
                data.FinSpacing = Defaults.get(currentValue, data.FinSpacing);
			}


            else if (currentName.Equals("projectedpatternlength"))
			{
                // Several tag names differ from their property names: projectedpatternlength sets
                // FinProjectedLength, patterndepth sets FinPatternDepth and finlength sets Length.
                data.FinProjectedLength = Defaults.get(currentValue, data.FinProjectedLength);
			}


            else if (currentName.Equals("patterndepth"))
			{
                data.FinPatternDepth = Defaults.get(currentValue, data.FinPatternDepth);
			}
			

            else if (currentName.Equals("finefficiencycorrelationtype"))
			{
                data.FinEffCorrelationType = Defaults.get(currentValue, data.FinEffCorrelationType);
			}


            else if (currentName.Equals("finefficiencycorrelation"))
			{
                data.FinEffCorrelation = Defaults.get(currentValue, data.FinEffCorrelation);
			}


            else if (currentName.Equals("finefficiencyfixedvalue"))
			{
                  data.FinEffFixedValue = Defaults.get(currentValue, data.FinEffFixedValue);
			}

			
            else if (currentName.Equals("fincontactresistance"))
			{
                data.ContactResistance = Defaults.get(currentValue, data.ContactResistance);
			}


            else if (currentName.Equals("finhasholes"))
			{
                data.HasHoles = Defaults.get(currentValue, data.HasHoles);
			}


            else if (currentName.Equals("fincollartype"))
			{
                data.CollarType = Defaults.get(currentValue, data.CollarType);
			}


            else if (currentName.Equals("findepth"))
			{
                data.FinDepth = Defaults.get(currentValue, data.FinDepth);
			}


            else if (currentName.Equals("finlength"))
			{
                data.Length = Defaults.get(currentValue, data.Length);
			}


            else if (currentName.Equals("louverdepth"))
			{
                data.LouverDepth = Defaults.get(currentValue, data.LouverDepth);
			}


            else if (currentName.Equals("louverheight"))
			{
                data.LouverHeight = Defaults.get(currentValue, data.LouverHeight);
			}


            else if (currentName.Equals("louverlength"))
			{
                data.LouverLength = Defaults.get(currentValue, data.LouverLength);
			}


            else if (currentName.Equals("louverpitch"))
			{
                data.LouverPitch = Defaults.get(currentValue, data.LouverPitch);
			}


            else if (currentName.Equals("louverangle"))
			{
                data.LouverAngle = Defaults.get(currentValue, data.LouverAngle);
			}

			else if ((currentName.Equals("field1long")) || (currentName.Equals("field2long"))
                || (currentName.Equals("field3long")) || (currentName.Equals("field4long"))
                || (currentName.Equals("field1double")) || (currentName.Equals("field2double")))
			{ }
			
			else
			{
				// Unrecognised tags are printed and dropped, and the method still returns true.
				System.Console.WriteLine("FinDataBuilder: Unknown Element: " + currentName);
			}			
			
			return true;
		}

	}
}
