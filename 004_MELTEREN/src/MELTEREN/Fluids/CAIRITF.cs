/*
 * Computes psychrometric properties of moist air from a dry-bulb temperature and pressure plus one
 * humidity measure: relative humidity, wet bulb, dew point or humidity ratio. Each public method
 * converts its inputs from the caller's unit system to Metric and runs private correlations that
 * work in °C and kPa. It then converts temperature, enthalpy, density, cp, conductivity and
 * viscosity back, while humidity ratio and RH pass through unconverted. Most humidity paths end in
 * H2OVP, the saturation vapour-pressure fit, and the wet-bulb and dew-point solvers invert the
 * humidity-ratio formulas by secant iteration. The class keeps no instance state, so its calls can
 * be made in any order.
 */
using System;
using MELTEREN.Common;
using MELTEREN.Units;


namespace MELTEREN.Fluids {
    // Psychrometric properties of moist air
    public class CAIRITF: IDisposable {     

        /// <summary>
        /// Public, static and not readonly, so a change made anywhere is seen by every user of the
        /// class.
        /// </summary>
        public static double DRYAIR_RH = -999;

        public CAIRITF()
        {
        }

        /// <summary>
        /// Does no setup and always returns true; nothing in the class depends on it being called
        /// first.
        /// </summary>
        public bool Initialize()
        {
            return true;
        }
        
        /// <summary>
        /// Saturation vapour pressure for T in °C, over ice from -100 to below 0 and over liquid
        /// water from 0 to 200; any other T throws. Both fits share one form, exp(A6·ln X + A0/X +
        /// A1 + A2·X + A3·X² + A4·X³ + A5·X⁴), with X in degrees Rankine, and the last factor
        /// scales the result to kPa. Example: T = 25 gives X = 45 + 32 + 459.67 = 536.67.
        /// </summary>
        private double H2OVP(double T)
        {
            double X;
            double B;
            double A0 = 0;
            double A1 = 0;
            double A2 = 0;
            double A3 = 0;
            double A4 = 0;
            double A5 = 0;
            double A6 = 0;
            string S;
            string S1;

            // Temperature converted to degrees Rankine
            X = T * 1.8 + 32 + 459.67;
            // Exactly 0 °C is not in this range and falls to the water fit.
            if((T >= -100.0) && (T < 0)) {
                A0 = -10214.16;
                A1 = -4.8932631;
                A2 = -0.0053769056;
                A3 = 1.9202377e-07;
                A4 = 3.5575832e-10;
                A5 = 9.0344688e-14;
                A6 = 4.1635019;
            }
            else if((T >= 0) && (T <= 200)) {
                A0 = -10440.39;
                A1 = -11.2946496;
                A2 = -0.027022355;
                A3 = 1.289036e-05;
                A4 = -2.478068e-09;
                A5 = 0;
                A6 = 6.5459673;
            }
            else {
                S = "";
                double T_ = T;
                S1 = "T = " + T_.ToString();
                // The exception names the class and method so the caller can tell which routine
                // rejected T.
                throw new BRITERIOPropsException(0, "CAIRITF", "H2OVP", "Input T to H2OVP is out of range", S);
            }
            // B holds X², so the higher powers are built as B·X and B·B.
            B = X * X;

            // H2O vapor pressure returned in kPa
            return Math.Exp(Math.Log(X) * A6 + (A0 / X + A1 + A2 * X + B * A3 + B * A4 * X + B * A5 * B)) * 6.8947573;
        }
        
        /// <summary>
        /// Dew point in °C from dry bulb T in °C and RH in percent, using a logarithmic fit to the
        /// vapour partial pressure in kPa. The result is capped at T.
        /// </summary>
        private double DEWTRH(double T, double RH)
        {
            double Temperature;
            double LnWVP;
            double Pw;
            double C;
            Temperature = 0;
            
            // Prevent an error when ln x = 0 or when x = 0
            if(RH == 100) {
                return T;
            }
            else if(RH == 0) {
                // Absolute zero in °C is returned as the dew point of perfectly dry air, where ln
                // 0 would be undefined.
                return -273.15;
            }
            
            // Partial pressure of water vapor
            Pw = H2OVP(T) * (RH / 100);
            LnWVP = System.Math.Log(Pw);
            
            // First calculate dew point temperature
            if(T < 0) {
                // Below 0 °C the fit is quadratic in ln Pw. With N = 2, the first pass skips the
                // odd-bit multiply and squares Base, and the second multiplies C by that square,
                // so C ends as LnWVP².
                uint N;
                double Base;
                Base = LnWVP;
                N = 2;
                C = 1;
                while(true) {
                    if((N & 1) != 0) {
                        C = C * Base;
                    }
                    N >>= 1;
                    if(N == 0) {
                        break;
                    }
                    Base = Base * Base;
                }
                Temperature = LnWVP * 12.608 + 6.09 + C * 0.4959;
            }
            else if((T >= 0) && (T <= 93)) {
                // From 0 to 93 °C the fit adds a cubic in ln Pw and a Pw^0.1984 term; above 93 °C
                // neither branch runs and Temperature keeps its starting 0.
                double Y, Z;
                Y = System.Math.Pow(LnWVP, 2) * 0.7389 + (LnWVP * 14.526 + 6.54);
                Z = System.Math.Pow(LnWVP, 3) * 0.09486 + Y;
                Temperature = System.Math.Pow(Pw, 0.1984) * 0.4569 + Z;
            }
            
            // No condensing should occur, if the derived Td > T then
            // It is logical to assume that Td = T
            if(Temperature > T) {
                Temperature = T;
            }
            return Temperature;
        }

