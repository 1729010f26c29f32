/*
 * Holds the complete description of one heat exchanger coil: its type, per-type geometry, fin,
 * material, air-side, flow, stream, header, tube-connection and correlation data. From that it
 * derives tube counts, coil dimensions and a junction-by-tube (JTA) matrix. Counts such as NRows,
 * NColumns, NSegments and TotalTubes switch on HXType to read the matching geometry object, and
 * the resizing methods rebuild the air-side arrays from those counts and clear the streams and
 * tube connections. CreateJTA must run after streams or headers and tube connections are in place.
 * It fills mJTA, the per-tube direction arrays and the geometry's NJunctions, which the JTA setter
 * and TotalJunctions then depend on. Clone rebuilds a new instance from copies of the component
 * objects.
 */
using System;
using System.Collections;
using System.Xml.Serialization;
using MELTEREN.Geometry;
using System.Collections.Generic;
using MELTEREN.Units;

namespace MELTEREN.IXSATOR
{
	/// <summary>
	/// Each component object is created by its field initializer, and C# runs field initializers
	/// before any constructor body, so Initialize can already reach ApplicationData and
	/// TubeConnections. Most components also have setters, so callers can swap a whole component,
	/// and every derived property reads whatever object is current at the time of the call.
	/// </summary>
	[Serializable]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
	public class HXData :IHXData, ICloneable
	{
		/// <summary>
		/// Selects which geometry object every type switch reads. Only Initialize and Reset write
		/// it; after Reset it is Unknown, which falls to the throwing default branch of NSegments,
		/// NRows, NColumns, TotalTubes and the other switches.
		/// </summary>
		private HeatExchangerType mHXType;

		/// <summary>
		/// Type of the heat exchanger defining this object
		/// </summary>
		public HeatExchangerType HXType
		{
			get { return mHXType; }
		}

		/// <summary>
		/// Default constructor. Initializes the heat exchanger to be of TubeFin type. 
		/// Use the Initialize method to explicitly specify the type of heat exchanger. 
		/// </summary>
		public HXData()
		{
			// Routes through Initialize, so ApplicationData and TubeConnections get the TubeFin
			// type too, not only mHXType.
			this.Initialize(HeatExchangerType.TubeFin);
		}
		
		/// <summary>
		/// User parameters for predifined Hx data
		/// </summary>
		private Dictionary<string, DimensionedValue> mUserParameters = new Dictionary<string, DimensionedValue>();
		/// <summary>
		/// User parameters for predifined Hx data
		/// </summary>
		public Dictionary<string, DimensionedValue> UserParameters
		{
			get
			{
				return mUserParameters;
			}
			set
			{
				// Accepts null; Clone checks for null before copying, but callers that enumerate
				// UserParameters directly must handle it themselves.
				mUserParameters = value;
			}
		}

		/// <summary>
		/// Constructor that accepts an input defining the type of heat exchanger intended to be created
		/// </summary>
		/// <param name="hxType">A value of the enumeration type MELTEREN.IXSATOR.HeatExchangerType</param>
		public HXData(HeatExchangerType hxType)
		{
			// Uses the same validation as Initialize, so an enum value cast from an undefined
			// integer makes construction throw ArgumentException.
			this.Initialize(hxType);
		}

		/// <summary>
		/// Initialize the current heat exchanger as a specified heat exchanger type
		/// </summary>
		public void Initialize(HeatExchangerType hxType)
		{
			// Enum.IsDefined rejects integers that are not enum members; Unknown is a member, so
			// Initialize(Unknown) is accepted.
			if (Enum.IsDefined(typeof(HeatExchangerType), hxType))
			{
				mHXType = hxType;
				// The type is pushed into ApplicationData and TubeConnections so both hold the
				// same type as this object; setting mHXType alone would leave them with the
				// earlier value.
				this.ApplicationData.HXType = mHXType;
				this.TubeConnections.HXType = this.HXType;

			}
			else
				throw new ArgumentException("Invalid heat exchanger type specified.", "hxType");
		}
		/// <summary>
		/// Replaced as a whole through the setter and copied separately by Clone.
		/// </summary>
		HXSolverParameters mSolverParameters = new HXSolverParameters();

		/// <summary>
		/// Solver parameters for this HX data object, for example
		/// MaximumIterations, Tolerance, etc. 
		/// </summary>
		public HXSolverParameters SolverParameters
		{
			get{return mSolverParameters;}
			set { mSolverParameters = value; }
		}

		/// <summary>
		/// Resets the data by clearing the streams, headers and air-side data
		/// </summary>
		public void Reset()
		{
			// Only streams, headers, air-side data and the type are reset; geometry, tube
			// connections, mJTA and the direction arrays keep their values.
			this.InletStreams.Clear();
			this.OutletStreams.Clear();
			this.Headers.Clear();
			this.AirSideData.Reset();
			// From here until Initialize is called again, any member that switches on HXType
			// without an Unknown branch throws.
			mHXType = HeatExchangerType.Unknown;
		}

		
		/// <summary>
		/// Source of all tube-to-tube links: IsConnected, GetConnectedCount, GetConnectedTubes and
		/// IsPlugged on this object drive CreateJTA and the direction search. The resizing methods
		/// re-initialize it with the new tube count.
		/// </summary>
		HXTubeConnections mTubeConnectionJTA = new HXTubeConnections();

		public HXTubeConnections TubeConnections
		{
			get { return mTubeConnectionJTA; }
		}

		public HXHeaders Headers
		{
			get { return mHeaders;}

		}

		/// <summary>
		/// Holds the inlet tube flow type (individual tubes or distributor) and the distributor
		/// inlet stream that the whole-coil inlet setters and getters switch between.
		/// </summary>
		HXFlowData mFlowData = new HXFlowData();
		HXHeaders mHeaders = new HXHeaders();
		ApplicationInformation mApplicationData = new ApplicationInformation();

		public ApplicationInformation ApplicationData
		{
			get { return mApplicationData; }
		}

		public HXFlowData FlowData
		{
			get { return mFlowData; }
			set { mFlowData = value; }
		}


		/// <summary>
		/// For tube-fin and wire-tube coils these lists are filled by callers; the microchannel JTA
		/// builders clear them and rebuild them from the headers.
		/// </summary>
		HXStreams mInletStreams = new HXStreams();
		HXStreams mOutletStreams = new HXStreams();

		public HXStreams InletStreams
		{
			get { return mInletStreams; }
		}

		public HXStreams OutletStreams
		{
			get { return mOutletStreams; }
		}

		/// <summary>
		/// Information about the cooling coil Fin's 
		/// </summary>
		HXFinData mFinData = new HXFinData();

		public HXFinData FinData
		{
			get { return mFinData; }
			set { mFinData = value; }
		}
		HXDehumidificationData mDehumidificationData = new HXDehumidificationData();



		public HXDehumidificationData DehumidificationData
		{
			get { return mDehumidificationData; }
			set { mDehumidificationData = value; }
		}
		/// <summary>
		/// Coil material information (thermal conductivities)
		/// </summary>
		HXMaterialData mMaterialData = new HXMaterialData();

		public HXMaterialData MaterialData
		{
			get { return mMaterialData; }
			set { mMaterialData = value; }
		}
		/// <summary>
		/// Information about the air flowing through the coil
		/// </summary>
		HXAirSideData mAirSideData = new HXAirSideData();

						
		public HXAirSideData AirSideData
		{
			get { return mAirSideData; }
			set { mAirSideData = value; }
		}
		/// <summary>
		/// Information about the tube-fin coil's geometry
		/// </summary>
		HXTubeFinGeometryData mTFGeometryData = new HXTubeFinGeometryData();
		/// <summary>
		/// Information about the tube-fin coil's geometry
		/// </summary>
		public HXTubeFinGeometryData TubeFinGeometryData
		{
			get { return mTFGeometryData; }
			set { mTFGeometryData = value; }
		}

		HXMicrochannelGeometryData mMCGeometryData = new HXMicrochannelGeometryData();
		/// <summary>
		/// Information about the microchannel coil's geometry
		/// </summary>
		public HXMicrochannelGeometryData MicrochannelGeometryData
		{
			get { return mMCGeometryData; }
			set { mMCGeometryData = value; }
		}

		HXFlatTubeGeometryData mFTGeometryData = new HXFlatTubeGeometryData();
		/// <summary>
		/// Information about the flat tube fin heat exchanger
		/// </summary>
		public HXFlatTubeGeometryData FlatTubeGeometryData
		{
			get { return mFTGeometryData; }
			set { mFTGeometryData = value; }
		}

		HXWireTubeGeometryData mWireTubeGeometryData = new HXWireTubeGeometryData();

		/// <summary>
		/// Information about the wire-tube coil's geometry
		/// </summary>
		public HXWireTubeGeometryData WireTubeGeometryData
		{
			get { return mWireTubeGeometryData; }
			set { mWireTubeGeometryData = value; }
		}


		/// <summary>
		/// These eight objects share one type and differ only by the property that exposes them;
		/// Clone copies each one separately.
		/// </summary>
		HXHTCDPData mHTCData = new HXHTCDPData();

		public HXHTCDPData HTCData
		{
			get { return mHTCData; }
			set { mHTCData = value; }
		}

		HXHTCDPData mDPData = new HXHTCDPData();

		public HXHTCDPData DPData
		{
			get { return mDPData; }
			set { mDPData = value; }
		}

		HXHTCDPData mBendDPData = new HXHTCDPData();

		public HXHTCDPData BendDPData
		{
			get { return mBendDPData; }
			set { mBendDPData = value; }
		}

		HXHTCDPData mHCDPData = new HXHTCDPData();

		public HXHTCDPData HCDPData
		{
			get { return mHCDPData; }
			set { mHCDPData = value; }
		}

		HXHTCDPData mHDREDPData = new HXHTCDPData();

		public HXHTCDPData HDREDPData
		{
			get { return mHDREDPData; }
			set { mHDREDPData = value; }
		}

		HXHTCDPData mHDREEntryDPData = new HXHTCDPData();

		public HXHTCDPData HDREEntryDPData
		{
			get { return mHDREEntryDPData; }
			set { mHDREEntryDPData = value; }
		}

		HXHTCDPData mHDRCExitDPData = new HXHTCDPData();

		public HXHTCDPData HDRCExitDPData
		{
			get { return mHDRCExitDPData; }
			set { mHDRCExitDPData = value; }
		}

		HXHTCDPData mVFData = new HXHTCDPData();

		public HXHTCDPData VFData
		{
			get { return mVFData; }
			set { mVFData = value; }
		}

		/// <summary>
		/// Check if this HX data object has a specified type
		/// </summary>
		public  bool TypeOfHXIs(HeatExchangerType hxType)
		{
			if (mHXType == hxType)
				return true;
			else
				return false;
		}

		/// <summary>
		/// Read-only reference; callers change its contents, and Clone copies it.
		/// </summary>
		HXLibraryPaths mLibraryPaths = new HXLibraryPaths();

		public HXLibraryPaths LibraryPaths
		{
			get{return mLibraryPaths;}
		}

		/// <summary>
		/// Rows are junctions and columns are tubes, with row 0 and column 0 unused; the JTA
		/// builders write a -1 and a +1 for the two tubes meeting at each junction. Null until
		/// CreateJTA succeeds or the JTA setter is used.
		/// </summary>
		int[,] mJTA = null;
		/// <summary>
		/// Indexed by tube number; AssignTFJTADirections sets the entry of each inlet tube to true.
		/// </summary>
		bool[] mTFDirectionFlag;
		/// <summary>
		/// Per-tube flow direction stored as the integer value of HXTubeDirection, indexed from 1;
		/// the TF builder reads 0 as not yet assigned, and the junction builders compare entries
		/// with 1 to pick the sign of each connection.
		/// </summary>
		int[] mTubeFlowDirectionValue;

