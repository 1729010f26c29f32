/*
 * Describes the geometry of single tubes. An abstract base holds the tube number, center, fin
 * spacing and segment data. A fin description type stands alone. A microchannel port recomputes
 * its flow area, wetted perimeter and hydraulic diameter on every property set. A microchannel
 * tube carries top and bottom fins and left, right and intermediate ports. The base, fin and port
 * types clone memberwise, while the microchannel tube also clones its fin and port objects so the
 * copy owns them.
 */
using System;
using MELTEREN.Geometry;

namespace MELTEREN.IXSATOR
{
	public abstract class TubeInfo : ICloneable
	{
		private int mTubeNumber;
		protected double mFinPitch, mFinThickness, mFPI;
		protected PointD mCenterLocation;
		protected SizeD mSegmentSize;
		protected RectangleD mSegmentRectangle;
		protected PointD mSegmentCenter;

		public int TubeNumber
		{
			get { return mTubeNumber; }
			set { mTubeNumber = value; }
		}

		public PointD CenterLocation
		{
			get { return mCenterLocation; }
			set { mCenterLocation = value; }
		}
		
		public double FPI
		{
			get { return mFPI; }
			set { mFPI = value; }
		}

		public double FinThickness
		{
			get { return mFinThickness; }
			set { mFinThickness = value; }
		}

		public double FinPitch
		{
			get { return mFinPitch; }
			set { mFinPitch = value; }
		}

		public SizeD SegmentSize
		{
			get { return mSegmentSize; }
			set { mSegmentSize = value; }
		}

		/// <summary>
		/// Read-only here; only derived classes set the underlying field, as TFTubeInfo does from
		/// the segment center and size.
		/// </summary>
		protected RectangleD SegmentRectangle
		{
			get { return mSegmentRectangle; }
		}

		public PointD SegmentCenter
		{
			get { return this.mSegmentCenter; }
			set { this.mSegmentCenter = value; }
		}

		#region ICloneable Members

		public object Clone()
		{
			return this.MemberwiseClone();
		}

		#endregion
	}

	public class FinInfo : ICloneable
	{
		public FinType FinType;
		public double FinThickness;
		public double FPI;
		public double FinHeight;
		public PointD CenterLocation;
		public HXFinData FinData;
		public double FinDepth;
		// Each Tube by default has this fin enhancement
		public double FinEnhancementFactor = 1.0;

		public FinInfo()
		{
			this.CenterLocation = new PointD(0.0, 0.0);
		}

		/// <summary>
		/// Unlike the parameterless constructor, this one leaves CenterLocation and FinData at
		/// their defaults.
		/// </summary>
		public FinInfo(FinType type, double t, double fpi, double height, double depth)
		{
			this.FinType = type;
			this.FinHeight = height;
			this.FinDepth = depth;
			this.FPI = fpi;
			this.FinThickness = t;
		}

		#region ICloneable Members

		public object Clone()
		{
			return this.MemberwiseClone();
		}

		#endregion
	}


	public class MCPortInfo : ICloneable
	{
		private double mDh;
		private double mCS;
		private double mWP;
		private HXMicrochannelPortType mPortType;
		private double mPortDiameter, mPortDh, mPortHeight;
		private double mPortWidth, mPortCSArea;

		public double CalculatedPortCS { get { return mCS; } }
		public double CalculatedPortDh { get { return mDh; } }
		public double WettedPerimeter { get { return mWP; } }

		/// <summary>
		/// Runs after every property set. Until the needed dimensions are nonzero, double division
		/// can store NaN or infinity in the diameter and perimeter instead of throwing.
		/// </summary>
		private void UpdateDhCs()
		{
			double cs = 0.0, wp = 0.0;
			GetPortFlowDimensions(this.PortType, this.mPortWidth, this.PortHeight, this.PortDiameter,
				this.PortDh, this.PortCSArea, ref cs, ref wp);
			
			mCS = cs;
			// Hydraulic diameter is 4·area/perimeter. A circular port of diameter 2 gives π/(2π)·4
			// = 2. A 2-by-1 rectangle gives 4·2/6 ≈ 1.333.
			mDh = 4.0 * cs / wp;
			mWP = wp;
		}