        /// <summary>
        /// Dew point in °C from T, P in kPa and wet bulb Tw. It gets W from the same wet-bulb
        /// balance as HRTPTW, inverts W = 0.62198·Pw/(P − Pw) to Pw = W·P/(W + 0.62198), then
        /// applies the DEWTRH fit. Tw equal to T means saturated air and returns T at once.
        /// </summary>
        private double DEWTPTW(double T, double P, double Tw)
        {
            double Temperature;
            double LnPw;
            double C;
            double Pw;
            double W;
            Temperature = 0;
            
            if(Tw == T) {
                return T;
            }
            
            // Calculates the Pws at the wetbulb since we don't have wet bulb RH
            Pw = H2OVP(Tw);
            W = (Pw * 0.62198 / (P - Pw) * (2501 - Tw * 2.381) - (T - Tw)) / (T * 1.805 + 2501 - Tw * 4.186);
            
            // Partial pressure of water vapor at the condition T
            Pw = W * P / (W + 0.62198);
            // A balance giving W of 0 makes Pw 0 and its log negative infinity, so this relies on
            // a consistent pair T and Tw.
            LnPw = System.Math.Log(Pw);
            
            // First calculate dew point temperature
            if(T < 0) {
                // The same binary-exponent loop as in DEWTRH, leaving C equal to LnPw².
                uint N;
                double Base;
                Base = LnPw;
                N = 2;
                C = 1;
                while(true) {
                    if((N & 1) != 0) {
                        C = C * Base;
                    }
                    N >>= 1;
                    if(N == 0) {
                        break;
                    }
                    Base = Base * Base;
                }
                Temperature = LnPw * 12.608 + 6.09 + C * 0.4959;
            }
            else if((T >= 0) && (T <= 93)) {
                double Y, Z;
                Y = System.Math.Pow(LnPw, 2) * 0.7389 + (LnPw * 14.526 + 6.54);
                Z = System.Math.Pow(LnPw, 3) * 0.09486 + Y;
                Temperature = System.Math.Pow(Pw, 0.1984) * 0.4569 + Z;
            }
            
            // No condensing should occur, if the derived Td > T then
            // It is logical to assume that Td = T
            if(Temperature > T) {
                Temperature = T;
            }
            return Temperature;
        }

        /// <summary>
        /// RH in percent from T, P and humidity ratio W. Here Pw is not a pressure but W divided by
        /// the saturation ratio at T; call it μ. RH = μ/(1 − (1 − μ)·Pws/P)·100 turns it into RH,
        /// clamped to 0..100. Example: W at saturation gives μ = 1 and RH = 1/(1 − 0)·100 = 100.
        /// </summary>
        private double RHTPW(double T, double P, double W)
        {
            double RH;
            RH = 0;
            
            // This function calculates RH from T, P, w
            if(W == 0) {
                return 0;
            }
            else {
                double Pws;
                double Pw;
                Pws = H2OVP(T);
                Pw = W / (Pws * 0.62198 / (P - Pws));
                RH = Pw / (1 - Pws / P * (1 - Pw)) * 100;
                // Clamping keeps supersaturated or negative W inputs inside the percent range.
                if(RH > 100) {
                    RH = 100;
                }
                else if(RH < 0) {
                    RH = 0;
                }
            }
            return RH;
        }

        /// <summary>
        /// Humidity ratio, mass of water per mass of dry air, from T, P and RH in percent: the
        /// partial pressure is RH/100 of saturation, and W = 0.62198·Pw/(P − Pw). Example: if H2OVP
        /// gives 3.17 kPa with P = 101.325 and RH = 50, then Pw = 1.585 and W ≈ 0.98584/99.74 ≈
        /// 0.00988.
        /// </summary>
        private double HRTPRH(double T, double P, double RH)
        {
            double HumidityRatio;
            double Pws;
            
            // P is checked before RH, so a zero-RH call with a bad pressure still throws.
            if(P <= 0) {
                throw new System.ArgumentException("CIARITF.HRTPRH: Pressure must be positive and non-zero");
            }
            // RH = 0 skips H2OVP, so T outside its range is accepted for dry air.
            if(RH == 0) {
                return 0;
            }
            
            // Partial pressure of water vapor
            Pws = H2OVP(T) * (RH / 100);
            
            // 0.62198 is the ratio of the molecular masses of water and dry air
            HumidityRatio = Pws * 0.62198 / (P - Pws);
            // A negative value means Pw exceeded P; it is floored at 0 rather than returned.
            if(HumidityRatio < 0) {
                HumidityRatio = 0;
            }
            return HumidityRatio;
        }
        
