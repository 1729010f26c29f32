/*
 * Holds the geometry and connection data for heat exchanger models: tube-fin coils (with flat-tube
 * and wire-tube variants), microchannel coils, and the headers that join tubes. HXDimensions reads
 * the shared counts and lengths out of an HXData according to its HXType, so callers get one view
 * whatever the coil type; its properties stay zero until Initialize has run with a supported type.
 * The geometry classes are mostly settable property bags with default values. Static helpers
 * derive tube counts, tube numbers, tube width and port flow quantities (area, perimeter,
 * hydraulic diameter) from the configuration or port type. CopyDimensionsIn copies a fixed subset
 * of dimension fields from another instance. Clone on the geometry classes is a memberwise
 * (shallow) copy, while HXHeader.Clone builds a new header with its own tube lists and a cloned
 * stream state.
 */
using System;
using System.Collections;
using System.IO;
using MELTEREN.HX;
using MELTEREN.Geometry;


namespace MELTEREN.IXSATOR
{
	/// <summary>
	/// Summary description for HXDimensions.
	/// </summary>
	public class HXDimensions
	{
		/// <summary>
		/// Assigned by Initialize only when the argument is non-null; Reset does not clear it, so a
		/// later call with null leaves it pointing at the previous source.
		/// </summary>
		HXData mHXData;

		/// <summary>
		/// Cached copies of the source values; all are zero until Initialize succeeds for a
		/// supported heat exchanger type.
		/// </summary>
		int mTotalTubes;
		int mNSegments;
		int mNRows;
		int mNColumns;
		double mTubeLength;
		double mTubeVerticalSpacing;

		public HXDimensions()
		{
		}

		/// <summary>
		/// Zeros every cached count and length but leaves mHXData alone, so that values from an
		/// earlier Initialize never survive a null or unsupported input.
		/// </summary>
		void Reset()
		{
			mTotalTubes = 0;
			mNSegments = 0;
			mNRows = 0;
			mNColumns = 0;
			mTubeLength = 0.0;
			mTubeVerticalSpacing = 0.0;
		}

		/// <summary>
		/// Calls Reset first, so a null argument or an unhandled HXType leaves every property at
		/// zero.
		/// </summary>
		public void Initialize(HXData hxData)
		{
			Reset();

			if(hxData == null)
				return;

			mHXData = hxData;

			switch(hxData.HXType)
			{
				case HeatExchangerType.TubeFin:
					mNRows = mHXData.TubeFinGeometryData.NRows;
					mNColumns = mHXData.TubeFinGeometryData.NColumns;
					// This is a plain rows-times-columns product, except for an alternating-rows
					// layout, which takes its count from GetTotalTubes.
					TubeConfiguration tubeConfiguration = (TubeConfiguration)mHXData.TubeFinGeometryData.Configuration;
					// With 3 rows and 4 columns, the alternating layout gives 3*4 - 2 = 10 tubes,
					// while every other layout gives 12.
					mTotalTubes = (tubeConfiguration == TubeConfiguration.StaggeredConvergentAlternatingRows) ? HXTubeFinGeometryData.GetTotalTubes(mNRows, mNColumns, tubeConfiguration) : mNRows*mNColumns;
					mNSegments = mHXData.TubeFinGeometryData.NSegments;
					mTubeLength = mHXData.TubeFinGeometryData.TubeLength;
					mTubeVerticalSpacing = mHXData.TubeFinGeometryData.TubeVerticalSpacing;
					break;
				case HeatExchangerType.MicroChannel:
					// Microchannel data has no rows or columns of its own: tubes per bank are
					// reported as rows and banks as columns, so TotalTubes is tubes per bank times
					// banks.
					mNRows = mHXData.MicrochannelGeometryData.NTubesPerBank;
					mNColumns = mHXData.MicrochannelGeometryData.NBanks;
					mTotalTubes = mNRows*mNColumns;
					mNSegments = mHXData.MicrochannelGeometryData.NSegments;
					mTubeLength = mHXData.MicrochannelGeometryData.TubeLength;
					mTubeVerticalSpacing = mHXData.MicrochannelGeometryData.TubeVerticalSpacing;
					break;
				// The fields are already zero from the first Reset; mHXData still refers to the
				// new source even though nothing was read from it.
				default:
					Reset();
					break;
			}
		}

		#region Properties
		/// <summary>
		/// Read-only views of the values captured by the last Initialize; they do not follow later
		/// changes to the HXData.
		/// </summary>
		public int TotalTubes
		{
			get
			{
				return mTotalTubes;
			}
		}

		public int NRows
		{
			get
			{
				return mNRows;
			}
		}

		public int NColumns
		{
			get
			{
				return mNColumns;
			}
		}

		public int NSegments
		{
			get
			{
				return mNSegments;
			}
		}

		public double TubeVerticalSpacing
		{
			get
			{
				return mTubeVerticalSpacing;
			}
		}

		public double TubeLength
		{
			get
			{
				return mTubeLength;
			}
		}


		#endregion
	}

