using MELTEREN.Units;

namespace MELTEREN.Fluids
{
    /// <summary>
    /// Converts internal SI units and data to IP and Vice Versa
    /// </summary>
    internal class UnitConversion
    {	
        # region Temperature 
        /// <summary>
	    /// Converts from the given units to Internal SI units
	    /// </summary>
        public static double TemperatureIn(double T, UnitSystem eUnits)
        {
            // Any unit system not matched below leaves this 0.0 and returns it, which is a
            // valid-looking temperature rather than an error.
            double T_out=0.0;

            // The internal basis is the branch that returns T unchanged, so SI here is kelvin. SIK
            // adds 273.15, so it carries degrees Celsius. For example, 212 in IP gives (212 - 32)
            // * 5/9 + 273.15 = 373.15.
            if (eUnits == UnitSystem.IP)
                T_out = ((T - 32.0) * (5.0 / 9.0)) + 273.15;
            else if (eUnits == UnitSystem.SI)
                T_out = T;
            else if (eUnits == UnitSystem.SIK)
                T_out = T + 273.15;

            return T_out;
        }

        /// <summary>
        /// Converts from the internal SI units to the requested units
        /// </summary>
        public static double TemperatureOut(double T, UnitSystem eUnits)
        {
            // An unmatched unit system returns 0.0, as in TemperatureIn.
            double T_out=0.0;

            // This is the inverse of TemperatureIn. 373.15 internal gives (373.15 - 273.15) * 1.8
            // + 32 = 212 in IP and 100 in SIK. The two methods must stay exact inverses or round
            // trips will drift.
            if (eUnits == UnitSystem.IP)
                T_out = ((T - 273.15) * 1.8) + 32.0;
            else if (eUnits == UnitSystem.SI)
                T_out = T;
            else if (eUnits == UnitSystem.SIK)
                T_out = T - 273.15;
            
            return T_out;
        }


        /// <summary>
        /// Converts from given to other UnitSystem
        /// </summary>
        public static double Temperature(double T,UnitSystem eFromUnits, UnitSystem eToUnits)
        {
            // If either argument is unmatched, this returns 0.0.
            double T_out=0.0;

            // This is a full from/to matrix, so same-system pairs pass the value straight through.
            // For example, SIK 100 to IP gives 100 * 1.8 + 32 = 212.
            if(eFromUnits == UnitSystem.SI)
            {
                if(eToUnits == UnitSystem.IP)
                    T_out = ((T - 273.15) * 1.8) + 32.0;
                else if(eToUnits == UnitSystem.SI)
                    T_out = T;
                else if(eToUnits == UnitSystem.SIK)
                    T_out = T - 273.15;
            }
            else if(eFromUnits == UnitSystem.IP)
            {
                // The IP to SIK branch drops the + 273.15 that the IP to SI branch adds. The two
                // must keep differing by exactly that constant.
                if(eToUnits == UnitSystem.IP)
                    T_out = T;
                else if(eToUnits == UnitSystem.SI)
                    T_out = (T - 32.0) * 5.0 / 9.0 + 273.15;
                else if(eToUnits == UnitSystem.SIK)
                    T_out = (T - 32.0) * 5.0 / 9.0;
            }
            else if(eFromUnits == UnitSystem.SIK)
            {
                // SIK values are already offsets from 0 degrees Celsius, so IP needs only the
                // scale and the 32 shift, without 273.15.
                if (eToUnits == UnitSystem.IP)
                    T_out = (T * 1.8) + 32.0;
                else if(eToUnits == UnitSystem.SI)
                    T_out = T + 273.15;
                else if (eToUnits == UnitSystem.SIK)
                    T_out = T;
            }

            return T_out;
        }
        # endregion

        #region Pressure
        /// <summary>
        /// Conversion factor from psi to Pa
        /// </summary>
        public static double PsitoPa = 6894.758;
         /// <summary>
        /// Conversion factor from Pa to psi
        /// </summary>
        public static double PatoPsi = 0.000145037722861339;