        /// <summary>
        /// Humidity ratio from dry bulb T and wet bulb Tw. The saturation ratio at Tw is weighted
        /// by (2501 − 2.381·Tw), T − Tw is subtracted, and the result is divided by 2501 + 1.805·T
        /// − 4.186·Tw. Example: with Tw = T the denominator is 2501 − 2.381·T, equal to the weight,
        /// so W equals saturation.
        /// </summary>
        private double HRTPTW(double T, double P, double Tw)
        {
            double HumidityRatio;
            double Pw;

            if(P <= 0) {
                throw new System.ArgumentException("CIARITF.HRTPTW: Pressure must be positive and non-zero");
            }
            
            // Needs to be calculated at the wet bulb temperature
            Pw = H2OVP(Tw);
            
            // Subtract off sensible heat carried by water stream
            HumidityRatio = (Pw * 0.62198 / (P - Pw) * (2501 - Tw * 2.381) - (T - Tw)) / (T * 1.805 + 2501 - Tw * 4.186);
            // A wet bulb far enough below T makes the numerator negative; such states are floored
            // to dry air.
            if(HumidityRatio < 0) {
                HumidityRatio = 0;
            }
            return HumidityRatio;
        }

        /// <summary>
        /// The air's vapour pressure equals saturation at the dew point, so no dry-bulb temperature
        /// is needed.
        /// </summary>
        private double HRPTD(double P, double Td)
        {
            double HumidityRatio;
            double Pws;

            // Calculate the partial pressure of water vapor
            Pws = H2OVP(Td);
            
            // Calculate the humidity ratio
            HumidityRatio = Pws * 0.62198 / (P - Pws);
            if(HumidityRatio < 0) {
                HumidityRatio = 0;
            }
            return HumidityRatio;
        }

        /// <summary>
        /// Same formula as HRPTD, but the caller supplies the vapour pressure, so the result
        /// depends only on P and h2oVP and H2OVP's range check does not apply.
        /// </summary>
        private double HRPTD_A(double P, double Td, double h2oVP)
        {
            double HumidityRatio;

            // humidity ratio = specific volume ratio * psi-w / (psi-a - psi-w)
            HumidityRatio = h2oVP * 0.62198 / (P - h2oVP);
            if(HumidityRatio < 0) {
                HumidityRatio = 0;
            }
            return HumidityRatio;
        }
        
        /// <summary>
        /// Specific volume per mass of dry air in ideal-gas form, (1 + 1.607858·W)·0.28706·(T +
        /// 273.15)/P, with T turned to kelvin. Example: W = 0, T = 20, P = 101.325 gives
        /// 293.15·0.28706/101.325 ≈ 0.8305.
        /// </summary>
        private double AIRVOL(double T, double P, double W)
        {
            double SpecVol;

            // specific volume of the air
            SpecVol = (W * 1.607858 + 1) * ((T + 273.15) * 0.2870551882476825) / P;
            
            return SpecVol;
        }

        private double AIRDEN(double T, double P, double W)
        {
            double i;
            double SpecVol;

            // specific volume of the air
            SpecVol = (W * 1.607858 + 1) * ((T + 273.15) * 0.2870551882476825) / P;
            // The expression above repeats AIRVOL and AIRMFR rather than calling AIRVOL, so a
            // change to one must be copied to the others.
            i = 1 / SpecVol;
            return i;
        }

        /// <summary>
        /// Specific heat: a cubic in Rankine temperature for the dry air plus 0.444·W for the
        /// vapour. The sum is divided by (1 + W) to make it per mass of moist air, then by 0.239
        /// before return.
        /// </summary>
        private double AIRSHEAT(double T, double W)
        {
            double X;
            uint Exponent;
            double Base, X2, X3, C, D;

            // Now T is in degrees R
            X = T * 9 / 5 + 32 + 459.67;
            
            // X squared
            Base = X;
            Exponent = 2;
            X2 = 1;
            while(true) {
                if((Exponent & 1) != 0) {
                    X2 = X2 * Base;
                }
                Exponent >>= 1;
                if(Exponent == 0) {
                    break;
                }
                Base = Base * Base;
            }
            
            // X cubed
            Base = X;
            // Binary exponentiation with Exponent 3: the first pass sets X3 = X and squares Base,
            // and the second multiplies in X², giving X³.
            Exponent = 3;
            X3 = 1;
            while(true) {
                if((Exponent & 1) != 0) {
                    X3 = X3 * Base;
                }
                Exponent >>= 1;
                if(Exponent == 0) {
                    break;
                }
                Base = Base * Base;
            }
            C = 0.2478786 - X * 0.0000420456300 + X2 * 0.00000005767857 - X3 * 0.00000000001493056 + W * 0.444;
            D = C / (W + 1);
            D = D / 0.239;
            return D;
        }

        /// <summary>
        /// Enthalpy per mass of dry air: dry-air part 1.006·T plus vapour part W·(2501 + 1.805·T),
        /// with T in °C. Example: T = 20, W = 0.01 gives 2537.1·0.01 + 20.12 = 45.491.
        /// </summary>
        private double AIRENTH(double T, double W)
        {
            // This function calculates ENTHALPY of the air
            return (T * 1.805 + 2501) * W + T * 1.006;
        }
        
