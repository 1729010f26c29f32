/*
 * Supports tube correlations stored as polynomials in a library embedded as a manifest resource.
 * It forms a lookup title from tube outer diameter, refrigerant and process, loads the library,
 * finds the polynomial with that title and computes mass flux. Callers keep the polynomial found
 * in a ref field, and each lookup returns early while that field's title still matches, so the
 * library is reloaded only when the title changes. Titles are compared after upper-casing, so case
 * does not matter.
 */
using System;

using System.IO;
using System.Reflection;
using MELTEREN.IXSATOR.Correlations;

using System.Resources;
using MELTEREN.Fluids;


namespace MELTEREN.IXSATOR.Correlations.WielandCorrelations
{
    class WielandCorrelationsHelper
    {
        /// <summary>
        /// Manifest resource name of the embedded library; GetCorrelationFilePath returns it, and
        /// the HTC lookup opens it directly.
        /// </summary>
        private const string CORRELATION_RESOURCE_PATH = "MELTEREN.IXSATOR.Common.Correlations.WielandCorrelations.WielandHTCDPData20100730.cdcorr";

        public static double GetMassFlux(RefrigerantHTCDPInputs inputs)
        {
            // Flux through one tube port: the total mass flow divided by the port cross-section.
            return inputs.MassFlowRate / inputs.TubePortCrossSectionArea;
        }


        public static string GetCorrelationFilePath()
        {
          
              return CORRELATION_RESOURCE_PATH;
        }

        /// <summary>
        /// The corrPath argument is overwritten with the resource name, so the HTC polynomial comes
        /// from the embedded library whatever the caller passes.
        /// </summary>
        public static void CheckNGetHTCPolynomial(ref CorrelationPolynomial poly, string corrName, string corrPath)
        {
            // if the correlation is correct (if it exists), then leave.
            if (poly != null && poly.Title.ToUpper().Equals(corrName.ToUpper())) return;

            // figure out path to Wieland library
            corrPath = CORRELATION_RESOURCE_PATH;

            // load library
            Stream resource = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(corrPath);
            CorrelationPolynomials correlationPolys = new CorrelationPolynomials();
            // The stream is closed before the exception on a failed load, and right after loading
            // on success.
            if (!(correlationPolys.LoadCorrelations(resource)))
            {
                if (resource != null)
                {
                    resource.Close();
                }
                throw (new ApplicationException("WielandCorrelations : Failed to load HTC correlations. Check tube OD and refrigerant."));
            }
            resource.Close();

            // loop through polynomials, find a references (by its tag) to get.
            poly = null;
            // poly was set to null just above, so if no title matches, the caller's field is left
            // null when the exception below is thrown; the first match wins.
            foreach (CorrelationPolynomial cp in correlationPolys.RTPHTCPolynomials)
            {
                if (cp.Title.ToUpper().Equals(corrName.ToUpper()))
                {
                    poly = cp;
                    break;
                }
            }
            if (poly == null)
            {
                throw (new ApplicationException("WielandCorrelations: No Suitable HTC correlation found in the library. Check tube OD and refrigerant."));
            }
        }

        /// <summary>
        /// Unlike the HTC lookup, this one loads from the corrPath string through the other
        /// LoadCorrelations overload and searches the DP list.
        /// </summary>
        public static void CheckNGetDPPolynomial(ref CorrelationPolynomial poly, string corrName, string corrPath)
        {
            // if the correlation is correct (if it exists), then leave.
            if (poly != null && poly.Title.ToUpper().Equals(corrName.ToUpper())) return;

            // load library
            CorrelationPolynomials correlationPolys = new CorrelationPolynomials();
            if (!(correlationPolys.LoadCorrelations(corrPath)))
            {
                throw (new ApplicationException("WielandCorrelations : Failed to load DP correlations. Check tube OD and refrigerant."));
            }

            // loop through polynomials, find a references (by its tag) to get.
            poly = null;
            foreach (CorrelationPolynomial cp in correlationPolys.RTPDPPolynomials)
            {
                if (cp.Title.ToUpper().Equals(corrName.ToUpper()))
                {
                    poly = cp;
                    break;
                }
            }
            if (poly == null)
            {
                throw (new ApplicationException("WielandCorrelations: No Suitable DP correlation found in the library. Check tube OD and refrigerant."));
            }
        }

        public static string GetTubeProcessString(RefrigerantHTCDPInputs inputs, string processName)
        {
            string tubeString = "";
            string refrigerantString = "";

            // convert the tube OD into a string
            if (Math.Abs(inputs.TubeOD - 0.00952) < 0.001)
            {
                tubeString = "9_52";
            }
            else if (Math.Abs(inputs.TubeOD - 0.0127) < 0.001)
            {
                tubeString = "12_7";
            }
            else if (Math.Abs(inputs.TubeOD - 0.005) <= 0.001)
            {
                tubeString = "5_00";
            }
            else
            {
                throw (new ApplicationException("WielandCorrelations : Tube diamter not valid for this correlation"));
            }

            // Convert the refrigerant type to an integer, and then back to a string,
            // in case at some point we've added around the enumeration in DLL.
            Refrigerant refrigerant = (Refrigerant)(inputs.Refrigerant);
            // Only four refrigerants map to a name; any other value throws.
            switch (refrigerant)
            {
                case Refrigerant.R134a:
                    {
                        refrigerantString = "R134a";
                        break;
                    }
                case Refrigerant.R410A:
                    {
                        refrigerantString = "R410A";
                        break;
                    }
                case Refrigerant.R404A:
                    {
                        refrigerantString = "R404A";
                        break;
                    }
                case Refrigerant.R407C:
                    {
                        refrigerantString = "R407C";
                        break;
                    }
                default:
                    {
                        throw (new ApplicationException("WielandCorrelations: Correlation not valid for this refrigerant"));
                    }
            }
            // Example: TubeOD 0.0095, R410A and process Evap give 9_52_R410A_Evap.
            return (tubeString + "_" + refrigerantString + "_" + processName);
        }

    }
}
