using System;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Tube of the HXFTFResSolver: the FTF tube march over HXFTFResSegment segments, which share
    /// one wall-temperature profile for the longitudinal fin conduction.
    /// </summary>
    public class HXFTFResTube : HXFTFTube
    {
        private double[] TubeTLongCond;

        public HXFTFResTube() : base() { }

        public override bool Initialize(int nSegments, System.Type segmentType)
        {
            if (!base.Initialize(nSegments, segmentType)) return false;
            // The array is shared by reference with every segment, so each segment sees the whole
            // tube's wall-temperature profile as it is updated.
            TubeTLongCond = new Double[nSegments + 1];

            for (int i = 1; i <= nSegments; i++)
            {
                if (SegmentType == null)
                {
                    mSegments[i] = new HXFTFResSegment();
                }
                else
                {
                    mSegments[i] = Activator.CreateInstance(SegmentType) as IHXSegment;
                }
                Segments[i].Index = i;
                Segments[i].TubeIndex = Index;
                // 340 is a starting value that Energy replaces with the computed wall
                // temperatures.
                TubeTLongCond[i] = 340;
                ((HXTFConductionSegment)Segments[i]).TLongCond = TubeTLongCond;
            }

            return true;
        }

        /// <summary>
        /// Sets the tube inputs and hands them to the resistance segments, whose own input step
        /// fills their refrigerant-side correlation inputs.
        /// </summary>
        public new bool SetTFTubeInputs(IHXTFSegmentInputData data)
        {
            base.SetTFTubeInputs(data);
            for (int i = 1; i <= Segments.Count; i++)
            {
                ((HXTFResSegment)Segments[i]).SetTFSegmentInputs(data);
            }
            return true;
        }
    }
}
