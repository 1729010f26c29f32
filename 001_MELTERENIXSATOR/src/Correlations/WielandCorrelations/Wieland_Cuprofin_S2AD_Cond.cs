/*
 * Produces the refrigerant two-phase pressure drop and heat transfer coefficient for this tube
 * family in condensing service, through the correlation interface. The two working members name a
 * correlation from the class prefix and the helper's tube/process string. They load that
 * polynomial from the file at mCorrPath into an instance field, then evaluate it at the helper's
 * mass flux. The pressure drop is multiplied by segment length. Every other interface member
 * throws. The fields are rewritten on each call, so they reflect the latest inputs.
 */
using System;
using System.IO;
using System.Reflection;

namespace MELTEREN.IXSATOR.Correlations.WielandCorrelations
{
    public class Wieland_Cuprofin_S2AD_Cond : MELTEREN.IXSATOR.Correlations.IHXTFMCCorrelations
    {
        /// <summary>
        /// The prefix picks this tube family's correlations; the helper supplies the rest of the
        /// name from the inputs and process tag.
        /// </summary>
        string mCorrNameStart = "Wieland_Cuprofin_S2AD_";
        string mProcess = "Cond";

        /// <summary>
        /// Evaluated when an instance is created: the directory of the executing assembly's
        /// CodeBase joined with a backslash and the correlation file name.
        /// </summary>
        string mCorrPath = Path.GetDirectoryName(Assembly.GetExecutingAssembly().CodeBase) + "\\WielandCorrelations20071029.cdcorr";

        /// <summary>
        /// Null until the matching initializer runs; they are assigned only by the helper through a
        /// ref argument.
        /// </summary>
        private CorrelationPolynomial mRTPDPPoly;
        private CorrelationPolynomial mRTPHTCPoly;

        /// <summary>
        /// Called at the start of every GetRTPDP, since the tube/process string and the chosen
        /// polynomial can differ between calls.
        /// </summary>
        private void InitializeRTPDP(RefrigerantHTCDPInputs inputs)
        {
            string corrname = mCorrNameStart + WielandCorrelationsHelper.GetTubeProcessString(inputs, mProcess);
            // The helper receives the field by ref and the path from mCorrPath, so it can set or
            // replace the stored polynomial.
            WielandCorrelationsHelper.CheckNGetHTCPolynomial(ref mRTPDPPoly, corrname, mCorrPath);
        }
        private void InitializeRTPHTC(RefrigerantHTCDPInputs inputs)
        {
            string corrname = mCorrNameStart + WielandCorrelationsHelper.GetTubeProcessString(inputs, mProcess);
            WielandCorrelationsHelper.CheckNGetHTCPolynomial(ref mRTPHTCPoly, corrname, mCorrPath);
        }

        #region IHXTFMCCorrelations Members

        /// <summary>
        /// This member and its region throw a plain System.Exception, so handlers catching only
        /// NotImplementedException will not see it.
        /// </summary>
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
        /// Pressure drop over one segment: load the polynomial, compute mass flux, evaluate, then
        /// scale by length.
        /// </summary>
        public double GetRTPDP(RefrigerantHTCDPInputs inputs)
        {
            InitializeRTPDP(inputs);

            double massflux = WielandCorrelationsHelper.GetMassFlux(inputs);

            double dpSI = this.mRTPDPPoly.EvaluateDPCorrelationSI(massflux);
            // The evaluated value is per unit length: 300 with a SegmentLength of 0.5 returns 150,
            // and a zero length returns zero for any finite value.
            return dpSI * inputs.SegmentLength;
        }

        /// <summary>
        /// Same order as GetRTPDP but without length scaling; the polynomial value is returned as
        /// is.
        /// </summary>
        public double GetRTPHTC(RefrigerantHTCDPInputs inputs)
        {
            InitializeRTPHTC(inputs);

            double massflux = WielandCorrelationsHelper.GetMassFlux(inputs);

            // Mass flux is the sole argument to the heat transfer polynomial.
            return this.mRTPHTCPoly.EvaluateHTCCorrelationSI(massflux);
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

        #endregion

        #region IHXTFMCCorrelations Members


        /// <summary>
        /// This region throws NotImplementedException rather than the plain Exception above, so
        /// callers catching by type must handle both kinds from this class.
        /// </summary>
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