		public static void GetPortFlowDimensions(HXMicrochannelPortType portType, 
			double portWidthDiameter, double portHeight, double portDiameter,
			double inputPortDh, double inputPortCs, ref double crossSectionArea, ref double wettedPerimeter)
		{
			switch(portType)
			{
				case HXMicrochannelPortType.CircularPort:
					crossSectionArea = (System.Math.PI/4.0) * portDiameter * portDiameter;
					wettedPerimeter = Math.PI * portDiameter;
					break;
				case HXMicrochannelPortType.RectangularPort:
					crossSectionArea = portWidthDiameter * portHeight;
					wettedPerimeter = 2.0 * (portWidthDiameter + portHeight);
					break;
				case HXMicrochannelPortType.RectangularPortWithDhCS:
				case HXMicrochannelPortType.DhCSSpecifiedPort:
					crossSectionArea = inputPortCs;
					// The perimeter is derived from the given area and diameter, so the recomputed
					// diameter equals inputPortDh again.
					wettedPerimeter = 4.0 * inputPortCs / inputPortDh;
					break;
				default:
					// Any property setter throws this while PortType holds an unsupported value,
					// because every setter recomputes the dimensions.
					throw new NotImplementedException("This port type is not supported");
			}
		}

		public HXMicrochannelPortType PortType
		{
			get { return mPortType; }
			set { mPortType = value; UpdateDhCs(); }
		}

		public double PortDiameter
		{
			get { return mPortDiameter; }
			set { mPortDiameter = value; UpdateDhCs(); }
		}

		public double PortDh
		{
			get { return mPortDh; }
			set { mPortDh = value; UpdateDhCs(); }
		}

		public double PortHeight
		{
			get { return mPortHeight; }
			set { mPortHeight = value; UpdateDhCs(); }
		}

		public double PortWidth
		{
			get { return mPortWidth; }
			set { mPortWidth = value; UpdateDhCs(); }
		}

		public double PortCSArea
		{
			get { return mPortCSArea; }
			set { mPortCSArea = value; UpdateDhCs(); }
		}

		#region ICloneable Members

		public object Clone()
		{
			return this.MemberwiseClone();
		}

		#endregion
	}
	public class MCTubeInfo : TubeInfo,ICloneable
	{

		public bool IsTopTube, IsBottomTube;

		protected double mPortCSArea;
		protected double mPortWidth, mPortHeight, mPortDh, mPortDiameter;

        // Each tube has a micro-channel segment with fin
		protected FinInfo mTopFin;
		protected FinInfo mBottomFin;

		public double TubeHeight,TubeWidth;
		public double TopWebThickness, BottomWebThickness, 
			LeftWebThickness, RightWebThickness, InnerWebThickness;
		public double TubeLength;
		public HXMicrochannelPortType PortType;
		public int NPorts;
		public MCPortInfo LeftPort,RightPort,IntermediatePort;

		#region ICloneable Members
		public FinInfo BottomFin
		{
			get { return mBottomFin; }
			set { mBottomFin = value; }
		}

		public FinInfo TopFin
		{
			get { return mTopFin; }
			set { mTopFin = value; }
		}

		/// <summary>
		/// Through an ICloneable reference this version runs, because the class re-declares the
		/// interface. Through a TubeInfo reference, the base memberwise Clone runs instead.
		/// </summary>
		public object Clone()
		{
			// The memberwise copy first shares every reference; each non-null fin and port is then
			// replaced with its own copy.
			MCTubeInfo tInfo = (MCTubeInfo)this.MemberwiseClone();
			if(this.TopFin != null)
			{
				tInfo.TopFin = (FinInfo)this.TopFin.Clone();
			}
			if(this.BottomFin != null)
			{
				tInfo.BottomFin = (FinInfo)this.BottomFin.Clone();
			}

			if(this.LeftPort != null)
			{
				tInfo.LeftPort = (MCPortInfo)this.LeftPort.Clone();
			}

			if(this.RightPort != null)
			{
				tInfo.RightPort = (MCPortInfo)this.RightPort.Clone();
			}

			if(this.IntermediatePort != null)
			{
				tInfo.IntermediatePort = (MCPortInfo)this.IntermediatePort.Clone();
			}
			return tInfo;
		}


		#endregion
	}
}