		/// <summary>
		/// Information about each tube of the coil (element 0 is unused)
		/// </summary>
		public readonly List<TubeInfo> TubesInfo = new List<TubeInfo>();

		/// <summary>
		/// Provide or obtain an instance of the JTA matrix to define tube-to-tube connections
		/// </summary>
		public int[,] JTA
		{
			// Returns a copy so callers cannot change the stored matrix through the returned
			// array.
			get 
			{
				if (mJTA == null)
					return null;
				else
					return (int[,])mJTA.Clone();
			}
			set
			{
				// The expected size comes from TotalJunctions, so the geometry's NJunctions must
				// already match; CreateJTA writes it. A null value throws at GetLength before any
				// check.
				if (value.GetLength(0) != this.TotalJunctions + 1)
					throw new ApplicationException("Invalid array dimensions");
				if (value.GetLength(1) != this.TotalTubes + 1)
					throw new ApplicationException("Invalid array dimensions");
				this.mJTA = new int[this.TotalJunctions + 1, this.TotalTubes + 1];
				// Array.Copy treats both rectangular arrays as one flat row-major sequence, which
				// works because the shapes were just checked to be equal.
				Array.Copy(value, this.mJTA, this.mJTA.Length);
			}
		}

		/// <summary>
		/// Total number of surface segments in a tube
		/// </summary>
		public int NSegments
		{
			get
			{
				int nSeg = 0;
				// MicroChannel and MicroChannelSerpentine share the microchannel geometry object;
				// any other type throws.
				switch (this.HXType)
				{
					case HeatExchangerType.TubeFin :
						nSeg = this.TubeFinGeometryData.NSegments;
						break;
					case HeatExchangerType.MicroChannel :
					case HeatExchangerType.MicroChannelSerpentine :
						nSeg = this.MicrochannelGeometryData.NSegments;
						break;
					case HeatExchangerType.FlatTubeFin :
						nSeg = this.FlatTubeGeometryData.NSegments;
						break;
					case HeatExchangerType.WireFinTube:
						nSeg = this.WireTubeGeometryData.NSegments;
						break;
					default :
						throw new ApplicationException("This type of hx is not yet supported.");
				}
				return nSeg;
			}
		}

		public int NColumns
		{
			get
			{
				int val = 0;
				// For microchannel coils a column is a bank, so this returns NBanks.
				switch (this.HXType)
				{
					case HeatExchangerType.TubeFin :
						val = this.TubeFinGeometryData.NColumns;
						break;
					case HeatExchangerType.MicroChannel :
					case HeatExchangerType.MicroChannelSerpentine :
						val = this.MicrochannelGeometryData.NBanks;
						break;
					case HeatExchangerType.FlatTubeFin :
						val = this.FlatTubeGeometryData.NColumns;
						break;
					case HeatExchangerType.WireFinTube:
						val = this.WireTubeGeometryData.NColumns;
						break;
					default :
						throw new ApplicationException("This type of hx is not yet supported.");
				}
				return val;
			}
		}

		public int NRows
		{
			get
			{
				int val = 0;
				// For microchannel coils a row is a tube within a bank, so this returns
				// NTubesPerBank.
				switch (this.HXType)
				{
					case HeatExchangerType.TubeFin :
						val = this.TubeFinGeometryData.NRows; 
						break;
					case HeatExchangerType.MicroChannel :
					case HeatExchangerType.MicroChannelSerpentine :
						val = this.MicrochannelGeometryData.NTubesPerBank;
						break;
					case HeatExchangerType.FlatTubeFin :
						val = this.FlatTubeGeometryData.NRows;
						break;
					case HeatExchangerType.WireFinTube:
						val = this.WireTubeGeometryData.NRows;
						break;
					default :
						throw new ApplicationException("This type of hx is not yet supported.");
				}
				return val;
			}
		}

		public void UpdateSegments(int newSegmentCount)
		{
			// Unknown type, non-positive counts and an unchanged count all return before anything
			// is changed.
			if (this.HXType == HeatExchangerType.Unknown)
				return;
			if (newSegmentCount <= 0)
				return;
			int curSegmentCount = this.NSegments;
			if (curSegmentCount == newSegmentCount)
				return;
			// All per-type segment counts are set together so that switching the type keeps them
			// consistent.
			this.TubeFinGeometryData.NSegments = newSegmentCount;
			this.FlatTubeGeometryData.NSegments = newSegmentCount;
			this.MicrochannelGeometryData.NSegments = newSegmentCount;
			this.WireTubeGeometryData.NSegments = newSegmentCount;

			// Values of cell [1,1] are used to fill segments that did not exist before; cell [1,1]
			// must therefore exist in the current air arrays.
			double oldTAirIn = 0.0;
			double oldra = 0.0;
			double oldWAir = 0.0;
			//reinitilize airside data and retain the data
			if (curSegmentCount < newSegmentCount)
			{
				// Air arrays are indexed [row, segment] with index 0 kept. Example: 3 segments
				// growing to 5 with 2 rows gives 3x6 arrays; columns 0 to 3 are copied and columns
				// 4 and 5 get the [1,1] values.
				oldTAirIn = this.AirSideData.Temperature[1, 1];
				oldra = this.AirSideData.RelativeHumidity[1, 1];
				oldWAir = this.AirSideData.Velocity[1, 1];
				int rows = this.NRows;
				double[,] oldT = new double[rows + 1, newSegmentCount + 1];
				double[,] oldv = new double[rows + 1, newSegmentCount + 1];
				double[,] oldr = new double[rows + 1, newSegmentCount + 1];
				double[,] curT = this.AirSideData.Temperature;
				double[,] curr = this.AirSideData.RelativeHumidity;
				double[,] curv = this.AirSideData.Velocity;

				for (int i = 0; i < rows + 1; i++)
				{
					for (int j = 0; j < curSegmentCount + 1; j++)
					{
						oldT[i, j] = curT[i, j];
						oldv[i, j] = curv[i, j];
						oldr[i, j] = curr[i, j];
					}
					// Only runs in the growing case, for the new segment columns curSegmentCount+1
					// through newSegmentCount.
					for (int j = curSegmentCount + 1; j < newSegmentCount + 1; j++)
					{
						oldT[i, j] = oldTAirIn;
						oldv[i, j] = oldWAir;
						oldr[i, j] = oldra;
					}
				}
				// The current arrays were read into local copies first, then written back with
				// SetAirSideData once the air data has been sized for the new segment count.
				this.AirSideData.InitializeAirData(rows, newSegmentCount);
				this.AirSideData.SetAirSideData(oldT, oldv, oldr);
			}
			else //reduce the columns
			{
				// Shrinking keeps columns 0 through newSegmentCount and drops the rest. Example: 5
				// down to 3 keeps columns 0 to 3.
				int rows = this.NRows;
				double[,] oldT = new double[rows + 1, newSegmentCount + 1];
				double[,] oldv = new double[rows + 1, newSegmentCount + 1];
				double[,] oldr = new double[rows + 1, newSegmentCount + 1];
				double[,] curT = this.AirSideData.Temperature;
				double[,] curr = this.AirSideData.RelativeHumidity;
				double[,] curv = this.AirSideData.Velocity;

				for (int i = 0; i < rows + 1; i++)
				{
					for (int j = 0; j < newSegmentCount + 1; j++)
					{
						oldT[i, j] = curT[i, j];
						oldv[i, j] = curv[i, j];
						oldr[i, j] = curr[i, j];
					}
				}
				this.AirSideData.InitializeAirData(rows, newSegmentCount);
				this.AirSideData.SetAirSideData(oldT, oldv, oldr);
			}
			// Velocities are recomputed from AirSideDimensions, which reads the updated NSegments,
			// unless the user supplies velocities directly.
			if (this.AirSideData.FlowConfiguration.AirFlowRateType !=
				AirFlowRateType.UseVelocities)
			{
				this.AirSideData.UpdateVelocities(this.AirSideDimensions);
			}
		}

		public void SetFullCoilInletMassFlowRate(double totalMassFlowRate)
		{
			// Tube-fin and wire-tube coils set the rate on the streams or the distributor,
			// microchannel coils on the headers; flat-tube and other types throw
			// InvalidOperationException.
			switch (this.HXType)
			{
				case HeatExchangerType.TubeFin:
				case HeatExchangerType.WireFinTube:
					{
						// A flow type other than IndividualTubes or UsingDistributor leaves every
						// rate unchanged without an error.
						if (this.FlowData.InletTubeFlowType == HXInletTubeFlowType.IndividualTubes)
						{
							HXStreams.SetTotalInletMassflowRate(this.InletStreams, totalMassFlowRate);
						}
						else if (this.FlowData.InletTubeFlowType == HXInletTubeFlowType.UsingDistributor)
						{
							this.FlowData.DistributorInletStream.StreamState.MassFlowRate = totalMassFlowRate;
						}
						break;
					}
				case HeatExchangerType.MicroChannel:
				case HeatExchangerType.MicroChannelSerpentine:
				{
					// HXHeaders.SetTotalInletMassflowRate decides how the total is shared among
					// the headers.
					HXHeaders.SetTotalInletMassflowRate(this.Headers, totalMassFlowRate);
					break;
				}
				default:
					throw new InvalidOperationException(
						"SetFullCoilInletMassFlowRate :Invalid argument 'coil Type' for this method.");
			}
		}

		public void SetFullCoilInletCondition(FluidStateParameter fluidState,
			double param1, double param2, double param3, double totalMassFlowRate)
		{
			// Same routing as SetFullCoilInletMassFlowRate, but also sets the fluid state from the
			// three parameters interpreted by fluidState.
			switch (this.HXType)
			{
				case HeatExchangerType.TubeFin:
				case HeatExchangerType.WireFinTube:
					{
						if (this.FlowData.InletTubeFlowType == HXInletTubeFlowType.IndividualTubes)
						{
							HXStreams.SetTotalStreamCondition(this.InletStreams, fluidState, param1, param2, param3,
								totalMassFlowRate);
						}
						else if (this.FlowData.InletTubeFlowType == HXInletTubeFlowType.UsingDistributor)
						{
							this.FlowData.DistributorInletStream.StreamState.SetFluidState(fluidState, param1, param2,
							                                                               param3);
							// A zero or negative total keeps the distributor's existing mass flow,
							// so a state-only update can pass 0. The individual-tube and header
							// paths always pass the value through.
							if (totalMassFlowRate > 0.0)
								this.FlowData.DistributorInletStream.StreamState.MassFlowRate = totalMassFlowRate;
						}
						break;
					}
				case HeatExchangerType.MicroChannel:
				case HeatExchangerType.MicroChannelSerpentine:
				{
					HXHeaders.SetTotalInletCondition(this.Headers, fluidState, param1, param2, param3,
						totalMassFlowRate);
					break;
				}
				default:
					throw new InvalidOperationException(
						"SetFullCoilInletCondition is not valid for this type of coil");
			}
		}

