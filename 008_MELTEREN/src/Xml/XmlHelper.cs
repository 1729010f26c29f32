using System;
using System.Collections.Generic;
using System.Xml;
using System.Globalization;

namespace MELTEREN.Xml {
    /// <summary>
    /// Class with XML related helper functions
    /// </summary>
    public class XmlHelper {
        private static NumberFormatInfo msInvariantFormat= NumberFormatInfo.InvariantInfo;        

        public XmlHelper() { }
        /// <summary>
        /// Creates and appends an attribute with integer value to an Xml node.
        /// </summary>
        /// <param name="node">XML node owning the new attribute</param>
        /// <param name="name">Attribute name. Do not use space. </param>
        /// <param name="value">Value</param>
        public static void AddAttribute(XmlNode node, string name, int value) {
            XmlAttribute att = node.OwnerDocument.CreateAttribute(name);
            att.Value = value.ToString(CultureInfo.InvariantCulture);
            node.Attributes.Append(att);
        }

        /// <summary>
        /// Creates and appends an attribute with double value to an Xml node.
        /// </summary>
        /// <param name="node">XML node owning the new attribute</param>
        /// <param name="name">Attribute name. Do not use space. </param>
        /// <param name="value">Value</param>
        public static void AddAttribute(XmlNode node, string name, double value) {
            XmlAttribute att = node.OwnerDocument.CreateAttribute(name);
            att.Value = value.ToString(CultureInfo.InvariantCulture);
            node.Attributes.Append(att);
        }

        /// <summary>
        /// Creates and appends an attribute with string value to an Xml node.
        /// </summary>
        /// <param name="node">XML node owning the new attribute</param>
        /// <param name="name">Attribute name. Do not use space. </param>
        /// <param name="value">Value</param>
        public static void AddAttribute(XmlNode node, string name, string value) {
            XmlAttribute att = node.OwnerDocument.CreateAttribute(name);
            // A null value is written as an empty attribute rather than left out.
            if (value == null) value = string.Empty;
            att.Value = value;
            node.Attributes.Append(att);
        }

        /// <summary>
        /// Returns a floating point value by reading an attribute.
        /// </summary>
        /// <param name="node">Node to search for certain attribute</param>
        /// <param name="attributeName">Attribute name</param>
        /// <param name="required">Required</param>
        /// <param name="defaultValue">Default value to return if required is false and the reading of attribute fails</param>
        /// <returns>value</returns>
        public static double GetDoubleAttribute(XmlNode node, string attributeName, bool required, double defaultValue) {
            // Throws NullReferenceException for a node with no attribute collection, such as a
            // text node.
            XmlAttribute att = node.Attributes[attributeName];
            if (att == null && required) {
                throw new ApplicationException("Attribute value not found for " + attributeName);
            }
            double parsedValue = 0.0;
            try {
                // When the attribute is missing and not required, att is null here, and that
                // exception is caught below and returns the default.
                parsedValue = Double.Parse(att.Value, msInvariantFormat);
                return parsedValue;
            }
            catch (System.Exception ex) {
                if (!required) return defaultValue;
                // Rethrowing with "throw ex" replaces the stack trace with this method's.
                throw ex;
            }
        }

        /// <summary>
        /// Returns an integer value by reading an attribute.
        /// </summary>
        /// <param name="node">Node to search for certain attribute</param>
        /// <param name="attributeName">Attribute name</param>
        /// <param name="required">Required</param>
        /// <param name="defaultValue">Default value to return if required is false and the reading of attribute fails</param>
        /// <returns>value</returns>
        public static int GetIntAttribute(XmlNode node, string attributeName, bool required, int defaultValue) {
            XmlAttribute att = node.Attributes[attributeName];
            if (att == null && required) {
                throw new ApplicationException("Attribute value not found for " + attributeName);
            }
            int parsedValue = 0;
            try {
                // Invariant format; "1,000" or "2.5" fail to parse, giving the default when not
                // required.
                parsedValue = Int32.Parse(att.Value, msInvariantFormat);
                return parsedValue;
            }
            catch (Exception ex) {
                if (!required) return defaultValue;
                throw ex;
            }
        }

