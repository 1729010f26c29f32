using System;

namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    /// Single-phase (liquid or vapor) refrigerant heat transfer coefficient correlations for round
    /// tubes of fin-and-tube coils; each method returns h in W/m^2K as k * Nu / D.
    /// </summary>
    public class RLHTCCorrelations
    {
        private RLHTCCorrelations()
        {
        }

        /// <summary>
        /// Reynolds and Prandtl numbers of the flow in a round tube of diameter TubeID.
        /// </summary>
        private static void GetRePr(RefrigerantHTCDPInputs inputs, out double Re, out double Pr)
        {
            Pr = inputs.Viscosity * inputs.SpecificHeat / inputs.ThermalConductivity;
            Re = 4.0 * Math.Abs(inputs.MassFlowRate) / (inputs.Viscosity * Math.PI * inputs.TubeID);
        }

        ///The Dittus-Boelter correlation; fully developed laminar flow (Nu = 3.66) below Re 2300.
        [HXCorrelationEnum(typeof(TFRLHTCCorrelations), (int)TFRLHTCCorrelations.DittusBoelterRLHTC)]
        [HXCorrelationEnum(typeof(TFRVHTCCorrelations), (int)TFRVHTCCorrelations.DittusBoelterRVHTC)]
        public static double DittusBoelter(RefrigerantHTCDPInputs inputs)
        {
            double Re, Pr, Nu;
            GetRePr(inputs, out Re, out Pr);
            if (Re < 2300)
                Nu = 3.66;
            else
                Nu = 0.023 * Math.Pow(Re, 0.8) * Math.Pow(Pr, 0.4);
            return inputs.ThermalConductivity * Nu / inputs.TubeID;
        }

        /// <summary>
        /// Always applies the turbulent power law, with no laminar branch.
        /// </summary>
        [HXCorrelationEnum(typeof(TFRLHTCCorrelations), (int)TFRLHTCCorrelations.DittusBoelterTurbulentRLHTC)]
        [HXCorrelationEnum(typeof(TFRVHTCCorrelations), (int)TFRVHTCCorrelations.DittusBoelterTurbulentRVHTC)]
        public static double DittusBoelter_Turbulent(RefrigerantHTCDPInputs inputs)
        {
            double Re, Pr;
            GetRePr(inputs, out Re, out Pr);
            double Nu = 0.023 * Math.Pow(Re, 0.8) * Math.Pow(Pr, 0.4);
            return inputs.ThermalConductivity * Nu / inputs.TubeID;
        }

        ///The Gnielinski (1976) correlation; Nu = 3.66 below Re 2300.
        [HXCorrelationEnum(typeof(TFRLHTCCorrelations), (int)TFRLHTCCorrelations.GnielinskiRLHTC)]
        [HXCorrelationEnum(typeof(TFRVHTCCorrelations), (int)TFRVHTCCorrelations.GnielinskiRVHTC)]
        public static double Gnielinski(RefrigerantHTCDPInputs inputs)
        {
            double Re, Pr, Nu;
            GetRePr(inputs, out Re, out Pr);
            if (Re < 2300)
                Nu = 3.66;
            else
            {
                // Fanning friction factor of a smooth tube.
                double ff = Math.Pow(1.58 * Math.Log(Re) - 3.28, -2);
                Nu = 0.5 * ff * (Re - 1000) * Pr / (1 + 12.7 * Math.Sqrt(0.5 * ff) * (Math.Pow(Pr, 2.0 / 3.0) - 1));
            }
            return inputs.ThermalConductivity * Nu / inputs.TubeID;
        }

        ///The Petukhov-Popov (1963) correlation, used from Re 4000 up; Nu = 3.66 below.
        [HXCorrelationEnum(typeof(TFRLHTCCorrelations), (int)TFRLHTCCorrelations.PetukhovPopovRLHTC)]
        public static double PetukhovPopovTFSinglePhaseHTC(RefrigerantHTCDPInputs inputs)
        {
            double Re, Pr, Nu;
            GetRePr(inputs, out Re, out Pr);
            if (Re < 4000)
                Nu = 3.66;
            else
            {
                double X = 1.07 + 900.0 / Re - 0.63 / (1.0 + 10.0 * Pr);
                double ff = 0.00128 + 0.1143 * Math.Pow(Re, -0.311);
                Nu = 0.5 * ff * Re * Pr / (X + 12.7 * Math.Sqrt(0.5 * ff) * (Math.Pow(Pr, 2.0 / 3.0) - 1.0));
            }
            return inputs.ThermalConductivity * Nu / inputs.TubeID;
        }

        /// <summary>
        /// Microfin tubes as 1.9 times the smooth tube Dittus-Boelter value, as the other
        /// Schlager-Bergles microfin correlations scale their smooth tube results.
        /// </summary>
        [HXCorrelationEnum(typeof(TFRLHTCCorrelations), (int)TFRLHTCCorrelations.SchalgerBerglesMicrofinTFRLHTC)]
        [HXCorrelationEnum(typeof(TFRVHTCCorrelations), (int)TFRVHTCCorrelations.SchalgerBerglesMicrofinTFRVHTC)]
        public static double SchlagerBerglesMicrofinTFRLHTC(RefrigerantHTCDPInputs inputs)
        {
            return 1.9 * DittusBoelter(inputs);
        }

        /// <summary>
        /// Water side coefficient of ARI Standard 410 for smooth tubes:
        /// h = 150 (1 + 0.011 t) V^0.8 / d^0.2 in Btu/h-ft2-F, with t in F, V in ft/s and d in inches.
        /// </summary>
        [HXCorrelationEnum(typeof(TFRLHTCCorrelations), (int)TFRLHTCCorrelations.ARI410SmoothTubeRLHTC)]
        public static double ARI410SmoothTubeRLHTC(RefrigerantHTCDPInputs inputs)
        {
            double area = Math.PI * inputs.TubeID * inputs.TubeID / 4.0;
            double velocityFtS = Math.Abs(inputs.MassFlowRate) / (inputs.Density * area) / 0.3048;
            double tF = (inputs.Temperature - 273.15) * 1.8 + 32.0;
            double dInch = inputs.TubeID / 0.0254;
            double hIP = 150.0 * (1.0 + 0.011 * tF) * Math.Pow(velocityFtS, 0.8) / Math.Pow(dInch, 0.2);
            return hIP * 5.678263;
        }

        /// <summary>
        /// Carnavos, T.C. 1980. Nu = 0.023 Re^0.8 Pr^0.4 (Afa/Afc)^0.1 (An/Aa)^0.5 (sec gamma)^3, with the
        /// fin geometry taken as in CarnavosMicroFin1980DP.
        /// </summary>
        [HXCorrelationEnum(typeof(TFRLHTCCorrelations), (int)TFRLHTCCorrelations.CarnavosMicrofinRLHTC)]
        [HXCorrelationEnum(typeof(TFRVHTCCorrelations), (int)TFRVHTCCorrelations.CarnavosMicrofinRVHTC)]
        public static double CarnavosMicroFin1980HTC(RefrigerantHTCDPInputs inputs)
        {
            double H = inputs.MicrofinHeight;
            double alpha = inputs.MicrofinApexAngle;
            double gamma = inputs.MicrofinSpiralAngle;
            double d1 = inputs.TubeID - H;
            double D1 = d1 - H;

            double finPerimeter = 2 * H * inputs.MicrofinCount * (1 - Math.Sin(alpha / 2));
            double C = finPerimeter / (Math.PI * D1 * Math.Cos(alpha / 2)) + 1;  // Perimeter ratio
            double Cspiral = C / Math.Cos(gamma);
            double A = (d1 * d1) / 4 * Math.PI;
            double Afc = (D1 * D1) / 4 * Math.PI;
            double hd1 = 4 * A / (d1 * Math.PI * Cspiral);

            double Pr = inputs.Viscosity * inputs.SpecificHeat / inputs.ThermalConductivity;
            double Re = Math.Abs(inputs.MassFlowRate) / A * hd1 / inputs.Viscosity;
            double Nu = 0.023 * Math.Pow(Re, 0.8) * Math.Pow(Pr, 0.4) * Math.Pow(A / Afc, 0.1) *
                Math.Pow(1 / Cspiral, 0.5) * Math.Pow(1 / Math.Cos(gamma), 3);
            return inputs.ThermalConductivity * Nu / hd1;
        }
    }
}
