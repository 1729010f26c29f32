/*
 * Reads typed values from an XmlNode tree, either from the text of a direct child element or from
 * an attribute. Numbers are parsed with the invariant culture, so a stored "1.5" reads the same on
 * any machine. Element lookups match child names exactly and take the first text node under the
 * first matching child that has one, and the array-key overloads try each name in order as
 * fallbacks. Each getter has a needsValue or required flag: when it is set, a missing or
 * unparsable value throws, and otherwise the caller's default comes back. Two helpers escape and
 * unescape only the ampersand.
 */
using System;
using System.Xml;
using System.Globalization;

namespace MELTEREN.IXSATOR.JalveRix
{
    public class HXXmlInvariantReader
    {
        /// <summary>
        /// Shared by every numeric parse here; the invariant format fixes '.' as the decimal
        /// separator, so "2.5" yields 2.5 whatever the thread culture is.
        /// </summary>
        private static NumberFormatInfo msInvariantFormat = NumberFormatInfo.InvariantInfo;
        /// <summary>
        /// Scans only direct children and compares names case-sensitively. If a matching child has
        /// no text child, for example an empty element, the search moves on to the next child with
        /// that name, so the result comes from the first matching child that holds text. When false
        /// is returned, outvalue is left unchanged.
        /// </summary>
        public static bool TryGetTextForFirstNodeCalled(XmlNode parent, string name, ref string outvalue)
        {
            foreach (XmlNode child in parent.ChildNodes)
            {
                if (child.Name.Equals(name))
                {
                    foreach (XmlNode tnode in child.ChildNodes)
                    {
                        if (tnode.NodeType == XmlNodeType.Text)
                        {
                            outvalue = tnode.Value;
                            return true;
                        }
                    }
                }
            }
            return false;
        }
        /// <summary>
        /// Same search as TryGetTextForFirstNodeCalled, but it signals absence by throwing, which
        /// the array-key numeric getters catch in order to move on to their next key.
        /// </summary>
        public static string GetTextForFirstNodeCalled(XmlNode parent, string name)
        {
            foreach (XmlNode child in parent.ChildNodes)
            {
                if (child.Name.Equals(name))
                {
                    foreach (XmlNode tnode in child.ChildNodes)
                    {
                        if (tnode.NodeType == XmlNodeType.Text)
                        {
                            return tnode.Value;
                        }
                    }
                }
            }
            throw new Exception("No text found");
        }
        /// <summary>
        /// Escapes only '&amp;', so "a&amp;b" becomes "a&amp;amp;b"; other characters pass through,
        /// and null or empty input becomes an empty string.
        /// </summary>
        public static string CheckXmlSpecialCharsForWriting(string s)
        {
            if (string.IsNullOrEmpty(s))
            {
                return string.Empty;
            }
            return s.Replace("&", "&amp;");
        }
        /// <summary>
        /// Inverse of the writing helper: "a&amp;amp;b" becomes "a&amp;b", and null or empty input
        /// gives an empty string.
        /// </summary>
        public static string CheckXmlSpecialCharsForReading(string s)
        {
            if (string.IsNullOrEmpty(s))
            {
                return string.Empty;
            }
            return s.Replace("&amp;", "&");
        }
        /// <summary>
        /// Keys are tried in order and the first one with text wins, after its ampersands are
        /// unescaped; exceptions from a lookup are swallowed, so one bad key only moves the search
        /// on to the next.
        /// </summary>
        public static string GetStringValue(XmlNode parent, string[] keys, string defaultValue, bool needsValue)
        {
            string outvalue = "";
            foreach (string key in keys)
            {
                try
                {
                    if (HXXmlInvariantReader.TryGetTextForFirstNodeCalled(parent, key, ref outvalue))
                    {
                        return CheckXmlSpecialCharsForReading(outvalue);
                    }
                }
                catch (Exception)
                {
                }
            }
            // With keys {"Width","W"} and neither present, the message reads "No value found for
            // Width W".
            if (needsValue)
            {
                string foundKeys = "No value found for";
                foreach (string key in keys)
                {
                    foundKeys += " " + key;
                }
                throw new Exception(foundKeys);
            }

            // else
            return defaultValue;
        }
        /// <summary>
        /// Single-name wrapper over the array overload; here the key is matched as a child name,
        /// not as an XPath expression.
        /// </summary>
        public static string GetStringValue(XmlNode parent, string keys, string defaultValue, bool needsValue)
        {
            return GetStringValue(parent, new string[] { keys }, defaultValue, needsValue);
        }
        /// <summary>
        /// keys is first treated as an XPath relative to parent, so a path such as "Size/Width" can
        /// reach deeper nodes; only when nothing matches does it fall back to the direct-child name
        /// search.
        /// </summary>
        public static double GetDoubleValue(XmlNode parent, string keys, double defaultValue, bool needsValue)
        {
            try
            {
                XmlNode child = parent.SelectSingleNode(keys);
                if (child != null)
                {
                    // InnerText joins all descendant text, so for a matched element with nested
                    // markup the combined text is what gets parsed.
                    return double.Parse(child.InnerText, msInvariantFormat);
                }
                else
                {
                    // A failure inside the fallback, including its own throw when needsValue is
                    // set, is caught below and replaced by the ApplicationException or the
                    // default.
                    return GetDoubleValue(parent, new string[] { keys }, defaultValue, needsValue);
                }
            }
            catch (Exception)
            {
            }
            // Reached only through the catch; a parse failure on an XPath match lands here
            // directly without trying the name-based fallback.
            if (needsValue)
            {
                throw new ApplicationException("Value not found for : " + keys);
            }

            // else
            return defaultValue;
        }
        /// <summary>
        /// Integer counterpart of the XPath-first GetDoubleValue; int.Parse rejects text such as
        /// "4.2" or "1e3", which then ends in the default or the exception.
        /// </summary>
        public static int GetIntValue(XmlNode parent, string keys, int defaultValue, bool needsValue)
        {
            try
            {
                XmlNode child = parent.SelectSingleNode(keys);
                if (child != null)
                {
                    return int.Parse(child.InnerText, msInvariantFormat);
                }
                else
                {
                    return GetIntValue(parent, new string[] { keys }, defaultValue, needsValue);
                }
            }
            catch (Exception)
            {
            }
            if (needsValue)
            {
                throw new ApplicationException("Value not found for : " + keys);
            }

            // else
            return defaultValue;
        }
        /// <summary>
        /// Reports whether an integer can be read from a direct child named keys, returning false
        /// instead of throwing; the parsed number itself is discarded.
        /// </summary>
        public static bool ParseIntValue(XmlNode parent, string keys)
        {

            try
            {
                GetIntValue(parent, new string[] { keys }, 0, true);
                return true;
            }
            catch (Exception)
            {
                return false;
            }


        }
        /// <summary>
        /// Any failure for a key, whether the child is missing or its text is not an integer, moves
        /// on to the next key, so {"Count","N"} with Count="x" and N="7" returns 7.
        /// </summary>
        public static int GetIntValue(XmlNode parent, string[] keys, int defaultValue, bool needsValue)
        {
            foreach (string key in keys)
            {
                try
                {
                    return int.Parse(GetTextForFirstNodeCalled(parent, key), msInvariantFormat);
                }
                catch (Exception)
                {
                    continue;
                }
            }
            if (needsValue)
            {
                string foundKeys = "No value found for";
                foreach (string key in keys)
                {
                    foundKeys += " " + key;
                }
                throw new Exception(foundKeys);
            }

            // else	
            return defaultValue;
        }
        /// <summary>
        /// Same fallback order as the integer array overload; the parsed double is returned only
        /// after its parse succeeds.
        /// </summary>
        public static double GetDoubleValue(XmlNode parent, string[] keys, double defaultValue, bool needsValue)
        {
            foreach (string key in keys)
            {
                double val = 0;
                try
                {
                    val = double.Parse(GetTextForFirstNodeCalled(parent, key), msInvariantFormat);
                }
                catch (Exception)
                {
                    continue;
                }
                return val;
            }
            if (needsValue)
            {
                string foundKeys = "No value found for";
                foreach (string key in keys)
                {
                    foundKeys += " " + key;
                }
                throw new Exception(foundKeys);
            }

            // else	
            return defaultValue;
        }

