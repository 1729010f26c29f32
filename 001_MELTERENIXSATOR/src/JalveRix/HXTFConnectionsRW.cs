using System;
using System.IO;
using System.Xml;
using MELTEREN.IXSATOR;

namespace MELTEREN.IXSATOR.JalveRix
{
	/// <summary>
	/// Summary description for HXTFConnectionsRW.
	/// </summary>
	public class HXTFConnectionsRW
	{

		#region HXTFConnectionsRW Constants
		private const string CONNECTIONRW_DOCELEMENT = "CoilDesignerCircuitry";
		private const string CONNECTIONRW_CONFIG = "coilConfiguration";
		#endregion

		/// <summary>
		/// Invariant formatting keeps the numbers in the file the same whatever the machine
		/// culture, so the file reads back elsewhere.
		/// </summary>
		private System.Globalization.NumberFormatInfo mInvariantFormat = System.Globalization.NumberFormatInfo.InvariantInfo;
	
		/// <summary>
		/// Constructor
		/// </summary>
		public HXTFConnectionsRW()
		{
		}

		/// <summary>
		/// Saving the TubeConnections for TF Coils
		/// Relative Connectivity type saved
		/// </summary>
		/// <param name="sw"></param>
		/// <param name="hxData"></param>
		private void WriteRelativeCircuitry(StreamWriter sw, HXData hxData)
		{
			string one = "1";
			string zero = "0";

			int totalTubes;
			int i;
			int j;
			int nr;
			int nc;

			int[] nRowTubes;
			int[] nColumnTubes;

			// The flags are rebuilt with invariant formatting so they match the numbers written
			// beside them.
			one = 1.ToString(mInvariantFormat);
			zero = 0.ToString(mInvariantFormat);

			totalTubes = hxData.TotalTubes;
			nr = hxData.NRows;
			nc = hxData.NColumns;

			// Both arrays are sized TotalTubes+1 because tube numbers start at 1 and index 0 is
			// never used. They map each tube number to its row and column for the coil
			// configuration.
			nRowTubes = new int[totalTubes+1];
			nColumnTubes = new int[totalTubes+1];

			HXData.GetTFTubeRowsNColumns(nr, nc, (TubeConfiguration)hxData.TubeFinGeometryData.Configuration, 
				nRowTubes, nColumnTubes);
	
			// rows and columns start at 1 as tube numbering starts at 1
			for (i=1; i<=totalTubes; i++)
			{
				for (j=1; j<=totalTubes; j++)
				{
					// Only pairs with j greater than i are written, so each connection appears
					// once and no tube is linked to itself. Front is tested first, so a pair
					// reported as both front and back is written once with flag 0.
					if (j > i)  // write out only half the symetric upper triangular matrix
								//  but also no self connections (j==i)
					{
						// row1, column1, row2, column2, and connection
						if (hxData.TubeConnections.IsConnected(i,j, TubeConnectionType.ScreenFront) )
						{
							sw.WriteLine(nRowTubes[i].ToString(mInvariantFormat) + ","
								+ nColumnTubes[i].ToString(mInvariantFormat) + ","
								+ nRowTubes[j].ToString(mInvariantFormat) + ","
								+ nColumnTubes[j].ToString(mInvariantFormat) + ","
								+ zero);
						}
						else if(hxData.TubeConnections.IsConnected(i,j, TubeConnectionType.ScreenBack) )
						{
							sw.WriteLine(nRowTubes[i].ToString(mInvariantFormat) + ","
								+ nColumnTubes[i].ToString(mInvariantFormat) + ","
								+ nRowTubes[j].ToString(mInvariantFormat) + ","
								+ nColumnTubes[j].ToString(mInvariantFormat) + ","
								+ one);
						}
					
					}//if (j > i)
				
				}//for each j

			}//for each i

		}//WriteRelativeCircuitry

		
		// create circuitry relative connections node during doc write
		private System.Xml.XmlNode CreateTFRelativeNode(XmlDocument xdoc,
			int row1,
			int col1, 
			int row2, 
			int col2,
			int connection)
		{
			System.Xml.XmlNode retNode = xdoc.CreateElement("addRelativeConnection");
			System.Xml.XmlAttribute att = xdoc.CreateAttribute("row1");
			att.Value = row1.ToString(mInvariantFormat);
			retNode.Attributes.Append(att);
			att = xdoc.CreateAttribute("col1");
			att.Value = col1.ToString(mInvariantFormat);
			retNode.Attributes.Append(att);
			att = xdoc.CreateAttribute("row2");
			att.Value = row2.ToString(mInvariantFormat);
			retNode.Attributes.Append(att);
			att = xdoc.CreateAttribute("col2");
			att.Value = col2.ToString(mInvariantFormat);
			retNode.Attributes.Append(att);
			att = xdoc.CreateAttribute("connection");
			att.Value = connection.ToString(mInvariantFormat);
			retNode.Attributes.Append(att);
			return retNode;
		}

		
		/// <summary>
		/// Saving the TubeConnections for TF Coils
		/// Relative Connectivity type saved
		/// </summary>
		/// <param name="xdoc"></param>
		/// <param name="circuitNode"></param>
		/// <param name="hxData"></param>
		private void WriteRelativeCircuitry(XmlDocument xdoc, XmlNode circuitNode, HXData hxData)
		{
			string one = "1";
			string zero = "0";

			int totalTubes;
			int i;
			int j;
			int nr;
			int nc;

			int[] nRowTubes;
			int[] nColumnTubes;

			one = 1.ToString(mInvariantFormat);
			zero = 0.ToString(mInvariantFormat);

			totalTubes = hxData.TotalTubes;
			nr = hxData.NRows;
			nc = hxData.NColumns;

			nRowTubes = new int[totalTubes+1];
			nColumnTubes = new int[totalTubes+1];

			HXData.GetTFTubeRowsNColumns(nr, nc, (TubeConfiguration)hxData.TubeFinGeometryData.Configuration, 
				nRowTubes, nColumnTubes);
	
			// rows and columns start at 1 as tube numbering starts at 1
			for (i=1; i<=totalTubes; i++)
			{
				// Only pairs with j greater than i are added, so each connection gives one node.
				// Front is tested first, so a pair that is both front and back is stored with
				// connection 0.
				for (j=1; j<=totalTubes; j++)
				{
					if (j > i)  // write out only half the symetric upper triangular matrix
								//  but also no self connections (j==i)
					{
						// row1, column1, row2, column2, and connection
						if (hxData.TubeConnections.IsConnected(i,j, TubeConnectionType.ScreenFront) )
						{
							// Flag 0 marks a front connection and 1 marks a back one. The reader
							// returns this value unchanged in column 4.
							circuitNode.AppendChild(CreateTFRelativeNode(xdoc,
								nRowTubes[i], nColumnTubes[i], nRowTubes[j], nColumnTubes[j], 0));
						}
						else if(hxData.TubeConnections.IsConnected(i,j, TubeConnectionType.ScreenBack) )
						{
							circuitNode.AppendChild(CreateTFRelativeNode(xdoc,
								nRowTubes[i], nColumnTubes[i], nRowTubes[j], nColumnTubes[j], 1));
						}
					
					}//if (j > i)
				
				}//for each j

			}//for each i

		}//WriteRelativeCircuitry

		
		/// <summary>
		/// Reading a new format Coil designer .CircX file
		/// </summary>
		/// <param name="fileName"></param>
		/// <param name="hxType"></param>
		/// <param name="message"></param>
		/// <returns></returns>
		public int[,] ReadXmlCircuitry(string fileName, ref HeatExchangerType hxType, ref string message)
		{
			XmlDocument doc = new XmlDocument();
			// With no resolver, external resources such as DTDs referenced by the file are not
			// fetched while loading.
			doc.XmlResolver = null;
			int[,] circuit = null;


			try 
			{

				// application write new file type
				doc.Load(fileName);

				XmlNode circuitNode;
				circuitNode = doc.SelectSingleNode(CONNECTIONRW_DOCELEMENT +"/circuitry");

				// A missing or empty circuitry element gives null with a message rather than an
				// empty table, so callers must check for null.
				if (circuitNode == null || circuitNode.ChildNodes.Count < 1)
				{
					message =  "No circuitry nodes.";
					return null;
				}

				// Every child node counts here, and each one is read as a connection below.
				int nCircuits = circuitNode.ChildNodes.Count;

				// create enough space + 1 for circuit indexing at 1
				circuit = new int[nCircuits+1, 5];
				
				// now get the attribute
				int i = 1;
				foreach (XmlNode circNode in circuitNode.ChildNodes)
				{
					// Every child of circuitry must carry all five attributes as integers. A
					// missing one or bad text throws, and the whole read then returns null with
					// the exception text in message.
					circuit[i,0] = Int32.Parse(circNode.Attributes.GetNamedItem("row1").InnerText);
					circuit[i,1] = Int32.Parse(circNode.Attributes.GetNamedItem("col1").InnerText);
					circuit[i,2] = Int32.Parse(circNode.Attributes.GetNamedItem("row2").InnerText);
					circuit[i,3] = Int32.Parse(circNode.Attributes.GetNamedItem("col2").InnerText);
					circuit[i,4] = Int32.Parse(circNode.Attributes.GetNamedItem("connection").InnerText);
					i++;
				
				}// circuitReader

				
				return circuit;

			}
			catch (Exception e)
			{
				// trace it
				message = e.Message;
				// When the stack trace is null, only the message is returned and nothing is
				// traced.
				if (e.StackTrace != null)
					System.Diagnostics.Trace.WriteLine(e.Message + Environment.NewLine + e.StackTrace);

				return null;
			}
		}
		

