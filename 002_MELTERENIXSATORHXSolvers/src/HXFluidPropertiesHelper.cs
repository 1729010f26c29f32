using System;

using MELTEREN.Fluids;
using MELTEREN.IXSATOR.HXSolvers;
using MELTEREN.Units;

namespace MELTEREN.IXSATOR.HXSolvers
{
    class HXFluidPropertiesHelper
    {
        /// <summary>
        /// True for glycols and the single phase MassProps fluids, which are not handled through REFPROP.
        /// </summary>
        /// <param name="eRefrigerant"></param>
        /// <returns></returns>
        static public bool IsSinglePhaseNonRefpropFluid(Refrigerant eRefrigerant)
        {
            return BRITERIOProps.IsGlycol(eRefrigerant) ||
                eRefrigerant == Refrigerant.MassPropsUserFluid ||
                eRefrigerant == Refrigerant.MassPropsPureFluid;
        }

        /// <summary>
        /// Separates out the Glycols and User defined fluids from REFPROP because BRITERIOProps does not literally understand PHFlashCp 
        /// outside of REFPROP or RefProp mixtures. User defined fluids may get special treatment so may need to reorganize this some point.
        /// </summary>
        /// <param name="cprops"></param>
        /// <param name="P"></param>
        /// <param name="h"></param>
        /// <param name="T"></param>
        /// <param name="rho"></param>
        /// <param name="x"></param>
        /// <param name="Cp"></param>
        /// <param name="refrigerant"></param>
        static public void PhFlash(BRITERIOProps cprops, double P, double h, ref double T, ref double rho, ref double x, ref double Cp, Refrigerant refrigerant)
        {
            cprops.PhFlashCp(P, h, ref T, ref rho, ref x, ref Cp, refrigerant);
        }

        /// <summary>
        /// xPh. Concerned with the speed of execution but this can stay for a while.
        /// </summary>
        /// <param name="cprops"></param>
        /// <param name="P"></param>
        /// <param name="h"></param>
        /// <param name="refrigerant"></param>
        /// <returns></returns>
        static public double xPh(BRITERIOProps cprops, double P, double h, Refrigerant refrigerant)
        {
            double x = 0;
            x = cprops.xPh(P, h, refrigerant);
            return x;
        }

        static public double Water_hfg(BRITERIOProps cprops, double T)
        {
            double hfg = 0;
            // Below the triple point of water, 273.16 K, a sub-zero latent heat is used in place
            // of the saturated vapour minus liquid difference.
            if (T < 273.16)
            {
                hfg = cprops.hfgWaterSubZero(T);
            }
            else
            {
                hfg = cprops.hgT(T, Refrigerant.Water) - cprops.hfT(T, Refrigerant.Water);
            }
            return hfg;
        }

        /// <summary>
        /// TP flash
        /// </summary>
        /// <param name="briterioProps"></param>
        /// <param name="eRefrigerant"></param>
        /// <param name="Pin"></param>
        /// <param name="Tin"></param>
        /// <param name="x"></param>
        /// <param name="rho"></param>
        /// <param name="cp"></param>
        /// <param name="mu"></param>
        /// <param name="k"></param>
        /// <param name="sigma"></param>
        static public void CalculatePTProperties(
                                        BRITERIOProps briterioProps,
                                        Refrigerant eRefrigerant,
                                        double Pin, double Tin,
                                        ref double x, ref double rho, ref double cp, ref double mu, ref double k, ref double sigma)
        {

            if (BRITERIOProps.IsGlycol(eRefrigerant))
            {
                briterioProps.TransPTGlycols(Pin, Tin, ref x, ref rho, ref mu, ref cp, ref k, eRefrigerant);
                // Glycols have no surface tension output here, so sigma is set to 0.
                sigma = 0;
            }
            else if (BRITERIOProps.IsUserRefrigerant(eRefrigerant))
            {
                double v /*spec vol*/ = 0;
                // A quality of -1 marks single-phase output.
                x = -1;
                briterioProps.PTProperties.Therm_PT(eRefrigerant, Pin, Tin, ref rho, ref cp);
                briterioProps.PTProperties.Trans_PT(eRefrigerant, Pin, Tin, ref v, ref mu, ref k, ref sigma);
            }
            else
            {
                // REFPROP and other fluids must use other property paths. Only glycols and user
                // refrigerants are handled here.
                throw new ApplicationException("Properties not available through this interface");
            }

        }

        static public double TPh(BRITERIOProps cprops, double P, double h, Refrigerant refrigerant)
        {
            double t = 0;
            t = cprops.TPh(P, h, refrigerant);
            return t;
        }

        static public double GetSecondaryFluid_hPTRH(
                                    BRITERIOProps cprops, CAIRITF airprops,
                                    Refrigerant secondaryFluid, double P, double T, double RH)
        {
            if (secondaryFluid == Refrigerant.HumidAir)
            {
                return airprops.h_TPRH(T, P, RH, UnitSystem.SI);
            }
            else if (secondaryFluid == Refrigerant.CarbonDioxide ||
                    secondaryFluid == Refrigerant.Nitrogen)
            {
                LibraryName oldLib = cprops.Library;
                // Try to set to refprop
                cprops.Library = LibraryName.REFPROP;

                double h = 0;
                try
                {
                    h = cprops.hPT(P, T, secondaryFluid);
                }
                catch (Exception ex)
                {
                    throw ex;
                }
                finally
                {
                    cprops.Library = oldLib;
                }
                return h;
            }
            else
            {
                throw new ApplicationException("This secondary fluid is not yet supported.");
            }
        }
    }
}