		public bool UpdateTFTubeCount(int nTubesPerBank, int nTubeBanks)
		{
			//check if tubefin
			if (this.HXType != HeatExchangerType.TubeFin)
				return false;


			// Fails without changing anything for a non-tube-fin coil, for a count below 1, or for
			// a product of 1 (a single-tube coil).
			if (nTubeBanks < 1 || nTubesPerBank < 1)
				return false;

			int totalTubes = nTubeBanks * nTubesPerBank;

			if (totalTubes <= 1)
				return false;
			this.TubeFinGeometryData.NRows= nTubesPerBank;
			this.TubeFinGeometryData.NColumns = nTubeBanks;
		
			double Wair = 0.0;
			double TinAir = 0.0;
			double ra = 0.0;
			// The three [1,1] air values are read before InitializeAirData resizes the arrays, and
			// are then applied uniformly to every cell.
			TinAir = this.AirSideData.Temperature[1, 1];
			ra = this.AirSideData.RelativeHumidity[1, 1];
			Wair = this.AirSideData.Velocity[1, 1];
			this.AirSideData.InitializeAirData(this.TubeFinGeometryData.NRows, this.TubeFinGeometryData.NSegments);
			this.AirSideData.SetAirSideData(TinAir, Wair, ra);
			
			if (this.AirSideData.FlowConfiguration.AirFlowRateType !=
				AirFlowRateType.UseVelocities)
			{
				this.AirSideData.UpdateVelocities(this.AirSideDimensions);
			}
			// Stream lists are emptied because the old tube numbers may no longer exist; mJTA and
			// NJunctions are not changed here.
			this.InletStreams.Clear();
			this.OutletStreams.Clear();
			// TotalTubes depends on the tube configuration, so with alternating rows the
			// connection table is sized for fewer than NRows*NColumns tubes.
			this.TubeConnections.Initialize(this.TotalTubes, 0);
			
			return true;
		}

		/// <summary>
		/// Same sequence as UpdateTFTubeCount, applied to the wire-tube geometry; returns false
		/// when the coil is not wire-tube or the counts are invalid.
		/// </summary>
		public bool UpdateWTTubeCount(int nTubesPerBank, int nTubeBanks)
		{
			//check if wiretube
			if (this.HXType != HeatExchangerType.WireFinTube)
				return false;

			if (nTubeBanks < 1 || nTubesPerBank < 1)
				return false;

			int totalTubes = nTubeBanks * nTubesPerBank;

			if (totalTubes <= 1)
				return false;
			this.WireTubeGeometryData.NRows = nTubesPerBank;
			this.WireTubeGeometryData.NColumns = nTubeBanks;

			double Wair = 0.0;
			double TinAir = 0.0;
			double ra = 0.0;
			TinAir = this.AirSideData.Temperature[1, 1];
			ra = this.AirSideData.RelativeHumidity[1, 1];
			Wair = this.AirSideData.Velocity[1, 1];
			this.AirSideData.InitializeAirData(this.WireTubeGeometryData.NRows, this.WireTubeGeometryData.NSegments);
			this.AirSideData.SetAirSideData(TinAir, Wair, ra);

			if (this.AirSideData.FlowConfiguration.AirFlowRateType !=
				AirFlowRateType.UseVelocities)
			{
				this.AirSideData.UpdateVelocities(this.AirSideDimensions);
			}
			this.InletStreams.Clear();
			this.OutletStreams.Clear();
			this.TubeConnections.Initialize(this.TotalTubes, 0);

			return true;
		}

		/// <summary>
		/// Argument order is banks first, then tubes per bank, the reverse of the tube-fin and
		/// wire-tube variants. Invalid input or another coil type returns without any change or
		/// signal.
		/// </summary>
		public void UpdateMCTubesCount(int newTubeBanks, int newTubesPerBank)
		{
			if (this.HXType != HeatExchangerType.MicroChannel &&
				this.HXType != HeatExchangerType.MicroChannelSerpentine)
				return;
			if (newTubesPerBank <= 0 || newTubeBanks <= 0)
				return;
			int oldTubesPerBank = this.MicrochannelGeometryData.NTubesPerBank;
			this.MicrochannelGeometryData.NTubesPerBank = newTubesPerBank;
			this.MicrochannelGeometryData.NBanks = newTubeBanks;

			double Wair = 0.0;
			double TinAir = 0.0;
			double ra = 0.0;
			TinAir = this.AirSideData.Temperature[1, 1];
			ra = this.AirSideData.RelativeHumidity[1, 1];
			Wair = this.AirSideData.Velocity[1, 1];
			this.AirSideData.InitializeAirData(this.MicrochannelGeometryData.NTubesPerBank,
				this.MicrochannelGeometryData.NSegments);
			this.AirSideData.SetAirSideData(TinAir, Wair, ra);

			if (this.AirSideData.FlowConfiguration.AirFlowRateType !=
				AirFlowRateType.UseVelocities)
			{
				this.AirSideData.UpdateVelocities(this.AirSideDimensions);
			}
			this.InletStreams.Clear();
			this.OutletStreams.Clear();
			// Headers are also cleared, because header tube lists refer to tube numbers that the
			// resize may invalidate.
			this.Headers.Clear();
			this.TubeConnections.Initialize(this.TotalTubes, 0);
		}

		/// <summary>
		/// Accepts only MicroChannel; a serpentine coil returns without change, unlike
		/// UpdateMCTubesCount.
		/// </summary>
		public void UpdateMCTubesPerBank(int newTubeCount)
		{
			if (this.HXType != HeatExchangerType.MicroChannel)
				return;
			if (newTubeCount <= 0)
				return;
			int oldTubesPerBank = this.MicrochannelGeometryData.NTubesPerBank;
			this.MicrochannelGeometryData.NTubesPerBank = newTubeCount;

			double Wair = 0.0;
			double TinAir = 0.0;
			double ra = 0.0;
			TinAir = this.AirSideData.Temperature[1, 1];
			ra = this.AirSideData.RelativeHumidity[1, 1];
			Wair = this.AirSideData.Velocity[1, 1];
			this.AirSideData.InitializeAirData(this.MicrochannelGeometryData.NTubesPerBank,
				this.MicrochannelGeometryData.NSegments);
			this.AirSideData.SetAirSideData(TinAir, Wair, ra);

			if (this.AirSideData.FlowConfiguration.AirFlowRateType !=
				AirFlowRateType.UseVelocities)
			{
				this.AirSideData.UpdateVelocities(this.AirSideDimensions);
			}
			this.InletStreams.Clear();
			this.OutletStreams.Clear();
			this.Headers.Clear();
			this.TubeConnections.Initialize(this.TotalTubes, 0);
		}

		/// <summary>
		/// Determine how many junction points are in this coil(a junction point separates two tubes)
		/// </summary>
		public int TotalJunctions
		{
			// Reads the NJunctions value that the JTA builders write, so it is only meaningful
			// after CreateJTA has run for the current geometry.
			get 
			{
				int totalJunctions = 0;
				switch (this.HXType)
				{
					case HeatExchangerType.TubeFin:
						totalJunctions = this.TubeFinGeometryData.NJunctions;
						break;
					case HeatExchangerType.MicroChannel:
					case HeatExchangerType.MicroChannelSerpentine:
						totalJunctions = this.MicrochannelGeometryData.NJunctions;
						break;
					case HeatExchangerType.FlatTubeFin:
						totalJunctions = this.FlatTubeGeometryData.NJunctions;
						break;
					case HeatExchangerType.WireFinTube:
							totalJunctions = this.WireTubeGeometryData.NJunctions;
							break;
					default :
						throw new ApplicationException("TotalJunctions : This type of hx is not supported.");
				}
				return totalJunctions;
			}
		}


		/// <summary>
		/// Determine if a given tube is part of the first bank
		/// </summary>
		/// <returns>True if the supplied tube number is a tube in the first bank.</returns>
		public bool IsFromFirstBank(int tubeNumber)
		{
			// First-bank tubes are numbered 1 to NRows (or 1 to NTubesPerBank), so the test is a
			// single comparison.
			switch (this.HXType)
			{
				case HeatExchangerType.TubeFin:
				case HeatExchangerType.WireFinTube:
				case HeatExchangerType.FlatTubeFin:
				// Tube-fin, wire-tube and flat-tube coils all read the configuration from the
				// tube-fin geometry object.
				switch (this.TubeFinGeometryData.Configuration)
				{
					case 0:
					case 1:
					case 2:
					case 5:
						return tubeNumber <= this.NRows;
				}
					// A configuration other than 0, 1, 2 or 5 leaves the switch and returns false.
					break;
				case HeatExchangerType.MicroChannel:
				case HeatExchangerType.MicroChannelSerpentine:
					return tubeNumber <= this.MicrochannelGeometryData.NTubesPerBank;
				default:
					throw new ApplicationException("IsFromFirstBank: This type of coil is not supported.");
			}
			return false;
		}

		/// <summary>
		/// Determines the tube number that corresponds to the first tube in the last bank
		/// </summary>
		public int LastBankStartTube
		{
			get
			{
				switch (this.HXType)
				{
					case HeatExchangerType.TubeFin :
						switch (this.TubeFinGeometryData.Configuration)
						{
							case 0:
							case 1:
							case 2:
								int inRows = this.TubeFinGeometryData.NRows;
								// Banks hold NRows tubes each. Example: 4 rows by 3 columns gives
								// 12 tubes, so the last bank starts at 12 - 4 + 1 = 9.
								return this.TotalTubes - inRows + 1;
							case 5://all numbered columns are connected in staggered-convergent with alternate rows.
								int rows = this.mTFGeometryData.NRows;
								int cols = this.mTFGeometryData.NColumns;
								// With alternating rows every even-numbered column has one tube
								// fewer. Example: 4 rows, 4 columns gives 14 tubes and a last bank
								// of 3, starting at 12; 3 columns gives 11 tubes and a last bank
								// of 4, starting at 8.
								if (cols % 2 == 0)
								{
									//even missing tubes
									return this.TotalTubes - (rows - 1) + 1;
								}
								else
								{
									return this.TotalTubes - rows + 1;
								}
							default:
								throw new ApplicationException("LastBankStartTube: This type of configuration is not supported.");
						}
					case HeatExchangerType.WireFinTube:
						// Wire-tube, microchannel and flat-tube coils all use equal banks, so the
						// start is TotalTubes minus one bank plus 1.
						return this.TotalTubes - this.WireTubeGeometryData.NRows + 1;
					case HeatExchangerType.MicroChannel :
					case HeatExchangerType.MicroChannelSerpentine :
						return this.TotalTubes - this.MicrochannelGeometryData.NTubesPerBank + 1;
					case HeatExchangerType.FlatTubeFin :
						return this.TotalTubes - this.FlatTubeGeometryData.NRows + 1;
					default :
						throw new ApplicationException("TotalTubes: This type of coil is not supported.");
				}
			}
		}

		/// <summary>
		/// Gets the total number of tubes in the coil
		/// </summary>
		public int LastBankEndTube
		{
			// Tubes are numbered 1 to TotalTubes, so the last tube of the last bank is the total.
			get
			{
				return this.TotalTubes;
			}
		}