        /// <summary>
        /// Conversion function from given to other UnitSystem
        /// </summary>
        public static double Pressure(double rP,UnitSystem eFromUnits, UnitSystem eToUnits)
        {
            // If either unit system is unmatched, this returns 0.0.
            double rPout=0.0;

            // SI pressure is in Pa and SIK is in kPa, hence the 0.001 and 1000 factors. For
            // example, 101325 Pa gives 101.325 kPa, or about 14.696 psi.
            if (eFromUnits == UnitSystem.SI)
            {
                if (eToUnits == UnitSystem.IP)
                    rPout = PatoPsi * rP;
                else if (eToUnits == UnitSystem.SI)
                    rPout = rP;
                else if (eToUnits == UnitSystem.SIK)
                    rPout = rP * 0.001;
            }
            else if (eFromUnits == UnitSystem.SIK)
            {
                // The value is scaled to Pa before PatoPsi is applied, because that factor is per
                // Pa.
                if (eToUnits == UnitSystem.IP)
                    rPout = PatoPsi * (rP * 1000.0);
                else if (eToUnits == UnitSystem.SI)
                    rPout = rP * 1000.0;
                else if (eToUnits == UnitSystem.SIK)
                    rPout = rP;
            }
            else if (eFromUnits == UnitSystem.IP)
            {
                // The SIK result is PsitoPa times 0.001, because PsitoPa yields Pa. For example, 1
                // psi gives 6.894758 kPa.
                if (eToUnits == UnitSystem.IP)
                    rPout = rP;
                else if (eToUnits == UnitSystem.SI)
                    rPout = PsitoPa * rP;
                else if (eToUnits == UnitSystem.SIK)
                    rPout = PsitoPa * rP * 0.001;
            }

            return rPout;
        }
        #endregion

        #region Conductivity
        /// <summary>
        /// Converst from the given units to the internal SI units
        /// </summary>

        public static double ConductivityIn(double k, UnitSystem eUnits)
        {
            // An unmatched unit system returns 0.0.
            double k_out = 0.0;

            // SI and SIK share one conductivity unit, so only IP is scaled. The IP factor must
            // stay the reciprocal of the one in ConductivityOut.
            if (eUnits == UnitSystem.IP)
                k_out = k * 1.730735;
            else if (eUnits == UnitSystem.SIK)
                k_out = k;
            else if (eUnits == UnitSystem.SI)
                k_out = k;
            
            return k_out;
        }

        /// <summary>
        /// Converts from the internal SI units to the requested units
        /// </summary>
        public static double ConductivityOut(double k, UnitSystem eUnits)
        {
            double k_out = 0.0;

            // This is the reciprocal of the ConductivityIn factor: 1 / 1.730735 is about 0.57779.
            if (eUnits == UnitSystem.IP)
                k_out = k * 0.5777892051642799;
            else if (eUnits == UnitSystem.SIK)
                k_out = k;
            else if (eUnits == UnitSystem.SI)
                k_out = k;

            return k_out;
        }
        #endregion

        #region Density
        /// <summary>
        /// Converts from the given units to Internal SI units
        /// </summary>
        public static double DensityIn(double rho, UnitSystem eUnits)
        {
            double rho_out = 0.0;

            // SI and SIK share one density unit. For example, 1 in IP gives 16.01846 internally.
            if (eUnits == UnitSystem.IP)
                rho_out = rho * 16.01846;
            else if (eUnits == UnitSystem.SIK)
                rho_out = rho;
            else if (eUnits == UnitSystem.SI)
                rho_out = rho;

            return rho_out;
        }

        /// <summary>
        /// Converts from the internal SI units to the requested units
        /// </summary>
        public static double DensityOut(double rho, UnitSystem eUnits)
        {
            double rho_out = 0.0;

            // This is the reciprocal of the DensityIn factor: 16.01846 * 0.062428 is about 1.
            if (eUnits == UnitSystem.IP)
                rho_out = rho * 0.06242797372531442;
            else if (eUnits == UnitSystem.SIK)
                rho_out = rho;
            else if (eUnits == UnitSystem.SI)
                rho_out = rho;

            return rho_out;
        }
        #endregion


        #region Surface Tension
        /// <summary>
        /// Converts from the given units to Internal SI units
        /// </summary>
        public static double SigmaIn(double rho, UnitSystem eUnits)
        {
            double sigma_out = 0.0;

            // The parameter name is reused from the density code, but the value is surface
            // tension. Only IP is scaled.
            if (eUnits == UnitSystem.IP)
                sigma_out = rho * 14.59;
            else if (eUnits == UnitSystem.SIK)
                sigma_out = rho;
            else if (eUnits == UnitSystem.SI)
                sigma_out = rho;

            return sigma_out;
        }

