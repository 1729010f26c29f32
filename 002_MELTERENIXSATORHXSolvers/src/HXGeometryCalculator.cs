using System;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Geometry figures of a coil that the overall results report.
    /// </summary>
    public static class HXGeometryCalculator
    {
        /// <summary>
        /// Refrigerant-side volume of all tubes in m3: the bore area times the tube length for a
        /// round-tube coil, the port areas times the tube length for a microchannel coil.
        /// </summary>
        public static double GetTubeInnerVolume(HXData hxData)
        {
            HXTubeFinGeometryData tf = hxData.TubeFinGeometryData;
            if (tf != null && tf.TubeID > 0.0)
            {
                return hxData.TotalTubes * Math.PI * tf.TubeID * tf.TubeID / 4.0 * tf.TubeLength;
            }
            HXMicrochannelGeometryData mc = hxData.MicrochannelGeometryData;
            return hxData.TotalTubes * mc.PortsPerTube * mc.PortCrossSectionArea * mc.TubeLength;
        }

        /// <summary>
        /// Ratio of the inner surface of a microfin tube to that of a smooth tube of the same
        /// diameter, by the perimeter ratio of the Carnavos correlation (angles in radians):
        /// (2 H n (1 - sin(apex/2)) / (pi (ID - 2H) cos(apex/2)) + 1) / cos(spiral). A smooth tube gives 1.
        /// </summary>
        public static double GetAreaEnhancementFactor(HXData hxData)
        {
            HXTubeFinGeometryData tf = hxData.TubeFinGeometryData;
            double h = tf.MicrofinHeight;
            double apex = tf.MicrofinApexAngle;
            double rootDiameter = tf.TubeID - 2.0 * h;
            double perimeterRatio = 1.0;
            if (tf.MicrofinCount > 0 && h > 0.0 && rootDiameter > 0.0)
            {
                perimeterRatio += 2.0 * h * tf.MicrofinCount * (1.0 - Math.Sin(apex / 2.0)) / (Math.PI * rootDiameter * Math.Cos(apex / 2.0));
            }
            return perimeterRatio / Math.Cos(tf.MicrofinSpiralAngle);
        }

        /// <summary>
        /// Areas and volumes of one port of a microchannel tube over one segment. The port owns its
        /// share of the tube width (edge ports also half of the rounded tube side on each face) and,
        /// on each face, the half of the fin between this tube and the next one. Fin pitch is
        /// 0.0254 m / FPI. FinRatio is (primary + fin area) / primary area; the face area is that
        /// of the tube and half the fin height on each face.
        /// </summary>
        public static void GetUMCTubeGeometry(MCTubeInfo tube, MCPortInfo port, double segmentLength, bool isEdgePort,
            ref double ai, ref double apTop, ref double apBottom, ref double finRatioTop, ref double finRatioBottom,
            ref double minFlowTop, ref double minFlowBottom, ref double finAreaTop, ref double finAreaBottom,
            ref double faceTop, ref double faceBottom, ref double tubeMatlVolume, ref double finMatlVolume)
        {
            double portWidth = tube.TubeWidth / tube.NPorts;
            double sideShare = isEdgePort ? 0.5 * tube.TubeHeight : 0.0;
            ai = port.WettedPerimeter * segmentLength;
            tubeMatlVolume = (portWidth * tube.TubeHeight - port.CalculatedPortCS) * segmentLength;
            finMatlVolume = 0.0;

            double finMatl = 0.0;
            GetUMCFaceGeometry(tube.TopFin, portWidth, sideShare, tube.TubeHeight, segmentLength,
                ref apTop, ref finAreaTop, ref finRatioTop, ref minFlowTop, ref faceTop, ref finMatl);
            finMatlVolume += finMatl;
            GetUMCFaceGeometry(tube.BottomFin, portWidth, sideShare, tube.TubeHeight, segmentLength,
                ref apBottom, ref finAreaBottom, ref finRatioBottom, ref minFlowBottom, ref faceBottom, ref finMatl);
            finMatlVolume += finMatl;
        }

        private static void GetUMCFaceGeometry(FinInfo fin, double portWidth, double sideShare, double tubeHeight, double segmentLength,
            ref double ap, ref double finArea, ref double finRatio, ref double minFlow, ref double face, ref double finMatl)
        {
            double finHeight = 0.0, finThickness = 0.0, finCount = 0.0;
            if (fin != null && fin.FPI > 0.0)
            {
                finHeight = 0.5 * fin.FinHeight;
                finThickness = fin.FinThickness;
                finCount = segmentLength * fin.FPI / 0.0254;
            }
            ap = (portWidth + sideShare) * segmentLength - finCount * finThickness * portWidth;
            finArea = finCount * 2.0 * finHeight * portWidth;
            finRatio = ap > 0.0 ? (ap + finArea) / ap : 1.0;
            minFlow = finHeight * (segmentLength - finCount * finThickness);
            face = (finHeight + 0.5 * tubeHeight) * segmentLength;
            finMatl = finCount * finThickness * finHeight * portWidth;
        }
    }
}