		public void SetTotalInletStreamState(HXStreamState state)
		{
			// Splits the mass flow of state evenly over the inlet streams or inlet headers and
			// gives each a cloned copy, so later edits to one stream do not affect the others.
			double mdotTube = 0.0;
			switch (this.HXType)
			{
				case HeatExchangerType.TubeFin:
				case HeatExchangerType.WireFinTube:
					// With no inlet streams nothing is set, even when a distributor is used.
					if (this.InletStreams.Count == 0)
						return;
					mdotTube = state.MassFlowRate / this.InletStreams.Count;
					if (this.FlowData.InletTubeFlowType == HXInletTubeFlowType.UsingDistributor)
					{
						// The distributor stream is replaced by a new HXStream carrying the full
						// mass flow of state, not the per-tube share.
						this.FlowData.DistributorInletStream = new HXStream();
						this.FlowData.DistributorInletStream.StreamState = (HXStreamState) state.Clone();
					}
					else
					{
						foreach (HXStream str in this.InletStreams)
						{
							str.StreamState = (HXStreamState) state.Clone();
							// Example: a total of 0.06 over 3 inlet streams gives each stream
							// 0.02.
							str.StreamState.MassFlowRate = mdotTube;
						}
					}
					break;
				case HeatExchangerType.MicroChannel:
				case HeatExchangerType.MicroChannelSerpentine:
					// Microchannel coils divide by the number of Inlet headers only, and nothing
					// is set when there are none. Flat-tube coils are not handled and throw.
					if (this.Headers.Count == 0)
						return;
					int inHeaderCount = HXHeaders.GetHeaderCount(this.Headers, HXTubeEndHeaderType.Inlet);
					if (inHeaderCount == 0)
						return;
					mdotTube = state.MassFlowRate / inHeaderCount;
					foreach (HXHeader hdr in this.Headers)
					{
						if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
						{
							hdr.StreamState = (HXStreamState) state.Clone();
							hdr.StreamState.MassFlowRate = mdotTube;
						}
					}
					break;
				default:
					throw new ApplicationException(
						"Cannot assign TotalInlet StreamState for this type of coil : " + this.HXType.ToString());
			}
		}

		/// <summary>
		/// Builds one state describing the whole coil inlet: the thermodynamic state comes from the
		/// first inlet stream or inlet header, and the mass flow is the total.
		/// </summary>
		public HXStreamState GetTotalInletStreamState()
		{
			HXStreamState inState = null;
			switch (this.HXType)
			{
				case HeatExchangerType.TubeFin:
				case HeatExchangerType.WireFinTube:
				case HeatExchangerType.FlatTubeFin:
					if (this.InletStreams.Count != 0)
					{
						// Assumes all inlet streams share one state, since only the first one is
						// read.
						inState = (HXStreamState) this.InletStreams[0].StreamState.Clone();
						if (this.FlowData.InletTubeFlowType == HXInletTubeFlowType.IndividualTubes)
						{
							inState.MassFlowRate = HXStreams.GetTotalMassflowRate(this.InletStreams);
						}
						else
						{
							// Any flow type other than IndividualTubes takes the distributor's
							// rate.
							inState.MassFlowRate = this.FlowData.DistributorInletStream.StreamState.MassFlowRate;
						}
					}
					else
					{
						// With no streams a state is built from fixed constructor arguments with
						// mass flow 0.01, so callers always get a non-null result.
						inState = new HXStreamState(350000, 0.1); //some state
						inState.MassFlowRate = 0.01;
					}
					break;
				case HeatExchangerType.MicroChannel:
				case HeatExchangerType.MicroChannelSerpentine:
					if (this.Headers.Count != 0)
					{
						foreach (HXHeader hdr in this.Headers)
						{
							if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
							{
								inState = (HXStreamState) hdr.StreamState.Clone();
								break;
							}
						}
						// Headers exist but none is an Inlet header, so the fixed state is used;
						// the mass flow is still taken from HXHeaders.GetTotalInletMassflowRate.
						if (inState == null)
						{
							inState = new HXStreamState(350000, 0.1);
						}
						inState.MassFlowRate = HXHeaders.GetTotalInletMassflowRate(this.Headers);
					}
					else
					{
						inState = new HXStreamState(350000, 0.1); //some state
						inState.MassFlowRate = 0.01;
					}
					break;
				default:
					throw new ApplicationException("GetTotalInletStreamState not available for this HX");
			}
			return inState;
		}

		/// <summary>
		/// Inline and the two plain staggered layouts have a full grid of tubes; the
		/// alternating-row layout loses one tube in every even-numbered column.
		/// </summary>
		public static int GetTFTotalTubes(int nRows, int nColumns, TubeConfiguration configuration)
		{
			switch (configuration)
			{
				case TubeConfiguration.Inline:
				case TubeConfiguration.StaggeredConvergent:
				case TubeConfiguration.StaggeredDivergent:
					return nRows * nColumns;
				case TubeConfiguration.StaggeredConvergentAlternatingRows:
					// Example with 4 rows: 4 columns gives 16 - 2 = 14 tubes, 5 columns gives 20 -
					// 2 = 18, since columns 2 and 4 hold 3 tubes each.
					if (nColumns % 2 == 0)
					{
						return nRows*nColumns - (int) (nColumns/2.0);
					}
					return nRows*nColumns - (int) ((nColumns - 1)/2.0);
				default:
					throw new ApplicationException(
						"This type of configuration is not supported for tube-fin coils. Configuration = " +
						configuration.ToString());
			}
		}

		/// <summary>
		/// Gets the total number of tubes in the heat exchanger object
		/// </summary>
		public int TotalTubes
		{
			get 
			{
				int totalTubes = 0;
				switch (this.HXType)
				{
					case HeatExchangerType.TubeFin:
						// Configuration 6 takes its count from the TubeLocations array rather than
						// rows and columns; a null array gives 0 tubes.
						if (this.TubeFinGeometryData.Configuration == 6) 
						{
							if (this.mTFGeometryData.TubeLocations != null)
								totalTubes = this.mTFGeometryData.TubeLocations.Length;//assumes trailing zero row has been removed
							else
								totalTubes = 0;
						}
						else
						{
							totalTubes = GetTFTotalTubes(this.TubeFinGeometryData.NRows, this.TubeFinGeometryData.NColumns, (TubeConfiguration)this.TubeFinGeometryData.Configuration);
						}
						break;
					case HeatExchangerType.MicroChannel:
					case HeatExchangerType.MicroChannelSerpentine:
						if (this.MicrochannelGeometryData.TubeConfiguration == HXMCTubeConfiguration.StandardBanks)
						{
							totalTubes = this.MicrochannelGeometryData.NTubesPerBank *
							             this.MicrochannelGeometryData.NBanks;
						}
						else
						{
							// TubesInfo keeps a null at index 0, so the tube count is one less
							// than the list length.
							totalTubes = this.TubesInfo.Count - 1; //tubeinfo[0] = null
						}
						break;
					case HeatExchangerType.FlatTubeFin :
						totalTubes = this.FlatTubeGeometryData.NRows * this.FlatTubeGeometryData.NColumns;
						break;
					case HeatExchangerType.WireFinTube :
						totalTubes = this.WireTubeGeometryData.NRows * this.WireTubeGeometryData.NColumns;
						break;
					default :
						throw new ApplicationException("TotalTubes: This type of coil is not supported.");
				}
				return totalTubes;
			}
		}

		public double GetCoilFaceArea()
		{
			int tubes = this.TotalTubes;
			int nRows = this.NRows;
			double faceArea = 0.0;//in m^2
			switch (this.HXType)
			{
				case HeatExchangerType.TubeFin:
					// Face area is the tube length times the coil height, where the height is rows
					// times vertical pitch.
					faceArea = this.TubeFinGeometryData.NRows * this.TubeFinGeometryData.TubeVerticalSpacing * this.TubeFinGeometryData.TubeLength;
					break;
				case HeatExchangerType.MicroChannel:
				case HeatExchangerType.MicroChannelSerpentine:
					if (this.MicrochannelGeometryData.TubeConfiguration == HXMCTubeConfiguration.StandardBanks)
					{
						// Counts the fin gaps: one more than the tubes when extended fins are set,
						// one fewer otherwise. Example: 10 tubes, 10 mm pitch, 2 mm tube height,
						// no extended fins gives 9*8 + 10*2 = 92 mm of height.
						int rows = this.mFinData.MCSHasExtendedFins == 1 ? nRows + 1 : nRows - 1;
						double finToFinSpace = this.MicrochannelGeometryData.TubeVerticalSpacing -
						                       this.MicrochannelGeometryData.TubeHeight;
						double height = rows*finToFinSpace + nRows*this.MicrochannelGeometryData.TubeHeight;
						faceArea = height * this.MicrochannelGeometryData.TubeLength;
					}
					else if (this.MicrochannelGeometryData.TubeConfiguration ==
					         HXMCTubeConfiguration.ArbitraryLayout)
					{
						// The arbitrary layout uses GetCoilLength, which adds
						// UnfinnedTubeExtension; the standard-bank branch above uses TubeLength
						// alone.
						faceArea = this.GetCoilHeight()*this.GetCoilLength();
					}
					break;
				case HeatExchangerType.FlatTubeFin:
					faceArea = this.FlatTubeGeometryData.TubeLength * this.FlatTubeGeometryData.TubeVerticalSpacing * nRows;
					break;
				case HeatExchangerType.WireFinTube:
					faceArea = this.WireTubeGeometryData.NRows * this.WireTubeGeometryData.TubeVerticalSpacing * this.WireTubeGeometryData.TubeLength;
					break;
				default:
					throw new ApplicationException("Face area calculation is not supported for this coil type. Coil Type:" + this.HXType.ToString()); 
			}
			return faceArea;
		}

		public double GetCoilHeight()
		{
			double height = 0.0;//in meter
			int tubes = this.TotalTubes;
			int nRows = this.NRows;
			switch (this.HXType)
			{
				case HeatExchangerType.TubeFin:
					// Matches the height implied by GetCoilFaceArea for the same coil type.
					height = this.TubeFinGeometryData.NRows * this.TubeFinGeometryData.TubeVerticalSpacing;
					break;
				case HeatExchangerType.MicroChannel:
				case HeatExchangerType.MicroChannelSerpentine:
					if (this.MicrochannelGeometryData.TubeConfiguration == HXMCTubeConfiguration.StandardBanks)
					{
						int rows = this.mFinData.MCSHasExtendedFins == 1 ? nRows + 1 : nRows - 1;
						double finToFinSpace = this.MicrochannelGeometryData.TubeVerticalSpacing -
						                       this.MicrochannelGeometryData.TubeHeight;
						height = rows * finToFinSpace + nRows * this.MicrochannelGeometryData.TubeHeight;
					}
					else if (this.MicrochannelGeometryData.TubeConfiguration ==
					         HXMCTubeConfiguration.ArbitraryLayout)
					{
						// Scans tubes 1 to TotalTubes, taking each tube's top as its centre Y plus
						// half its height plus its top fin height, and its bottom likewise
						// downwards. Every TubesInfo entry in that range must be an MCTubeInfo.
						double maxHeight = 0;
						double minHeight = 1000;
						for (int ii = 1; ii <= this.TotalTubes; ii++)
						{
							MCTubeInfo tubeInfo = this.TubesInfo[ii] as MCTubeInfo;
							if (tubeInfo.CenterLocation.Y + 0.5 * tubeInfo.TubeHeight + tubeInfo.TopFin.FinHeight >
							    maxHeight)
							{
								maxHeight = tubeInfo.CenterLocation.Y + 0.5*tubeInfo.TubeHeight +
								            tubeInfo.TopFin.FinHeight;
							}
							if (tubeInfo.CenterLocation.Y - 0.5 * tubeInfo.TubeHeight - tubeInfo.BottomFin.FinHeight <
							    minHeight)
							{
								minHeight = tubeInfo.CenterLocation.Y - 0.5*tubeInfo.TubeHeight -
								            tubeInfo.BottomFin.FinHeight;
							}
						}
						height = maxHeight - minHeight;
					}
					break;
				case HeatExchangerType.FlatTubeFin:
					height = this.FlatTubeGeometryData.TubeVerticalSpacing * this.FlatTubeGeometryData.NRows;
					break;
				case HeatExchangerType.WireFinTube:
					// Perpendicular flow adds the wire diameter on both sides of the tube stack.
					// Example: 5 rows, 20 mm pitch, 5 mm OD, 1 mm wire gives 4*20 + 5 + 2 = 87 mm.
					// A configuration other than 0 or 1 leaves the height at 0.
					switch (this.WireTubeGeometryData.WireTubeAirFlowConfig)
					{
						case 0: //perpendicular
							
							height =
								(this.NRows - 1) * this.WireTubeGeometryData.TubeVerticalSpacing +
								this.WireTubeGeometryData.TubeOD +
								2 * this.FinData.WireDiameter;
							break;
						case 1: //parallel                          
							height =
								(this.NRows - 1) * this.WireTubeGeometryData.TubeVerticalSpacing +
								this.WireTubeGeometryData.TubeOD;                            
							break;
					}
					break;
				default:
					throw new ApplicationException("Coil height calculation is not supported for this coil type. Coil Type:" + this.HXType.ToString());
			}
			return height;
		}