        /// <summary>
        /// Returns a string value by reading an attribute.
        /// </summary>
        /// <param name="node">Node to search for certain attribute</param>
        /// <param name="attributeName">Attribute name</param>
        /// <param name="required">Required</param>
        /// <param name="defaultValue">Default value to return if required is false and the reading of attribute fails</param>
        /// <returns>value</returns>
        public static string GetStringAttribute(XmlNode node, string attributeName, bool required, string defaultValue) {
            XmlAttribute att = node.Attributes[attributeName];
            if (att == null && required) {
                throw new ApplicationException("Attribute value not found for " + attributeName);
            }
            try {
                string rvalue = att.Value;
                // An attribute that exists always returns its value, including an empty string.
                if (rvalue != null) return rvalue;

                // A missing attribute reaches the catch through att.Value, not this line.
                if (rvalue == null && !required) return defaultValue;

                if (rvalue == null && required) throw new ApplicationException("Value not found for attribute : " + attributeName);

                return rvalue;
            }
            catch (System.Exception ex) {
                if (!required) return defaultValue;
                throw ex;
            }
        }
    }

    /// <summary>
    /// A simplified class to load and save Key-Value pair settings via XML.
    /// </summary>
    /// <remarks>
    /// <example>
    /// Example file:
    /// <GeneralApplicationSettings>
    ///     <ApplicationSettings name="casename" value="overlap.xml"/>
    ///     <ApplicationSettings name="flowdirection" value="CROSS"/>
    ///     <ApplicationSettings name="geometrydirector" value="CROSSFLOW"/>
    ///     <ApplicationSettings name="pressuredrop" value="45660"/>
    /// </GeneralApplicationSettings>    
    /// </example>
    /// </remarks>
    public class XmlKeyValueSettings{
        /// <summary>
        /// Keys are matched case-sensitively.
        /// </summary>
        Dictionary<string, string> mTable=new Dictionary<string,string>();
        string mErrorMessage = "";
        /// <summary>
        /// Constructor
        /// </summary>
        public XmlKeyValueSettings() { }

        /// <summary>
        /// Returns the error message stored in LoadSettings and SaveSettings functions
        /// </summary>
        public string ErrorMessage {
            get { return mErrorMessage; }
        }

        /// <summary>
        /// Loades name-value in doubles pairs from a specified section in an XML file.
        /// </summary>
        /// <param name="fileName">XML file name</param>
        /// <param name="xPathSectionName">XPath of the section name to load</param>
        /// <param name="culture">specify the culture that file is saved in. 
        /// Pass null/Nothing to load all doubles using CurrentCulture </param>
        /// <returns></returns>
        public static Dictionary<string, double> LoadDoubles(string fileName, string xPathSectionName, CultureInfo culture) {
            Dictionary<string, double> dblvals = new Dictionary<string, double>();
            XmlKeyValueSettings xloader = new XmlKeyValueSettings();
            // LoadSettings returns null on failure, which is turned into an exception carrying
            // ErrorMessage.
            Dictionary<string, string> strDict = xloader.LoadSettings(fileName, xPathSectionName);
            if (strDict == null) throw new ArgumentException(xloader.ErrorMessage);
            // With no culture given, the current culture is used, so a file written on a machine
            // with ',' decimals can fail to parse here.
            CultureInfo cult = culture == null ? CultureInfo.CurrentCulture : culture;
            foreach (string key in strDict.Keys) {
                dblvals.Add(key, double.Parse(strDict[key], cult));
            }
            return dblvals;
        }

        /// <summary>
        /// Loades name-value in string pairs from a specified section in an XML file
        /// </summary>
        /// <param name="fileName">XML file name</param>
        /// <param name="xPathSectionName">XPath of the section name to load</param>
        /// <returns></returns>
        public static Dictionary<string, string> LoadStrings(string fileName, string xPathSectionName) {
            Dictionary<string, string> rvalue = null;
            XmlKeyValueSettings xloader = new XmlKeyValueSettings();
            rvalue = xloader.LoadSettings(fileName, xPathSectionName);
            // Turns the null failure result into an exception that carries the stored error
            // message.
            if (rvalue == null) throw new ArgumentException(xloader.ErrorMessage);
            return rvalue;
        }

        /// <summary>
        /// Loades name-value pairs from a specified section in XML file in double format
        /// </summary>
        /// <param name="fileName">XML file name</param>
        /// <param name="xPathSectionName">XPath of the section name to load</param>
        /// <returns></returns>
        public static Dictionary<string, double> LoadDoubles(string fileName, string xPathSectionName) {
            return LoadDoubles(fileName, xPathSectionName, null);
        }