	/// <summary>
	/// Summary description for HXGeometryData.
	/// </summary>
	[Serializable]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
	public class HXTubeFinGeometryData : System.ICloneable
	{
		//number of rows per circuit
		int mNRows = 2;

		//number of columns per circuit
		int mNColumns = 4;

		//# of axial segments
		int mNSegments = 10;

		//tube length
		double mTubeLength = 1.0;

		//tube vertical spacing
		double mTubeVerticalSpacing = 0.0254;

		//tube horizontal spacing
		double mTubeHorizontalSpacing = 0.0254;

		//tube inner diameter
		double mTubeInnerDiameter = 0.008;

		//tube outer diamter
		double mTubeOuterDiameter = 0.010;

		//tube wall thickness
		double mTubeThickness = 0.001;

		//number of junctions (>=0)
		int mNJunctions;

		//configuration
		int mConfiguration;

		/// <summary>
		/// Stored as a plain int and copied by CopyDimensionsIn; nothing in this class interprets
		/// its value.
		/// </summary>
		int mTubeType;
		double mTubeInnerWidth = 0.05;
		double mTubeInnerHeight = 0.005;


		/// <summary>
		/// Starts empty and is neither copied by CopyDimensionsIn nor duplicated by Clone, because
		/// MemberwiseClone copies only the list reference, so a clone shares this list.
		/// </summary>
		public System.Collections.Generic.List<MELTEREN.Utils.Pair<int>> CutTubes = new System.Collections.Generic.List<MELTEREN.Utils.Pair<int>>();
		/// <summary>
		/// These two start at zero and are separate from mxGridsperSeg and myGridsperSeg below,
		/// which start at 20; each pair has its own property.
		/// </summary>
		protected int mXGridPerSegment;
		protected int mYGridPerSegment;
		/// <summary>
		/// The per-tube arrays start null and are only stored and returned; nothing here fills them
		/// or checks their length against the tube count.
		/// </summary>
		protected double[] mTubeIDs;

		protected double[] mTubeODs;

		protected double[] mTubeThicknesses;

		/// <summary>
		/// Per-tube inner diameters, kept apart from the scalar mTubeInnerDiameter; setting one
		/// does not update the other.
		/// </summary>
		double[] mTubeInnerDiameterGeneric;
		//tube outer diameter
		double[] mTubeOuterDiameterGeneric;

		double[] mAFRGeneric;
		double[] mACGeneric;
		/// <summary>
		/// Only stored and returned; no code in this class reads it to choose between the scalar
		/// and per-tube dimensions.
		/// </summary>
		bool mHasVariableTubeDimensions;

		/// <summary>
		/// Tube positions and fin dimensions as point arrays, null until assigned.
		/// </summary>
		protected MELTEREN.Geometry.PointD[] mTubeLocations;
		protected Geometry.PointD[] mFinDimensions;

		double[] mxTubeGeneric;
		double[] myTubeGeneric;

		//minimum calculations per fin in the fin segment direction
		int mxGridsperSeg = 20;

		//minimum calculations per hydraulic circuit within a fin in direction
		// parallel to airflow
		int myGridsperSeg = 20;
		
		double mMicroFinHeight = 0.00023;

		/// <summary>
		/// Angles are kept in radians: 15 degrees becomes about 0.2618.
		/// </summary>
		double mSpiralAngle = 15.0*Math.PI/180.0;
		/// <summary>
		/// 30 degrees, about 0.5236 radians.
		/// </summary>
		double mApexAngle = 30.0/180.0*Math.PI;
		int mMicroFinCount = 60;
		double mMicroFinTipWidth = 0.100e-3;
		double mMicroFinPitch = 5.7e-3;
		protected TubeSurfaceType mTubeSurfaceType;		
		/// <summary>
		/// A fraction of TubeVerticalSpacing: 0.25 with the default spacing 0.0254 gives an offset
		/// of 0.00635.
		/// </summary>
		double mStaggerOffsetFraction = 0.25;
		
		public bool HasVariableTubeDimensions
		{
			get{return mHasVariableTubeDimensions;}
			set{mHasVariableTubeDimensions = value;}
		}
		/// <summary>
		/// Array properties hand back and store the same array reference, so changes made through a
		/// returned array change this object.
		/// </summary>
		public double[] TubeIDGeneric
		{
			get
			{
				return mTubeInnerDiameterGeneric;
			}
			set
			{
				mTubeInnerDiameterGeneric = value;
			}
		}

		public double[] TubeODGeneric
		{
			get
			{
				return mTubeOuterDiameterGeneric;
			}
			set
			{
				mTubeOuterDiameterGeneric = value;
			}
		}
		public double[] AFRGeneric
		{
			get
			{
				return mAFRGeneric;
			}
			set
			{
				mAFRGeneric = value;
			}
		}
		public double[] ACGeneric
		{
			get
			{
				return mACGeneric;
			}
			set
			{
				mACGeneric = value;
			}
		}
		public double[] TubeODs
		{
			get
			{
				return mTubeODs;
			}
			set
			{
				mTubeODs = value;
			}
		}