		public double GetCoilLength()
		{
			double length = 0.0;
			// Unlike the other dimension methods, an unsupported type returns 0 instead of
			// throwing.
			switch (mHXType)
			{
				case HeatExchangerType.TubeFin:
					length = TubeFinGeometryData.TubeLength;
					break;
				case HeatExchangerType.MicroChannel:
				case HeatExchangerType.MicroChannelSerpentine:
					length = MicrochannelGeometryData.TubeLength + MicrochannelGeometryData.UnfinnedTubeExtension;
					break;
				case HeatExchangerType.FlatTubeFin:
					length = FlatTubeGeometryData.TubeLength;
					break;
				case HeatExchangerType.WireFinTube:
					length =
						WireTubeGeometryData.TubeLength;
					break;
			}
			return length;
		}

		public double GetCoilDepth()
		{
			double depth = 0.0;
			switch (this.HXType)
			{
				case HeatExchangerType.TubeFin:
					depth = this.TubeFinGeometryData.TubeHorizontalSpacing * this.TubeFinGeometryData.NColumns;
					break;
				case HeatExchangerType.MicroChannel:
				case HeatExchangerType.MicroChannelSerpentine:
					if (this.MicrochannelGeometryData.TubeConfiguration == HXMCTubeConfiguration.StandardBanks)
					{
						// One bank is just the tube width; each extra bank adds one bank pitch.
						// Example: 3 banks, 20 mm tubes, 25 mm pitch gives 20 + 2*25 = 70 mm.
						if (this.NColumns == 1)
						{
							depth = this.MicrochannelGeometryData.TubeWidth;
						}
						else
						{
							depth = this.MicrochannelGeometryData.TubeWidth +
							        (this.MicrochannelGeometryData.BankHorizontalSpacing)*(this.NColumns - 1);
						}
					}
					else if (this.MicrochannelGeometryData.TubeConfiguration ==
					         HXMCTubeConfiguration.ArbitraryLayout)
					{
						// The depth is the full X extent of every tube, taking the widest of the
						// tube itself and its top and bottom fins on either side.
						double maxLength = 0;
						double minLength = 1000;
						for (int ii = 1; ii <= this.TotalTubes; ii++)
						{
							MCTubeInfo tubeInfo = this.TubesInfo[ii] as MCTubeInfo;
							if (tubeInfo.CenterLocation.X - (tubeInfo.TubeWidth / 2) < minLength)
							{
								minLength = tubeInfo.CenterLocation.X - (tubeInfo.TubeWidth / 2);
							}
							if (tubeInfo.CenterLocation.X - (tubeInfo.TopFin.FinDepth / 2) < minLength)
							{
								minLength = tubeInfo.CenterLocation.X - (tubeInfo.TopFin.FinDepth / 2);
							}
							if (tubeInfo.CenterLocation.X - (tubeInfo.BottomFin.FinDepth / 2) < minLength)
							{
								minLength = tubeInfo.CenterLocation.X - (tubeInfo.BottomFin.FinDepth / 2);
							}
							if (tubeInfo.CenterLocation.X + (tubeInfo.TubeWidth / 2) > maxLength)
							{
								maxLength = tubeInfo.CenterLocation.X + (tubeInfo.TubeWidth / 2);
							}
							if (tubeInfo.CenterLocation.X + (tubeInfo.TopFin.FinDepth / 2) > maxLength)
							{
								maxLength = tubeInfo.CenterLocation.X + (tubeInfo.TopFin.FinDepth / 2);
							}
							if (tubeInfo.CenterLocation.X + (tubeInfo.BottomFin.FinDepth / 2) > maxLength)
							{
								maxLength = tubeInfo.CenterLocation.X + (tubeInfo.BottomFin.FinDepth / 2);
							}
							depth = maxLength - minLength;
						}
					}
					break;
				case HeatExchangerType.FlatTubeFin:
					depth = this.FlatTubeGeometryData.TubeHorizontalSpacing * NColumns;
					break;
				case HeatExchangerType.WireFinTube:
					// The wire-diameter term moves between height and depth: parallel flow adds it
					// here, perpendicular flow adds it to the height.
					switch (this.WireTubeGeometryData.WireTubeAirFlowConfig)
					{
						case 0: //perpendicular
							
							depth =
								(NColumns - 1) * WireTubeGeometryData.TubeHorizontalSpacing
								+ WireTubeGeometryData.TubeOD
								;
							break;
						case 1: //parallel                          
							depth =
								(NColumns - 1) * WireTubeGeometryData.TubeHorizontalSpacing
								+ WireTubeGeometryData.TubeOD + 2 * FinData.WireDiameter;

							break;
					}
					break;
				default:
					depth = 0.0;
					break;
			}
			return depth;
		}

		public double GetCoilVolume()
		{
			double volume = 0.0;
			// Depth times face area; for arbitrary microchannel layouts the face area includes the
			// unfinned tube extension.
			volume = this.GetCoilDepth() * this.GetCoilFaceArea();
			return volume;
		}

		public static void GetTFTubeRowsNColumns(int nRows, int nColumns, TubeConfiguration coilConfiguration, int[] rowArray, int[] columnArray)
		{
			// Both arrays must hold TubeCount+1 entries; index 0 is left untouched.
			int tubes = GetTFTotalTubes(nRows, nColumns, coilConfiguration);
			if (rowArray.GetLength(0) != tubes+1 || columnArray.GetLength(0) != tubes+1)
				throw new ApplicationException("Invalid array dimensions for row or column array.");
			for (int tb = 1; tb <= tubes; tb++)
			{
				// The first nRows tubes form column 1 in every configuration.
				if (tb <= nRows)
				{
					columnArray[tb] = 1;
					rowArray[tb] = tb;
				}
				else
				{
					if (coilConfiguration != TubeConfiguration.StaggeredConvergentAlternatingRows)
					{
						// Plain grid numbering goes down each column in turn. Example: 4 rows,
						// tube 10 gives column 9/4 + 1 = 3 and row 10 - 8 = 2.
						columnArray[tb] = (tb - 1) / nRows + 1;
						rowArray[tb] = tb - nRows * (columnArray[tb] - 1);
					}
					else
					{
                        // With alternating rows each pair of columns holds 2*nRows - 1 tubes: ii
                        // is the pair and jj the position in it. Example: 4 rows, tube 12 gives ii
                        // = 2 and jj = 5, so column 4, row 1.
                        int ii = (tb - 1) / (2 * nRows - 1) + 1;
						int jj = tb - (ii - 1) * (2 * nRows - 1);
						columnArray[tb] = jj <= nRows
							? (2*ii - 1)
							: 2*ii;
						rowArray[tb] = jj <= nRows ? jj : (jj - nRows);
					}      
				}
			}
		}

		private double[] CalculateTubeSegmentHeight()
		{
			// One height per tube row, used as the air-side cell height by AirSideDimensions.
			int rows = this.NRows;
			double[] segHeight = new double[rows + 1]; //zeroth element unused.
			switch(this.HXType)
			{
				case HeatExchangerType.TubeFin:
				case HeatExchangerType.WireFinTube:
					// Wire-tube coils also read the tube-fin geometry's vertical spacing here.
					for (int ii = 0; ii <= rows; ii++)
					{
						segHeight[ii] = this.TubeFinGeometryData.TubeVerticalSpacing;
					}
					break;
				case HeatExchangerType.MicroChannel:
				case HeatExchangerType.MicroChannelSerpentine:
					double finToFinSpace = this.MicrochannelGeometryData.TubeVerticalSpacing -
					                       this.MicrochannelGeometryData.TubeHeight;

					// The end rows get an extra half gap, or one and a half gaps with extended
					// fins. Example: gap 8 mm, tube 2 mm, 10 rows gives ends of 6 and middles of
					// 10, totalling 92 mm, the same as GetCoilHeight.
					double extraSpace = this.FinData.MCSHasExtendedFins == 1 ? 1.5 : 0.5;
					segHeight[1] = extraSpace * finToFinSpace +
					               this.MicrochannelGeometryData.TubeHeight; //first tube is at a half pitch
					segHeight[rows] = extraSpace * finToFinSpace + this.MicrochannelGeometryData.TubeHeight;
					//last tube is at a half pitch

					for (int ii = 2; ii < rows; ii++)
					{
						segHeight[ii] = finToFinSpace + this.MicrochannelGeometryData.TubeHeight;
					}
					break;
				case HeatExchangerType.FlatTubeFin:
					for (int ii = 0; ii <= rows; ii++)
					{
						segHeight[ii] = this.FlatTubeGeometryData.TubeVerticalSpacing;
					}
					break;
				default:
					throw new ApplicationException("This type of HX is not supported.");
			}
			return segHeight;
		}

