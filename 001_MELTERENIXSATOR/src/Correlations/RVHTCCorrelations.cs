/*
 * Computes the CO2 refrigerant-side film heat transfer coefficient in W/m^2-K by several empirical
 * correlations. Each correlation is a stateless static method that reads one
 * RefrigerantHTCDPInputs and returns a double, so the methods can be called in any order. Most
 * follow one path: mass flux over one port's cross-section, bulk and wall Reynolds numbers, a mean
 * specific heat from the bulk-to-wall enthalpy and temperature differences, a Nusselt number, and
 * finally conductivity times Nusselt over diameter. Attributes tag each method with a
 * TFRVHTCCorrelations value and a refrigerant restriction, and all but the first with a
 * wall-temperature need.
 */
namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    /// Correlations used to calculate refrigerant heat transfer coefficents.
    /// </summary>
    public class RVHTCCorrelations
    {
        /// <summary>
        /// Not allowed.
        /// </summary>
        RVHTCCorrelations() { }

        /// <summary>
        /// Computes the CO2 refrigerant film heat transfer coefficient. This correlation is enabled for CO2 only.
        /// </summary>
        /// <param name="inputs">Holds information about the refrigerant.</param>
        /// <returns>The refrigerant htc in W/m^2-K.</returns>
        /// <remarks>For initial implementation, this is left unchanged from the Yoon,Kim HTC calculation.</remarks>
        [HXRCorrelationInputRange(RCorrelationInputs.Refrigerant, "Refrigerant", 2, Diagnostics.SeverityLevel.Error, "Refrigerant must be CO2.")]
        [HXCorrelationEnum(typeof(TFRVHTCCorrelations), (int)TFRVHTCCorrelations.YoonKimSuperCritCO2HTC)]
        public static double YoonKimSuperCritCO2HTC(RefrigerantHTCDPInputs inputs)
        {
            //This correlation is based on A PROPOSAL OF NEW CORRELATION FOR HEAT TRANSFER COEFFICIENTS
            //DURING GAS COOLING PROCESS OF CARBON DIOXIDE IN HORIZONTAL SMOOTH TUBE

            double Pr, Nu, conductivity, specificHeat, reynolds, viscosity, massFlowRate, pressureBar, tubeID = 0, htc;

            // Uses TubeID rather than the hydraulic diameter the other methods read, both for
            // Reynolds and for turning the Nusselt number into an htc.
            tubeID = inputs.TubeID;
            specificHeat = inputs.SpecificHeat;
            conductivity = inputs.ThermalConductivity;
            viscosity = inputs.Viscosity;
            massFlowRate = inputs.MassFlowRate;

            double tsat, TempCritical, DensityCritical = inputs.DensityCritical;

            // Bulk Prandtl number, cp·μ/k.
            Pr = specificHeat * viscosity / conductivity;
            // Round-tube Reynolds number written from mass flow, since 4·ṁ/(μ·π·D) equals G·D/μ.
            // Abs makes reversed flow give the same result. Example: ṁ = 0.01, μ = 2e-5 and D =
            // 0.005 give 0.04/(3.14e-7) ≈ 127,300.
            reynolds = (4 * System.Math.Abs(massFlowRate) / (viscosity * System.Math.PI * tubeID));
            // tsat is compared below with a kelvin value, so Temperature has to be in kelvin for
            // the branch choice to hold.
            tsat = inputs.Temperature;
            // TmCO2 holds the bulk density, which is used only in the ratio with DensityCritical
            // in the lower branch.
            double TmCO2 = inputs.Density;
            // Pa to bar, the unit the pseudo-critical temperature polynomial takes.
            pressureBar = inputs.Pressure / 100000;
            // Pseudo-critical temperature in °C from pressure in bar. Example: 100 bar gives
            // -122.6 + 612.4 - 1657 + 1773 - 560.8 = 45.0.
            TempCritical = -122.6 + 6.124 * pressureBar - 0.1657 * pressureBar * pressureBar + 0.01773 * System.Math.Pow(pressureBar, 2.5) - 0.0005608 * pressureBar * pressureBar * pressureBar;
            // Shifted to kelvin, so 45.0 °C becomes 318.15 K.
            TempCritical = TempCritical + 273.15;
            // Strictly above the pseudo-critical temperature the gas-like form is used. Equality
            // falls to the liquid-like form with the density ratio.
            if (tsat > TempCritical)
            {
                Nu = 0.14 * System.Math.Pow(reynolds, 0.69) * System.Math.Pow(Pr, 0.66);
            }
            else
            {
                // DensityCritical/Density to the power 1.6 raises Nu when the bulk density is
                // below the critical value. Prandtl enters only weakly, with exponent -0.05.
                Nu = 0.013 * reynolds * System.Math.Pow(Pr, -0.05) * System.Math.Pow(DensityCritical / TmCO2, 1.6);
            }

            // Bulk conductivity over tube diameter converts the Nusselt number to an htc.
            htc = conductivity * Nu / tubeID;
            return htc;
        }

        /// <summary>
        /// Computes the CO2 refrigerant film heat transfer coefficient. This correlation is enabled for CO2 only.
        /// </summary>
        /// <param name="refrigerantInputs">Holds information about the refrigerant.</param>
        /// <returns>The refrigerant htc in W/m^2-K.</returns>
        [HXRCorrelationInputRange(RCorrelationInputs.Refrigerant, "Refrigerant", 2, Diagnostics.SeverityLevel.Error, "Refrigerant must be CO2.")]
        [HXCorrelationEnum(typeof(TFRVHTCCorrelations), (int)TFRVHTCCorrelations.KrasnoshchekovKuraevaProtopopovCO2HTC)]
        [HXRCorrelationInput(RCorrelationInputNeeds.NeedsTWallForCalculation)]
        public static double KrasnoshchekovKuraevaProtopopovCO2HTC(RefrigerantHTCDPInputs refrigerantInputs)
        {
            // This correlation is based on Eq. 29 (KKP#2:HTC Correlation for turbulent flow of CO2 in cooled pipes) in Krasnoshchekov_1970 
            // paper "Investigation Of Heat Transfer In Carbon Dioxide Under Supercritical Conditions"
            // with the modification of Jianying 2012 which also used the KKP#2 correlation.

            double tmCO2, tw, e, ew, pCO2, d, epw;
            double prw, prt, nu, rhoCO2, rhow, viscosity, viscositywall;
            double ca, cb, cc, re, rew;
            double xdummy;
            double cconst;
            double exponent, friction, nuIso;
            // Each bulk value is read next to its inner-wall counterpart. The wall set feeds the
            // wall Reynolds and Prandtl numbers below.
            tmCO2 = refrigerantInputs.Temperature;
            tw = refrigerantInputs.TWallInner;
            e = refrigerantInputs.Enthalpy;
            ew = refrigerantInputs.EnthalpyTWallInner;
            pCO2 = refrigerantInputs.Pressure;
            d = refrigerantInputs.TubePortHydraulicDiameter;
            double cArea = refrigerantInputs.TubePortCrossSectionArea;
            double massFlux = refrigerantInputs.MassFlowRate / cArea;
            nu = 0;
            // ca, cb and cc are quadratics in pressure in Pa. At 1e7 Pa: ca = -2.375 + 5.375 -
            // 2.03 = 0.97, cb = 1.25 - 2.95 + 1.74 = 0.04, cc = -2.25 + 5.55 - 2.62 = 0.68.
            ca = -2.375E-14 * System.Math.Pow(pCO2, 2) + 5.375E-07 * pCO2 - 2.03;
            // prw holds the wall specific heat. It serves as cp in epw and as the denominator of
            // the mean-to-wall specific heat ratio.
            prw = refrigerantInputs.SpecificHeatWallInner;
            cb = 1.25E-14 * System.Math.Pow(pCO2, 2) - 2.95E-07 * pCO2 + 1.74;
            cc = -2.25E-14 * System.Math.Pow(pCO2, 2) + 5.55E-07 * pCO2 - 2.62;
            rhoCO2 = refrigerantInputs.Density;
            rhow = refrigerantInputs.DensityWallInner;
            viscosity = refrigerantInputs.Viscosity;
            viscositywall = refrigerantInputs.ViscosityTWallInner;
            // prt holds the wall thermal conductivity, which makes epw below the wall Prandtl
            // number.
            prt = refrigerantInputs.ThermalConductivityTWallInner;
            // xdummy is the bulk velocity G/ρ. Both Reynolds numbers share it, so they differ only
            // through density and viscosity.
            xdummy = massFlux / rhoCO2;
            re = rhoCO2 * xdummy * d / viscosity;
            rew = rhow * xdummy * d / viscositywall;
            epw = prw * viscositywall / prt;
            // Mean specific heat between bulk and wall, (h - hw)/(T - Tw). Equal bulk and wall
            // temperatures make it non-finite, and the htc with it.
            cconst = (e - ew) / (tmCO2 - tw);
            // Exponent of the specific heat ratio, itself a function of that ratio. With ca =
            // 0.97, cb = 0.04 and a ratio of 2: 0.97·2^0.04 ≈ 0.997.
            exponent = ca * System.Math.Pow(cconst / prw, cb);
            // Smooth-tube friction factor from the bulk Reynolds number. Re = 1e5 gives (1.82·5 -
            // 1.64)^-2 = 7.46^-2 ≈ 0.018. Near Re ≈ 8 the base reaches zero and the factor
            // diverges.
            friction = System.Math.Pow(1.82 * System.Math.Log10(re) - 1.64, -2);
            // Constant-property Nusselt number from the wall Reynolds and wall Prandtl numbers,
            // with the friction factor taken from bulk conditions.
            nuIso = friction / 8 * rew * epw /
                    (1.07 + 12.7 * System.Math.Sqrt(friction / 8) * (System.Math.Pow(epw, 0.66666667) - 1));

            // Corrects by the wall-to-bulk density ratio to the power cc and by the specific heat
            // ratio to the computed exponent. Pow of a negative ratio to a fractional power is
            // NaN, so cconst and prw must share a sign.
            nu = nuIso * System.Math.Pow(rhow / rhoCO2, cc) * System.Math.Pow(cconst / prw, exponent);
            // Bulk conductivity with the hydraulic diameter.
            double htc = refrigerantInputs.ThermalConductivity * nu / d;
            return htc;
        }

        /// <summary>
        /// Computes the CO2 refrigerant film heat transfer coefficient. This correlation is enabled for CO2 only.
        /// </summary>
        /// <param name="refrigerantInputs">Holds information about the refrigerant.</param>
        /// <returns>The refrigerant htc in W/m^2-K.</returns>
        [HXRCorrelationInput(RCorrelationInputNeeds.NeedsTWallForCalculation)]
        [HXRCorrelationInputRange(RCorrelationInputs.Refrigerant, "Refrigerant", 2, Diagnostics.SeverityLevel.Error, "Refrigerant must be CO2.")]
        [HXCorrelationEnum(typeof(TFRVHTCCorrelations), (int)TFRVHTCCorrelations.PetrovPopovCO2HTC)]
        public static double PetrovPopovCO2HTC(RefrigerantHTCDPInputs refrigerantInputs)
        {
            //Constructed with the information from HE_Analysis_of_Horizontal_CO2_flow_Tubes_Report paper.
            double tmCO2, tw, pCO2, d;
            tmCO2 = refrigerantInputs.Temperature;
            tw = refrigerantInputs.TWallInner;
            pCO2 = refrigerantInputs.Pressure;
            d = refrigerantInputs.TubePortHydraulicDiameter;
            double cArea = refrigerantInputs.TubePortCrossSectionArea;
            double massFlux = refrigerantInputs.MassFlowRate / cArea;
            double visl = refrigerantInputs.Viscosity;
            double thl = refrigerantInputs.ThermalConductivity;
            double etg = 0, cpl, epl;
            double n = 0; double q = 0; double e, ew;
            // cpl holds the wall specific heat.
            cpl = refrigerantInputs.SpecificHeatWallInner;
            q = refrigerantInputs.HeatFlux;
            epl = 0;
            double rho, rhow;
            e = refrigerantInputs.Enthalpy;
            ew = refrigerantInputs.EnthalpyTWallInner;
            // Mean specific heat between bulk and wall. Equal temperatures make it non-finite.
            etg = (e - ew) / (tmCO2 - tw);
            // The exponent base depends on whether the mean specific heat exceeds the wall value,
            // and the exponent falls with heat flux over mass flux. Example: q = 10,000 and G =
            // 500 give q/G = 20, so n = 0.66 - 0.0004·20 = 0.652 here, or 0.892 in the other
            // branch.
            if ((etg / cpl) <= 1)
            {
                n = 0.66 - 4 * System.Math.Pow(10.0, -4) * (q / massFlux);
            }
            else
            {
                n = 0.9 - 4 * System.Math.Pow(10.0, -4) * (q / massFlux);
            }
            rho = refrigerantInputs.Density;
            rhow = refrigerantInputs.DensityWallInner;
            double viscosity = refrigerantInputs.Viscosity;
            double viscositywall = refrigerantInputs.ViscosityTWallInner;
            double thermalconductivityw = refrigerantInputs.ThermalConductivityTWallInner;
            // Bulk velocity, shared by both Reynolds numbers.
            double vel = massFlux / rho;
            double reO = rho * vel * d / viscosity;
            double rewO = rhow * vel * d / viscositywall;
            // Wall Prandtl number from wall cp, wall viscosity and wall conductivity.
            double epwO = cpl * viscositywall / thermalconductivityw;
            // Same smooth-tube friction factor as in the other correlations, from the bulk
            // Reynolds number.
            double friction = System.Math.Pow(1.82 * System.Math.Log10(reO) - 1.64, -2);
            double nuIso = friction / 8 * rewO * epwO /
                           (1.07 + 12.7 * System.Math.Sqrt(friction / 8) * (System.Math.Pow(epwO, 0.66666667) - 1));
            // Scales the constant-property Nusselt number by 1 - 0.001·q/G, which is 0.98 at q/G =
            // 20, and by the specific heat ratio to the power n. q/G of 1000 or more makes this
            // factor zero or negative.
            epl = nuIso * (1 - 0.001 * (q / massFlux)) * System.Math.Pow(etg / cpl, n);
            // Bulk conductivity thl over the hydraulic diameter.
            double eto = thl * epl / d;
            return eto;
        }

        /// <summary>
        /// Computes the CO2 refrigerant film heat transfer coefficient. This correlation is enabled for CO2 only.
        /// </summary>
        /// <param name="refrigerantInputs">Holds information about the refrigerant.</param>
        /// <returns>The refrigerant htc in W/m^2-K.</returns>
        [HXRCorrelationInput(RCorrelationInputNeeds.NeedsTWallForCalculation)]
        [HXRCorrelationInputRange(RCorrelationInputs.Refrigerant, "Refrigerant", 2, Diagnostics.SeverityLevel.Error, "Refrigerant must be CO2.")]
        [HXCorrelationEnum(typeof(TFRVHTCCorrelations), (int)TFRVHTCCorrelations.LiaoZhaoCO2HTC)]
        public static double LiaoZhaoCO2HTC(RefrigerantHTCDPInputs refrigerantInputs)
        {
            //Constructed from Liao and Zhao paper, Measurements of Heat Transfer Coefficients from Supercritical Carbon Dioxide Flowing in Horizontal Mini/Micro Channels
            //Transaction of ASME, Vol 124 2002
            double tmCO2, tw, e, ew, pCO2, d;
            double cpl;
            double cArea, massFlux, etg;
            tmCO2 = refrigerantInputs.Temperature; //Temperature of CO2--sat temp
            tw = refrigerantInputs.TWallInner; //wall temperature
            e = refrigerantInputs.Enthalpy; //Individual enthalpy of CO2
            ew = refrigerantInputs.EnthalpyTWallInner; //Enthalpy at wall temperature of refrigerant
            pCO2 = refrigerantInputs.Pressure; //Pressure of CO2--sat pressure
            d = refrigerantInputs.TubePortHydraulicDiameter; //CO2 tube diameter
            cArea = refrigerantInputs.TubePortCrossSectionArea;
            massFlux = refrigerantInputs.MassFlowRate / cArea;
            double visl = refrigerantInputs.Viscosity;
            double thl = refrigerantInputs.ThermalConductivity;
            // Gravitational acceleration in m/s^2 for the buoyancy group.
            double g = 9.81;
            double nus;
            double xdummy, gpf;
            nus = 0;
            cpl = refrigerantInputs.SpecificHeatWallInner;
            double rho = refrigerantInputs.Density;
            double rhow = refrigerantInputs.DensityWallInner;
            double viscositywall = refrigerantInputs.ViscosityTWallInner;
            xdummy = massFlux / rho;
            double rel = rho * xdummy * d / visl;
            double rew = rhow * xdummy * d / viscositywall;
            // Built from wall cp and wall viscosity but the bulk conductivity thl.
            double epw = cpl * viscositywall / thl;
            double prw = epw; //Prt is approx. Prw
            etg = (e - ew) / (tmCO2 - tw);
            // Buoyancy group (ρw - ρ)·ρ·g·d³/μ². Divided by Re² below, it becomes a ratio of
            // buoyancy to inertia. The group is positive only when the wall density exceeds the
            // bulk density; otherwise the 0.205 power yields NaN.
            gpf = (rhow - rho) * rho * g * System.Math.Pow(d, 3) / System.Math.Pow(visl, 2);
            nus = 0.128 * System.Math.Pow(rew, 0.8) * System.Math.Pow(prw, 0.3) *
                  System.Math.Pow(gpf / System.Math.Pow(rel, 2), 0.205) * System.Math.Pow(rho / rhow, 0.437) *
                  System.Math.Pow(etg / cpl, 0.411);
            // Bulk conductivity over the hydraulic diameter.
            double eto = thl * nus / d;
            return eto;
        }

        /// <summary>
        /// Computes the CO2 refrigerant film heat transfer coefficient. This correlation is enabled for CO2 only.
        /// </summary>
        /// <param name="refrigerantInputs">Holds information about the refrigerant.</param>
        /// <returns>The refrigerant htc in W/m^2-K.</returns>
        [HXRCorrelationInputRange(RCorrelationInputs.Refrigerant, "Refrigerant", 2, Diagnostics.SeverityLevel.Error, "Refrigerant must be CO2.")]
        [HXRCorrelationInput(RCorrelationInputNeeds.NeedsTWallForCalculation)]
        [HXCorrelationEnum(typeof(TFRVHTCCorrelations), (int)TFRVHTCCorrelations.PitlaCO2HTC)]
        public static double PitlaCO2(RefrigerantHTCDPInputs refrigerantInputs)
        {
            //Constructed with the information from Convective heat transfer Correlations for Co2, Pitla et al
            double tmCO2, tw, e, ew, pCO2, d;
            tmCO2 = refrigerantInputs.Temperature;
            tw = refrigerantInputs.TWallInner;
            e = refrigerantInputs.Enthalpy;
            ew = refrigerantInputs.EnthalpyTWallInner;
            pCO2 = refrigerantInputs.Pressure;
            d = refrigerantInputs.TubePortHydraulicDiameter;
            double cArea = refrigerantInputs.TubePortCrossSectionArea;
            double massFlux = refrigerantInputs.MassFlowRate / cArea;
            double visl = refrigerantInputs.Viscosity;
            double thl = refrigerantInputs.ThermalConductivity;
            double eti2 = 0, eti1 = 0, ethn = 0, eth1, pr, prw, re, rew, friction;
            double thlw;
            double dummy;
            double ca, cb, cc;
            // pw holds the wall specific heat. cp, read below, is the bulk value.
            double pw = refrigerantInputs.SpecificHeatWallInner;
            double rho = refrigerantInputs.Density;
            double rhow = refrigerantInputs.DensityWallInner;
            double viscositybulk = visl;
            double viscositywall = refrigerantInputs.ViscosityTWallInner;
            thlw = refrigerantInputs.ThermalConductivityTWallInner;
            thl = refrigerantInputs.ThermalConductivity;
            // Same pressure quadratics as in the KKP method. At 1e7 Pa they give 0.97, 0.04 and
            // 0.68.
            ca = -2.375E-14 * System.Math.Pow(pCO2, 2) + 5.375E-07 * pCO2 - 2.03;
            cb = 1.25E-14 * System.Math.Pow(pCO2, 2) - 2.95E-07 * pCO2 + 1.74;
            cc = -2.25E-14 * System.Math.Pow(pCO2, 2) + 5.55E-07 * pCO2 - 2.62;
            double cp = refrigerantInputs.SpecificHeat;
            double vel = massFlux / rho;
            re = rho * vel * d / viscositybulk;
            rew = rhow * vel * d / viscositywall;
            // Wall Prandtl number. pr, on the next line, is the bulk Prandtl number.
            prw = pw * viscositywall / thlw;
            pr = cp * viscositybulk / thl;
            dummy = (e - ew) / (tmCO2 - tw);
            // Exponent on the mean-to-wall specific heat ratio, computed as in the KKP method.
            eth1 = ca * System.Math.Pow(dummy / pw, cb);
            friction = System.Math.Pow(1.82 * System.Math.Log10(re) - 1.64, -2);
            // eti2 is the wall-property Nusselt number. ethn then applies the density and specific
            // heat corrections to it.
            eti2 = friction / 8 * rew * prw /
                   (1.07 + 12.7 * System.Math.Sqrt(friction / 8) * (System.Math.Pow(prw, 0.66666667) - 1));
            ethn = eti2 * System.Math.Pow(rhow / rho, cc) * System.Math.Pow(dummy / pw, eth1);
            // eti1 is a bulk-property Nusselt number using Re - 1000. For Re below 1000 it turns
            // negative and pulls the average down.
            eti1 = friction / 8 * (re - 1000) * pr / (1 + 12.7 * System.Math.Pow(0.125 * friction, 0.5) * (System.Math.Pow(pr, 0.66666667) - 1));
            // Because the next line multiplies by thl, the htc reduces to the mean Nusselt number
            // times the wall conductivity over d. Example: Nusselt numbers 200 and 300, thlw =
            // 0.08 and d = 0.001 give 250·0.08/0.001 = 20,000.
            double netto = ((eti1 + ethn) / 2) * thlw / thl; //averaging both heat transfer coefficient
            double eto = thl * netto / d;
            return eto;
        }

        /// <summary>
        /// Computes the CO2 refrigerant film heat transfer coefficient. This correlation is enabled for CO2 only.
        /// </summary>
        /// <param name="refrigerantInputs">Holds information about the refrigerant.</param>
        /// <returns>The refrigerant htc in W/m^2-K.</returns>
        [HXCorrelationEnum(typeof(TFRVHTCCorrelations), (int)TFRVHTCCorrelations.BaskovKuraevaProtopopovCO2HTC)]
        [HXRCorrelationInputRange(RCorrelationInputs.Refrigerant, "Refrigerant", 2, Diagnostics.SeverityLevel.Error, "Refrigerant must be CO2.")]
        [HXRCorrelationInput(RCorrelationInputNeeds.NeedsTWallForCalculation)]
        public static double BaskovKuraevaProtopopovCO2HTC(RefrigerantHTCDPInputs refrigerantInputs)
        {
            double tmCO2, tw, pCO2, d;

            tmCO2 = refrigerantInputs.Temperature;
            tw = refrigerantInputs.TWallInner;
            pCO2 = refrigerantInputs.Pressure;
            d = refrigerantInputs.TubePortHydraulicDiameter;
            double cArea = refrigerantInputs.TubePortCrossSectionArea;

            double massFlux = refrigerantInputs.MassFlowRate / cArea;
            double thl = refrigerantInputs.ThermalConductivity;
            double vel;
            // Pa to bar for the pseudo-critical temperature polynomial.
            double pwcem = pCO2 / 100000;
            // tpc is converted to kelvin, as in the Yoon-Kim method.
            double tpc = -122.6 + 6.124 * (pwcem) - 0.1657 * System.Math.Pow(pwcem, 2) + 0.01773 * System.Math.Pow(pwcem, 2.5) - 0.0005608 * System.Math.Pow(pwcem, 3) + 273.15;
            // q and s here are exponents, set by the branches below.
            double q = 0;

            double s = 0;
            double cp, reb, reo, cpo, prw;
            // cp holds the wall specific heat.
            cp = refrigerantInputs.SpecificHeatWallInner;

            double rho = refrigerantInputs.Density;
            double rhow = refrigerantInputs.DensityWallInner;
            double tew = refrigerantInputs.Enthalpy;
            double tew1 = refrigerantInputs.EnthalpyTWallInner;
            double viscosity = refrigerantInputs.Viscosity;
            double viscositywall = refrigerantInputs.ViscosityTWallInner;
            double thlw = refrigerantInputs.ThermalConductivityTWallInner;
            vel = massFlux / rho;
            reb = rho * vel * d / viscosity;
            reo = rhow * vel * d / viscositywall;
            prw = cp * viscositywall / thlw;
            double eti;
            // Mean specific heat between bulk and wall. Equal temperatures make it non-finite.
            cpo = (tew - tew1) / (tmCO2 - tw);

            // At or below the pseudo-critical temperature both exponents are fixed. The ratio
            // needs tmCO2 in kelvin, as tpc is.
            if (tmCO2 / tpc <= 1)
            {
                q = 0.45;
                s = 0.15;
            }
            else
            {
                // Above the pseudo-critical temperature, s is a quadratic in pressure below 12e6
                // Pa and 0 from there on. At 1e7 Pa, s = -0.625 + 0.875 - 0.15 = 0.1. At 12e6 Pa
                // the quadratic also gives 0, so the switch is continuous.
                if (pCO2 < 12000000)
                {
                    s = -6.25E-15 * pCO2 * pCO2 + 8.75E-08 * pCO2 - 0.15;
                }
                else
                {
                    s = 0;
                }
                // q depends on pressure only when the mean specific heat exceeds the wall value.
                // At 1e7 Pa, q = -5 + 11 - 4.4 = 1.6.
                if (cpo / cp > 1)
                {
                    q = -5E-14 * pCO2 * pCO2 + 1.1E-06 * pCO2 - 4.4;
                }
                else
                {
                    q = 0.45;
                }
            }

            // The friction factor is written out twice from the bulk Reynolds number. It feeds the
            // constant-property Nusselt number with wall Reynolds and Prandtl numbers, which is
            // then multiplied by the density ratio to the power s and the specific heat ratio to
            // the power q.
            eti = System.Math.Pow(1.82 * System.Math.Log10(reb) - 1.64, -2) / 8 * reo * prw /
                  (1.07 + 12.7 * System.Math.Sqrt(System.Math.Pow(1.82 * System.Math.Log10(reb) - 1.64, -2) / 8) *
                   (System.Math.Pow(prw, 0.66666667) - 1)) * System.Math.Pow(rhow / rho, s) *
                  System.Math.Pow(cpo / cp, q);
            // Bulk conductivity over the hydraulic diameter.
            double cpos = thl * eti / d;

            return cpos;
        }

        /// <summary>
        /// Computes the CO2 refrigerant film heat transfer coefficient. This correlation is enabled for CO2 only.
        /// </summary>
        /// <param name="refrigerantInputs">Holds information about the refrigerant.</param>
        /// <returns>The refrigerant htc in W/m^2-K.</returns>
        [HXRCorrelationInputRange(RCorrelationInputs.Refrigerant, "Refrigerant", 2, Diagnostics.SeverityLevel.Error, "Refrigerant must be CO2.")]
        [HXCorrelationEnum(typeof(TFRVHTCCorrelations), (int)TFRVHTCCorrelations.FangCO2HTC)]
        [HXRCorrelationInput(RCorrelationInputNeeds.NeedsTWallForCalculation)]
        public static double FangCO2HTC(RefrigerantHTCDPInputs refrigerantInputs)
        {
            double tmCO2, tw, e, ew, pCO2, d;
            double dummy;
            double n, fck;
            double rew;
            tmCO2 = refrigerantInputs.Temperature;
            tw = refrigerantInputs.TWallInner;
            e = refrigerantInputs.Enthalpy;
            ew = refrigerantInputs.EnthalpyTWallInner;
            // Heat flux, used only in the 1 - 0.001·q/G factor.
            double q = refrigerantInputs.HeatFlux;
            pCO2 = refrigerantInputs.Pressure;
            d = refrigerantInputs.TubePortHydraulicDiameter;
            double cArea = refrigerantInputs.TubePortCrossSectionArea;
            double massFlux = refrigerantInputs.MassFlowRate / cArea;
            double visl = refrigerantInputs.Viscosity;
            double thlw = refrigerantInputs.ThermalConductivityTWallInner;
            double n4 = 0;
            n = 0;
            fck = 0;
            double pcp = refrigerantInputs.SpecificHeatWallInner;
            double rhow = refrigerantInputs.DensityWallInner;
            double rel = refrigerantInputs.Density;
            double viscositybulk = refrigerantInputs.Viscosity;
            double viscositywall = refrigerantInputs.ViscosityTWallInner;
            // rel holds the bulk density, and vel the bulk velocity.
            double vel = massFlux / rel;
            rew = rhow * vel * d / viscositywall;
            double res = rel * vel * d / viscositybulk;
            // Wall Prandtl number.
            double prw = pcp * viscositywall / thlw;
            // Mean specific heat between bulk and wall. Equal temperatures make it non-finite.
            dummy = (e - ew) / (tmCO2 - tw);
            // n4 rises linearly from 1 with the wall Reynolds number and is held at 1.07 from 1e6
            // on, where the linear form also reaches 1.07. Example: rew = 1e5 gives 1.007.
            if (rew < System.Math.Pow(10, 6))
            {
                n4 = 1 + 7 * System.Math.Pow(10, -8) * rew;
            }
            else
            {
                n4 = 1.07;
            }
            // Blasius form up to a wall Reynolds number of 1e4, where it gives 0.3164/10 =
            // 0.03164. Above that, up to 5e6, the log form uses the bulk Reynolds number. Above
            // 5e6 neither branch runs, so fck stays 0 and so does the returned htc.
            if (rew <= System.Math.Pow(10, 4))
            {
                fck = 0.3164 / System.Math.Pow(rew, 0.25);
            }
            else if (System.Math.Pow(10, 4) < rew && rew <= 5 * System.Math.Pow(10, 6))
            {
                fck = System.Math.Pow(1.82 * System.Math.Log10(res) - 1.64, -2);
            }
            // Uses rew - 1000 with n4 in the denominator, so a wall Reynolds number below 1000
            // gives a negative result. The heat flux factor and the mean-to-wall specific heat
            // ratio, to the first power, multiply the result.
            n = fck / 8 * (rew - 1000) * prw / (n4 + 12.7 * System.Math.Sqrt(fck / 8) * (System.Math.Pow(prw, 0.66666667) - 1)) *
                (1 - 0.001 * q / massFlux) * (dummy / pcp);
            double ero = refrigerantInputs.ThermalConductivity * n / d;
            return ero;
        }

        /// <summary>
        /// Computes the CO2 refrigerant film heat transfer coefficient. This correlation is enabled for CO2 only.
        /// </summary>
        /// <param name="refrigerantInputs">Holds information about the refrigerant.</param>
        /// <returns>The refrigerant htc in W/m^2-K.</returns>
        [HXRCorrelationInput(RCorrelationInputNeeds.NeedsTWallForCalculation)]
        [HXCorrelationEnum(typeof(TFRVHTCCorrelations), (int)TFRVHTCCorrelations.HuaiCO2HTC)]
        [HXRCorrelationInputRange(RCorrelationInputs.Refrigerant, "Refrigerant", 2, Diagnostics.SeverityLevel.Error, "Refrigerant must be CO2.")]
        public static double HuaiCO2HTC(RefrigerantHTCDPInputs refrigerantInputs)
        {
            double tmCO2, tw, e, ew, pCO2, cArea, d;
            double dummy;
            tmCO2 = refrigerantInputs.Temperature;
            tw = refrigerantInputs.TWallInner;
            e = refrigerantInputs.Enthalpy;
            ew = refrigerantInputs.EnthalpyTWallInner;
            pCO2 = refrigerantInputs.Pressure;
            d = refrigerantInputs.TubePortHydraulicDiameter;
            cArea = refrigerantInputs.TubePortCrossSectionArea;
            double massFlux = refrigerantInputs.MassFlowRate / cArea;
            double visl = refrigerantInputs.Viscosity;
            double thlw = refrigerantInputs.ThermalConductivityTWallInner;
            double n = 0;
            double cpw = refrigerantInputs.SpecificHeatWallInner;
            double rhow = refrigerantInputs.DensityWallInner;
            double rho = refrigerantInputs.Density;
            // visw holds the bulk viscosity, and visiw the wall viscosity.
            double visw = refrigerantInputs.Viscosity;
            double visiw = refrigerantInputs.ViscosityTWallInner;
            double vel = massFlux / rho;
            double rew = rhow * vel * d / visiw;
            dummy = rho * vel * d / visl;
            // Wall Prandtl number.
            double prw = cpw * visiw / thlw;
            double etg = (e - ew) / (tmCO2 - tw);
            // Wall Reynolds^0.8 and wall Prandtl^0.3, times the bulk-to-wall density ratio^-1.47
            // and the specific heat ratio^0.083. Example: ρ/ρw = 0.5 gives 0.5^-1.47 ≈ 2.77.
            n = 0.0222 * System.Math.Pow(rew, 0.8) * System.Math.Pow(prw, 0.3) * System.Math.Pow(rho / rhow, -1.47) * System.Math.Pow(etg / cpw, 0.083);
            // Bulk conductivity over the hydraulic diameter.
            double pro = refrigerantInputs.ThermalConductivity * n / d;
            return pro;
        }

        /// <summary>
        /// Computes the CO2 refrigerant film heat transfer coefficient. This correlation is enabled for CO2 only.
        /// </summary>
        /// <param name="refrigerantInputs">Holds information about the refrigerant.</param>
        /// <returns>The refrigerant htc in W/m^2-K.</returns>
        [HXCorrelationEnum(typeof(TFRVHTCCorrelations), (int)TFRVHTCCorrelations.SonParkCO2HTC)]
        [HXRCorrelationInputRange(RCorrelationInputs.Refrigerant, "Refrigerant", 2, Diagnostics.SeverityLevel.Error, "Refrigerant must be CO2.")]
        [HXRCorrelationInput(RCorrelationInputNeeds.NeedsTWallForCalculation)]
        public static double SonParkCO2HTC(RefrigerantHTCDPInputs refrigerantInputs)
        {
            // Obtained from SS_MSS_COND_DiffGPHX_Refrigerant_Sol_3p1p2_RevA.doc.docx

            double tmCO2, tw, e, ew, pCO2, d;
            double massFlux, etg;
            tmCO2 = refrigerantInputs.Temperature; //Temperature of CO2
            tw = refrigerantInputs.TWallInner; //wall temperature
            e = refrigerantInputs.Enthalpy; //Individual enthalpy of CO2
            ew = refrigerantInputs.EnthalpyTWallInner; //Enthalpy at wall temperature of refrigerant
            pCO2 = refrigerantInputs.Pressure; //Pressure of CO2
            d = refrigerantInputs.TubePortHydraulicDiameter; //CO2 tube diameter
            double cArea = refrigerantInputs.TubePortCrossSectionArea;
            massFlux = refrigerantInputs.MassFlowRate / cArea;
            double visl = refrigerantInputs.Viscosity;
            double thlw = refrigerantInputs.ThermalConductivityTWallInner;
            double n5 = 0;
            double pwcem = pCO2 / 100000;
            // Pseudo-critical temperature in kelvin from pressure in bar.
            double tpc = -122.6 + 6.124 * (pwcem) - 0.1657 * System.Math.Pow(pwcem, 2) + 0.01773 * System.Math.Pow(pwcem, 2.5) - 0.0005608 * System.Math.Pow(pwcem, 3) + 273.15;
            // prw holds the wall specific heat. prt is then the wall Prandtl number, and cp the
            // bulk specific heat.
            double prw = refrigerantInputs.SpecificHeatWallInner;
            double rhow = refrigerantInputs.DensityWallInner;
            double rho = refrigerantInputs.Density;
            double viscosity = refrigerantInputs.Viscosity;
            double viscositywall = refrigerantInputs.ViscosityTWallInner;
            double vel = massFlux / rho;
            double rew = rhow * vel * d / viscositywall;
            double rel = rho * vel * d / viscosity;
            double prt = prw * viscositywall / thlw;
            double cp = refrigerantInputs.SpecificHeat;
            double thl = refrigerantInputs.ThermalConductivity;
            // Bulk Prandtl number.
            double pr = cp * visl / thl;
            etg = (e - ew) / (tmCO2 - tw);
            // Strictly above the pseudo-critical temperature the form has no density term. At or
            // below it, the form adds the density ratio^-1.6 and turns the specific heat exponent
            // to -3.4. Neither form has a leading coefficient.
            if (tmCO2 / tpc > 1)
            {
                n5 = System.Math.Pow(rel, 0.55) * System.Math.Pow(pr, 0.23) * System.Math.Pow(cp / prw, 0.15);
            }
            else
            {
                n5 = System.Math.Pow(rel, 0.35) * System.Math.Pow(pr, 0.19) * System.Math.Pow(rho / rhow, -1.6) * System.Math.Pow(cp / prw, -3.4);
            }

            // Bulk conductivity over the hydraulic diameter.
            double ero = thl * n5 / d;

            return ero;
        }

    }
}