        /// <summary>
        /// Dynamic viscosity of air, independent of humidity: a cubic in Rankine temperature
        /// divided by 2419.038 and multiplied by 10⁶. Callers divide by 10⁶ again, so the value
        /// here is 10⁶ times the one handed to UnitConversion.
        /// </summary>
        private double AIRDVIS(double T)
        {
            double X;
            uint Exponent;
            double Base, X2, X3, C, D;

            // Now T is in degrees R
            X = T * 9 / 5 + 32 + 459.67;
            
            // X squared
            Base = X;
            Exponent = 2;
            X2 = 1;
            while(true) {
                if((Exponent & 1) != 0) {
                    X2 = X2 * Base;
                }
                Exponent >>= 1;
                if(Exponent == 0) {
                    break;
                }
                Base = Base * Base;
            }
            
            // X cubed
            Base = X;
            Exponent = 3;
            X3 = 1;
            while(true) {
                if((Exponent & 1) != 0) {
                    X3 = X3 * Base;
                }
                Exponent >>= 1;
                if(Exponent == 0) {
                    break;
                }
                Base = Base * Base;
            }
            C = X * 0.0000871570 + 0.005502900 - X2 * 0.0000000294640 + X3 * 0.00000000000625;
            D = C / 2419.038 * 1000000;
            return D;
        }

        /// <summary>
        /// Thermal conductivity of air, also independent of humidity: a cubic in Rankine
        /// temperature scaled by 1.7296 and by 1000, which callers divide out before conversion.
        /// </summary>
        private double AIRTHK(double T)
        {
            // This function calculates thermal conductivity of AIR
            double X;
            uint Exponent;
            double Base, X2, X3, C, D;

            // Now T is in degrees R
            X = T * 9 / 5 + 32 + 459.67;
            
            // X squared
            Base = X;
            Exponent = 2;
            X2 = 1;
            while(true) {
                if((Exponent & 1) != 0) {
                    X2 = X2 * Base;
                }
                Exponent >>= 1;
                if(Exponent == 0) {
                    break;
                }
                Base = Base * Base;
            }
            
            // X cubed
            Base = X;
            Exponent = 3;
            X3 = 1;
            while(true) {
                if((Exponent & 1) != 0) {
                    X3 = X3 * Base;
                }
                Exponent >>= 1;
                if(Exponent == 0) {
                    break;
                }
                Base = Base * Base;
            }
            C = X * 0.0000326800 - 0.00028530 - X2 * 0.0000000082530 + X3 * 0.000000000001239;
            D = C * 1.7296 * 1000;
            return D;
        }

        /// <summary>
        /// Mass flow from volume flow VFR: VFR divided by the AIRVOL specific volume and by (1 +
        /// W).
        /// </summary>
        private double AIRMFR(double T, double P, double W, double VFR)
        {
            double i;
            double SpecVol;

            // specific volume of the air
            SpecVol = (W * 1.607858 + 1) * ((T + 273.15) * 0.2870551882476825) / P;
            i = VFR / (SpecVol * (W + 1));
            return i;
        }
        
        /// <summary>
        /// Wet bulb in °C from T, P and RH by secant iteration. It finds the Tw at which the HRTPTW
        /// balance reproduces the state's humidity ratio W, starting halfway between the dew point
        /// and T. RH = 100 and RH = 0 both return T before any iteration.
        /// </summary>
        private double WETTPRH(double T, double P, double RH)
        {
            double Twb;
            double Temp;
            double Tdew;
            double W;
            double fx, pw, brak;
            double dq = 0;
            double dx = 0;
            double EPS = 0;
            double fhlp = 0;
            double fprime = 0;
            bool k;
            int kite = 0;
            const int kMAXIT = 500;
            
            // Prevent fatal errors when this function is called
            // as a result of an external calculation
            if(RH == 100) {
                return T;
            }
            else if(RH == 0) {
                return T;
            }
            W = HRTPRH(T, P, RH);
            Tdew = DEWTPW(T, P, W);
            
            // A dew point within 0.0001 of T means saturated air, whose wet bulb is T, so the
            // search is skipped.
            if(System.Math.Abs(Tdew - T) < 0.0001) {
                Temp = T;
                k = false;
            }
            else {
                k = true;
                // The previous secant point dq is the dew point, with its residual EPS taken as 0,
                // and the first guess is the midpoint. Example: T = 30 and Tdew = 20 start at 25.
                Temp = (Tdew + T) * 0.5;
                dq = Tdew;
                fhlp = Temp;
            }
            if(k) {
                bool failed = false;
                // The dry-bulb term of the denominator does not change between iterations, so it
                // is computed once.
                double hg = T * 1.805 + 2501;

                while(true) {
                    kite++;
                    // save the current guess
                    Temp = fhlp;
                    
                    // evaluate the residual of the humidity ratio
                    pw = H2OVP(fhlp);
                    // The residual is W minus the wet-bulb balance at the trial temperature; its
                    // root is the wet bulb.
                    fx = W - (pw * 0.62198 / (P - pw) * (2501 - fhlp * 2.381) - (T - fhlp)) / (hg - fhlp * 4.186);
                    dx = fhlp - dq;
                    brak = System.Math.Abs(dx);
                    // Convergence needs a step under 0.0001 and a residual under 1e-10; a small
                    // step with a larger residual keeps the previous slope and steps again.
                    if(brak < 0.0001) {
                        if(System.Math.Abs(fx) < 0.0000000001) {
                            break;
                        }
                    }
                    else {
                        fprime = (fx - EPS) / dx;
                    }
                    dq = fhlp;
                    EPS = fx;
                    // Temp was copied from fhlp before this update, so after the loop Temp holds
                    // the last evaluated guess, not the new one.
                    fhlp = fhlp - fx / fprime;
                    // The count is checked after the update, so at most 501 residuals are
                    // evaluated.
                    if(kite > kMAXIT) {
                        // trap for non-convergence and quit
                        failed = true;
                        break;
                    }
                }
                if(failed) {
                    string S = "";
                    double f0_ = RH;
                    double Tdb_ = T;
                    string S1 = "T = " + Tdb_.ToString() + " RH = " + f0_.ToString();
                    new BRITERIOPropsException(0, "CAIRITF", "WETTPRH", "Iteration limit has exceeded.", S);
                }
            }
            
            // Check limits - if less than dewpoint or higher than dry bulb
            // then set to either dewpoint or drybulb temperature
            Twb = Temp;
            // Clamping keeps the result between the dew point and the dry bulb when the secant
            // steps overshoot.
            if(Temp > T) {
                Twb = T;
            }
            if(Twb < Tdew) {
                Twb = Tdew;
            }
            return Twb;
        }
        