		/// <summary>
		/// Provides the standard air-side dimensions for a given heat exchanger type
		/// </summary>
		public HXAirSideDimensions AirSideDimensions
		{
			get
			{
				// Each coil type passes its rows, segments, tube length, vertical pitch and face
				// area; microchannel types other than the two layouts leave this null.
				HXAirSideDimensions airDimensions = null;
				switch (this.HXType)
				{
					case HeatExchangerType.TubeFin:
						airDimensions = new HXAirSideDimensions(this.TubeFinGeometryData.NRows, this.TubeFinGeometryData.NSegments, this.TubeFinGeometryData.TubeLength, this.TubeFinGeometryData.TubeVerticalSpacing, this.GetCoilFaceArea());
						break;
					case HeatExchangerType.MicroChannel :
					case HeatExchangerType.MicroChannelSerpentine :
						if (this.MicrochannelGeometryData.TubeConfiguration == HXMCTubeConfiguration.StandardBanks)
						{
							airDimensions = new HXAirSideDimensions(this.MicrochannelGeometryData.NTubesPerBank, this.MicrochannelGeometryData.NSegments, this.MicrochannelGeometryData.TubeLength, this.MicrochannelGeometryData.TubeVerticalSpacing, this.GetCoilFaceArea());
						}
						else if (mMCGeometryData.TubeConfiguration == HXMCTubeConfiguration.ArbitraryLayout)
						{
							// An arbitrary layout treats every tube as its own row, so TotalTubes
							// is passed in place of tubes per bank.
							airDimensions = new HXAirSideDimensions(this.TotalTubes, this.NSegments,
								this.MicrochannelGeometryData.TubeLength,
								this.MicrochannelGeometryData.TubeVerticalSpacing, this.GetCoilFaceArea());
						}
						break;
				case HeatExchangerType.FlatTubeFin :
						airDimensions = new HXAirSideDimensions(this.FlatTubeGeometryData.NRows, this.FlatTubeGeometryData.NSegments, this.FlatTubeGeometryData.TubeLength, this.FlatTubeGeometryData.TubeVerticalSpacing, this.GetCoilFaceArea());
						break;
				case HeatExchangerType.WireFinTube :
						airDimensions = new HXAirSideDimensions(this.WireTubeGeometryData.NRows, this.WireTubeGeometryData.NSegments, this.WireTubeGeometryData.TubeLength, this.WireTubeGeometryData.TubeVerticalSpacing, this.GetCoilFaceArea());
						break;
					default :
						throw new ApplicationException("This type of hx is not yet supported.");
				}
				// Segment heights come from CalculateTubeSegmentHeight, so they follow the same
				// microchannel half-gap rule as the face area.
				airDimensions.SetTubeSegmentHeight(this.CalculateTubeSegmentHeight());
				
				return airDimensions;
			}
		}
		
		
		/// <summary>
		/// Returns a 3 dimensional representation of a JTA matrix. 
		/// </summary>
		/// <param name="inJTA">An integer 2 dimensional array of size [NJuntions + 1, NTubes +1] and a non-zero 
		/// values indicating a tube junction.</param>
		/// <returns>3 dimensional array where each layer corresponds to a junction of the supplied JTA.</returns>
		public int[,,] GetProcessedJTA(int[,] inJTA)
		{
			// Turns each junction row of inJTA into two short tube lists: layer 0 for tubes marked
			// 1, layer 1 for tubes marked -1, each holding its count in element 0.
			int tubes = this.TotalTubes;
			int junctions = inJTA.GetLength(0) - 1;
			int maxNumberOfConnections = 1; //atleast 1 connection
			int nofScreenBackConnections = 0;
			int nofScreenFrontConnections = 0;

			// The list capacity is the largest number of screen-back or screen-front connections
			// on any tube, and never less than 1.
			for (int ii = 1; ii<=tubes; ii++)
			{
				nofScreenBackConnections =
					this.TubeConnections.GetConnectedCount(ii, TubeConnectionType.ScreenBack);
				nofScreenFrontConnections = this.TubeConnections.GetConnectedCount(ii,
					TubeConnectionType.ScreenFront);
				maxNumberOfConnections= Math.Max(maxNumberOfConnections, Math.Max(nofScreenBackConnections, nofScreenFrontConnections));
			}
			// The first dimension follows the rows of inJTA, so row 0 stays empty as in the source
			// matrix.
			int[,,] outJTA = new int[inJTA.GetLength(0), 2, maxNumberOfConnections + 1];//first element is for store counting
			int index = 0;
			for (int ii = 1; ii <= junctions; ii++)
			{
				for (int jj = 1; jj <= tubes; jj++)
				{
					// Example: junction 3 with 1 at tubes 5 and 6 and -1 at tube 2 gives
					// [3,0,0]=2, [3,0,1]=5, [3,0,2]=6, [3,1,0]=1, [3,1,1]=2. Any other value is
					// skipped.
					if (inJTA[ii, jj] == 1)
					{
						outJTA[ii, 0, 0]++;
						index = outJTA[ii, 0, 0];
						outJTA[ii, 0, index] = jj;
					}
					else if (inJTA[ii, jj] == -1)
					{
						outJTA[ii, 1, 0]++;
						index = outJTA[ii, 1, 0];
						outJTA[ii, 1, index] = jj;
					}
				}
			}
			return outJTA;
		}

		public bool CreateJTA(ref string errorMessage)
		{
			// Preset so that every false return below carries a message; each builder sets its own
			// message or clears it on success.
			errorMessage = "Cannot create JTA for this type of heat exchanger : " + this.HXType.ToString();
			switch (this.HXType)
			{
				case HeatExchangerType.TubeFin:
				case HeatExchangerType.WireFinTube:
					return GetTFJTA(ref errorMessage);
				case HeatExchangerType.FlatTubeFin:
				case HeatExchangerType.MicroChannel:
					// Flat-tube coils always take the parallel builder; microchannel coils only
					// when FlowType is 0, otherwise the preset message is returned with false.
					if (this.MicrochannelGeometryData.FlowType == 0 ||
					    this.HXType == HeatExchangerType.FlatTubeFin)
					{
						return GetParallelMCJTA(ref errorMessage);
					}
					break;
				case HeatExchangerType.MicroChannelSerpentine:
					// A serpentine coil needs FlowType 1; any other value returns false.
					if (this.MicrochannelGeometryData.FlowType == 1)
					{
						return GetSerpentineMCJTA(ref errorMessage);
					}
					break;
				default:
					return false;						
			}
			return false;
		}

		private bool GetSerpentineMCJTA(ref string errMessage)
		{
			int nInHeaders = 0;
			int nOutHeaders = 0;
			// Streams are rebuilt from the headers, so any streams set by callers are discarded,
			// and a failure leaves the lists partly filled.
			this.InletStreams.Clear();
			this.OutletStreams.Clear();
			foreach (HXHeader hdr in this.Headers)
			{
				switch (hdr.HeaderType)
				{
					case HXTubeEndHeaderType.Inlet:
						if (hdr.DownStreamTubes.Count > 0 && hdr.UpStreamTubes.Count <= 0)
						{
							// An inlet header splits its mass flow evenly over its downstream
							// tubes. Example: 0.03 over 3 tubes gives 0.01 per stream.
							double mTube = hdr.StreamState.MassFlowRate/hdr.DownStreamTubes.Count;
							HXTubeDirection dir = hdr.HeaderPosition == HXHeaderPosition.Foreground
								? HXTubeDirection.InScreen
								: HXTubeDirection.OutScreen;
							foreach (int tb in hdr.DownStreamTubes)
							{
								HXStream str = new HXStream(tb);
								str.TubeEndType = HXTubeEndHeaderType.Inlet;
								str.Direction = dir;
								str.StreamState = (HXStreamState) (hdr.StreamState.Clone());
								str.StreamState.MassFlowRate = mTube;
								this.InletStreams.Add(str);
							}
							nInHeaders++;
						}
						else
						{
							errMessage = "Invalid tubes connected to inlet header.";
							return false;
						}
						break;
					case HXTubeEndHeaderType.Outlet:
						if (hdr.DownStreamTubes.Count <= 0 && hdr.UpStreamTubes.Count > 0)
						{
							// Foreground headers give InScreen, all others OutScreen; outlet
							// streams keep the header's full state without splitting the mass
							// flow.
							HXTubeDirection dir = hdr.HeaderPosition == HXHeaderPosition.Foreground
								? HXTubeDirection.InScreen
								: HXTubeDirection.OutScreen;
							foreach (int tb in hdr.UpStreamTubes)
							{
								HXStream str = new HXStream(tb);
								str.TubeEndType = HXTubeEndHeaderType.Outlet;
								str.Direction = dir;
								str.StreamState = (HXStreamState) (hdr.StreamState.Clone());
								this.OutletStreams.Add(str);
							}
							nOutHeaders++;
						}
						else
						{
							errMessage = "Invalid tubes connected to outlet header.";
							return false;
						}
						break;
					// Header types not listed in this switch are skipped without error.
					case HXTubeEndHeaderType.Intermediate:
						errMessage = "Invalid header. The model cannot account for intermediate headers.";
						return false;
				}
			}
			// At least one valid inlet header and one valid outlet header are required.
			if (nInHeaders == 0 || nOutHeaders == 0)
			{
				errMessage =
					"Missing inlet or outlet headers. This type of coil must use headers for inlets and outlets.";
				return false;
			}
			this.FlowData.NInletStreams = this.InletStreams.Count;
			this.FlowData.NOutletStreams = this.OutletStreams.Count;

			int totalTubes = this.TotalTubes;
			//check that there is some connection for all tubes
			for (int ii = 1; ii <= totalTubes; ii++)
			{
				// Every tube must have at least one connection or be plugged.
				if (this.TubeConnections.GetConnectedCount(ii) <= 0 && !this.TubeConnections.IsPlugged(ii))
				{
					errMessage = "Missing connection.\n Tube-" + ii.ToString() +
					             " is not connected to any tube or header.";
					return false;
				}
			}
			//Asssign tube directions of input and output tubes
			this.mTubeFlowDirectionValue = new int[totalTubes + 1];
			this.mTFDirectionFlag = new bool[totalTubes + 1];
			for (int tb = 0; tb < this.mTubeFlowDirectionValue.Length; tb++)
			{
				mTubeFlowDirectionValue[tb] = 0;
				mTFDirectionFlag[tb] = false;
			}
			foreach (HXStream str in this.InletStreams)
			{
				// Seeds only the inlet tubes; AssignTFJTADirections then spreads directions
				// through the connected tubes.
				mTubeFlowDirectionValue[str.TubeNumber] = (int) (str.Direction);
			}
			if (
				!this.AssignTFJTADirections(totalTubes, mTubeFlowDirectionValue, this.mTFDirectionFlag, ref errMessage))
			{
				return false;
			}

			// Each tube has two ends: slot 2t for its screen-back end and 2t-1 for its
			// screen-front end. tubeJunction maps an end slot to a junction number, with -1
			// meaning none yet.
			int xx = 2 * totalTubes;
			//xx is the X dimension
			int[,] xJTA = new int[xx + 1, xx + 1];
			int[] tubeJunction = new int[xx + 1];
			bool[] nodalTubeFlag = new bool[xx + 1];
			for (int ii = 0; ii <= xx; ii++)
			{
				tubeJunction[ii] = -1;
				nodalTubeFlag[ii] = false;
				for (int jj = 0; jj <= xx; jj++)
				{
					xJTA[ii, jj] = 0;
				}
			}

			int count = 0;
			int dx = 0;
			int dy = 0;
			int x = 0;
			int y = 0;
			for (int ii = 1; ii <= totalTubes; ii++)
			{
				for (int jj = 1; jj <= totalTubes; jj++)
				{
					if(TubeConnections.IsConnected(ii, jj))
					{
						if (TubeConnections.IsConnected(ii, jj, TubeConnectionType.ScreenBack))
						{
							// The connection type picks the end slots; tube ii's direction value
							// decides which of the pair is marked -1 (dx) and which +1 (dy).
							x = ii * 2; 
							y = jj *2;
							if (mTubeFlowDirectionValue[ii] == 1) //assign direction
							{
								dx = ii;
								dy = jj;
							}
							else
							{
								dx = jj;
								dy = ii;
							}
						}
						else
						{
							x = ii*2-1;
							y = jj*2-1;
							if (mTubeFlowDirectionValue[ii] == 1) //assign direction
							{
								dx = jj;
								dy = ii;
							}
							else
							{
								dx = ii;
								dy = jj;
							}
						}
						// An end already on a junction pulls the other end onto it; otherwise a
						// new junction is numbered. Example: tubes 3 and 7 joined at the back,
						// both new, give slots 6 and 14 junction 1, and a later link from tube 9
						// to tube 3's back joins junction 1 too.
						if (tubeJunction[x] != -1)
						{
							tubeJunction[y] = tubeJunction[x];
						}
						else if (tubeJunction[y] != -1)
						{
							tubeJunction[x] = tubeJunction[y];
						}
						else
						{
							count++;
							tubeJunction[x] = count;
							tubeJunction[y] = count;
						}

						// xJTA has 2*TotalTubes+1 rows, enough for one junction per end slot; only
						// rows up to count and columns up to TotalTubes are copied out afterwards.
						xJTA[tubeJunction[x], dx] = -1;
						xJTA[tubeJunction[x], dy] = 1;
					}
				}
			}
			int nJunctions = count;
			// Written to the microchannel geometry so that TotalJunctions and the JTA setter agree
			// with the matrix built here.
			this.MicrochannelGeometryData.NJunctions = nJunctions;
			//arrange for matrix form of the connections
			this.mJTA = new int[nJunctions + 1, totalTubes + 1];
			for (int ii = 0; ii <= nJunctions; ii++)
			{
				for (int jj = 0; jj <= totalTubes; jj++)
				{
					this.mJTA[ii, jj] = xJTA[ii, jj];
				}
			}
			errMessage = "";
			return true;
		}

