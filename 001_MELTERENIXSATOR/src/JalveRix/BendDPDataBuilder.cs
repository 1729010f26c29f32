/*
 * Copies the children of a benddpdata XML element into an HXHTCDPData object, one property per
 * child tag. setData must run first: it binds the target and resets every air and refrigerant
 * correlation field to none, zero or empty, so a tag the document omits leaves its property at
 * that value. For each child, StartElement records the tag name, ElementValue captures its text,
 * and EndElement converts the text and stores it. The closing benddpdata tag releases the target
 * and returns false, while every other end tag returns true.
 */
using System;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.JalveRix
{
    /// <summary>
    /// Summary description for BendDPDataBuilder.
    /// </summary>
    class BendDPDataBuilder : Builder
    {
        /// <summary>
        /// Object being filled. It is null until setData runs and again after the closing
        /// benddpdata tag, so each section needs its own setData call before its field tags arrive.
        /// </summary>
        private HXHTCDPData data = null;
        /// <summary>
        /// currentName is the most recently started tag and selects the property in EndElement.
        /// currentValue is that tag's text, or null if no text was reported for it.
        /// </summary>
        private string currentName, currentValue;

        /// <summary>
        /// The defaults are written before any tag is read, so for every field reset below the
        /// result never keeps what the object held before binding.
        /// </summary>
        public void setData(HXHTCDPData d)
        {
            data = d;

            // Fill in default values                
            data.ACorrelationType = HXCorrelationTypes.HX_CORRELATION_NONE;
            data.ACorrelation = 0;
            data.AValue = 0.0;
            data.AFactor = 0.0;
            data.ACorrelationString = "";
            data.AirLibraryPath = "";

            data.RefrigerantLibraryPath = "";

            data.RLCorrelationType = HXCorrelationTypes.HX_CORRELATION_NONE;
            data.RLCorrelation = 0;
            data.RLValue = 0.0;
            data.RLFactor = 0.0;
            data.RLCorrelationString = "";

            data.RTPCorrelationType = HXCorrelationTypes.HX_CORRELATION_NONE;
            data.RTPCorrelation = 0;
            data.RTPValue = 0.0;
            data.RTPFactor = 0.0;
            data.RTPCorrelationString = "";
            
            data.RVCorrelationType = HXCorrelationTypes.HX_CORRELATION_NONE;
            data.RVCorrelation = 0;
            data.RVValue = 0.0;
            data.RVFactor = 0.0;
            data.RVCorrelationString = "";
        }

        /// <summary>
        /// Clearing currentValue stops a tag with no text from inheriting the previous tag's text.
        /// Every tag returns null rather than a nested Builder.
        /// </summary>
        public override Builder StartElement(System.Xml.XmlReader reader)
        {            
            currentName = reader.Name;
            currentValue = null;
            
            return null;
        }
        
        /// <summary>
        /// Each call overwrites rather than appends, so if several text values are reported for one
        /// element only the last is kept.
        /// </summary>
        public override void ElementValue(System.Xml.XmlReader reader)
        {
            currentValue = reader.Value;
        }

        public override Boolean EndElement(System.Xml.XmlReader reader)
        {
            // The section end is tested on the closing tag's own name, while field tags are
            // matched on currentName from StartElement. All comparisons are ordinal and
            // case-sensitive, so a tag such as AFactor falls to the unknown branch.
            if (reader.Name.Equals("benddpdata"))
            {
                // Only the reference is dropped; the filled object stays with whoever passed it to
                // setData.
                data = null;
                return false;
            }
            
            // Air side
            else if (currentName.Equals("airdpcorrelationtype") || currentName.Equals("acorrelationtype"))
            {
                // Each property accepts both a long airdp/refdp tag and a short tag. The enum is
                // read through the int form of Defaults.get and cast back, and a C# enum cast
                // accepts a number that matches no named member without an error.
                data.ACorrelationType = (HXCorrelationTypes) Defaults.get(currentValue, (int) data.ACorrelationType);
            }
            else if (currentName.Equals("airdpcorrelation") || currentName.Equals("acorrelation")) 
            {
                // The property's current value goes in as the second argument. That is the setData
                // default unless an earlier tag in this section already set it.
                data.ACorrelation = Defaults.get(currentValue, data.ACorrelation);
            }
            else if (currentName.Equals("airdpfixedvalue") || currentName.Equals("afixedvalue"))
            {
                data.AValue = Defaults.get(currentValue, data.AValue);
            }
            else if (currentName.Equals("airdpfactor") || currentName.Equals("afactor"))
            {
                data.AFactor = Defaults.get(currentValue, data.AFactor);
            }
            else if (currentName.Equals("airdpcorrelationstring") || currentName.Equals("acorrelationstring"))
            {
                // String properties take the raw text with no conversion. If the element had no
                // text, currentValue is still null from StartElement, so the property becomes null
                // rather than the empty default.
                data.ACorrelationString = currentValue;
            }
            else if (currentName.Equals("airdpcorrelationlibpath") || currentName.Equals("alibrarypath"))
            {
                data.AirLibraryPath = currentValue;
            }
            
            // Refrigerant info
            else if (currentName.Equals("refdpcorrelationlibpath") || currentName.Equals("rlibrarypath"))
            {
                // One refrigerant library path covers the liquid, two-phase and vapour groups
                // below, none of which has a path tag of its own.
                data.RefrigerantLibraryPath = currentValue;
            }
            // Liquid 
            else if (currentName.Equals("refdpliquidcorrelationtype") || currentName.Equals("rlcorrelationtype"))
            {
                data.RLCorrelationType = (HXCorrelationTypes) Defaults.get(currentValue, (int) data.RLCorrelationType);
            }
            else if (currentName.Equals("refdpliquidcorrelation") || currentName.Equals("rlcorrelation"))
            {
                data.RLCorrelation = Defaults.get(currentValue, data.RLCorrelation);
            }
            else if (currentName.Equals("refdpliquidfixedvalue") || currentName.Equals("rlfixedvalue"))
            {
                data.RLValue = Defaults.get(currentValue, data.RLValue);
            }
            else if (currentName.Equals("refdpliquidfactor") || currentName.Equals("rlfactor"))
            {
                data.RLFactor = Defaults.get(currentValue, data.RLFactor);
            }
            else if (currentName.Equals("refdpliquidcorrelationstring") || currentName.Equals("rlcorrelationstring"))
            {
                data.RLCorrelationString = currentValue;
            }
            
            // Two-Phase   
            else if (currentName.Equals("refdptwophasecorrelationtype") || currentName.Equals("rtpcorrelationtype"))
            {
                data.RTPCorrelationType = (HXCorrelationTypes) Defaults.get(currentValue, (int) data.RTPCorrelationType);
            }
            else if (currentName.Equals("refdptwophasecorrealtion") || currentName.Equals("rtpcorrelation"))
            {
                data.RTPCorrelation = Defaults.get(currentValue, data.RTPCorrelation);
            }
            else if (currentName.Equals("refdptwophasefixedvalue") || currentName.Equals("rtpfixedvalue"))
            {
                data.RTPValue = Defaults.get(currentValue, data.RTPValue);
            }
            else if (currentName.Equals("refdptwophasefactor") || currentName.Equals("rtpfactor"))
            {
                data.RTPFactor = Defaults.get(currentValue, data.RTPFactor);
            }
            else if (currentName.Equals("refdptwophasecorrelationstring") || currentName.Equals("rtpcorrelationstring"))
            {
                data.RTPCorrelationString = currentValue;
            }
            
            // Vapor   
            else if (currentName.Equals("refdpvaporcorrelationtype") || currentName.Equals("rvcorrelationtype"))
            {
                data.RVCorrelationType = (HXCorrelationTypes) Defaults.get(currentValue, (int) data.RVCorrelationType);
            }
            else if (currentName.Equals("refdpvaporcorrelation") || currentName.Equals("rvcorrelation"))
            {
                data.RVCorrelation = Defaults.get(currentValue, data.RVCorrelation);
            }
            else if (currentName.Equals("refdpvaporfixedvalue") || currentName.Equals("rvfixedvalue"))
            {
                data.RVValue = Defaults.get(currentValue, data.RVValue);
            }
            else if (currentName.Equals("refdpvaporfactor") || currentName.Equals("rvfactor"))
            {
                data.RVFactor = Defaults.get(currentValue, data.RVFactor);
            }
            else if (currentName.Equals("refdpvaporcorrelationstring") || currentName.Equals("rvcorrelationstring"))
            {
                data.RVCorrelationString = currentValue;
            }
            
            // Unknown
            else
            {
                // The unknown tag is only reported, and its text is dropped.
                System.Console.WriteLine("BendDPDataBuilder: Unknown Element: " + currentName);
            }

            // The method returns true for every field tag, known or unknown; false comes only from
            // the section end above.
            return true;
        }
    }
}