		public MELTEREN.Geometry.PointD[] TubeLocations
		{
			get
			{
				return mTubeLocations;
			}
			set
			{
				mTubeLocations = value;
			}
		}

		public PointD[] FinDimensions
		{
			get
			{
				return mFinDimensions;
			}
			set
			{
				mFinDimensions = value;
			}
		}

		public double[] xTubeGeneric
		{
			get{return mxTubeGeneric;}
			set{mxTubeGeneric = value;}
		}
		public double[] yTubeGeneric
		{
			get{return myTubeGeneric;}
			set{myTubeGeneric = value;}
		}

		/// <summary>
		/// Distinct from XGridPerSegment and YGridPerSegment: the lowercase-x pair uses the fields
		/// that default to 20.
		/// </summary>
		public int xGridsperSeg
		{
			get{return mxGridsperSeg;}
			set{mxGridsperSeg = value;}
		}
		public int yGridsperSeg
		{
			get{return myGridsperSeg;}
			set{myGridsperSeg = value;}
		}
		public int XGridPerSegment
		{
			get{return mXGridPerSegment;}
			set{mXGridPerSegment = value;}
		}

		public int YGridPerSegment
		{
			get{return mYGridPerSegment;}
			set{mYGridPerSegment = value;}
		}
		public double[] TubeIDs
		{
			get{return mTubeIDs;}
			set{mTubeIDs = value;}
		}
		public double[] TubeThicknesses
		{
			get
			{
				return mTubeThicknesses;
			}
			set
			{
				mTubeThicknesses = value;
			}
		}

		/// <summary>
		/// Copied as an int by CopyDimensionsIn; no conversion or range check is made here.
		/// </summary>
		public int TubeType
		{
			get{return mTubeType;}
			set{mTubeType = value;}
		}

		public TubeSurfaceType TubeSurfaceType
		{
			get
			{
				return mTubeSurfaceType;
			}
			set
			{
				mTubeSurfaceType = value;
			}
		}

		/// <summary>
		/// The microfin values are only stored; CopyDimensionsIn copies all six along with
		/// TubeSurfaceType.
		/// </summary>
		public double MicrofinHeight
		{
			get
			{
				return mMicroFinHeight;
			}
			set
			{
				mMicroFinHeight = value;
			}
		}
		public double MicrofinSpiralAngle
		{
			get
			{
				return mSpiralAngle;
			}
			set
			{
				mSpiralAngle = value;
			}
		}
		public double MicrofinApexAngle
		{
			get
			{
				return mApexAngle;
			}
			set
			{
				mApexAngle = value;
			}
		}
		public int MicrofinCount
		{
			get
			{
				return mMicroFinCount;
			}
			set
			{
				mMicroFinCount = value;
			}
		}
		public double MicrofinTipWidth
		{
			get
			{
				return mMicroFinTipWidth;
			}
			set
			{
				mMicroFinTipWidth = value;
			}
		}
		public double MicrofinPitch
		{
			get
			{
				return mMicroFinPitch;
			}
			set
			{
				mMicroFinPitch = value;
			}
		}

		public double TubeInnerWidth
		{
			get{return mTubeInnerWidth;}
			set{mTubeInnerWidth = value;}
		}
		public double TubeInnerHeight
		{
			get{return mTubeInnerHeight;}
			set{mTubeInnerHeight = value;}
		}
		public int NJunctions
		{
			get{return mNJunctions;}
			set{mNJunctions = value;}
		}
		/// <summary>
		/// Held as an int; GetTubeNumber and HXDimensions cast it to TubeConfiguration to choose
		/// the tube counting rule.
		/// </summary>
		public int Configuration
		{
			get{return mConfiguration;}
			set{mConfiguration = value;}
		}
		public int NRows
		{
			get{return mNRows;}
			set{mNRows = value;}
		}
		public int NColumns
		{
			get{return mNColumns;}
			set{mNColumns = value;}
		}
		public int NSegments
		{
			get{return mNSegments;}
			set{mNSegments = value;}
		}

		public double TubeLength
		{
			get{return mTubeLength;}
			set{mTubeLength = value;}
		}

		/// <summary>
		/// TubeID, TubeOD and TubeThickness are independent fields: setting one does not recompute
		/// the others.
		/// </summary>
		public double TubeID
		{
			get{return mTubeInnerDiameter;}
			set{mTubeInnerDiameter = value;}
		}

		public double TubeOD
		{
			get{return mTubeOuterDiameter;}
			set{mTubeOuterDiameter = value;}
		}
		public double TubeVerticalSpacing
		{
			get{return mTubeVerticalSpacing;}
			set{mTubeVerticalSpacing = value;}
		}

		//if the tube configuration is not staggered this property does not have any meaning
		public double TubeHorizontalSpacing
		{
			get{return mTubeHorizontalSpacing;}
			set{mTubeHorizontalSpacing = value;}
		}

		// For staggered configurations, this property defines how much a row is offset. It is fraction
		// of the TubeVerticalSpacing, where fraction is equal to this property.
		public double StaggerOffsetFraction
		{
			get{return mStaggerOffsetFraction;}
			set{mStaggerOffsetFraction = value;}
		}