		private bool GetParallelMCJTA(ref string errMessage)
		{
			// Square scratch matrix: one row per intermediate header is needed, so it allows as
			// many headers as tubes.
			int[,] tmpJTA = new int[this.TotalTubes + 1, this.TotalTubes + 1]; //too big some rows r zero
			int nHeaders = 0;
			int nInHeaders = 0;
			int nOutHeaders = 0;
			int nIntHeaders = 0;
			this.InletStreams.Clear();
			this.OutletStreams.Clear();
			// At least an inlet and an outlet header are needed before anything else is checked.
			if (this.Headers.Count < 2)
			{
				errMessage = "Missing inlet/outlet or intermediate headers.";
				return false;
			}
			// Only inlet and outlet tubes get a direction here; other tubes stay 0 because
			// parallel flow is described by the headers.
			this.mTubeFlowDirectionValue = new int[this.TotalTubes + 1];
			foreach (HXHeader hdr in this.Headers)
			{
				switch (hdr.HeaderType)
				{
					case HXTubeEndHeaderType.Inlet:
						if (hdr.DownStreamTubes.Count > 0 && hdr.UpStreamTubes.Count <= 0)
						{
							double mTube = hdr.StreamState.MassFlowRate/hdr.DownStreamTubes.Count;
							HXTubeDirection dir = hdr.HeaderPosition == HXHeaderPosition.Foreground
								? HXTubeDirection.InScreen
								: HXTubeDirection.OutScreen;
							foreach (int tb in hdr.DownStreamTubes)
							{
								HXStream str = new HXStream(tb);
								str.TubeEndType = HXTubeEndHeaderType.Inlet;
								str.Direction = dir;
								str.StreamState = (HXStreamState)(hdr.StreamState.Clone());
								str.StreamState.MassFlowRate = mTube;
								this.mTubeFlowDirectionValue[tb] = (int)(dir);
								this.InletStreams.Add(str);
							}
							nInHeaders++;
						}
						else
						{
							errMessage = "Invalid inlet header. Header does not have downstream tubes or has upstream tubes.";
							return false;
						}
						break;
					case HXTubeEndHeaderType.Outlet:
						if (hdr.UpStreamTubes.Count > 0 && hdr.DownStreamTubes.Count <= 0)
						{
							HXTubeDirection dir = hdr.HeaderPosition == HXHeaderPosition.Foreground
								? HXTubeDirection.InScreen
								: HXTubeDirection.OutScreen;
							foreach (int tb in hdr.UpStreamTubes)
							{
								HXStream str = new HXStream(tb);
								str.TubeEndType = HXTubeEndHeaderType.Outlet;
								str.Direction = dir;
								str.StreamState = (HXStreamState)(hdr.StreamState.Clone());
								this.OutletStreams.Add(str);
								this.mTubeFlowDirectionValue[tb] = (int)(dir);
							}
							nOutHeaders++;
						}
						else
						{
							errMessage = "Invalid outlet header. Header does not have upstream tubes or has downstream tubes.";
							return false;
						}
						break;
					case HXTubeEndHeaderType.Intermediate:
						// An intermediate header becomes one junction row: downstream tubes are
						// marked 1 and upstream tubes -1, the same signs GetProcessedJTA sorts
						// into its two layers.
						if (hdr.DownStreamTubes.Count > 0 && hdr.UpStreamTubes.Count > 0)
						{
							nHeaders++;
							nIntHeaders++;
							foreach (int tb in hdr.DownStreamTubes)
							{
								tmpJTA[nIntHeaders, tb] = 1;
							}
							foreach (int tb in hdr.UpStreamTubes)
							{
								tmpJTA[nIntHeaders, tb] = -1;
							}
						}
						else
						{
							errMessage = "Invalid inlet header. Header does not have downstream tubes or has upstream tubes.";
							return false;
						}

						break;
					default:
						errMessage = "Invalid header type";
						return false;
				}
			}
			// The junction count is stored in the microchannel geometry, and for flat-tube coils
			// also in the flat-tube geometry that TotalJunctions reads for that type.
			this.MicrochannelGeometryData.NJunctions = nIntHeaders;
			if (this.HXType == HeatExchangerType.FlatTubeFin)
			{
				this.FlatTubeGeometryData.NJunctions = nIntHeaders;
			}
			this.mJTA = new int[nIntHeaders+1, this.TotalTubes +1];
			// With no intermediate headers mJTA is a single all-zero row and the call still
			// succeeds.
			if (nIntHeaders == 0)
			{
				return true; //valid but might be transient condition
			}

			//arrange for matrix form of the connections
			int totalTubes = this.TotalTubes;
			for (int ii = 0; ii <= nIntHeaders; ii++)
			{
				for (int jj = 0; jj <= totalTubes; jj++)
				{
					this.mJTA[ii, jj] = tmpJTA[ii, jj];
				}
			}
			errMessage = "";
			return true;
		}

		/// <summary>
		/// Get the direction of all tubes in the current heat exchanger data
		/// </summary>
		protected int[] GetTFTubeDirections()
		{
			// Returns a copy; the array exists only after a JTA builder has allocated it, and
			// before that Clone on null throws.
			return (int[])this.mTubeFlowDirectionValue.Clone();
		}

		/// <summary>
		/// Public form of GetTFTubeDirections with the same copy and the same precondition.
		/// </summary>
		public int[] GetTubeDirections()
		{
			return (int[])(this.mTubeFlowDirectionValue.Clone());
		}

		private bool GetTFJTA(ref string errMessage)
		{
			int tube = -1;
			// A tube that fails validation is accepted only when it is both an inlet and an outlet
			// tube, i.e. a one-tube circuit. The message is set now and cleared at the end on
			// success.
			if (!this.TubeConnections.ValidateConnections(out tube))
			{
				// there is a problem
				errMessage = string.Format("Tube-{0} is not connected to any other tube and is also not Inlet-Outlet tube. Check your connections.", tube);
				if (!this.InletStreams.Contains(tube) || !this.OutletStreams.Contains(tube))
				{
					return false;
				}
			}

			// Tube-fin and wire-tube coils get their streams from callers, so both lists must be
			// non-empty.
			if (this.InletStreams.Count == 0 || this.OutletStreams.Count == 0)
			{
				errMessage = "Missing inlet/outlet streams.";
				return false;
			}
			// use the inlet/outlet tubes to assign directions for the remainder
			HXTubeDirection globalDirection = HXTubeDirection.Unknown;
			this.mTubeFlowDirectionValue = new int[TotalTubes + 1];
			this.mTFDirectionFlag = new bool[TotalTubes + 1];

			for (int ii = 0; ii <= TotalTubes; ii++)
			{
				mTubeFlowDirectionValue[ii] = 0;
				mTFDirectionFlag[ii] = false;
			}

			if (
				!this.AssignTFJTADirections(this.TotalTubes, this.mTubeFlowDirectionValue, this.mTFDirectionFlag,
				                            ref errMessage))
			{
				return false;
			}
			// Any unplugged tube still at 0 was never reached from an inlet tube, so the direction
			// search could not place it.
			for (int ii = 1; ii <= TotalTubes; ii++)
			{
				if ((mTubeFlowDirectionValue[ii] == 0) && (!this.TubeConnections.IsPlugged(ii)))
				{
					errMessage =
						string.Format(
							"Unable to set direction for Tube-{0}. Check the circuits/passes involving this tube for inconsistencies or flow loops.",
							ii.ToString());
					return false;
				}
			}
			//reset the inlet and outlet tube directions
			// and check for validity
			foreach (HXStream str in this.InletStreams)
			{
				globalDirection = (HXTubeDirection) (this.mTubeFlowDirectionValue[str.TubeNumber]);
				// For a tube that is both inlet and outlet, the outlet stream's direction must
				// match the computed one. Each stream's Direction is then replaced by the computed
				// value.
				if (this.OutletStreams.Contains(str.TubeNumber))
				{
					if (this.OutletStreams[this.OutletStreams.IndexOf(str.TubeNumber)].Direction != globalDirection)
					{
						errMessage =
							string.Format(
								"Inconsistent tube direction for inlet-outlet Tube-{0}. Check the circuits/passes involving this tube for circuiting inconsistencies or flow loops.",
								str.TubeNumber.ToString());
						return false;
					}
				}
				str.Direction = globalDirection;
			}
			foreach (HXStream str in this.OutletStreams)
			{
				globalDirection = (HXTubeDirection) (this.mTubeFlowDirectionValue[str.TubeNumber]);
				if (this.InletStreams.Contains(str.TubeNumber))
				{
					if (this.InletStreams[this.InletStreams.IndexOf(str.TubeNumber)].Direction != globalDirection)
					{
						errMessage =
							string.Format(
								"Inconsistent tube direction for inlet-outlet Tube-{0}. Check the circuits/passes involving this tube for circuiting inconsistencies or flow loops.",
								str.TubeNumber.ToString());
						return false;
					}
				}
				str.Direction = globalDirection;
			}

			//jta generation
			int xx = 2*this.TotalTubes;
			int[,] xJTA = new int[xx + 1, xx + 1];
			int[] tubeJunction = new int[xx + 1];
			bool[] nodalTubeFlag = new bool[xx + 1];
			for (int ii = 0; ii <= xx; ii++)
			{
				tubeJunction[ii] = -1;
				nodalTubeFlag[ii] = false;
				for (int jj = 0; jj <= xx; jj++)
				{
					xJTA[ii, jj] = 0;
				}
			}

			int count = 0;
			int dx = 0;
			int dy = 0;
			int x = 0;
			int y = 0;
			for (int ii = 1; ii <= TotalTubes; ii++)
			{
				for (int jj = 1; jj <= TotalTubes; jj++)
				{
					if (this.TubeConnections.IsConnected(ii, jj))
					{
						if (this.TubeConnections.IsConnected(ii, jj, TubeConnectionType.ScreenBack))
						{
							x = ii *2;
							y = jj *2;
							if (mTubeFlowDirectionValue[ii] == 1) //assign direction
							{
								dx = ii;
								dy = jj;
							}
							else
							{
								dx = jj;
								dy = ii;
							}
						}
						else
						{
							x = (ii*2) - 1;
							y = (jj*2) - 1;
							if (mTubeFlowDirectionValue[ii] == 1) //assign direction
							{
								dx = jj;
								dy = ii;
							}
							else
							{
								dx = ii;
								dy = jj;
							}
						}
						if (tubeJunction[x] != -1)
						{
							tubeJunction[y] = tubeJunction[x];
						}
						else if (tubeJunction[y] != -1)
						{
							tubeJunction[x] = tubeJunction[y];
						}
						else
						{
							count++;
							tubeJunction[x] = count;
							tubeJunction[y] = count;
						}

						xJTA[tubeJunction[x], dx] = -1;
						xJTA[tubeJunction[x], dy] = 1;
					}
				}
			}
			int nJunctions = count;

			//arrange for matrix form of the connections
			if (this.HXType == HeatExchangerType.TubeFin)
			{
				// The junction count is stored only in the geometry of the current type, where
				// TotalJunctions reads it.
				this.TubeFinGeometryData.NJunctions = nJunctions;
			}
			if (this.HXType == HeatExchangerType.WireFinTube)
			{
				this.WireTubeGeometryData.NJunctions = nJunctions;
			}

			this.mJTA = new int[nJunctions + 1, TotalTubes + 1];
			for (int ii = 0; ii <= nJunctions; ii++)
			{
				for (int jj = 0; jj <= TotalTubes; jj++)
				{
					this.mJTA[ii, jj] = xJTA[ii, jj];
				}
			}
			errMessage = "";
			return true;
		}