        /// <summary>
        /// Wet bulb from T, P and dew point Td, using the same secant search as WETTPRH with the
        /// humidity ratio taken from saturation at Td. A Td within 0.0001 of T returns T directly.
        /// </summary>
        private double WETTPTd(double T, double P, double Td)
        {
            double Twb;
            double Temp;
            double Pw;
            double Pws;
            double W;
            double X;
            double fx, dq, dx, brak, fhlp;
            double fprime = 0;
            int kite = 0;
            const int kMAXIT = 500;

            if(System.Math.Abs(Td - T) < 0.0001) {
                Temp = T;
            }
            else {
                bool failed = false;

                // Humidity ratio from the dew point
                Pw = H2OVP(Td);
                Pws = (Pw);
                W = (Pws * 0.62198 / (P - Pws));
                if(W < 0) {
                    W = 0;
                }
                Pw = H2OVP(Td);
                // X is the dry-bulb term of the denominator, fixed for the whole search.
                X = T * 1.805 + 2501;
                
                // residual at the dew point
                dq = W - (Pw * 0.62198 / (P - Pw) * (2501 - Td * 2.381) - (T - Td)) / (X - Td * 4.186);
                
                // initial guess
                Temp = (T + Td) * 0.5;
                // The previous point is Td with its true residual dq, so the first slope joins Td
                // and the midpoint guess.
                dx = Td;
                fhlp = Temp;
                while(true) {
                    kite++;
                    Temp = fhlp;
                    
                    // evaluate the residual of the humidity ratio
                    Pw = H2OVP(fhlp);
                    fx = W - (Pw * 0.62198 / (P - Pw) * (2501 - fhlp * 2.381) - (T - fhlp)) / (X - fhlp * 4.186);
                    brak = System.Math.Abs(fhlp - dx);
                    // Same stopping rule as WETTPRH: a tiny step together with a residual under
                    // 1e-10.
                    if(brak < 0.0001) {
                        if(System.Math.Abs(fx) < 0.0000000001) {
                            break;
                        }
                    }
                    else {
                        fprime = (fx - dq) / (fhlp - dx);
                    }
                    dx = fhlp;
                    dq = fx;
                    fhlp = fhlp - fx / fprime;
                    if(kite > kMAXIT) {
                        // trap for non-convergence and quit
                        failed = true;
                        break;
                    }
                }
                if(failed) {
                    string S = "";
                    double f0 = Td;
                    double Tdb = T;
                    string S1 = "T = " + Tdb.ToString() + " Td = " + f0.ToString();
                    new BRITERIOPropsException(0, "CAIRITF", "WETTPTd", "Iteration limit has exceeded.", S);
                }
            }
            
            // Check limits - if less than dewpoint or higher than dry bulb
            // then set to either dewpoint or drybulb temperature
            Twb = Temp;
            // The result is kept between Td and T.
            if(Temp > T) {
                Twb = T;
            }
            if(Twb < Td) {
                Twb = Td;
            }
            return Twb;
        }
        