        /// <summary>
        /// Converts from the internal SI units to the requested units
        /// </summary>
        public static double SigmaOut(double rho, UnitSystem eUnits)
        {
            double sigma_out = 0.0;

            // This divides by the same constant SigmaIn multiplies by, so a round trip returns the
            // input exactly up to rounding.
            if (eUnits == UnitSystem.IP)
                sigma_out = rho / 14.59;
            else if (eUnits == UnitSystem.SIK)
                sigma_out = rho;
            else if (eUnits == UnitSystem.SI)
                sigma_out = rho;

            return sigma_out;
        }
        #endregion

        #region Dynamic Viscosity
        /// <summary>
        /// Converts from the given units to Internal SI units
        /// </summary>
        public static double DynamicVicosityIn(double rho, UnitSystem eUnits)
        {
            double rho_out=0.0;

            // SI and SIK share one viscosity unit. The IP factor must stay the reciprocal of the
            // one in DynamicVicosityOut.
            if (eUnits == UnitSystem.IP)
                rho_out = rho * 0.0004133789;
            else if (eUnits == UnitSystem.SIK)
                rho_out = rho;
            else if (eUnits == UnitSystem.SI)
                rho_out = rho;

            return rho_out;
        }

        /// <summary>
        /// Converts from the internal SI units to the requested units
        /// </summary>
        public static double DynamicVicosityOut(double rho, UnitSystem eUnits)
        {
            double rho_out=0.0;

            // 2419.088 * 0.0004133789 is about 1, which matches the input conversion.
            if (eUnits == UnitSystem.IP)
                rho_out = rho * 2419.088153749502;
            else if (eUnits == UnitSystem.SIK)
                rho_out = rho;
            else if (eUnits == UnitSystem.SI)
                rho_out = rho;

            return rho_out;
        }
        #endregion


        #region Enthalpy
        /// <summary>
        /// Conversion factor from J/kg to Btu/lbm
        /// </summary>
        public static double JperKgToBtuperlbm = 0.000429922613929492;
        /// <summary>
        /// Conversion factor from Btu/lbm to J/kg
        /// </summary>
        public static double BtuperlbmToJperKg = 2326.0;


        /// <summary>
        /// Converts from given units to other UnitSystem 
        /// </summary>
        public static double Enthalpy(double h,UnitSystem eFromUnits, UnitSystem eToUnits)
        {
            // If either unit system is unmatched, this returns 0.0.
            double h_out=0.0;

            // SI enthalpy is in J/kg and SIK is in kJ/kg. For example, 2326 J/kg gives 2.326
            // kJ/kg, or 1 in IP.
            if (eFromUnits == UnitSystem.SI)
            {
                if (eToUnits == UnitSystem.IP)
                    h_out = JperKgToBtuperlbm * h;
                else if (eToUnits == UnitSystem.SI)
                    h_out = h;
                else if (eToUnits == UnitSystem.SIK)
                    h_out = h * 0.001;
            }
            else if (eFromUnits == UnitSystem.SIK)
            {
                // The value is scaled to J/kg first, because JperKgToBtuperlbm is per J/kg.
                if (eToUnits == UnitSystem.IP)
                    h_out = JperKgToBtuperlbm * (h * 1000.0);
                else if (eToUnits == UnitSystem.SI)
                    h_out = h * 1000.0;
                else if (eToUnits == UnitSystem.SIK)
                    h_out = h;
            }
            else if (eFromUnits == UnitSystem.IP)
            {
                // 1 in IP gives 2326 J/kg, or 2.326 in SIK.
                if (eToUnits == UnitSystem.IP)
                    h_out = h;
                else if (eToUnits == UnitSystem.SI)
                    h_out = BtuperlbmToJperKg * h;
                else if (eToUnits == UnitSystem.SIK)
                    h_out = BtuperlbmToJperKg * h * 0.001;
            }
            return h_out;
        }
        #endregion

        #region Internal Energy
        /// <summary>
        /// Converts from given units to other UnitSystem 
        /// </summary>
        public static double InternalEnergy(double u, UnitSystem eFromUnits, UnitSystem eToUnits)
        {
            // Results follow Enthalpy exactly, including 0.0 for unmatched unit systems.
            double u_out=0.0;

            // the energy conversion function is identical to the enthalpy function
            u_out = Enthalpy(u, eFromUnits, eToUnits);

            return u_out;
        }

        /// <summary>
        /// Converts from the given units to Internal SI units
        /// </summary>
        public static double InternalEnergyIn(double rho, UnitSystem eUnits)
        {
            double rho_out = 0.0;

            // Unlike the density-style methods, SIK here is scaled by 1000. The internal unit is
            // J/kg, so 1 in SIK gives 1000.
            if (eUnits == UnitSystem.IP)
                rho_out = rho * 2326.0;
            else if (eUnits == UnitSystem.SIK)
                rho_out = rho * 1000;
            else if (eUnits == UnitSystem.SI)
                rho_out = rho;

            return rho_out;
        }

