/*
 * Fills an ApplicationInformation object from the child elements of an applicationinformation XML
 * section. setData must be called first, because it binds the target object and writes default
 * values, so any element missing from the file keeps its default. StartElement records the element
 * name, ElementValue records its text, and EndElement copies that text into the matching property.
 * The section ends when applicationinformation itself closes.
 */
using System;
using System.Xml;

namespace MELTEREN.IXSATOR.JalveRix
{
	class ApplicationInfoBuilder : Builder
	{
		private string currentName;
		/// <summary>
		/// Cleared to null at every StartElement, so it stays null for an element whose text never
		/// arrives.
		/// </summary>
		private string currentValue;
		private ApplicationInformation data;

		public void setData(ApplicationInformation d)
		{
			data = d;
            data.MajorVersion = "1";
            data.MinorVersion = "0";
            data.RevisionVersion = "0";
            data.BuildVersion = "0";
            data.ProjectName = "No Project Name";
            // The default timestamp is the load time, formatted by ToString in the current
            // culture, unless a lastmodified element replaces it.
            data.LastModified = DateTime.Now.ToString();
            data.Comments = "";
            data.UnitSystem = -1;
            data.HXType = HeatExchangerType.TubeFin;
            data.SolverType = 0;
		}

		public override Builder StartElement(XmlReader reader)
		{
			currentName = reader.Name;
			currentValue = null;
			return null;
		}

		public override void ElementValue(XmlReader reader)
		{
			currentValue = reader.Value;
		}

		public override bool EndElement(XmlReader reader)
		{
			if (reader.Name.Equals("applicationinformation")) {
				// The reference is dropped here, so setData is needed again before the next
				// section is read; this is the only path that returns false.
				data = null;
				return false;
			}

			if (currentName.Equals("versionmajor")) 
			{
				data.MajorVersion = Defaults.get(currentValue, data.MajorVersion);
			}
			else if (currentName.Equals("versionminor"))
			{
				data.MinorVersion = Defaults.get(currentValue, data.MinorVersion);
			}
			else if (currentName.Equals("versionrevision"))
			{
				data.RevisionVersion = Defaults.get(currentValue, data.RevisionVersion);
			}
			else if (currentName.Equals("versionbuild"))
			{
				data.BuildVersion = Defaults.get(currentValue, data.BuildVersion);
			}
			else if (currentName.Equals("project"))
			{
				// Unlike the numeric fields, project, lastmodified and comments take currentValue
				// directly, so an element with no text sets them to null.
				data.ProjectName = currentValue;
			}
			else if (currentName.Equals("lastmodified"))
			{
				data.LastModified = currentValue;
			}
			else if (currentName.Equals("comments"))
			{
				data.Comments = currentValue;
			}
			else if (currentName.Equals("unitsystem"))
			{
				data.UnitSystem = Defaults.get(currentValue, data.UnitSystem);
			}
			else if (currentName.Equals("hxtype"))
			{
				// The stored enum is passed as its int value, and the result is cast back to
				// HeatExchangerType.
				data.HXType = (HeatExchangerType) Defaults.get(currentValue, ((int)data.HXType));
			}
			else if (currentName.Equals("solvertype"))
			{
				data.SolverType = Defaults.get(currentValue, data.SolverType);
			}
            else if (currentName.Equals("field1long") ||
                     currentName.Equals("field1double") ||
                     currentName.Equals("field2double") ||
                     currentName.Equals("field1string"))
            {
                //Do Nothing, these fields are not currently in use.
            }
			else
			{
                // Unknown names are only logged, and true is still returned.
                System.Console.WriteLine("ApplicationInfoBuilder: Unknown Element: " + currentName);
			}
            return true;
		}
	}
}
