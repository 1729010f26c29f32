using System;
using System.Linq;



namespace MELTEREN.IXSATOR.Correlations
{
    public class MCFinEfficiencyCorrelationsCode
    {
        public MCFinEfficiencyCorrelationsCode()
        {
        }

        /// <summary>
        /// Method computes the Chang and Wang efficiency of the MC fins.
        /// </summary>
        /// <param name="inFin">Inputs to fin efficiency.</param>
        /// <param name="inHTCAir">HTC correlation output.</param>
        /// <param name="outFinEff">Output fin efficiency.</param>
        public static void ChangWangMCFinEfficiency(FinEfficiencyInputs inFin, double[,] inHTCAir, double[,] outFinEff)
        {
            int Rows,
                cols, LRows, NL;
            double finArea, tubeArea, totArea,
                tubeVertSpace, TubeHeight,
                FinDepth, FinThickness,
                finConductivity, tubeVertHeight,
                LL, Lfin, m, finEffRow, nf;

            // Compute the preliminary data.
            Rows = inFin.Rows * inFin.Columns;
            NL = inFin.Segments;
            tubeArea = inFin.TubeArea;
            finArea = inFin.FinArea;
            totArea = tubeArea + finArea;
            tubeVertSpace = inFin.TubeVerticalSpacing;
            TubeHeight = inFin.TubeHeight;
            FinDepth = inFin.FinDepth;
            FinThickness = inFin.FinThickness;
            finConductivity = inFin.FinThermalConductivity;
            tubeVertHeight = tubeVertSpace - TubeHeight;

            // Compute the fin effectiveness.
            LL = (tubeVertHeight / 2.0) - FinThickness;
            Lfin = LL;

            // Bound the fin rows
            int MinCheckRows = System.Math.Min(Rows, inHTCAir.GetLength(0) - 1);
            // Bound the fin segments
            int MinCheckSegments = System.Math.Min(NL, inHTCAir.GetLength(1) - 1);
            // Compute the fin efficiency for each one of the Segments.
            for (LRows = 1; LRows <= MinCheckRows; LRows++)
            {
                for (cols = 1; cols <= MinCheckSegments; cols++)
                {
                    double finHTC = inHTCAir[LRows, cols];
                    // The factor 1 + t/depth adds fin edge area to the usual 2h/(k t) fin
                    // parameter.
                    m = Math.Sqrt((2.0 * finHTC) / (finConductivity * FinThickness) * (1 + FinThickness / FinDepth));
                    // Zero coefficient or zero length would make tanh(x)/x NaN, so its limit of
                    // 1 is used.
                    finEffRow = (m * Lfin == 0.0) ? 1.0 : Math.Tanh(m * Lfin) / (m * Lfin);

                    nf = (tubeArea + (finEffRow * finArea)) / totArea;

                    outFinEff[LRows, cols] = nf;
                }// End of the running over the Columns numbers
            }// End of the running over the Rows number.
        }

        /// <summary>
        /// Method computes efficiecny of the MC fins.
        /// </summary>
        /// <param name="inFin">Inputs to fin efficiency.</param>
        /// <param name="inHTCAir">HTC correlation output.</param>
        /// <param name="outFinEff">Output fin efficiency.</param>
        public static void ClassicMCFinEfficiency(FinEfficiencyInputs inFin, double[,] inHTCAir, double[,] outFinEff)
        {
            double finHTC;
            double m, u, finA, finL, rootnL, matR;
            long LRows, cols;
            double FinConductivity,
                tubeHeight, tubeLength, tubeWidth,
                TubeVertSpace, FinSpacing, FinThickness, FP;
            long FPI;

            double finEffRow = 0.0;

            // Compute the data physical data.
            TubeVertSpace = inFin.TubeVerticalSpacing;
            // m here is half the tube gap used as fin length, not a fin parameter.
            m = (TubeVertSpace - inFin.TubeHeight) / 2.0;
            FinConductivity = inFin.FinThermalConductivity;
            tubeHeight = inFin.TubeHeight;
            tubeLength = inFin.TubeLength;
            tubeWidth = inFin.TubeWidth;
            FinSpacing = inFin.FinSpacing;
            FinThickness = inFin.FinThickness;
            int Rows = inFin.Rows * inFin.Columns;
            int NL = inFin.Segments;
            FP = FinSpacing + FinThickness;
            u = TubeVertSpace - tubeHeight;
            // Fin count truncated to whole fins; it reduces the bare tube area and sets the fin
            // area.
            FPI = (long)(tubeLength / FP);

            // Compute the areas for the surfaces.
            finA = 2.0 * (tubeWidth + tubeHeight) * (tubeLength - FPI * FinThickness) * Rows;
            // Fins lie only between adjacent tubes, hence Rows - 1; with a single tube the fin
            // area is zero and efficiency is 1.
            finL = 2.0 * FPI * u * tubeWidth * (Rows - 1.0);

            // Compute the fin effectiveness.

			// Bound the fin rows
			int MinCheckRows = System.Math.Min(Rows, inHTCAir.GetLength(0) - 1);
			// Bound the fin segments
			int MinCheckSegments = System.Math.Min(NL, inHTCAir.GetLength(1) - 1);
            for (LRows = 1; LRows <= MinCheckRows; LRows++)
            {
                for (cols = 1; cols <= MinCheckSegments; cols++)
                {

                    finHTC = inHTCAir[LRows, cols];
                    rootnL = Math.Pow((2.0 * finHTC) / (FinConductivity * FinThickness), 0.5);
                    matR = (rootnL * m == 0.0) ? 1.0 : Math.Tanh(rootnL * m) / (rootnL * m);
                    // Efficiency weights the fin factor by fin area over total area, from areas
                    // computed here rather than from the input areas.
                    finEffRow = (finA + (matR * finL)) / (finA + finL);
                    outFinEff[LRows, cols] = finEffRow;
                }// End of the running over the segment numbers
            }// End of the running over the Rows number.
        }

        

    }
}
