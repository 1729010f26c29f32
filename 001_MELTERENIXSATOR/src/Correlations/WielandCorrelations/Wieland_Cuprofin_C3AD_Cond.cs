/*
 * Provides the refrigerant two-phase pressure drop and heat transfer coefficient for another tube
 * family in condensing service, implementing the correlation interface. For either quantity, it
 * forms a correlation name from the class prefix and the helper's tube/process string, lets
 * WielandCorrelationsHelper place the matching polynomial in an instance field, and evaluates it
 * at the helper's mass flux. The pressure drop is then multiplied by the segment length. Every
 * other interface member throws. Because the fields are overwritten each call, one instance
 * carries state between calls.
 */
using System;
using System.IO;

namespace MELTEREN.IXSATOR.Correlations.WielandCorrelations
{
    public class Wieland_Cuprofin_C3AD_Cond : MELTEREN.IXSATOR.Correlations.IHXTFMCCorrelations
    {
        /// <summary>
        /// The prefix differs from the other tube classes, which is what makes the lookup select
        /// this family's polynomials.
        /// </summary>
        string mCorrNameStart = "Wieland_Cuprofin_C3AD_";
        string mProcess = "Cond";
        string mCorrPath = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().CodeBase) + "\\WielandCorrelations20071029.cdcorr";

        /// <summary>
        /// Assigned only through the helper's ref parameter; evaluating either field before its
        /// initializer runs would dereference null.
        /// </summary>
        private CorrelationPolynomial mRTPDPPoly;
        private CorrelationPolynomial mRTPHTCPoly;

        /// <summary>
        /// Rebuilds the name and reloads the pressure-drop polynomial on each GetRTPDP call, since
        /// the inputs can change the tube/process string.
        /// </summary>
        private void InitializeRTPDP(RefrigerantHTCDPInputs inputs)
        {
            string corrname = mCorrNameStart + WielandCorrelationsHelper.GetTubeProcessString(inputs, mProcess);
            // The helper receives the field by ref and the path from GetCorrelationFilePath, and
            // may set or replace the polynomial.
            WielandCorrelationsHelper.CheckNGetHTCPolynomial(ref mRTPDPPoly, corrname, WielandCorrelationsHelper.GetCorrelationFilePath());
        }
        private void InitializeRTPHTC(RefrigerantHTCDPInputs inputs)
        {
            string corrname = mCorrNameStart + WielandCorrelationsHelper.GetTubeProcessString(inputs, mProcess);
            // The heat transfer polynomial is looked up separately; loading one field never fills
            // the other.
            WielandCorrelationsHelper.CheckNGetHTCPolynomial(ref mRTPHTCPoly, corrname, WielandCorrelationsHelper.GetCorrelationFilePath());
        }

        #region IHXTFMCCorrelations Members

        /// <summary>
        /// Unsupported here: this member and its region neighbours throw a plain System.Exception
        /// rather than NotImplementedException.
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
        /// Returns the pressure drop across a single segment, computed only after InitializeRTPDP
        /// has set the polynomial.
        /// </summary>
        public double GetRTPDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            InitializeRTPDP(refrigerantInputs);

            double massflux =WielandCorrelationsHelper.GetMassFlux(refrigerantInputs);

            double dpSI = this.mRTPDPPoly.EvaluateDPCorrelationSI(massflux); 
            // The correlation result is handled per unit length: 250 from the polynomial with a
            // SegmentLength of 0.4 gives 100.
            return dpSI * refrigerantInputs.SegmentLength;
        }

        /// <summary>
        /// Same steps as the pressure-drop path, but with no multiplication by segment length.
        /// </summary>
        public double GetRTPHTC(RefrigerantHTCDPInputs refrigerantInputs)
        {
            InitializeRTPHTC(refrigerantInputs);

            double massflux = WielandCorrelationsHelper.GetMassFlux(refrigerantInputs);

            // Mass flux is the only argument passed to the heat transfer polynomial.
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
        /// From here on, members throw NotImplementedException, so exception handling by type must
        /// account for both this and the plain Exception above.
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