		/// <summary>
		/// Saving the TubeConnections for TF Coils
		/// Absolute Connectivity type saved
		/// </summary>
		/// <param name="sw"></param>
		/// <param name="hxData"></param>
		private void WriteAbsoluteCircuitry(StreamWriter sw, HXData hxData)
		{
			string one = "1";
			string zero = "0";

			int totalTubes;
			int i;
			int j;

			one = 1.ToString(mInvariantFormat);
			zero = 0.ToString(mInvariantFormat);

			totalTubes = hxData.TotalTubes;

			// rows and columns start at 1 as tube numbering starts at 1
			for (i=1; i<=totalTubes; i++)
			{
				for (j=1; j<=totalTubes; j++)
				{
					// Only pairs with j greater than i are written. Lines are tube1, tube2 and the
					// flag, using tube numbers rather than rows and columns.
					if (j > i)  // write out only half the symetric upper triangular matrix
						//  but also no self connections (j==i)
					{
						// tube1, tube2, and connection
						if (hxData.TubeConnections.IsConnected(i,j, TubeConnectionType.ScreenFront) )
						{
							sw.WriteLine(i.ToString(mInvariantFormat) + ","
								+ j.ToString(mInvariantFormat)+ "," + zero);
						}
						else if(hxData.TubeConnections.IsConnected(i,j, TubeConnectionType.ScreenBack) )
						{
							sw.WriteLine(i.ToString(mInvariantFormat) + ","
								+ j.ToString(mInvariantFormat) + ","  + one);
						}
					
					}//if (j > i)
				
				}//for each j

			}//for each i

		}//WriteAbsoluteCircuitry

