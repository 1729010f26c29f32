/*
 * Top-level builder whose only recognized child is hx:hxdesigner. That element goes to a single
 * HxDesignerBuilder, created once in the constructor over the same HXData; any other element is
 * logged and gets null.
 */
using System;
using System.Xml;

namespace MELTEREN.IXSATOR.JalveRix
{
	class GenericBuilder : Builder
	{
		private HxDesignerBuilder hxdb;
		private HXData data;

		public GenericBuilder(HXData d)
		{
			data = d;
			hxdb = new HxDesignerBuilder(data);
		}

		public override Builder StartElement(XmlReader reader)
		{
			if (reader.Name.Equals("hx:hxdesigner")) 
			{
				return hxdb;
			}
            System.Console.WriteLine("GenericBuilder: Unknown element: " + reader.Name);
			return null;
		}

		public override void ElementValue(XmlReader reader)
		{
		}

		public override bool EndElement(XmlReader reader)
		{
			return true;
		}
	}
}