        /// <summary>
        /// Dew point in °C from T, P and W by secant iteration on temperature in °F, seeking the Td
        /// whose saturation humidity ratio equals W. The previous point is T with residual Pnm, and
        /// the first guess is 1 °C below T. Example: T = 20 gives X2 = 68 and C = 66.2.
        /// </summary>
        private double DEWTPW(double T, double P, double W)
        {
            const int kMAX = 500;
            double Temp;
            double Pws;
            double Pnm;
            double X2;
            double C;
            double dq1;
            double EPS;
            double dN;
            double dx;
            double brak;
            double slope = 0;
            int k = 0;

            // Dry air has no dew point; the search would leave the range of H2OVP.
            if(W <= 0) {
                return -273.15;
            }
            // Residual of the humidity ratio at the dry bulb temperature
            Pws = H2OVP(T);
            Pnm = W - Pws * 0.62198 / (P - Pws);
            // If W already equals saturation at T, the air is saturated and Td is T.
            if(System.Math.Abs(Pnm) < 0.0000000001) {
                Temp = T;
            }
            else {
                bool failed = false;
                Temp = T - 1;
                
                // Secant iteration on the temperature in degrees F
                X2 = T * 1.8 + 32;
                C = Temp * 1.8 + 32;
                while(true) {
                    k++;
                    // Each pass turns the °F trial back to °C for H2OVP, so a trial outside -100
                    // to 200 °C throws.
                    Temp = (C - 32) / 1.8;
                    dq1 = H2OVP(Temp);
                    EPS = dq1 * 0.62198 / (P - dq1);
                    // Floored so that a trial where vapour pressure exceeds P yields zero rather
                    // than a negative ratio.
                    if(EPS < 0) {
                        EPS = 0;
                    }
                    dN = W - EPS;
                    dx = C - X2;
                    brak = System.Math.Abs(dx);
                    // Stops when the step is under 1e-6 °F and the residual under 1e-10; a tiny
                    // step with a larger residual reuses the previous slope.
                    if(brak < 0.000001) {
                        if(System.Math.Abs(dN) < 0.0000000001) {
                            break;
                        }
                    }
                    else {
                        slope = (dN - Pnm) / dx;
                    }
                    X2 = C;
                    Pnm = dN;
                    // Solve for Td
                    C = C - dN / slope;
                    if(k > kMAX) {
                        failed = true;
                        break;
                    }
                }
                if(failed) {
                    string AA = "";
                    double Tdb = W;
                    double f0 = T;
                    string S1 = "T = " + f0.ToString() + " W = " + Tdb.ToString();
                    new BRITERIOPropsException(0, "CAIRITF", "DEWTPW", "Iteration limit has exceeded.", AA);
                }
            }
            
            // The dew point cannot exceed the dry bulb temperature
            if(Temp > T) {
                Temp = T;
            }
            return Temp;
        }

        /// <summary>
        /// Volumetric expansion fit for T in kelvin: 1/(0.99598·T + 17.031 − 94.847/ln T). Example:
        /// T = 300 gives 298.793 + 17.031 − 16.629 = 299.195, so beta ≈ 0.003342.
        /// </summary>
        private double BETA(double T)
        {
            return 1 / (T * 0.9959753255180392 + 17.03145715413459 - 1 / Math.Log(T) * 94.84655588275473);
        }

        /// <summary>
        /// Converts all three inputs to Metric, gets W from the wet-bulb balance, then RH from W.
        /// </summary>
        public double RH_TPTw(double T, double P, double Tw, UnitSystem eunits)
        {
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            double Twc = UnitConversion.Temperature(Tw, eunits, UnitSystem.Metric);
            double W = HRTPTW(Tc, Pc, Twc);
            return RHTPW(Tc, Pc, W);
        }

        /// <summary>
        /// W is a ratio and goes to RHTPW unconverted; only T and P are changed to Metric.
        /// </summary>
        public double RH_TPW(double T, double P, double W, UnitSystem eunits)
        {
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            return RHTPW(Tc, Pc, W);
        }

        /// <summary>
        /// Bypasses UnitConversion: it takes kelvin directly and multiplies the kPa result by 1000
        /// to give Pa.
        /// </summary>
        public double H2OVP_SI(double T)
        {
            // T in K, vapor pressure returned in Pa
            return H2OVP(T - 273.15) * 1000;
        }

        /// <summary>
        /// RH is a percent in every unit system, so only T and P are converted, and the wet bulb is
        /// converted back to the caller's units.
        /// </summary>
        public double Tw_TPRH(double T, double P, double RH, UnitSystem eunits)
        {
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            double Twb = WETTPRH(Tc, Pc, RH);
            return UnitConversion.Temperature(Twb, UnitSystem.Metric, eunits);
        }

        /// <summary>
        /// The humidity ratio is returned as computed, with no unit conversion.
        /// </summary>
        public double W_TPRH(double T, double P, double RH, UnitSystem eunits)
        {
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            return HRTPRH(Tc, Pc, RH);
        }

        public double W_TPTw(double T, double P, double Tw, UnitSystem eunits)
        {
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            double Twc = UnitConversion.Temperature(Tw, eunits, UnitSystem.Metric);
            return HRTPTW(Tc, Pc, Twc);
        }

        /// <summary>
        /// DensityOut takes only the target system, while Temperature and Enthalpy name both the
        /// source and target systems.
        /// </summary>
        public double rho_TPW(double T, double P, double W, UnitSystem eunits)
        {
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            return UnitConversion.DensityOut(AIRDEN(Tc, Pc, W), eunits);
        }

