/*
 * Sends each section element under hx:hxdesigner to its own child builder. Every child builder is
 * created once in the constructor and reused. Each time a section opens, StartElement calls that
 * builder's setData with the matching part of the shared HXData and then returns it. Both solver
 * builders and JunctionsBuilder receive the same TubeConnections object, and both solver builders
 * receive the same AirSideData, so those sections write into shared objects. Unknown elements are
 * logged and get null.
 */
using System;
using System.Xml;

namespace MELTEREN.IXSATOR.JalveRix
{
	public class HxDesignerBuilder : Builder
	{
		private ApplicationInfoBuilder aib;
		private TubeFinSolverBuilder tfsb;
        private MuChannelSolverBuilder mcsb;
		private FinDataBuilder fdb;
		private FlowParametersBuilder fpb;
		private DPDataBuilder dpdb;
		private HTCDataBuilder htcdb;
        private BendDPDataBuilder bdpdb;
        private VoidFractionDataBuilder vfdb;
		private MaterialPropertiesBuilder mpb;
		private LibraryPathBuilder lpb;
		private InletStreamsBuilder isb;
		private OutletStreamsBuilder osb;
		private JunctionsBuilder jb;
		private TubeInformationBuilder tib;
		private HeaderInformationBuilder hib;
		private HXData data;

		public HxDesignerBuilder(HXData d)
		{
			data = d;
			aib = new ApplicationInfoBuilder();
			tfsb = new TubeFinSolverBuilder();
            mcsb = new MuChannelSolverBuilder();
			fdb = new FinDataBuilder();
			dpdb = new DPDataBuilder();
			htcdb = new HTCDataBuilder();
			fpb = new FlowParametersBuilder();
			mpb = new MaterialPropertiesBuilder();
			lpb = new LibraryPathBuilder();
			isb = new InletStreamsBuilder();
			osb = new OutletStreamsBuilder();
			jb = new JunctionsBuilder();
			tib = new TubeInformationBuilder();
			hib = new HeaderInformationBuilder();
            bdpdb = new BendDPDataBuilder();
            vfdb = new VoidFractionDataBuilder();
		}

		public override Builder StartElement(XmlReader reader)
		{
			if (reader.Name.Equals("applicationinformation"))
			{
				// Because setData rewrites every field with defaults, a second
				// applicationinformation section resets the values the first one read.
				aib.setData(data.ApplicationData);
				return aib;
			}
			else if (reader.Name.Equals("tubefinsolverdata"))
			{
				tfsb.setData(data.TubeFinGeometryData, data.AirSideData, data.TubeConnections);
				return tfsb;
			}
            else if (reader.Name.Equals("muchannelsolverdata"))
            {
                mcsb.setData(data.MicrochannelGeometryData, data.AirSideData, data.TubeConnections);
                return mcsb;
            }
			else if (reader.Name.Equals("findata"))
			{
				fdb.setData(data.FinData);
				return fdb;
			}
            else if (reader.Name.Equals("voidfractiondata"))
            {
                vfdb.setData(data.VFData);
                return vfdb;
            }
            else if (reader.Name.Equals("benddpdata"))
            {
                bdpdb.setData(data.BendDPData);
                return bdpdb;
            }
			else if (reader.Name.Equals("dpdata"))
			{
				dpdb.setData(data.DPData);
				return dpdb;
			}
			else if (reader.Name.Equals("htcdata")) 
			{
				htcdb.setData(data.HTCData);
				return htcdb;
			}
			else if (reader.Name.Equals("flowparameters")) 
			{
				fpb.setData(data.FlowData);
				return fpb;
			}
			else if (reader.Name.Equals("materialprops")) 
			{
				mpb.setData(data.MaterialData);
				return mpb;
			}
			else if (reader.Name.Equals("librarypaths")) 
			{
				lpb.setData(data.LibraryPaths);
				return lpb;
			}
			else if (reader.Name.Equals("inletstreams")) 
			{
				isb.setData(data.InletStreams);
				return isb;
			}
			else if (reader.Name.Equals("outletstreams")) 
			{
				osb.setData(data.OutletStreams);
				return osb;
			}
			else if (reader.Name.Equals("junctions")) 
			{
				jb.setData(data.TubeConnections);
				return jb;
			}
			else if (reader.Name.Equals("tubeinformation"))
			{
                // data.HXType and the geometry counts are read at the moment this element opens,
                // so only values already filled in by earlier sections take effect.
                if (data.HXType == HeatExchangerType.TubeFin)
                {
                    // The tube count is rows times columns: for example, 2 rows and 10 columns
                    // give 20. NSegments is passed as the last argument.
                    tib.setData(data.AirSideData, data.TubeConnections, data.TubeFinGeometryData.NRows * data.TubeFinGeometryData.NColumns, data.TubeFinGeometryData.NSegments);
                }
                else if (data.HXType == HeatExchangerType.MicroChannel)
                {
                    // The microchannel case passes null for tube connections and counts tubes per
                    // bank times banks: for example, 15 per bank over 2 banks gives 30.
                    tib.setData(data.AirSideData, null, data.MicrochannelGeometryData.NTubesPerBank * data.MicrochannelGeometryData.NBanks, data.MicrochannelGeometryData.NSegments);
                }
                else
                {
                    // tib is still returned in this case, but without a new setData call.
                    Console.WriteLine("Loading Unknown data, whoops!");
                }
				return tib;
			}
			else if (reader.Name.Equals("headerinformation")) 
			{
				hib.setData(data.Headers);
				return hib;
			}
			// Reached only when no section name matched exactly, since every matching branch
			// returns.
			Console.WriteLine("HxDesignerBuilder: Unknown element: " + reader.Name);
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
