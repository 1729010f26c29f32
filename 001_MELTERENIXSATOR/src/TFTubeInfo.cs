/*
 * Adds tube outer diameter, wall thickness and a center offset to the shared tube data, and
 * derives the segment rectangle from a segment center and size. Initialize performs the same setup
 * as the four-argument constructor and also sets CenterLocation to the segment center; the
 * constructor does not.
 */
using MELTEREN.Geometry;

namespace MELTEREN.IXSATOR
{
	public class TFTubeInfo : TubeInfo
	{
		protected double mTubeThickness, mTubeOD;
		protected PointD mTubeCenterOffset;
		public TFTubeInfo()
		{
		}

		public TFTubeInfo(double od, double thickness, PointD segmentCenter, SizeD segmentSize)
		{
			this.mTubeOD = od;
			this.mTubeThickness = thickness;
			this.mSegmentCenter = segmentCenter;
			this.mSegmentSize = segmentSize;
			this.mTubeCenterOffset = new PointD(0.0, 0.0);
			// Left edge is center X minus half the width, and the Y value is center Y plus half
			// the height. A center of (10, 5) with size 4×2 gives (8, 6, 4, 2).
			this.mSegmentRectangle = new RectangleD(this.mSegmentCenter.X - 0.5 * this.mSegmentSize.Width,
				this.mSegmentCenter.Y + 0.5 * this.mSegmentSize.Height, 
				this.mSegmentSize.Width, this.mSegmentSize.Height);
		}

		public void Initialize(double od, double thickness, PointD segmentCenter, SizeD segmentSize)
		{
			this.mTubeOD = od;
			this.mTubeThickness = thickness;
			this.mSegmentCenter = segmentCenter;
			this.mSegmentSize = segmentSize;
			this.mTubeCenterOffset = new PointD(0.0, 0.0);
			this.mSegmentRectangle = new RectangleD(this.mSegmentCenter.X - 0.5 * this.mSegmentSize.Width,
				this.mSegmentCenter.Y + 0.5 * this.mSegmentSize.Height, 
				this.mSegmentSize.Width, this.mSegmentSize.Height);
			// The only setup step the four-argument constructor lacks, so a tube made that way
			// keeps the default center location.
			this.mCenterLocation = segmentCenter;
		}

		public double OD
		{
			get { return mTubeOD; }
			set { mTubeOD = value; }
		}

		public double Thickness
		{
			get { return this.mTubeThickness; }
			set { mTubeThickness = value; }
		}

		public PointD TubeCenterOffset
		{
			get { return this.mTubeCenterOffset; }
			set { mTubeCenterOffset = value; }
		}

	}
}
