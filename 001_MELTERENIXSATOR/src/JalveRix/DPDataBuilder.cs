/*
 * Reads the children of a dpdata XML element into an HXHTCDPData object, using the same tag names,
 * aliases and conversions as BendDPDataBuilder; only the closing tag differs. setData binds the
 * target and resets every correlation field to none, zero or empty before parsing, so an absent
 * tag leaves that default in place. StartElement, ElementValue and EndElement then run once per
 * child tag in that order. When the closing dpdata tag arrives, the reference is cleared and false
 * is returned; field tags return true.
 */
using System;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.JalveRix
{
    /// <summary>
    /// Summary description for DPDataBuilder.
    /// </summary>
    class DPDataBuilder : Builder
    {
        /// <summary>
        /// Target of the current dpdata section. It is null before setData and after the section
        /// closes, so setData has to be called again for every section.
        /// </summary>
        private HXHTCDPData data = null;
        /// <summary>
        /// Shared between the three callbacks: StartElement sets both fields, ElementValue fills in
        /// the text, and EndElement reads them.
        /// </summary>
        private string currentName, currentValue;

        /// <summary>
        /// Resets the air group, the refrigerant path and the liquid, two-phase and vapour groups.
        /// Each group's type becomes HX_CORRELATION_NONE, its numbers zero and its string empty.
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
        /// currentValue is reset here so that a tag with no text does not reuse the text of the tag
        /// before it. The method hands back no nested Builder.
        /// </summary>
        public override Builder StartElement(System.Xml.XmlReader reader)
        {            
            currentName = reader.Name;
            currentValue = null;
            
            return null;
        }
        
        /// <summary>
        /// A later call for the same element replaces the earlier text.
        /// </summary>
        public override void ElementValue(System.Xml.XmlReader reader)
        {
            currentValue = reader.Value;
        }

        public override Boolean EndElement(System.Xml.XmlReader reader)
        {
            // The closing-tag check uses reader.Name, but the field branches use the name saved at
            // StartElement. Matching is exact and case-sensitive.
            if (reader.Name.Equals("dpdata"))
            {
                // The caller keeps the populated object; only this builder's link to it is
                // removed.
                data = null;
                return false;
            }
            
            // Air side
            else if (currentName.Equals("airdpcorrelationtype") || currentName.Equals("acorrelationtype"))
            {
                // Both the long tag and the short tag set the same property. The int read from the
                // text is cast back to HXCorrelationTypes, and C# allows that cast even for a
                // number with no named member.
                data.ACorrelationType = (HXCorrelationTypes) Defaults.get(currentValue, (int) data.ACorrelationType);
            }
            else if (currentName.Equals("airdpcorrelation") || currentName.Equals("acorrelation")) 
            {
                // The second argument to Defaults.get is the property's present value, either the
                // setData default or a value already read in this section.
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
                // Text is stored exactly as read. An element that reported no text leaves
                // currentValue null, so the property is set to null.
                data.ACorrelationString = currentValue;
            }
            else if (currentName.Equals("airdpcorrelationlibpath") || currentName.Equals("alibrarypath"))
            {
                data.AirLibraryPath = currentValue;
            }
            
            // Refrigerant info
            else if (currentName.Equals("refdpcorrelationlibpath") || currentName.Equals("rlibrarypath"))
            {
                // A single library path is stored for all three refrigerant phases.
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
                // Tags outside the list are printed to the console and otherwise ignored.
                System.Console.WriteLine("DPDataBuilder: Unknown Element: " + currentName);
            }

            // Field tags, recognised or not, return true; only the dpdata end returns false.
            return true;
        }
    }
}