        /// <summary>
        /// Loades name-value pairs from a specified section in XML file
        /// </summary>
        /// <param name="fileName">XML file name</param>
        /// <param name="xPathSectionName">XPath of the section name to load</param>
        /// <returns></returns>
        public Dictionary<string,string> LoadSettings(string fileName,string xPathSectionName){
            if (!System.IO.File.Exists(fileName)) {
                mErrorMessage = "The specificed file does not exist";
                return null;
            }
            Dictionary<string, string> rvalue=null;
            XmlDocument xdoc = null;            
            try{
                xdoc = new XmlDocument();
                // No resolver, so external DTDs and entities are not fetched while loading.
                xdoc.XmlResolver = null;
                xdoc.Load(fileName);
                XmlNode xnode=null;
                xnode = xdoc.SelectSingleNode(xPathSectionName);
                if(xnode==null){
                    mErrorMessage = "Failed to retrieve specified node";
                    return null;
                }
                rvalue = new Dictionary<string, string>();
                // The section exists but is empty, so this returns an empty dictionary rather than
                // null.
                if (xnode.ChildNodes.Count <= 0) return rvalue;

                string name = "";
                string value = "";
                foreach (XmlNode cnode in xnode.ChildNodes) {
                    // Comments are skipped; every other child must have name and value attributes,
                    // and an element missing either one throws and makes the whole load return null.
                    if (cnode.NodeType == XmlNodeType.Comment) continue;
                    name=cnode.Attributes.GetNamedItem("name").Value;
                    value=cnode.Attributes.GetNamedItem("value").Value;
                    // A duplicate name throws, and the whole load returns null.
                    rvalue.Add(name, value);
                }

                return rvalue;
            }
            catch(Exception ex){
                mErrorMessage = ex.Message;
                return null;
            }
        }
        
        /// <summary>
        /// Saves a dictionary to specified section in an XML file.
        /// </summary>
        /// <param name="namedCollection">Dictionary of name-value pairs</param>
        /// <param name="fileName">XML file name</param>
        /// <param name="xPathSectionName">Name of the section to be saved into.</param>
        /// <returns></returns>
        public bool SaveSettings(Dictionary<string, string> namedCollection, string fileName, string xPathSectionName) {
            XmlDocument xdoc = null;
            // Only updates an existing file; it never creates one.
            if (!System.IO.File.Exists(fileName))
            {
                mErrorMessage = "File does not exist";
                return false;
            }

	        try{
                // An empty collection leaves the file alone and counts as success. A null
                // collection throws, is caught, and returns false.
                if (namedCollection.Count <= 0) return true;
                xdoc = new XmlDocument();
                xdoc.XmlResolver = null;
                xdoc.Load(fileName);
                XmlNode xnode = null;
                xnode = xdoc.SelectSingleNode(xPathSectionName);
                if (xnode == null) {
                    mErrorMessage = "Failed to retrieve specified node";
                    return false;
                }
                if (xnode.ChildNodes.Count <= 0) {
                    mErrorMessage = "Nodes not found";
                    // Success is reported, but the error message is set as well.
                    return true;
                }

                string name = "";
                foreach (XmlNode cnode in xnode.ChildNodes) {
                    name = cnode.Attributes.GetNamedItem("name").Value;
                    // Only existing entries are updated; names not already in the section are not
                    // added.
                    if (namedCollection.ContainsKey(name)) cnode.Attributes.GetNamedItem("value").Value = namedCollection[name];
                }
                xdoc.Save(fileName);
                return true;
            }
            catch(Exception ex){
                mErrorMessage = ex.Message;
                return false;
            }
        }

        /// <summary>
        /// Get an integer value of a key from a dictionary
        /// </summary>
        /// <param name="stringDict"></param>
        /// <param name="key"></param>
        /// <returns></returns>
        public static int GetIntegerValue(Dictionary<string, string> stringDict, string key) {
            // Uses the current culture; a missing key throws KeyNotFoundException.
            return int.Parse(stringDict[key]);
        }

        /// <summary>
        /// Get an integer value of a key from a dictionary
        /// </summary>
        /// <param name="stringDict"></param>
        /// <param name="key"></param>
        /// <param name="defaultValue"></param>
        public static int GetIntegerValue(Dictionary<string, string> stringDict, string key, int defaultValue) {
            int rvalue = 0;
            try {
                // A missing key or bad format both fall back to the default value.
                rvalue = int.Parse(stringDict[key]);
                return rvalue;
            }
            catch (Exception) {
                return defaultValue;
            }
        }

        /// <summary>
        /// Get a double value of a key from a dictionary
        /// </summary>
        /// <param name="stringDict"></param>
        /// <param name="key"></param>
        public static double GetDoubleValue(Dictionary<string, string> stringDict, string key) {
            // Parses with the current culture, unlike the invariant parsing in XmlHelper.
            return Double.Parse(stringDict[key]);
        }

        /// <summary>
        /// Get a string value of a key from a dictionary
        /// </summary>
        /// <param name="stringDict"></param>
        /// <param name="key"></param>
        public static string GetStringValue(Dictionary<string, string> stringDict, string key) {
            return stringDict[key];
        }        
    }
}
