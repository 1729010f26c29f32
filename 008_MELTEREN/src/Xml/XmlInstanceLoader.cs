using System;
using System.Collections.Generic;
using System.Xml;
using System.Reflection;
using System.Globalization;

namespace MELTEREN.Xml {
    /// <summary>
    /// A generic object to load instance using an XML node
    /// </summary>
    /// <typeparam name="T">Type of object to be loaded from xml node</typeparam>
    public class XmlInstanceLoader<T> where T : new() {
        /// <summary>
        /// case-insensitive set of a property
        /// </summary>
        /// <param name="pi"></param>
        /// <param name="o"></param>
        /// <param name="value"></param>
        public static void SetIgnoreCaseProperty(PropertyInfo pi, object o, object value) {
            // Values go through PropertyInfo.SetValue with the current UI culture; the properties
            // set by LoadFromXml are matched on their exact names.
            pi.SetValue(o, value,
                BindingFlags.IgnoreCase, null, null, CultureInfo.CurrentUICulture);
        }
                       
        /// <summary>
        /// Loads list from XmlNode and returns a List of T in proper order.
        /// Loads the list of child elements from within the node.
        /// </summary>
        /// <param name="node">XmlNode which containing a collection of elements</param>
        /// <returns></returns>
        public static List<T> LoadListFromXml(XmlNode node) {
            List<T> rlist = new List<T>();
            if (node == null) return rlist;
            if (node.ChildNodes.Count == 0) return rlist;
            foreach (XmlNode child in node.ChildNodes) {
                // Comments, text and other non-element nodes are skipped, so they do not become
                // empty instances.
                if (child.NodeType != XmlNodeType.Element) continue;                
                rlist.Add(LoadFromXml(child));
            }
            return rlist;
        }

        /// <summary>
        /// Use XmlNode to load an instance of object of type T
        /// </summary>
        /// <param name="node">XmlNode</param>
        /// <param name="instance">An instance of class T to be loaded with the xml node.</param>
        public static void LoadFromXml(XmlNode node, T instance) {
            // The node is not checked, so a null node throws on its Attributes.
            if (instance == null) return;
            //collect the name-value pair from the xml node for quick lookup
            Dictionary<string, string> attrvalPairs = new Dictionary<string, string>(StringComparer.CurrentCultureIgnoreCase);
            // Adding to a dictionary that ignores case means two attributes differing only in case
            // throw ArgumentException.
            for (int i = 0; i < node.Attributes.Count; i++)
                attrvalPairs.Add(node.Attributes[i].Name, node.Attributes[i].Value);

            T t = instance;
            PropertyInfo[] properties = typeof(T).GetProperties();
            foreach (PropertyInfo pi in properties) {
                if (!pi.CanWrite) continue;
                // The lookup ignores case, so an attribute "Width" fills a property named "width".
                if (!attrvalPairs.ContainsKey(pi.Name)) continue;          
                if (pi.PropertyType == typeof(double)) {
                    // Invariant culture: a decimal point is always '.', whatever the machine
                    // culture.
                    SetIgnoreCaseProperty(pi, t, Double.Parse(attrvalPairs[pi.Name], CultureInfo.InvariantCulture));
                    continue;
                }
                if (pi.PropertyType == typeof(string)) {
                    SetIgnoreCaseProperty(pi, t, attrvalPairs[pi.Name]);
                    continue;
                }
                // Only double, string and int properties are filled; matching attributes for any
                // other type are ignored.
                if (pi.PropertyType == typeof(int)) {
                    SetIgnoreCaseProperty(pi, t, Int32.Parse(attrvalPairs[pi.Name], CultureInfo.InvariantCulture));
                    continue;
                }
            }
        }

        /// <summary>
        /// Use XmlNode to load an instance of object of type T
        /// </summary>
        /// <param name="node">XmlNode</param>
        /// <returns>Returns the object of type T loaded with XmlNode data</returns>
        public static T LoadFromXml(XmlNode node) {
            // Needs the new() constraint; attributes then override the default values set by the
            // constructor.
            T newT = new T();
            LoadFromXml(node, newT);
            return newT;
        }
    }
}