		public double TubeThickness
		{
			get{return mTubeThickness;}
			set{mTubeThickness = value;}
		}

		/// <summary>
		/// Writes only the four counts between BEGIN and END lines; NRows is labelled tubes per
		/// bank and NColumns tube banks, and a null writer writes nothing.
		/// </summary>
		public void WriteData(TextWriter writer)
		{
			if(writer == null)
				return;

			writer.WriteLine( "BEGIN - Tube-Fin Geometry Data" );

			writer.WriteLine( "\tTubes per Bank : {0}", NRows );
			writer.WriteLine( "\tTube Banks : {0}", NColumns );
			writer.WriteLine( "\tNumber of Segments : {0}", NSegments );
			writer.WriteLine( "\tNumber of Junctions : {0}", NJunctions );

			writer.WriteLine( "END - Tube-Fin Geometry Data" );
		}

		//Given number of rows and number of columns and a tube configuration, gets the number of tubes
		//in the heat exchanger.
		public static int GetTotalTubes(int nRows, int nColumns, TubeConfiguration configuration)
		{
			switch(configuration)
			{
				case TubeConfiguration.Inline:
				case TubeConfiguration.StaggeredConvergent:
				case TubeConfiguration.StaggeredDivergent:
					return nRows*nColumns;
				case TubeConfiguration.StaggeredConvergentAlternatingRows:
				{
					// Both branches subtract the whole part of nColumns/2: 3 rows and 4 columns
					// give 12 - 2 = 10, and 3 rows and 5 columns give 15 - 2 = 13.
					if((nColumns%2.0)==0.0)
						return nRows*nColumns-(int)(nColumns/2.0);
					else
						return nRows*nColumns-(int)((nColumns-1)/2.0);
				}
				case TubeConfiguration.StaggeredRowConvergent:
				case TubeConfiguration.StaggeredRowDivergent:
				default:
					throw new System.ApplicationException("This type of configuration is not supported for tube-fin coils. Configuration = "+configuration.ToString());
			}
		}
	
		/// <summary>
		/// Numbers tubes column by column, so row is the position within a column and column 1
		/// starts at row; with NRows = 4, row 2 in column 3 gives 4*2 + 2 = 10. With one column or
		/// fewer the column argument is ignored. Arguments are not range-checked, and the
		/// alternating layout throws InvalidOperationException.
		/// </summary>
		public int GetTubeNumber(int row, int column)
		{
			switch((TubeConfiguration)Configuration)
			{
				case TubeConfiguration.Inline:
				case TubeConfiguration.StaggeredConvergent:
				case TubeConfiguration.StaggeredDivergent:
						if(NColumns <= 1)
							return row;
						else
							return NRows*(column - 1) + row;
						
				default:
					throw new InvalidOperationException("GetTubeNumber not supported for this tube configuration.");
			}
		}



		//Copies all dimensions into this instance of dimensioning data or circuit data
		//to bring it up to date with the master copy stored in the GUI.
		public virtual void CopyDimensionsIn(HXTubeFinGeometryData data)
		{
			Configuration = data.Configuration;
			TubeHorizontalSpacing = data.TubeHorizontalSpacing;
			TubeID = data.TubeID;
			TubeInnerHeight = data.TubeInnerHeight;
			TubeInnerWidth = data.TubeInnerWidth;
			TubeLength = data.TubeLength;
			TubeOD = data.TubeOD;
			TubeThickness = data.TubeThickness;
			TubeType = data.TubeType;
			TubeVerticalSpacing = data.TubeVerticalSpacing;
			MicrofinApexAngle = data.MicrofinApexAngle;
			MicrofinCount = data.MicrofinCount;
			MicrofinHeight = data.MicrofinHeight;
			MicrofinPitch = data.MicrofinPitch;
			MicrofinSpiralAngle = data.MicrofinSpiralAngle;
			MicrofinTipWidth = data.MicrofinTipWidth;
			this.TubeSurfaceType = data.TubeSurfaceType;
		}

		/// <summary>
		/// A shallow copy: value fields are duplicated, while CutTubes and every array are shared
		/// with the original.
		/// </summary>
		public object Clone()
		{
			return this.MemberwiseClone();
		}
	}

	/// <summary>
	/// Summary description for HXFlatTubeGeometryData.
	/// </summary>
	[Serializable]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
	public class HXFlatTubeGeometryData : HXTubeFinGeometryData
	{
		/// <summary>
		/// Defaults to 1 and is copied by the derived CopyDimensionsIn overload.
		/// </summary>
		int mFlowType = 1;
			
		public HXFlatTubeGeometryData()
		{
		}
			
		public int FlowType
		{
			get{return mFlowType;}
			set{mFlowType = value;}
		}

		/// <summary>
		/// An overload rather than an override: a call made through an HXTubeFinGeometryData
		/// reference runs only the base copy, so FlowType is copied only when both the instance and
		/// the argument are typed as HXFlatTubeGeometryData.
		/// </summary>
		public void CopyDimensionsIn(HXFlatTubeGeometryData data)
		{
			base.CopyDimensionsIn(data);
			FlowType = data.FlowType;
		}

	}

