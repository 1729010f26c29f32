/*
 * Supplies fixed single-phase values for IPTProperties from one semicolon-separated name=value
 * string. InitializeProperties stores the mu, k, Cp and rho numbers and a name once. After that,
 * Trans_PT and Therm_PT return the same stored numbers for any refrigerant, pressure and
 * temperature. Every other member throws InvalidOperationException until InitializeProperties has
 * succeeded.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using MELTEREN.Utils;

namespace MELTEREN.Fluids
{
    /// <summary>
    /// Set single-phase fluid properties with a user defined string.
    /// </summary>
    public class UserSinglePhaseFluidPropsString:IPTProperties
    {
        bool mIsInitialized = false;
        double mmu;
        double mk;
        double mrho;
        double mCp;
        string mName;

        #region IPTProperties Members

        /// <summary>
        /// Input form: Name=;mu=;k=;Cp=;rho=;
        /// </summary>
        /// <param name="propertyString"></param>
        /// <returns></returns>
        public bool InitializeProperties(string propertyString)
        {
            Dictionary<string,string> vals=TextHelper.SplitNameValueString(propertyString,new char[]{';'});
            // Fewer than five entries throws before any stored value changes.
            if (vals.Count < 5) throw new ArgumentException("Single phase fluid property string must have atleast 5 parameters in culture neural format.");

            // Copying into a case-insensitive dictionary lets "cp", "Cp" or "CP" match. A missing
            // key throws KeyNotFoundException, and a number not in invariant format throws
            // FormatException.
            Dictionary<string, string> vals2 = new Dictionary<string, string>(StringComparer.InvariantCultureIgnoreCase);
            foreach(string val in vals.Keys)
                vals2.Add(val,vals[val]);

           
            mmu = double.Parse(vals2["mu"], CultureInfo.InvariantCulture);
            mCp = double.Parse(vals2["cp"], CultureInfo.InvariantCulture);
            mk= double.Parse(vals2["k"], CultureInfo.InvariantCulture);
            mrho = double.Parse(vals2["rho"], CultureInfo.InvariantCulture);
            mName = vals2["Name"];
            // The flag is set only after every value has parsed, so if the first call fails, the
            // object keeps refusing property requests.
            mIsInitialized = true;
            return true;
        }

        public string GetFluidName(Refrigerant eRefrigerant)
        {
            if(!mIsInitialized) throw new InvalidOperationException("UserSinglePhaseFluidPropsString: Properties not intialized.");
            return mName;
        }

        public void GetFluidProperties(Refrigerant eRefrigerant, ref double molecularWeight, ref double miscibility, ref double solubility)
        {
            // Only checks initialization; the ref arguments are left as the caller passed them.
            if(!mIsInitialized) throw new InvalidOperationException("UserSinglePhaseFluidPropsString: Properties not intialized.");
        }

        public void Trans_PT(Refrigerant eRefrigerant, double P, double T, ref double rho, ref double mu, ref double k, ref double sigma)
        {
            if(!mIsInitialized) throw new InvalidOperationException("UserSinglePhaseFluidPropsString: Properties not intialized.");
            // P and T play no part here: the stored constants come back unchanged, and sigma is
            // always 0.
            rho = mrho;
            mu = mmu;
            k = mk;
            sigma = 0;
        }

        public void Therm_PT(Refrigerant eRefrigerant, double P, double T, ref double rho, ref double Cp)
        {
            if(!mIsInitialized) throw new InvalidOperationException("UserSinglePhaseFluidPropsString: Properties not intialized.");
            rho = mrho;
            Cp = mCp;
        }

        #endregion
    }
}