        /// <summary>
        /// Needs no pressure, because enthalpy here depends only on T and W.
        /// </summary>
        public double h_TW(double T, double W, UnitSystem eunits)
        {
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            return UnitConversion.Enthalpy(AIRENTH(Tc, W), UnitSystem.Metric, eunits);
        }

        /// <summary>
        /// cp goes out through the Entropy conversion, which shares specific heat's
        /// per-mass-per-degree unit.
        /// </summary>
        public double Cp_TW(double T, double W, UnitSystem eunits)
        {
            double Cp = AIRSHEAT(UnitConversion.Temperature(T, eunits, UnitSystem.Metric), W);
            return UnitConversion.Entropy(Cp, UnitSystem.Metric, eunits);
        }

        /// <summary>
        /// Chains RH to W to density at Metric, with one conversion at the end.
        /// </summary>
        public double rho_TPRH(double T, double P, double RH, UnitSystem eunits)
        {
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            double W = HRTPRH(Tc, Pc, RH);
            return UnitConversion.DensityOut(AIRDEN(Tc, Pc, W), eunits);
        }

        public double rho_TPTw(double T, double P, double Tw, UnitSystem eunits)
        {
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            double Twc = UnitConversion.Temperature(Tw, eunits, UnitSystem.Metric);
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            double W = HRTPTW(Tc, Pc, Twc);
            return UnitConversion.DensityOut(AIRDEN(Tc, Pc, W), eunits);
        }

        public double h_TPRH(double T, double P, double RH, UnitSystem eunits)
        {
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            double h = AIRENTH(Tc, HRTPRH(Tc, Pc, RH));
            return UnitConversion.Enthalpy(h, UnitSystem.Metric, eunits);
        }

        public double h_TPTw(double T, double P, double Tw, UnitSystem eunits)
        {
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            double Twc = UnitConversion.Temperature(Tw, eunits, UnitSystem.Metric);
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            double h = AIRENTH(Tc, HRTPTW(Tc, Pc, Twc));
            return UnitConversion.Enthalpy(h, UnitSystem.Metric, eunits);
        }

        public double Cp_TPRH(double T, double P, double RH, UnitSystem eunits)
        {
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            double Cp = AIRSHEAT(Tc, HRTPRH(Tc, Pc, RH));
            return UnitConversion.Entropy(Cp, UnitSystem.Metric, eunits);
        }

        public double Cp_TPTw(double T, double P, double Tw, UnitSystem eunits)
        {
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            double Twc = UnitConversion.Temperature(Tw, eunits, UnitSystem.Metric);
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            double Cp = AIRSHEAT(Tc, HRTPTW(Tc, Pc, Twc));
            return UnitConversion.Entropy(Cp, UnitSystem.Metric, eunits);
        }

        /// <summary>
        /// Divides by 1000 to undo the factor applied inside AIRTHK.
        /// </summary>
        public double k_T(double T, UnitSystem eunits)
        {
            double k = AIRTHK(UnitConversion.Temperature(T, eunits, UnitSystem.Metric));
            return UnitConversion.ConductivityOut(k / 1000, eunits);
        }

        /// <summary>
        /// Divides by 10⁶ to undo the scaling inside AIRDVIS.
        /// </summary>
        public double mu_T(double T, UnitSystem eunits)
        {
            double mu = AIRDVIS(UnitConversion.Temperature(T, eunits, UnitSystem.Metric));
            return UnitConversion.DynamicVicosityOut(mu / 1e+06, eunits);
        }

        /// <summary>
        /// Converts to SI rather than Metric because BETA takes kelvin. The coefficient is per
        /// kelvin; for English it is multiplied by 5/9 to make it per Rankine degree, and every
        /// other system gets it unchanged.
        /// </summary>
        public double Beta_T(double T, UnitSystem eUnits)
        {
            double Tk = UnitConversion.Temperature(T, eUnits, UnitSystem.SI);
            double Beta = BETA(Tk);
            if(eUnits == UnitSystem.SI) {
                return Beta;
            }
            if(eUnits == UnitSystem.English) {
                return Beta * 0.55555556;
            }
            if(eUnits == UnitSystem.Metric) {
                return Beta;
            }
            return Beta;
        }

        /// <summary>
        /// Gets W from the wet-bulb balance, runs the secant dew-point search, then converts the
        /// result back.
        /// </summary>
        public double Td_TPTw(double T, double P, double Tw, UnitSystem eunits)
        {
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            double Twc = UnitConversion.Temperature(Tw, eunits, UnitSystem.Metric);
            double W = HRTPTW(Tc, Pc, Twc);
            double Td = DEWTPW(Tc, Pc, W);
            return UnitConversion.Temperature(Td, UnitSystem.Metric, eunits);
        }

        public double Td_TPRH(double T, double P, double RH, UnitSystem eunits)
        {
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            double W = HRTPRH(Tc, Pc, RH);
            double Td = DEWTPW(Tc, Pc, W);
            return UnitConversion.Temperature(Td, UnitSystem.Metric, eunits);
        }