		/// <summary>
		/// Saves (Writes) a coil designer file version to file -- tube fin only right now
		/// </summary>
		/// <param name="hxData"></param>
		/// <param name="saveRelative"></param>
		/// <param name="filePath"></param>
		/// <param name="message"></param>
		/// <returns></returns>
		public bool SaveXmlCircuitry(HXData hxData, bool saveRelative, string filePath, ref string message)
		{
			// Any coil other than tube-fin, or a null one, is rejected before the document is
			// built. The method then returns false with a message.
			if (hxData == null || hxData.HXType != HeatExchangerType.TubeFin)
			{
				message = "SaveTFCircuitry : Only tube-fin coils are supported.";
				return false;
			}
				

			try 
			{
				XmlDocument doc = new XmlDocument();
				doc.AppendChild(doc.CreateElement(CONNECTIONRW_DOCELEMENT));

				// version
				XmlNode configNode = null;
				XmlAttribute att = null;
			
				att = doc.CreateAttribute("version");
				// version is the assembly version of this code, Common
				att.Value =  System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString(4);
				doc.DocumentElement.Attributes.Append(att);

				// build the configuration
				configNode = doc.CreateElement(CONNECTIONRW_CONFIG);

				// fields to put in, HXType, Rows, columns, connectivity type
				att = doc.CreateAttribute("hxType");
				att.Value = ((int)hxData.HXType).ToString(mInvariantFormat);
				configNode.Attributes.Append(att);
			
				att = doc.CreateAttribute("rows");
				att.Value = hxData.NRows.ToString(mInvariantFormat);
				configNode.Attributes.Append(att);
			
				att = doc.CreateAttribute("columns");
				att.Value = hxData.NColumns.ToString(mInvariantFormat);
				configNode.Attributes.Append(att);
				
				att = doc.CreateAttribute("configuration");
				att.Value = hxData.TubeFinGeometryData.Configuration.ToString(mInvariantFormat);
				configNode.Attributes.Append(att);

				// finally append the configuration to the main doc
				doc.DocumentElement.AppendChild(configNode);

				// The circuitry element holds one addRelativeConnection child per connected pair.
				// ReadXmlCircuitry reads it back from CoilDesignerCircuitry/circuitry.
				XmlNode circuitryNode = doc.CreateElement("circuitry");

				att = doc.CreateAttribute("circuitryType");
				if (saveRelative == true)
					att.Value = "R";
				else
					att.Value = "A";
				circuitryNode.Attributes.Append(att);

				WriteRelativeCircuitry(doc, circuitryNode, hxData);
				// The configuration element is appended before circuitry, so it comes first in the
				// saved file.
				doc.DocumentElement.AppendChild(circuitryNode);

				// the file exists (or doesn't)
				doc.Save(filePath);

				doc = null;
				
				return true;
			}
			catch (Exception e)
			{
				// trace it
				message = e.Message;
				// Any failure while building or saving is reported through message and a false
				// return instead of an exception.
				if (e.StackTrace != null)
					System.Diagnostics.Trace.WriteLine(e.Message + Environment.NewLine + e.StackTrace);

				return false;
			}
		}//SaveXmlCircuitry
	}
}
