/*
 * Evaluates user-written air-side pressure-drop equations with a ParsersSC expression evaluator
 * and returns the results in SI pressure. Before each evaluation, the helper stores the current
 * equation and air inputs in fields. The HandleSymbols callback reads those fields while the
 * parser runs, supplying values for CFM, SCFM and rho. A static test handler assigns 1.0 to the
 * same symbols so that an equation can be checked without real data. The two small input classes
 * are plain holders for the values these calculations read.
 */
using System;
using System.Collections.Generic;
using HXDataNamespace = MELTEREN.IXSATOR.HXData;
using MELTEREN.FenreRix;
using MELTEREN.FenreRix.NLSolvers;
using MELTEREN.Fluids;
using MELTEREN.Units;

namespace MELTEREN.IXSATOR.HXSolvers
{
    public class EPSNTU3SInputs
    {
        public double UA12, UA32;
        public double T1, T2, T3;
        public double MCp1, MCp2, MCp3;
    }

    public class AirResistanceInputs
    {
        public double AirVolumeFlowRate;
        public double AirVolumeFlowRateCFM;
        public double AirVolumeFlowRateSCFM;

        public double AirDensity;
        public double AirAverageVelocity;
    }

    /// <summary>
    /// Class to handle air resistance
    /// </summary>
    public class AirResistanceHelper
    {
        HXData mCurrentHXData;
        //Placeholders for the current air resistance and inputs, respectively
        AirResistanceEquation mCurrentEquation;
        /// <summary>
        /// HandleSymbols reads this field while the parser runs, so it must be set before Execute
        /// is called.
        /// </summary>
        AirResistanceInputs mCurrentAirInputs;

        public AirResistanceHelper()
        {
            mValidSymbols.Add(new DimensionedValue("CFM", 1, PhysicalQuantity.Volume, 4));
            mValidSymbols.Add(new DimensionedValue("SCFM", 1, PhysicalQuantity.Volume, 4));
            mValidSymbols.Add(new DimensionedValue("V", 1, PhysicalQuantity.Volume, 0, "Volume Flow Rate (SI)"));
            mValidSymbols.Add(new DimensionedValue("rho", 1, PhysicalQuantity.Pressure, 0));
        }
        List<DimensionedValue> mValidSymbols = new List<DimensionedValue>();

        /// <summary>
        /// Pressure drop through the air side in Pa for a single air resistance equation
        /// </summary>
        public double CalculateResistance(HXData hx, AirResistanceInputs inputs, AirResistanceEquation resistance)
        {
            double resistanceValue = 0;

            ParsersSC.Eval p = new ParsersSC.Eval();
            p.EnableBuiltinMath = true;
            p.ProcessSymbol += new ParsersSC.Eval.ProcessSymbolHandler(HandleSymbols);
            mCurrentEquation = resistance;
            // When inputs is null, the inputs from the previous call remain in effect for this
            // equation.
            if (inputs != null)
            {
                mCurrentAirInputs = inputs;
            }
            // Execute raises ProcessSymbol for each name in the equation; the result is in the
            // equation's own pressure units until the next line converts it.
            double expResult = p.Execute(mCurrentEquation.PressureDropEquation);
            resistanceValue = mCurrentEquation.Units.Pressure.ToSIUnits(expResult);
            return resistanceValue;
        }

        /// <summary>
        /// Validates the air resistance equation
        /// </summary>
        /// <param name="resistance">Resistance to validate</param>
        /// <param name="msg">Message to return</param>
        /// <returns>True if the equation validates, false otherwise.</returns>
        public static bool ValidateEquation(AirResistanceEquation resistance, ref string msg)
        {
            // Only whether the equation evaluates matters; its value is discarded, and any
            // exception becomes false with a prefixed message.
            try
            {
                ParsersSC.Eval evalUtility = new ParsersSC.Eval();
                evalUtility.EnableBuiltinMath = true;
                evalUtility.ProcessSymbol += new ParsersSC.Eval.ProcessSymbolHandler(HandleSymbolsTest);
                evalUtility.Execute(resistance.PressureDropEquation);
                return true;
            }
            catch (ParsersSC.EvalException e)
            {
                // EvalException is caught before the general catch so that parser errors get their
                // own prefix.
                msg = "Parse Error : " + e.Message;
                return false;
            }
            catch(Exception e)
            {
                msg = "General Exception : " + e.Message;
                return false;
            }
        }


        /// <summary>
        /// Total pressure drop through the air side in Pa for all air resistors added together
        /// </summary>
        public double CalculateResistance(HXData hx, AirResistanceInputs inputs)
        {
            double resistance = 0;
            double resistanceValue = 0;
            //Just return zero if there are no resistors specified
            if (hx.AirSideData.AirSideResistances == null || hx.AirSideData.AirSideResistances.Count == 0)
            {
                return 0;
            }

            ParsersSC.Eval p = new ParsersSC.Eval();
            p.EnableBuiltinMath = true;
            p.ProcessSymbol += new ParsersSC.Eval.ProcessSymbolHandler(HandleSymbols);
            // The inputs are set once for all equations, while mCurrentEquation changes each pass
            // so that rho is converted with that equation's units.
            mCurrentAirInputs = inputs;
            for (int i = 0; i < hx.AirSideData.AirSideResistances.Count; i++)
            {
                mCurrentEquation = hx.AirSideData.AirSideResistances[i];
                resistanceValue = p.Execute(mCurrentEquation.PressureDropEquation);
                // Each equation is converted to SI before summing because equations may use
                // different pressure units; for example, results of 100 in Pa and 0.5 in kPa add
                // up to 600 Pa.
                resistance += mCurrentEquation.Units.Pressure.ToSIUnits(resistanceValue);
            }
            return resistance;
        }


        private static void HandleSymbolsTest(object sender, ParsersSC.SymbolEventArgs e)
        {
            // Matching ignores case, so "cfm" or "Rho" also count, and each of these symbols gets
            // 1.0 so the expression can be evaluated without measured data.
            if (e.Name.Equals("CFM", StringComparison.InvariantCultureIgnoreCase) ||
               e.Name.Equals("rho", StringComparison.InvariantCultureIgnoreCase) ||
               e.Name.Equals("SCFM", StringComparison.InvariantCultureIgnoreCase))
            {
                e.Status = ParsersSC.SymbolStatus.ValueAssigned;
                e.Result = 1.0;
            }
            else
            {
                // Any other name is left for the parser to resolve itself, such as a built-in math
                // function.
                e.Status = ParsersSC.SymbolStatus.ParserCanAssign;
            }
        }

        void HandleSymbols(object sender, ParsersSC.SymbolEventArgs e)
        {
            // The status is assigned up front and overridden only in the final else branch for
            // unknown names.
            e.Status = ParsersSC.SymbolStatus.ValueAssigned;
            if (e.Name.Equals("CFM", StringComparison.InvariantCultureIgnoreCase))
            {
                e.Result = mCurrentAirInputs.AirVolumeFlowRateCFM;
            }
            else if (e.Name.Equals("rho", StringComparison.InvariantCultureIgnoreCase))
            {
                // Density is converted from SI into the equation's own units, while CFM and SCFM
                // are passed through as stored.
                e.Result = mCurrentEquation.Units.Density.FromSIUnits(mCurrentAirInputs.AirDensity);
            }
            else if (e.Name.Equals("SCFM", StringComparison.InvariantCultureIgnoreCase))
            {
                e.Result = mCurrentAirInputs.AirVolumeFlowRateSCFM;
            }
            else
            {
                e.Status = ParsersSC.SymbolStatus.ParserCanAssign;
            }
        }
    }
}