        /// <summary>
        /// W passes unconverted; a W of zero or less gives -273.15 °C, converted to the caller's
        /// units.
        /// </summary>
        public double Td_TPW(double T, double P, double W, UnitSystem eunits)
        {
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            double Td = DEWTPW(Tc, Pc, W);
            return UnitConversion.Temperature(Td, UnitSystem.Metric, eunits);
        }

        /// <summary>
        /// The dew point is converted to Metric along with T, and the wet-bulb search then works
        /// from saturation at Td.
        /// </summary>
        public double Tw_TPTd(double T, double P, double Td, UnitSystem eUnits)
        {
            double Pc = UnitConversion.Pressure(P, eUnits, UnitSystem.Metric);
            double Tc = UnitConversion.Temperature(T, eUnits, UnitSystem.Metric);
            double Tdc = UnitConversion.Temperature(Td, eUnits, UnitSystem.Metric);
            double Twb = WETTPTd(Tc, Pc, Tdc);
            return UnitConversion.Temperature(Twb, UnitSystem.Metric, eUnits);
        }

        /// <summary>
        /// Works through the wet bulb, which makes a round trip through UnitConversion, back to the
        /// caller's units and in again, before RH is found.
        /// </summary>
        public double RH_TPTd(double T, double P, double Td, UnitSystem eUnits)
        {
            double Tw = Tw_TPTd(T, P, Td, eUnits);
            return RH_TPTw(T, P, Tw, eUnits);
        }

        /// <summary>
        /// Fills every output from one Metric state. The wet bulb and W are computed separately,
        /// each through HRTPRH, so WETTPRH's shortcuts for RH = 0 and RH = 100 affect only Tw. The
        /// w output is unconverted, and k and mu are rescaled as in k_T and mu_T.
        /// </summary>
        public void all_TPRH(double T, double P, double RH, UnitSystem eunits, ref double Tw, ref double w, ref double h, ref double cp, ref double rho, ref double k, ref double mu)
        {
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            double Twb = WETTPRH(Tc, Pc, RH);
            double W = HRTPRH(Tc, Pc, RH);
            Tw = UnitConversion.Temperature(Twb, UnitSystem.Metric, eunits);
            w = W;
            h = UnitConversion.Enthalpy(AIRENTH(Tc, W), UnitSystem.Metric, eunits);
            rho = UnitConversion.DensityOut(AIRDEN(Tc, Pc, W), eunits);
            cp = UnitConversion.Entropy(AIRSHEAT(Tc, W), UnitSystem.Metric, eunits);
            k = UnitConversion.ConductivityOut(AIRTHK(Tc) / 1000, eunits);
            mu = UnitConversion.DynamicVicosityOut(AIRDVIS(Tc) / 1e+06, eunits);
        }

        /// <summary>
        /// Same as all_TPRH, without conductivity and viscosity.
        /// </summary>
        public void Therm_TPRH(double T, double P, double RH, UnitSystem eunits, ref double Tw, ref double w, ref double h, ref double rho, ref double cp)
        {
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            double Twb = WETTPRH(Tc, Pc, RH);
            double W = HRTPRH(Tc, Pc, RH);
            Tw = UnitConversion.Temperature(Twb, UnitSystem.Metric, eunits);
            w = W;
            h = UnitConversion.Enthalpy(AIRENTH(Tc, W), UnitSystem.Metric, eunits);
            rho = UnitConversion.DensityOut(AIRDEN(Tc, Pc, W), eunits);
            cp = UnitConversion.Entropy(AIRSHEAT(Tc, W), UnitSystem.Metric, eunits);
        }

        /// <summary>
        /// Wet-bulb counterpart of all_TPRH: W comes from the wet-bulb balance and RH from W, so no
        /// iteration runs.
        /// </summary>
        public void all_TPTw(double T, double P, double Tw, UnitSystem eunits, ref double RH, ref double w, ref double h, ref double cp, ref double rho, ref double k, ref double mu)
        {
            double Tc = UnitConversion.Temperature(T, eunits, UnitSystem.Metric);
            double Twc = UnitConversion.Temperature(Tw, eunits, UnitSystem.Metric);
            double Pc = UnitConversion.Pressure(P, eunits, UnitSystem.Metric);
            double W = HRTPTW(Tc, Pc, Twc);
            RH = RHTPW(Tc, Pc, W);
            w = W;
            h = UnitConversion.Enthalpy(AIRENTH(Tc, W), UnitSystem.Metric, eunits);
            rho = UnitConversion.DensityOut(AIRDEN(Tc, Pc, W), eunits);
            cp = UnitConversion.Entropy(AIRSHEAT(Tc, W), UnitSystem.Metric, eunits);
            k = UnitConversion.ConductivityOut(AIRTHK(Tc) / 1000, eunits);
            mu = UnitConversion.DynamicVicosityOut(AIRDVIS(Tc) / 1e+06, eunits);
        }

        /// <summary>
        /// Empty hook of the dispose pattern; the class holds nothing to release, and a subclass
        /// can override it.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
        }

        /// <summary>
        /// Runs the hook with disposing true and tells the garbage collector that no finalizer
        /// needs to run for this object.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    }
}