        /// <summary>
        /// Converts from the internal SI units to the requested units
        /// </summary>
        public static double InternalEnergyOut(double rho, UnitSystem eUnits)
        {
            double rho_out = 0.0;

            // These factors mirror InternalEnergyIn: 2326 in IP multiplied out and 1/2326 back,
            // and 1000 and 1/1000 for SIK.
            if (eUnits == UnitSystem.IP)
                rho_out = rho * 0.0004299226139294927;
            else if (eUnits == UnitSystem.SIK)
                rho_out = rho / 1000;
            else if (eUnits == UnitSystem.SI)
                rho_out = rho;

            return rho_out;
        }
        #endregion

        #region Entropy
        /// <summary>
        /// Converts from the given units to Internal SI units
        /// </summary>
        public static double EntropyIn(double rho, UnitSystem eUnits)
        {
            double rho_out = 0.0;

            // The internal unit is J/(kg*K) and SIK is per kJ. For example, 1 in IP gives 4186.801
            // and 1 in SIK gives 1000.
            if (eUnits == UnitSystem.IP)
                rho_out = rho * 4186.801;
            else if (eUnits == UnitSystem.SIK)
                rho_out = rho * 1000;
            else if (eUnits == UnitSystem.SI)
                rho_out = rho;

            return rho_out;
        }

        /// <summary>
        /// Converts from the internal SI units to the requested units
        /// </summary>
        public static double EntropyOut(double rho, UnitSystem eUnits)
        {
            double rho_out = 0.0;

            // The IP factor is 1 / 4186.801, so EntropyOut(EntropyIn(x)) returns x up to rounding.
            if (eUnits == UnitSystem.IP)
                rho_out = rho * 0.00023884583958014722;
            else if (eUnits == UnitSystem.SIK)
                rho_out = rho / 1000;
            else if (eUnits == UnitSystem.SI)
                rho_out = rho;

            return rho_out;
        }

        /// <summary>
        /// Converts from one unit to another 
        /// </summary>
        public static double Entropy(double rs, UnitSystem eFromUnits, UnitSystem eToUnits)
        {
            // An unmatched source unit system leaves s at 0.0, so the result is 0.0 whatever the
            // target is.
            double s = 0.0;
            double s_out = 0.0;


            // This converts to the internal unit first, then from the internal unit to the target.
            // It uses the same factors as EntropyIn and EntropyOut, so all three must change
            // together.
            if (eFromUnits == UnitSystem.IP)
                s = rs * 4186.801;
            else if (eFromUnits == UnitSystem.SI)
                s = rs;
            else if (eFromUnits == UnitSystem.SIK)
                s = rs * 1000;

            // Unlike the other converters, an unmatched target returns the internal value instead
            // of 0.0.
            if (eToUnits == UnitSystem.IP)
                s_out = s * 0.00023884583958014722;
            else if (eToUnits == UnitSystem.SI)
                s_out = s;
            else if (eToUnits == UnitSystem.SIK)
                s_out = s / 1000;
            else
                s_out = s;

            return s_out;
        }
        #endregion

        #region Speed of Sound
        /// <summary>
        /// Converts from the given units to Internal SI units
        /// </summary>
        public static double SpeedofSoundIn(double w, UnitSystem eUnits)
        {
            double w_out = 0.0;

            // SI and SIK both use m/s, and IP uses ft/s. For example, 1000 ft/s gives 304.8 m/s.
            if (eUnits == UnitSystem.IP)
                w_out = w * 0.3048;
            else if (eUnits == UnitSystem.SIK)
                w_out = w;
            else if (eUnits == UnitSystem.SI)
                w_out = w;

            return w_out;
        }

        /// <summary>
        /// Converts from the internal SI units to the requested units
        /// </summary>
        public static double SpeedofSoundOut(double w, UnitSystem eUnits)
        {
            double w_out = 0.0;

            // This is 1 / 0.3048, the exact inverse of SpeedofSoundIn.
            if (eUnits == UnitSystem.IP)
                w_out = w * 3.280839895013123;
            else if (eUnits == UnitSystem.SIK)
                w_out = w;
            else if (eUnits == UnitSystem.SI)
                w_out = w;

            return w_out;
        }
        #endregion


    }

		
	
}