        /// <summary>
        /// A missing optional attribute is not returned early: reading Value on the null attribute
        /// throws inside the try, and the catch hands back defaultValue. A present but unparsable
        /// value also gives defaultValue unless required, in which case the parse exception
        /// propagates.
        /// </summary>
        public static double GetDoubleAttribute(XmlNode node,
            string attributeName, bool required, double defaultValue)
        {
            // first check if the Attribute Exist
            XmlAttribute thisAttribute = node.Attributes[attributeName];

            // Attirube not found
            if (thisAttribute == null)
            {
                if (required)
                {
                    throw new ApplicationException(
                        "Attribute value not found for " + attributeName);
                }
            }

            double dblVal = 0;
            try
            {
                dblVal = double.Parse(thisAttribute.Value, 
                    msInvariantFormat);
                return dblVal;
            }
            catch(Exception ex)
            {
                if (!required)
                {
                    return defaultValue;
                }
                else
                {
                    throw ex;
                }
            }
        }

        /// <summary>
        /// Follows the same missing, optional and required rules as GetDoubleAttribute, with
        /// integer parsing in place of double parsing.
        /// </summary>
        public static int GetIntAttribute(XmlNode node,
            string attributeName, bool required, int defaultValue)
        {
            // first check if the Attribute Exist
            XmlAttribute thisAttribute = node.Attributes[attributeName];

            // Attirube not found
            if (thisAttribute == null)
            {
                if (required)
                {
                    throw new ApplicationException(
                        "Attribute value not found for " + attributeName);
                }
            }

            int intval = 0;
            try
            {
                intval = int.Parse(thisAttribute.Value, 
                    msInvariantFormat);
                return intval;
            }
            catch(Exception ex)
            {
                if (!required)
                {
                    return defaultValue;
                }
                else
                {
                    throw ex;
                }
            }
        }

        /// <summary>
        /// Returns the raw attribute text without ampersand unescaping; a missing optional
        /// attribute again reaches the catch through the null access and yields defaultValue.
        /// </summary>
        public static string GetStringAttribute(XmlNode node,
            string attributeName, bool required, string defaultValue)
        {
            // first check if the Attribute Exist
            XmlAttribute thisAttribute = node.Attributes[attributeName];

            // Attirube not found
            if (thisAttribute == null)
            {
                if (required)
                {
                    throw new ApplicationException(
                        "Attribute value not found for " + attributeName);
                }
            }

            try
            {
                string strval = thisAttribute.Value;
                // An attribute written as empty quotes yields an empty string here, which is
                // returned as it is rather than replaced by the default.
                if (strval != null)
                {
                    return strval;
                }
                else
                {
                    if ((strval == null) && !required)
                    {
                        return defaultValue;
                    }
                    else
                    {
                        if (strval == null)
                        {
                            if (required)
                            {
                                throw new ApplicationException(
                                    "Value not found for attribute : "
                                    + attributeName);
                            }
                        }
                    }
                }
                return strval;
            }
            catch(Exception ex)
            {
                if (!required)
                {
                    return defaultValue;
                }
                else
                {
                    throw ex;
                }
            }
        } 

    }
}