		private bool AssignTFJTADirections(int totalTubes, int[] tubeDirections,
			bool[] tubeDirectionFlag, ref string errorMessage)
		{
			int currentTube = 0;
			int nIn = 0;
			int nOut = 0;
			bool flowIn = false;
			HXTubeDirection currentDirection = HXTubeDirection.Unknown;
			// Starts a direction search from each inlet tube, using the connected side to fix the
			// tube's own direction.
			foreach (HXStream str in this.InletStreams)
			{
				// flowIn is true when the inlet tube is also an outlet tube; such a tube may have
				// no connections and is not searched further.
				flowIn = this.OutletStreams.Contains(str.TubeNumber);
				currentTube = (int)str.TubeNumber;
				nIn = this.TubeConnections.GetConnectedCount(currentTube, TubeConnectionType.ScreenBack);
				nOut = this.TubeConnections.GetConnectedCount(currentTube, TubeConnectionType.ScreenFront);
				
				// Nothing connected and not a one-tube circuit means the inlet tube leads nowhere.
				if ((nIn + nOut == 0) && (!flowIn))
				{
					errorMessage = "No tube connected to inlet Tube-" + currentTube.ToString();
					return false;
				}

				if (nIn != 0 && nOut != 0)
				{
					errorMessage = "All tubes connected to an inlet tube must be connected on the same side";
					return false;
				}
				currentDirection = HXTubeDirection.Unknown;
				TubeConnectionType currentCircuitType = TubeConnectionType.NotConnected;
				// Only the front connected gives OutScreen and the search follows ScreenFront
				// links; only the back connected gives InScreen and follows ScreenBack. An
				// unconnected tube keeps its stream's direction.
				if (nIn == 0 && nOut == 0)
				{
					currentDirection = str.Direction;
					currentCircuitType = TubeConnectionType.NotConnected;
				}
				else if (nIn == 0)
				{
					currentDirection = HXTubeDirection.OutScreen;
					currentCircuitType = TubeConnectionType.ScreenFront;
				}
				else if (nOut == 0)
				{
					currentDirection = HXTubeDirection.InScreen;
					currentCircuitType = TubeConnectionType.ScreenBack;
				}
				tubeDirections[currentTube] = (int)(currentDirection);
				tubeDirectionFlag[currentTube] = true;

				ArrayList connectedTubes = new ArrayList();
				
					// The connection type chosen above decides which end's neighbours are fetched.
					connectedTubes = this.TubeConnections.GetConnectedTubes(currentTube, currentCircuitType);
					
					if (connectedTubes.Count == 0 && !this.TubeConnections.IsPlugged(currentTube) && !flowIn)
					{
						errorMessage = "Inconsistent tube connection matrix.";
						return false;
					}
			
				// The recursive walk runs only for tubes that are not one-tube circuits.
				if (!flowIn && !SetTFConnectedTubeDirection(currentTube, connectedTubes, currentDirection, tubeDirections, ref errorMessage))
				{
					return false;
				}
			}
			return true;
		}
		/// <summary>
		/// Gets the value of named field for this HxData
		/// </summary>
		/// <param name="field">Available field definitions are given in the HXDataField enumeration</param>
		public  double GetNamedField(HXDataFields field, HXData hxData)
		{
			// Reads from the hxData argument rather than from this instance, and returns integer
			// counts as double. Tube-fin fields read the tube-fin geometry whatever the coil type;
			// unlisted fields throw.
			switch (field)
			{
				case HXDataFields.TubeBanks:
					return hxData.NColumns;
					
				case HXDataFields.TubesPerBank:
					return hxData.NRows;
					
				case HXDataFields.TotalTubes:
					return hxData.TotalTubes;
					
				case HXDataFields.FinsPerInch:
					return hxData.FinData.FPI;
				case HXDataFields.FinThickness:
					return hxData.FinData.FinThickness;
				case HXDataFields.TFTubeHorizontalSpacing:
					return hxData.TubeFinGeometryData.TubeHorizontalSpacing;
					
				case HXDataFields.TFTubeID:
					return hxData.TubeFinGeometryData.TubeID;
					
				case HXDataFields.TFTubeLength:
					return hxData.TubeFinGeometryData.TubeLength;
					
				case HXDataFields.TFTubeOD:
					return hxData.TubeFinGeometryData.TubeOD;
					
				case HXDataFields.TFTubeThickness:
					return hxData.TubeFinGeometryData.TubeThickness;
					
				case HXDataFields.TFTubeVerticalSpacing:
					return hxData.TubeFinGeometryData.TubeVerticalSpacing;
					
				case HXDataFields.MCTubeHeight:
					return hxData.MicrochannelGeometryData.TubeHeight;
					
				case HXDataFields.MCTubeLength:
					return hxData.MicrochannelGeometryData.TubeLength;
					
				case HXDataFields.MCTubeVerticalSpacing:
					return hxData.MicrochannelGeometryData.TubeVerticalSpacing;
					
				case HXDataFields.MCTubeWidth:
					return hxData.MicrochannelGeometryData.TubeWidth;
					
				case HXDataFields.MCBankHorizontalSpacing:
					return hxData.MicrochannelGeometryData.BankHorizontalSpacing;					
				
				default:
					throw new ApplicationException("This field is not supported in HXData");
			}
		}

		private bool SetTFConnectedTubeDirection( int currentTube, 
			ArrayList connectedTubes, HXTubeDirection currentDirection, int[] tubeDirections, ref string errorMessage)
		{
			// An empty list ends a branch of the depth-first walk.
			if (connectedTubes.Count == 0)
				return true;
			int connectedTube = 0;
			HXTubeDirection newDirection = HXTubeDirection.Unknown;
			// Each step through a connection reverses direction; a current direction other than
			// InScreen, including Unknown, gives InScreen.
			if (currentDirection == HXTubeDirection.InScreen)
			{
				newDirection = HXTubeDirection.OutScreen;
			}
			else 
			{
				newDirection = HXTubeDirection.InScreen;
			}
			
			for (int idir = 0; idir < connectedTubes.Count; idir++)
			{
				connectedTube = (int)connectedTubes[idir];
				// A tube already assigned is not walked again, which stops the search on loops; a
				// conflicting value means the circuit cannot have consistent flow directions.
				if (tubeDirections[connectedTube] != 0)
				{
					if (tubeDirections[connectedTube] != (int)newDirection)
					{
						errorMessage = "Error generating tube directions.\nInconsistent directions for Tube-" + connectedTube.ToString();
						return false;
					}
				}
				else
				{
					tubeDirections[connectedTube] = (int)newDirection;
					ArrayList othConnTubes = null;
				
						// Continues from the tube's other end: an InScreen tube's next links are
						// its ScreenBack ones and an OutScreen tube's are its ScreenFront ones.
						// Example: inlet tube 1 is InScreen, tube 2 linked at the back becomes
						// OutScreen, and its front neighbours become InScreen.
						if (newDirection == HXTubeDirection.InScreen)
						{
							othConnTubes = this.TubeConnections.GetConnectedTubes(connectedTube, TubeConnectionType.ScreenBack);
						}
						else
						{
							othConnTubes = this.TubeConnections.GetConnectedTubes(connectedTube, TubeConnectionType.ScreenFront);
						}

					if (othConnTubes.Count != 0)
					{
						if (!SetTFConnectedTubeDirection(connectedTube, othConnTubes, newDirection, tubeDirections, ref errorMessage)) return false;
					}
				}
			}
			return true;
		}	
		#region ICloneable Members
			
		/// <summary>
		/// Clone this instance of the HXData. 
		/// </summary>
		public  object Clone()
		{

			// The constructor sets the type through Initialize; the component objects it creates
			// are then replaced one by one with copies of this instance's components.
			HXData hxdata = new HXData(this.mHXType);

			// Replacing ApplicationData and the tube connections after construction means the
			// copies carry whatever type the source objects hold.
			hxdata.mApplicationData = (ApplicationInformation) this.mApplicationData.Clone();
			hxdata.mTFGeometryData = (HXTubeFinGeometryData) this.mTFGeometryData.Clone();
			hxdata.mMCGeometryData = (HXMicrochannelGeometryData) this.mMCGeometryData.Clone();
			hxdata.mWireTubeGeometryData = (HXWireTubeGeometryData) this.mWireTubeGeometryData.Clone();
			// The wire-tube geometry is cloned and then has dimensions copied in again; the
			// flat-tube geometry is not cloned and only receives copied dimensions into the fresh
			// object.
			hxdata.mWireTubeGeometryData.CopyDimensionsIn(this.mWireTubeGeometryData);
			hxdata.mFTGeometryData.CopyDimensionsIn(this.mFTGeometryData);
			hxdata.mAirSideData = (HXAirSideData) this.mAirSideData.Clone();
			hxdata.mHCDPData = (HXHTCDPData) this.mHCDPData.Clone();
			hxdata.mBendDPData = (HXHTCDPData) this.mBendDPData.Clone();
			hxdata.mDPData = (HXHTCDPData) this.mDPData.Clone();
			hxdata.mFinData = (HXFinData) this.mFinData.Clone();
			hxdata.mFlowData = (HXFlowData) this.mFlowData.Clone();
			hxdata.mHeaders = (HXHeaders) this.mHeaders.Clone();
			hxdata.mHTCData = (HXHTCDPData) this.mHTCData.Clone();
			hxdata.mInletStreams = (HXStreams) this.mInletStreams.Clone();
			hxdata.mHDRCExitDPData = (HXHTCDPData) this.mHDRCExitDPData.Clone();
			hxdata.mHDREDPData = (HXHTCDPData) this.mHDREDPData.Clone();
			hxdata.mHDREEntryDPData = (HXHTCDPData) this.mHDREEntryDPData.Clone();
			hxdata.DehumidificationData =
				(HXDehumidificationData) this.mDehumidificationData.Clone();
			hxdata.mTubeConnectionJTA = (HXTubeConnections) this.mTubeConnectionJTA.Clone();
			if (this.mJTA != null)
				hxdata.mJTA = (int[,])this.mJTA.Clone();
			if (this.mTFDirectionFlag != null)
				hxdata.mTFDirectionFlag = (bool[]) this.mTFDirectionFlag.Clone();
			if (this.mTubeFlowDirectionValue != null)
				hxdata.mTubeFlowDirectionValue = (int[])this.mTubeFlowDirectionValue.Clone();
			hxdata.mLibraryPaths =(HXLibraryPaths)this.mLibraryPaths.Clone();
			hxdata.mMaterialData = (HXMaterialData)this.mMaterialData.Clone();
			hxdata.mOutletStreams = (HXStreams)this.mOutletStreams.Clone();
			hxdata.mSolverParameters = (HXSolverParameters) this.mSolverParameters.Clone();
			hxdata.mVFData = (HXHTCDPData) this.mVFData.Clone();
			// user parameters
			hxdata.mUserParameters = new Dictionary<string, DimensionedValue>();
			if (this.mUserParameters != null)
				foreach (DimensionedValue param in this.mUserParameters.Values)
					hxdata.UserParameters.Add(param.Name, param.Clone() as DimensionedValue);
			 
			// Null entries, including the one at index 0, are kept in place so TotalTubes returns
			// the same count for the copy.
			hxdata.TubesInfo.Clear();
			for (int ii = 0; ii < this.TubesInfo.Count; ii++)
			{
				if (this.TubesInfo[ii] != null)
				{
					hxdata.TubesInfo.Add((TubeInfo)(this.TubesInfo[ii].Clone()));
				}
				else
				{
					hxdata.TubesInfo.Add(null);
				}
			}

			return hxdata;
		}
		#endregion
	}
}
