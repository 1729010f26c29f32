using System;
using System.Runtime.Serialization;
using System.Xml;

namespace MELTEREN.Remoting
{
    /// <summary>
    /// An XmlDocument that can cross a remoting boundary: it is serialized as its outer XML text.
    /// </summary>
    [Serializable]
    public class SerializableXmlDocument : XmlDocument, ISerializable
    {
        public SerializableXmlDocument()
        {
        }

        protected SerializableXmlDocument(SerializationInfo info, StreamingContext context)
        {
            string xml = info.GetString("xml");
            if (!string.IsNullOrEmpty(xml))
                LoadXml(xml);
        }

        public void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            info.AddValue("xml", OuterXml);
        }
    }
}