	/// <summary>
	/// Summary description for HXWireTubeGeometryData.
	/// </summary>
	[Serializable]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
	public class HXWireTubeGeometryData : HXTubeFinGeometryData
	{
		/// <summary>
		/// Starts at zero and is only stored; its meaning is not interpreted here.
		/// </summary>
		int mWTAirFlowConfig;

		public HXWireTubeGeometryData()
		{
		}

		public int WireTubeAirFlowConfig
		{
			get{return mWTAirFlowConfig;}
			set{mWTAirFlowConfig = value;}
		}

		/// <summary>
		/// Also an overload, so WireTubeAirFlowConfig is copied only when the call is made through
		/// HXWireTubeGeometryData types.
		/// </summary>
		public void CopyDimensionsIn(HXWireTubeGeometryData data)
		{
			base.CopyDimensionsIn(data);
			WireTubeAirFlowConfig = data.WireTubeAirFlowConfig;
		}

	}

	/// <summary>
	/// Summary description for HXMicrochannelGeometryData.
	/// </summary>
	[Serializable]
		[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
	public class HXMicrochannelGeometryData : System.ICloneable
	{

		//number of tubes per circuit
		int mNTubesPerBank;

		//number of manifolds/bank or group of tubes
		int mNBanks;

		//number of segments per tube; TUBE CENTERED
		int mNSegments;
		
		//number of ports per tube
		int mPortsPerTube;

		//port type for each port in the tube; 
		//enum HXMicrochannelPortType
		int mPortType;

		//number of junctions (>=0)
		int mNJunctions;

		/// <summary>
		/// All microchannel dimensions start at zero; nothing in this class checks them for
		/// positive values.
		/// </summary>
		double mBankHorizontalSpacing;

		double mTubeVerticalSpacing;

		double mTubeWallThickness;
	
		double mPortSpacing;

		double mTubeLength;
		double mTubeHeight;
		double mTubeWidth;

		double mPortWidth;
		double mPortHeight;
		double mPortDiameter;

		//only needed for non-rectangular ports -- calculated based on above stuff
		double mPortHydraulicDiameter;
		/// <summary>
		/// Stored by callers; the static port helpers below compute area and hydraulic diameter
		/// from their arguments rather than from these fields.
		/// </summary>
		double mPortCrossSectionArea;
		HXMCTubeConfiguration mTubeConfiguration;
		int mFlowType;
		/// <summary>
		/// Not copied by CopyDimensionsIn.
		/// </summary>
		double mUnfinnedTubeExtension;


		double mHeaderInnerDiameter;

		public HXMicrochannelGeometryData()
		{
		}

		public HXMCTubeConfiguration TubeConfiguration
		{
			get
			{
				return mTubeConfiguration;
			}
			set
			{
				mTubeConfiguration = value;
			}
		}

		public double PortHydraulicDiameter
		{
			get
			{
				return mPortHydraulicDiameter;
			}
			set
			{
				mPortHydraulicDiameter = value;
			}
		}

		public double PortCrossSectionArea
		{
			get
			{
				return mPortCrossSectionArea;
			}
			set
			{
				mPortCrossSectionArea = value;
			}
		}
		public int FlowType
		{
			get
			{
				return mFlowType;
			}
			set
			{
				mFlowType = value;
			}
		}

		public double UnfinnedTubeExtension
		{
			get
			{
				return mUnfinnedTubeExtension;
			}
			set
			{
				mUnfinnedTubeExtension = value;
			}
		}

		/// <summary>
		/// Places nPorts ports side by side with an inner web between each neighbouring pair and an
		/// outer web on both edges: 10 ports of width 0.8, inner web 0.2 and outer web 0.3 give
		/// 9*0.2 + 10*0.8 + 2*0.3 = 10.4.
		/// </summary>
		public static double CalculateTubeWidth(int nPorts, double portWidth, double innerWeb, double outerWeb)
		{
			double tubeWidth = 0.0;


			tubeWidth = (nPorts-1)*innerWeb+nPorts*portWidth+2.0*outerWeb;
			return tubeWidth;
		}
		public double HeaderInnerDiameter
		{
			get{return mHeaderInnerDiameter;}
			set{mHeaderInnerDiameter = value;}
		}
		public double TubeWallThickness
		{
			get{return mTubeWallThickness;}
			set{mTubeWallThickness = value;}
		}

		public double PortSpacing
		{
			get{return mPortSpacing;}
			set{mPortSpacing = value;}
		}

		public double BankHorizontalSpacing
		{
			get{return mBankHorizontalSpacing;}
			set{mBankHorizontalSpacing = value;}
		}

		public double TubeVerticalSpacing
		{
			get{return mTubeVerticalSpacing;}
			set{mTubeVerticalSpacing = value;}
		}

		public int NJunctions
		{
			get{return mNJunctions;}
			set{mNJunctions = value;}
		}

		public int NTubesPerBank
		{
			get{return mNTubesPerBank;}
			set{mNTubesPerBank = value;}
		}
		public int NBanks
		{
			get{return mNBanks;}
			set{mNBanks = value;}
		}
		public int NSegments
		{
			get{return mNSegments;}
			set{mNSegments = value;}
		}
		public int PortType
		{
			get{return mPortType;}
			set{mPortType = value;}
		}
		public int PortsPerTube
		{
			get{return mPortsPerTube;}
			set{mPortsPerTube = value;}
		}


		public double TubeLength
		{
			get{return mTubeLength;}
			set{mTubeLength = value;}
		}
		public double TubeHeight
		{
			get{return mTubeHeight;}
			set{mTubeHeight = value;}
		}
		public double TubeWidth
		{
			get{return mTubeWidth;}
			set{mTubeWidth = value;}
		}


		public double PortWidth
		{
			get{return mPortWidth;}
			set{mPortWidth = value;}
		}

		public double PortHeight
		{
			get{return mPortHeight;}
			set{mPortHeight = value;}
		}
		public double PortDiameter
		{
			get{return mPortDiameter;}
			set{mPortDiameter = value;}
		}


		/// <summary>
		/// Fills area and wetted perimeter from the port type; circular ports use portDiameter, not
		/// portWidthDiameter. For the two Dh/CS types the perimeter is recovered from 4A/Dh, so CS
		/// 1e-6 with Dh 0.001 gives 0.004. Triangular ports throw NotImplementedException here,
		/// though GetPortPerimeter and GetPortDhCS handle them.
		/// </summary>
		public static void GetPortFlowDimensions(HXMicrochannelPortType portType, double portWidthDiameter, double portHeight, double portDiameter, double inputPortDh, double inputPortCs, ref double crossSectionArea, ref double wettedPerimeter)
		{
			switch(portType)
			{
				case HXMicrochannelPortType.CircularPort:
					crossSectionArea = 0.25*Math.PI*portDiameter*portDiameter;
					wettedPerimeter = Math.PI*portDiameter;
				break;
				case HXMicrochannelPortType.RectangularPort:
					crossSectionArea = portWidthDiameter*portHeight;
					wettedPerimeter = 2.0*(portWidthDiameter+portHeight);
				break;
				case HXMicrochannelPortType.RectangularPortWithDhCS:
				//the Dh was created from preselected CS and Dh's
				case HXMicrochannelPortType.DhCSSpecifiedPort:
					crossSectionArea = inputPortCs;
					wettedPerimeter = 4.0*inputPortCs/inputPortDh;
				break;
				default:
					throw new NotImplementedException("This port type is not supported");
			}
		}

		/// <summary>
		/// For a port given only by Dh and CS, both width and height are set to Dh, as if it were a
		/// square of side Dh; a triangular or unknown type throws ArgumentException.
		/// </summary>
		public static void GetPortWidthHeight(HXMicrochannelPortType portType, double portWidthDiameter, double portHeight, double portDiameter, double inputPortDh, double inputPortCS, ref double calculatedPortWidth, ref double calculatedPortHeight)
		{
			switch(portType)
			{
				case HXMicrochannelPortType.RectangularPort:
				case HXMicrochannelPortType.RectangularPortWithDhCS:
					calculatedPortHeight = portHeight;
					calculatedPortWidth = portWidthDiameter;
					break;
				case HXMicrochannelPortType.DhCSSpecifiedPort:
					calculatedPortWidth = inputPortDh;
					calculatedPortHeight = inputPortDh;
					break;
				case HXMicrochannelPortType.CircularPort:
					calculatedPortWidth = portDiameter;
					calculatedPortHeight = portDiameter;
					break;
				default:
					throw new ArgumentException("Invalid portType specified.");
			}
		}

		/// <summary>
		/// Returns the perimeter for the port type, including triangular ports, which
		/// GetPortWidthHeight rejects.
		/// </summary>
		public static double GetPortPerimeter(HXMicrochannelPortType portType, double portWidthDiameter, double portHeight, double portDiameter, double inputPortDh, double inputPortCS)
		{
			double portPerimeter = 0;
			double leg;

			switch(portType)
			{
				case HXMicrochannelPortType.RectangularPort:
					portPerimeter = 2.0*(portWidthDiameter+portHeight);
					break;
				case HXMicrochannelPortType.RectangularPortWithDhCS:
				case HXMicrochannelPortType.DhCSSpecifiedPort:
					portPerimeter = 4.0*inputPortCS/inputPortDh;
					break;
				case HXMicrochannelPortType.CircularPort:
					portPerimeter = Math.PI*portDiameter;
					break;
				case HXMicrochannelPortType.TriangularBaseHeightPort:
					// Each slanted side is the hypotenuse of half the base and the height,
					// treating the port as an isosceles triangle: base 2 and height 1 give sqrt(1
					// + 1) ≈ 1.414 and a perimeter of about 4.828.
					leg = Math.Sqrt((portWidthDiameter*portWidthDiameter)*0.25 + (portHeight*portHeight));
					portPerimeter = 2.0*leg + portWidthDiameter;
					break;
				default:
				throw new System.ArgumentException("Invalid portType specified.");
			}

			return portPerimeter;
		}

		/// <summary>
		/// Returns cross-section and hydraulic diameter together. A rectangular port's Dh is 4A/P
		/// written as 2A/(w+h): width 2 and height 1 give CS 2 and Dh 4/3 ≈ 1.333. Dh/CS types pass
		/// the given values through, and a circular port's Dh is its diameter.
		/// </summary>
		public static void GetPortDhCS(HXMicrochannelPortType portType, double portWidthDiameter, double portHeight, double portDiameter, double inputPortDh, double inputPortCS, ref double portDh, ref double portCS)
		{
			double leg, perimeter;
			switch(portType)
			{
				case HXMicrochannelPortType.RectangularPort:
					portCS = portWidthDiameter*portHeight;
					portDh = 2.0*portCS/(portWidthDiameter+portHeight);
					break;
				case HXMicrochannelPortType.RectangularPortWithDhCS:
				case HXMicrochannelPortType.DhCSSpecifiedPort:
					portCS = inputPortCS;
					portDh = inputPortDh;
					break;
				case HXMicrochannelPortType.CircularPort:
					portCS = 0.25*Math.PI*portDiameter*portDiameter;
					portDh = portDiameter;
					break;
				case HXMicrochannelPortType.TriangularBaseHeightPort:
					//equation 4.668 FG95
					portCS = 0.5*portWidthDiameter*portHeight;

					//side of the triangle measured from centroid of the triangle to one vertex
					leg = Math.Sqrt((portWidthDiameter*portWidthDiameter)*0.25 + (portHeight*portHeight));

					//equation 4.669 FG95
					perimeter = 2.0*leg + portWidthDiameter;

					//equation 4.672 FG95
					portDh = 4.0*portCS/perimeter;
					// Triangular base 2 and height 1 gives CS 1, perimeter about 4.828 and Dh
					// 4/4.828 ≈ 0.828.
					break;
				default:
					throw new System.ArgumentException("Invalid portType specified.");
			}
		}

		//Copies all dimensions into this instance of dimensioning data or circuit data
		//to bring it up to date with the master copy stored in the GUI.
		public void CopyDimensionsIn(HXMicrochannelGeometryData data)
		{
			BankHorizontalSpacing = data.BankHorizontalSpacing;
			FlowType = data.FlowType;
			HeaderInnerDiameter = data.HeaderInnerDiameter;
			PortDiameter = data.PortDiameter;
			PortHeight = data.PortHeight;
			PortSpacing = data.PortSpacing;
			PortsPerTube = data.PortsPerTube;
			PortType = data.PortType;
			PortWidth = data.PortWidth;
			TubeHeight = data.TubeHeight;
			TubeLength = data.TubeLength;
			TubeVerticalSpacing = data.TubeVerticalSpacing;
			TubeWallThickness = data.TubeWallThickness;
			TubeWidth = data.TubeWidth;
			PortCrossSectionArea = data.PortCrossSectionArea;
			PortHydraulicDiameter = data.PortHydraulicDiameter;
		}

		/// <summary>
		/// A shallow memberwise copy of every field.
		/// </summary>
		public object Clone()
		{
			return this.MemberwiseClone();
		}
	}

	/// <summary>
	/// Summary description for HXHeader.
	/// </summary>
	[Serializable]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
	public class HXHeader : System.ICloneable
	{
		
		/// <summary>
		/// Starts at zero and is not carried over by Clone.
		/// </summary>
		double mUserSpecifiedFrictionDP = 0.0;

		/// <summary>
		/// Leaves header number 0, position UnKnown and type Unknown; Clone uses it and then sets
		/// the fields it copies.
		/// </summary>
		public HXHeader()
		{
		}

		double mConnectingTubeLength;
		double mConnectingTubeOD;
		double mConnectingTubeThickness;
		double mConnectingTubeID;
		int mHeaderNumber;
		HXHeaderPosition mHeaderPosition = HXHeaderPosition.UnKnown;
		/// <summary>
		/// A header made this way is numbered 0 with an unknown position.
		/// </summary>
		public HXHeader(HXTubeEndHeaderType type)
		{
			InitHeader( 0, HXHeaderPosition.UnKnown, type );
		}

		public HXHeader(int headerNumber, HXTubeEndHeaderType type, HXHeaderPosition position)
		{
			InitHeader( headerNumber, position, type );
		}

		/// <summary>
		/// Also sets HeaderDiameter back to zero; direction, connecting tube sizes, charge and the
		/// tube lists keep their field defaults.
		/// </summary>
		void InitHeader(int headerNumber, HXHeaderPosition position, HXTubeEndHeaderType type)
		{
			HeaderNumber = headerNumber;
			HeaderType = type;
			HeaderPosition = position;
			HeaderDiameter = 0.0;
		}
		HXTubeDirection mDirection;
		//determines if the tube has been connected to this header
		public bool HasTube(int tubeNumber)
		{
			if(HasDownStreamTube(tubeNumber) || HasUpStreamTube(tubeNumber))
				return true;
			
			return false;
		}

		/// <summary>
		/// Linear scan of the list. The foreach casts each element to int, so anything other than a
		/// boxed int in the list throws InvalidCastException.
		/// </summary>
		public bool HasDownStreamTube(int tubeNumber)
		{
			if(DownStreamTubes.Count == 0)
				return false;

			foreach(int index in DownStreamTubes)
			{
				if(index == tubeNumber)
					return true;
			}

			return false;
		}
		public double UserSpecifiedFrictionDP
		{
			get
			{
				return mUserSpecifiedFrictionDP;
			}
			set
			{
				mUserSpecifiedFrictionDP=value;
			}
		}
		/// <summary>
		/// Same scan as HasDownStreamTube over the upstream list.
		/// </summary>
		public bool HasUpStreamTube(int tubeNumber)
		{
			if(UpStreamTubes.Count == 0)
				return false;

			foreach(int index in UpStreamTubes)
			{
				if(index == tubeNumber)
					return true;
			}
						
			return false;
		}

		public double ConnectingTubeID
		{
			get{return mConnectingTubeID;}
			set{mConnectingTubeID = value;}
		}

		

		public double ConnectingTubeLength
		{
			get{return mConnectingTubeLength;}
			set{mConnectingTubeLength = value;}
		}

		double mTubeInsertionLength;
		public double TubeInsertionLength
		{
			get{return mTubeInsertionLength;}
			set{mTubeInsertionLength = value;}
		}

		public int HeaderNumber
		{
			get{return mHeaderNumber;}
			set{mHeaderNumber=value;}
		}

		/// <summary>
		/// Resets the type and empties both tube lists, but keeps number, position, diameter,
		/// charge and stream state.
		/// </summary>
		public void ClearHeader()
		{
			mHeaderType = HXTubeEndHeaderType.Unknown;
			mUpStreamTubes.Clear();
			mDownStreamTubes.Clear();
		}

		protected double mHeaderDiameter;
		public double HeaderDiameter
		{
			get{return mHeaderDiameter;}
			set{mHeaderDiameter = value;}
		}


		/// <summary>
		/// Exposed by getter only: callers add and remove tube numbers directly on the returned
		/// list, and HasTube, ClearHeader and Clone all work on the same list.
		/// </summary>
		ArrayList mUpStreamTubes=new ArrayList();
		public ArrayList UpStreamTubes
		{
			get{return mUpStreamTubes;}
		}


		ArrayList mDownStreamTubes=new ArrayList();
		public ArrayList DownStreamTubes
		{
			get{return mDownStreamTubes;}
		}

		double mCharge;
		public double Charge
		{
			get{return mCharge;}
			set{mCharge=value;}
		}

		HXTubeEndHeaderType mHeaderType = HXTubeEndHeaderType.Unknown;
		public HXTubeEndHeaderType HeaderType
		{
			get{return mHeaderType;}
			set{mHeaderType=value;}
		}

		/// <summary>
		/// The setter stores the caller's object itself, while SetStreamState stores a clone.
		/// </summary>
		HXStreamState mStreamState = new HXStreamState();
		public HXStreamState StreamState
		{
			get{return mStreamState;}
			set{mStreamState=value;}
		}

		public HXHeaderPosition HeaderPosition
		{
			get{return mHeaderPosition;}
			set{mHeaderPosition=value;}
		}
		public HXTubeDirection Direction
		{
			get{return mDirection;}
			set{mDirection=value;}
		}

		/// <summary>
		/// Stores streamState.Clone() rather than the caller's object; a null argument throws
		/// NullReferenceException.
		/// </summary>
		public void SetStreamState(HXStreamState streamState)
		{
			mStreamState=(HXStreamState)streamState.Clone();
		}

		/// <summary>
		/// The new header gets its own tube lists filled element by element and a cloned stream
		/// state. TubeInsertionLength, UserSpecifiedFrictionDP, the connecting tube OD and
		/// thickness are not copied and keep their defaults in the copy.
		/// </summary>
		public object Clone()
		{
			HXHeader newHeader=new HXHeader();

			newHeader.HeaderType = HeaderType;
			newHeader.HeaderDiameter = HeaderDiameter;
			newHeader.HeaderPosition = HeaderPosition;
			newHeader.HeaderNumber = HeaderNumber;
			newHeader.Direction = Direction;
			newHeader.ConnectingTubeID=ConnectingTubeID;
			newHeader.ConnectingTubeLength=ConnectingTubeLength;
			newHeader.Charge = Charge;
			newHeader.StreamState=(HXStreamState)StreamState.Clone();

			if(UpStreamTubes!=null)
				for(int i=0;i<UpStreamTubes.Count;i++)
					newHeader.UpStreamTubes.Add(UpStreamTubes[i]);

			if(DownStreamTubes!=null)
				for(int i=0;i<DownStreamTubes.Count;i++)
					newHeader.DownStreamTubes.Add(DownStreamTubes[i]);
			

			return newHeader;
		}
	}
}
