/*
 * Supplies the two-phase refrigerant pressure drop and heat transfer coefficient for one tube type
 * from polynomials in the embedded library. Before each evaluation, the matching initializer
 * builds the title from mCorrNameStart, the tube and refrigerant string, and mProcess. It
 * refreshes the cached polynomial only when the cached title differs. The polynomial is then
 * evaluated at the tube-port mass flux supplied by the helper.
 */
using System;

using MELTEREN.IXSATOR.Correlations;




using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.Correlations.WielandCorrelations

{
    public class Wieland_Cuprofin_S2AD_Evap  : IHXTFMCCorrelations
    {
        #region instance variables

        private string mCorrNameStart = "Wieland_Cuprofin_S2AD_";
        private string mProcess = "Evap";
        
        /// <summary>
        /// Resource name of the library, passed on to each lookup.
        /// </summary>
        private string mCorrPath = WielandCorrelationsHelper.GetCorrelationFilePath();
        /// <summary>
        /// Cached polynomials: null until the first call, then replaced only when the built title
        /// changes.
        /// </summary>
        CorrelationPolynomial mRTPDPPoly;
        CorrelationPolynomial mRTPHTCPoly;


        #endregion

        #region Calc Mode Methods

        /// <summary>
        /// Builds the title (the prefix followed by, for example, 9_52_R410A_Evap) and loads
        /// mRTPDPPoly through the helper, which throws for an unsupported tube or refrigerant or a
        /// missing title.
        /// </summary>
        private void InitializeRTPDP(RefrigerantHTCDPInputs inputs)
        {
            string corrName = mCorrNameStart + WielandCorrelationsHelper.GetTubeProcessString(inputs, this.mProcess);
            WielandCorrelationsHelper.CheckNGetHTCPolynomial(ref mRTPDPPoly, corrName, WielandCorrelationsHelper.GetCorrelationFilePath());
        }

        /// <summary>
        /// Builds the same title as InitializeRTPDP but fills mRTPHTCPoly, so each cache is checked
        /// on its own.
        /// </summary>
        private void InitializeRTPHTC(RefrigerantHTCDPInputs inputs)
        {
            string corrName = mCorrNameStart + WielandCorrelationsHelper.GetTubeProcessString(inputs, this.mProcess);
            WielandCorrelationsHelper.CheckNGetHTCPolynomial(ref mRTPHTCPoly, corrName, WielandCorrelationsHelper.GetCorrelationFilePath());
        }

        public double GetADP(AirHTCDPInputs airinputs)
        {
            throw new Exception("The method or operation is not implemented.");
        }

        public double GetAHTC(AirHTCDPInputs airinputs)
        {
            throw new Exception("The method or operation is not implemented.");
        }

        public double GetCoilCost(CoilCostInputs costInputs)
        {
            throw new Exception("The method or operation is not implemented.");
        }

        public double GetRLDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            throw new Exception("The method or operation is not implemented.");
        }

        public double GetRLHTC(RefrigerantHTCDPInputs refrigerantInputs)
        {
            throw new Exception("The method or operation is not implemented.");
        }

        public double GetRLHeaderContractionDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            throw new Exception("The method or operation is not implemented.");
        }

        /// <summary>
        /// The polynomial gives an average irreversible drop per unit length at the mass flux, and
        /// SegmentLength scales it to the segment; for example, 500 per length over 0.2 gives 100.
        /// </summary>
        public double GetRTPDP(RefrigerantHTCDPInputs inputs)
        {
            this.InitializeRTPDP(inputs);
            double irreversibleDPAverage = mRTPDPPoly.EvaluateDPCorrelationSI(WielandCorrelationsHelper.GetMassFlux(inputs));
            return irreversibleDPAverage * inputs.SegmentLength;
        }

        /// <summary>
        /// The evaluated coefficient is returned directly, with no SegmentLength factor, unlike
        /// GetRTPDP.
        /// </summary>
        public double GetRTPHTC(RefrigerantHTCDPInputs inputs)
        {
            InitializeRTPHTC(inputs);
            return mRTPHTCPoly.EvaluateHTCCorrelationSI(WielandCorrelationsHelper.GetMassFlux(inputs));
           
        }

        public double GetRTPHeaderContractionDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            throw new Exception("The method or operation is not implemented.");
        }

        public double GetRVDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            throw new Exception("The method or operation is not implemented.");
        }

        public double GetRVHTC(RefrigerantHTCDPInputs refrigerantInputs)
        {
            throw new Exception("The method or operation is not implemented.");
        }

        public double GetRVHeaderContractionDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            throw new Exception("The method or operation is not implemented.");
        }

        public double GetVoidFraction(VoidFractionInputs voidFractionInputs)
        {
            throw new Exception("The method or operation is not implemented.");
        }

        public double GetRLHeaderExpansionDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            throw new NotImplementedException();
        }

        public double GetRTPHeaderExpansionDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            throw new NotImplementedException();
        }

        public double GetRVHeaderExpansionDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            throw new NotImplementedException();
        }

        public double GetRLHeaderEntryExpansionDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            throw new NotImplementedException();
        }

        public double GetRTPHeaderEntryExpansionDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            throw new NotImplementedException();
        }

        public double GetRVHeaderEntryExpansionDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            throw new NotImplementedException();
        }

        public double GetRLHeaderExitContractionDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            throw new NotImplementedException();
        }

        public double GetRTPHeaderExitContractionDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            throw new NotImplementedException();
        }

        public double GetRVHeaderExitContractionDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            throw new NotImplementedException();
        }

        #endregion
    }
}
