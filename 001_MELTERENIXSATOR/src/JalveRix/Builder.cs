using System;
using System.Xml;

namespace MELTEREN.IXSATOR.JalveRix
{
	/// <summary>
	/// One level of the streaming coil file reader: StartElement may hand a child element to a
	/// new builder, ElementValue takes an element's text, and EndElement returns false when this
	/// builder's own element ends, so the reader goes back to the parent builder.
	/// </summary>
	public abstract class Builder
	{
		public abstract Builder StartElement(XmlReader reader);
		public abstract void ElementValue(XmlReader reader);
		public abstract bool EndElement(XmlReader reader);
	}
}
