/*
 * Predicts the heat transfer coefficient and frictional pressure drop of two-phase flow in a tube
 * from a flow pattern map. Both public methods compute mass velocity from mass flow rate and tube
 * diameter, then call FlowRegime. FlowRegime returns a regime code from 1 to 8 and passes back by
 * reference the transition quality, the stratified dry angle, the wavy and stratified transition
 * mass velocities and the void fraction. GetRTPHTC weights vapor and liquid film coefficients
 * around the perimeter by a dry angle through htp, and GetRTPDP weights vapor and interfacial
 * friction through ftp and fiA. In dryout both methods interpolate linearly in quality between the
 * values at inception and at completion.
 */
using System; // Math calls

namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    /// <para>Description: Computes 2-phase heat transfer coefficient and pressure drop for in-tube flows using Thome's 2005 model</para>
    /// <para>Refernce: J Thome ICHMT 2007 proceeding and 2006 paper "Heat transfer in pipes–A state of the art review of in-tube flow patterns, flow pattern transitions and multiple zone in-tube heat transfer modelling"</para>
    /// </summary>
    class ThomeTPFlowPatternMap2005
    {
        /// <summary>
        /// Flow regimes of the in-tube flow pattern map.
        /// </summary>
        enum RTPFlowRegime
        {
            /// <summary>
            /// Values match the integer codes that FlowRegime returns. GetRTPDP casts that integer
            /// to this enum, while GetRTPHTC compares the raw numbers.
            /// </summary>
            Stratified = 1,
            SlugStratifiedWavy = 2,
            Slug = 3,
            Intermittent = 4,
            StratifiedWavy = 5,
            Annular = 6,
            Dryout = 7,
            Mist = 8
        };

        /// <summary>
        /// HTC calculation.
        /// </summary>
        public double GetRTPHTC(RefrigerantHTCDPInputs refrigerantInputs)
        {
            int flowSurface = 0;
            double surfaceTension, x, roV, miuV, roL, miuL, D, HeatFlux, latentHeat, cpV, kV, PrV;
            double cpL, kL, PrL, reducedPress, miuM, thetaDry = 0, vxL;
            double pi, G, void_frac = 0, vStratified = 0, thetaWetted = 0;
            double vRUB0 = 0, reducedPheatFlux;
            double thetaStratified = 0;

            double htc = 0;

            //Calling parameters are transferred by setting local variables
            surfaceTension = refrigerantInputs.SurfaceTension;
            x = refrigerantInputs.Quality;
            roV = refrigerantInputs.VaporDensity;
            miuV = refrigerantInputs.VaporViscosity;
            roL = refrigerantInputs.LiquidDensity;
            miuL = refrigerantInputs.LiquidViscosity;
            D = refrigerantInputs.TubeID;
            HeatFlux = refrigerantInputs.HeatFlux;
            latentHeat = refrigerantInputs.LatentHeat;
            cpV = refrigerantInputs.VaporSpecificHeat;
            kV = refrigerantInputs.VaporConductivity;
            // Prandtl numbers for each phase, from viscosity, specific heat and conductivity.
            PrV = miuV * cpV / kV;
            cpL = refrigerantInputs.LiquidSpecificHeat;
            kL = refrigerantInputs.LiquidConductivity;
            PrL = miuL * cpL / kL;
            // Reduced pressure feeds the nucleate boiling term in htp, which takes its base-10
            // log. It must lie strictly between 0 and 1 for that term to be finite.
            reducedPress = refrigerantInputs.Pressure / refrigerantInputs.PressureCritical;
            // The Molar input enters htp as the M^-0.5 factor of the nucleate boiling term.
            miuM = refrigerantInputs.Molar;

            pi = Math.PI;
            double A = 0.25 * pi * Math.Pow(D, 2);
            // G is mass velocity: mass flow rate over the full circular cross section A.
            G = refrigerantInputs.MassFlowRate / A;

            //Critical heat flux
            reducedPheatFlux = 0.131 * Math.Pow(roV, 0.5) * latentHeat * Math.Pow(9.81 * (roL - roV) * surfaceTension, 0.25);

            // The ref arguments arrive in FlowRegime's parameter order. So thetaWetted receives
            // the intermittent-to-annular transition quality, vRUB0 the stratified dry angle,
            // vStratified the wavy transition mass velocity, thetaDry the stratified transition
            // mass velocity and void_frac the void fraction at quality x.
            flowSurface = FlowRegime(refrigerantInputs, ref thetaWetted, ref vRUB0, ref vStratified, ref thetaDry, ref void_frac);
            vxL = 1 - void_frac;

            //liquid flow area, used by all regimes except mist
            double flowArea = 0.25 * pi * D * D * vxL;

            // Codes 1 to 6 use the dry-angle film model. Dryout (7) and mist (8) go to the else
            // branch.
            if (flowSurface < 7)
            {
                if (flowSurface == 1) //stratified
                {
                    thetaStratified = vRUB0;
                }
                if (flowSurface == 2) //slug stratified wavy 
                {
                    // The dry angle shrinks from the full stratified angle when G equals the
                    // stratified transition (thetaDry) to zero when G equals the wavy transition
                    // (vStratified), then is scaled by x over the transition quality. Example: G
                    // halfway between the two gives 0.5^0.61, about 0.655 of the angle, before
                    // that scaling.
                    thetaStratified = vRUB0 * x / thetaWetted * Math.Pow(((vStratified - G) / (vStratified - thetaDry)), 0.61);
                }
                if (flowSurface == 3 || flowSurface == 4 || flowSurface == 6) //Slug, Intermittent, Annular
                {
                    // These regimes count as fully wetted, so htp uses the film and nucleate
                    // coefficient over the whole perimeter.
                    thetaStratified = 0;
                }
                if (flowSurface == 5) //stratified wavy
                {
                    // Same interpolation as the slug-stratified-wavy case, but without the quality
                    // factor.
                    thetaStratified = vRUB0 * Math.Pow(((vStratified - G) / (vStratified - thetaDry)), 0.61);
                }

                // Film thickness is found from the liquid area spread over the wetted arc (2*pi
                // minus the dry angle). When the square root argument is negative the result is
                // NaN, which the clamp below also limits to the radius.
                double delta1 = D / 2 - Math.Pow((Math.Pow((D / 2), 2) - 2 * flowArea / (2 * pi - thetaStratified)), 0.5);
                if ((delta1 > (D / 2)) || Double.IsNaN(delta1)) { delta1 = D / 2; };

                // r1 is the vapor Reynolds number, built from the actual vapor velocity (G x over
                // void fraction). r2 is the liquid film Reynolds number, built on the film
                // thickness delta1.
                double r1 = G * x * D / (miuV * void_frac);
                double r2 = 4 * G * delta1 * (1 - x) / (miuL * vxL);

                htc = htp(thetaStratified, delta1, r1, r2, PrV, PrL, D, miuM, kV, kL, HeatFlux, reducedPress);
            }
            else
            {
                //the remaining flow regimes
                if (flowSurface == 7)
                {
                    // Vapor Weber and Froude numbers with the total mass velocity, used in the
                    // inception and completion quality expressions.
                    double Weber = Math.Pow(G, 2) * D / (roV * surfaceTension);

                    double FroudeG = Math.Pow(G, 2) / (roV * (roL - roV) * 9.81 * D);

                    // vP is the dryout inception quality and vQ the completion quality. Both
                    // decrease as the power product inside the exponential grows, and that product
                    // includes heat flux over critical heat flux.
                    double vP = 0.58 * Math.Exp(0.52 - 0.235 * Math.Pow(Weber, 0.17) * Math.Pow(FroudeG, 0.37) * Math.Pow((roV / roL), 0.25) * Math.Pow((HeatFlux / reducedPheatFlux), 0.7));
                    double vQ = 0.61 * Math.Exp(0.57 - 0.0058 * Math.Pow(Weber, 0.38) * Math.Pow(FroudeG, 0.15) * Math.Pow((roL / roV), 0.09) * Math.Pow((HeatFlux / reducedPheatFlux), 0.27));
                    // Clamping keeps vQ below 1, so that 1 - vQ stays positive in vPhi and vP_Fra.
                    if (vQ > 1) { vQ = 0.9999999; };
                    double vPhi = G * D / miuV * (vQ + roV / roL * (1 - vQ));

                    double vP_Fra = 1 - 0.1 * Math.Pow(((roL / roV - 1) * (1 - vQ)), 0.4);

                    // iFp is the mist coefficient at quality vQ. It uses the same expression as
                    // the mist branch below, with x replaced by vQ.
                    double iFp = 0.0117 * Math.Pow(vPhi, 0.79) * Math.Pow(PrV, 1.06) * Math.Pow(vP_Fra, -1.83) * kV / D;


                    //Evaluating void_frac at dryout inception quality
                    void_frac = VoidFraction(G, vP, roV, roL, surfaceTension);

                    vxL = 1 - void_frac;

                    // At inception the flow is treated as annular with no dry angle.
                    thetaStratified = 0;

                    // flowArea is updated to the liquid area from the void fraction just
                    // recomputed at vP.
                    flowArea = 0.25 * pi * D * D * vxL;
                    double delta2 = D / 2 - Math.Pow((Math.Pow((D / 2), 2) - 2 * flowArea / (2 * pi - thetaStratified)), 0.5);
                    if (delta2 > (D / 2)) { delta2 = D / 2; };

                    // These Reynolds numbers follow the film branch, evaluated at quality vP with
                    // film thickness delta2.
                    double r1 = G * vP * D / (miuV * void_frac);
                    double r2 = 4 * G * delta2 * (1 - vP) / (miuL * vxL);

                    double htcVP = htp(thetaStratified, delta2, r1, r2, PrV, PrL, D, miuM, kV, kL, HeatFlux, reducedPress);
                    // Linear interpolation in quality: at x = vP the result is htcVP, and at x =
                    // vQ it is iFp. Example: vP 0.8, vQ 0.95 and x 0.85 give htcVP minus one third
                    // of (htcVP - iFp).
                    htc = htcVP - (x - vP) / (vQ - vP) * (htcVP - iFp);
                }

                if (flowSurface == 8)
                {
                    // Reynolds number from the vapor viscosity, with quality plus the
                    // density-ratio-weighted liquid part.
                    double vPhi = G * D / miuV * (x + roV / roL * (1 - x));

                    double vP_FrM = 1 - 0.1 * Math.Pow(((roL / roV - 1) * (1 - x)), 0.4);

                    htc = 0.0117 * Math.Pow(vPhi, 0.79) * Math.Pow(PrV, 1.06) * Math.Pow(vP_FrM, -1.83) * kV / D;
                }
            }

            return htc;
        }

        /// <summary>
        /// Dp calculation.
        /// </summary>
        public double GetRTPDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            double Dp_Fri = 0, tmpRol = 0, G, thetaWetted = 0, vRUB0 = 0, thetaStratified, void_frac = 0;
            double vStratified = 0;
            int flowregime;
            double roV, miuV, roL, miuL, surfaceTension, lenseg, D, Qmass, pi;
            double Qs, vFra1S, vWeL, thetaDry = 0;
            double fInterface, fTP, fRUB0, fRUB90, fMist, rhoM = 0;
            double fVapor, fiAveVapor = 0, voidFracIA;
            flowregime = 0;
            pi = Math.PI;

            // Extract input parameters into local variables
            roV = refrigerantInputs.VaporDensity;
            miuV = refrigerantInputs.VaporViscosity;
            roL = refrigerantInputs.LiquidDensity;
            miuL = refrigerantInputs.LiquidViscosity;
            surfaceTension = refrigerantInputs.SurfaceTension;
            lenseg = refrigerantInputs.SegmentLength;
            D = refrigerantInputs.TubeID;
            Qmass = refrigerantInputs.MassFlowRate;
            double latentHeat = refrigerantInputs.LatentHeat;
            G = Qmass / (pi * 0.25 * D * D);
            double x = refrigerantInputs.Quality;

            // Same ref order as in GetRTPHTC: thetaWetted gets the transition quality, vRUB0 the
            // stratified dry angle, and vStratified and thetaDry the wavy and stratified
            // transition mass velocities.
            flowregime = FlowRegime(refrigerantInputs, ref thetaWetted, ref vRUB0, ref vStratified, ref thetaDry, ref void_frac);

            // Quality must be above 0. Otherwise the void fraction is 0 and this becomes 0/0.
            Qs = G / roV * x / void_frac;       //vapor velocity
            // Vapor Reynolds number on the vapor velocity. It feeds the Blasius-form vapor
            // friction factor 0.079 Re^-0.25.
            double Momentum_parameterg1 = roV * Qs * D / miuV;
            // Void fraction at the transition quality held in thetaWetted. It is the reference in
            // the (void_frac/voidFracIA)^0.25 weightings below.
            voidFracIA = VoidFraction(G, thetaWetted, roV, roL, surfaceTension);
            // Liquid Weber number on the total mass velocity, passed to fiA.
            vWeL = G * G * D / (roL * surfaceTension);

            switch ((RTPFlowRegime)flowregime)
            {
                case RTPFlowRegime.Stratified:
                    fVapor = 0.079 / Math.Pow(Momentum_parameterg1, 0.25);

                    fInterface = fiA(void_frac, D, roL, roV, surfaceTension, miuV, miuL, vWeL);

                    thetaStratified = vRUB0;
                    fTP = ftp(fInterface, fVapor, thetaStratified);

                    // Frictional drop in the form 2 f L/D rhoV u^2, with u the vapor velocity Qs.
                    Dp_Fri = 2 * fTP * lenseg / D * roV * Qs * Qs;

                    // At or above the transition quality the stratified value stands alone. Below
                    // it, the value is blended with a drop computed as if all flow were liquid.
                    if (x >= thetaWetted)
                    {
                        tmpRol = Dp_Fri;
                    }
                    else         // x < thetaWetted
                    {
                        fiAveVapor = 0.079 / Math.Pow(G * D / miuL, 0.25);
                        double fiAveVapor2 = 2 * fiAveVapor * lenseg / D * G * G / roL;
                        // Example: void_frac/voidFracIA = 0.5 gives both weights 0.5^0.25, about
                        // 0.84, so the two weights need not sum to 1.
                        tmpRol = fiAveVapor2 * Math.Pow((1 - void_frac / voidFracIA), 0.25) + Dp_Fri * Math.Pow((void_frac / voidFracIA), 0.25);
                    }
                    break;

                case RTPFlowRegime.SlugStratifiedWavy:
                    fiAveVapor = 0.079 / Math.Pow(G * D / miuL, 0.25);
                    vFra1S = 2 * fiAveVapor * lenseg / D * G * G / roL;

                    fVapor = 0.079 / Math.Pow(Momentum_parameterg1, 0.25);

                    fInterface = fiA(void_frac, D, roL, roV, surfaceTension, miuV, miuL, vWeL);

                    // Dry angle interpolated between the stratified and wavy transition mass
                    // velocities, as in the stratified wavy case.
                    thetaStratified = vRUB0 * Math.Pow((vStratified - G) / (vStratified - thetaDry), 0.61);
                    fTP = ftp(fInterface, fVapor, thetaStratified);
                    fRUB90 = 2 * fTP * lenseg / D * roV * Qs * Qs;

                    tmpRol = vFra1S * Math.Pow((1 - void_frac / voidFracIA), 0.25) + fRUB90 * Math.Pow(void_frac / voidFracIA, 0.25);

                    break;

                case RTPFlowRegime.Slug:

                    fiAveVapor = 0.079 / Math.Pow(G * D / miuL, 0.25);
                    vFra1S = 2 * fiAveVapor * lenseg / D * G * G / roL;

                    fInterface = fiA(void_frac, D, roL, roV, surfaceTension, miuV, miuL, vWeL);

                    // 4 fi L/D rhoV u^2 / 2 matches the 2 f L/D form of the vapor terms, with the
                    // interfacial factor in place of f.
                    fRUB0 = 4 * fInterface * lenseg / D * roV * Qs * Qs / 2;
                    tmpRol = vFra1S * Math.Pow((1 - void_frac / voidFracIA), 0.25) + fRUB0 * Math.Pow(void_frac / voidFracIA, 0.25);
                    break;

                // Computed exactly as in the Slug case.
                case RTPFlowRegime.Intermittent:
                    fiAveVapor = 0.079 / Math.Pow(G * D / miuL, 0.25);
                    vFra1S = 2 * fiAveVapor * lenseg / D * G * G / roL;

                    fInterface = fiA(void_frac, D, roL, roV, surfaceTension, miuV, miuL, vWeL);

                    fRUB0 = 4 * fInterface * lenseg / D * roV * Qs * Qs / 2;
                    tmpRol = vFra1S * Math.Pow((1 - void_frac / voidFracIA), 0.25) + fRUB0 * Math.Pow(void_frac / voidFracIA, 0.25);

                    break;

                case RTPFlowRegime.StratifiedWavy:
                    //Two-phase friction factor
                    fInterface = fiA(void_frac, D, roL, roV, surfaceTension, miuV, miuL, vWeL);

                    fVapor = 0.079 / Math.Pow(Momentum_parameterg1, 0.25);

                    thetaStratified = vRUB0 * Math.Pow((vStratified - G) / (vStratified - thetaDry), 0.61);
                    fTP = ftp(fInterface, fVapor, thetaStratified);

                    tmpRol = 2 * fTP * lenseg / D * roV * Qs * Qs;
                    break;

                case RTPFlowRegime.Annular:
                    //Two-phase friction factor
                    fInterface = fiA(void_frac, D, roL, roV, surfaceTension, miuV, miuL, vWeL);

                    // Interfacial friction only, on the full perimeter.
                    tmpRol = 4 * fInterface * lenseg / D * roV * Qs * Qs / 2;

                    break;

                case RTPFlowRegime.Dryout:
                    double heatFlux = refrigerantInputs.HeatFlux;
                    double criticalHeatFlux = 0.131 * Math.Pow(roV, 0.5) * latentHeat * Math.Pow(9.81 * (roL - roV) * surfaceTension, 0.25);
                    double Weber = Math.Pow(G, 2) * D / (roV * surfaceTension);
                    double FroudeG = G * G / (roV * (roL - roV) * 9.81 * D);

                    //dryout inception and completion qualities
                    double vP = 0.58 * Math.Exp(0.52 - 0.235 * Math.Pow(Weber, 0.17) * Math.Pow(FroudeG, 0.37) * Math.Pow((roV / roL), 0.25) * Math.Pow((heatFlux / criticalHeatFlux), 0.7));
                    double vQ = 0.61 * Math.Exp(0.57 - 0.0058 * Math.Pow(Weber, 0.38) * Math.Pow(FroudeG, 0.15) * Math.Pow((roL / roV), 0.09) * Math.Pow((heatFlux / criticalHeatFlux), 0.27));
                    if (vQ > 1) { vQ = 0.9999999; };

                    // Void fraction taken at the inception quality vP, not at x.
                    double voidFracDryout = VoidFraction(G, vP, roV, roL, surfaceTension);
                    // The interfacial friction and the vapor velocity both use the void fraction
                    // and quality at inception.
                    double QsDryout = G / roV * vP / voidFracDryout;
                    fInterface = fiA(voidFracDryout, D, roL, roV, surfaceTension, miuV, miuL, vWeL);
                    double dpDryoutStart = 2 * fInterface * lenseg / D * roV * QsDryout * QsDryout;

                    // fM also sets rhoM, the homogeneous density at vQ. The next line needs it, so
                    // this call must come first.
                    fMist = fM(G, D, miuL, miuV, roL, roV, vQ, ref rhoM);
                    double dpDryoutEnd = 2 * fMist * lenseg / D * G * G / rhoM;

                    //interpolation between dryout inception and completion
                    tmpRol = dpDryoutStart - (x - vP) / (vQ - vP) * (dpDryoutStart - dpDryoutEnd);

                    break;

                case RTPFlowRegime.Mist:
                    // fM sets rhoM at the local quality before it is used in the next line.
                    fMist = fM(G, D, miuL, miuV, roL, roV, x, ref rhoM);
                    tmpRol = 2 * fMist * lenseg / D * G * G / rhoM;
                    break;
            }

            return tmpRol;
        }








        /// <summary>
        /// A sub program called htp in Thome's model (2005)
        /// </summary>
        private double htp(double ThetaDry, double delta, double Rev, double ReDelta, double PrV, double PrL,
            double D, double M, double kV, double kL, double q, double redPr)
        {
            // km is a Dittus-Boelter-form vapor coefficient. hlf is the film coefficient on film
            // thickness delta. nB is a nucleate boiling term in reduced pressure, M and heat flux.
            // hw combines hlf and nB as the cube root of the sum of their cubes.
            double r;

            //h at the dry perimeter (vapor phase)
            double km = 0.023 * Math.Pow(Rev, 0.8) * Math.Pow(PrV, 0.4) * kV / D;

            //h at the thin liquid film
            double hlf = 0.0133 * Math.Pow(ReDelta, 0.69) * Math.Pow(PrL, 0.4) * kL / delta;

            //NB
            double nB = 44 * Math.Pow(redPr, 0.12) * Math.Pow((-Math.Log10(redPr)), -0.55) * Math.Pow(M, -0.5) * Math.Pow(q, 0.67);
            //h weighting
            double hw = Math.Pow(((Math.Pow(hlf, 3)) + (Math.Pow(nB, 3))), 0.3333333333333333);

            // Perimeter average: km over the dry angle, hw over the rest. Example: ThetaDry = pi,
            // km = 100 and hw = 1000 give 550. ThetaDry = 0 gives hw alone.
            r = ((ThetaDry * km) + (2 * Math.PI - ThetaDry) * hw) / (2 * Math.PI);


            return r;
        }

        /// <summary>
        /// A sub program called thetastrat in Thome's model (2005)
        /// </summary>
        private double ThetaStratified(double CSvoid)
        {
            double r;
            double pi = Math.PI;

            double van = 1 - CSvoid;

            // Returns 2 pi minus twice an approximated wetted half-angle, that is, the dry angle.
            // CSvoid = 0.5 zeroes the cube-root and correction terms, giving pi (half the
            // perimeter dry). CSvoid = 0 gives 0, and CSvoid = 1 gives 2 pi.
            r = 2 * pi - 2 * (pi * van + Math.Pow((3 * pi / 2), 0.3333333333333333)
                * (1 - 2 * van + Math.Pow(van, 0.3333333333333333)
                - Math.Pow(CSvoid, 0.3333333333333333))
                - 0.005 * van * CSvoid * (1 - 2 * van)
                * (1 + 4 * (Math.Pow(van, 2) + Math.Pow(CSvoid, 2))));

            return r;
        }

        /// <summary>
        /// A sub program called VoidFraction in Thome's model (2005)
        /// </summary>
        /// <param name="G">Mass velocity</param>
        /// <param name="x">Flow quality</param>
        /// <param name="rhoV">Vapor density</param>
        /// <param name="rhoL">Liquid density</param>
        /// <param name="sigma">Surface tension</param>
        /// <returns>Void Fraction</returns>
        private double VoidFraction(double G, double x, double rhoV, double rhoL, double sigma)
        {
            // Drift-flux form: quality over vapor density, divided by a distribution term (1 +
            // 0.12(1 - x)) times the homogeneous specific volume, plus a drift term over G. x = 0
            // gives 0 and x = 1 gives 1. G must be nonzero.
            double result = x / rhoV / ((1 + 0.12 * (1 - x)) * (x / rhoV + (1 - x) / rhoL) + 1.18 * (1 - x) * Math.Pow(9.81 * sigma * (rhoL - rhoV), 0.25) / (G * Math.Pow(rhoL, 0.5)));
            return result;
        }
        /// <summary>
        /// Interfacial friction factor in Thome's model (2005)
        /// </summary>
        private double fiA(double CSvoid, double D, double rhoL, double rhoV, double sigma, double miuV, double miuL, double WeL)
        {
            double r;

            double thetaDry = 0;

            // The film thickness here always assumes a fully wetted perimeter (dry angle 0),
            // whatever the regime.
            double Deltathick = Delta(CSvoid, thetaDry, D);
            // Product of power laws in film thickness over D, a gravity-to-surface-tension group
            // on the film thickness, the viscosity ratio and the liquid Weber number.
            r = 0.67 * Math.Pow((Deltathick / D), 1.2)
                * Math.Pow(((rhoL - rhoV) * Deltathick * Deltathick * 9.81 / sigma), -0.4)
                * Math.Pow((miuV / miuL), 0.08)
                * Math.Pow(WeL, -0.034);

            return r;
        }

        /// <summary>
        /// A sub program called fM in Thome's model (2005)
        /// </summary>
        private double fM(double G, double D, double miuL, double miuV, double rhoL, double rhoV, double x, ref double rhoM)
        {
            double r;

            // Quality-weighted mixture viscosity for the mist Reynolds number.
            double miu1 = x * miuV + (1 - x) * miuL;
            // This line gives the homogeneous void fraction, and the next turns it into the
            // mixture density passed back through rhoM. Example: x = 0.5 with rhoV/rhoL = 0.1
            // gives 1/1.1, about 0.909, so rhoM = 0.091 rhoL + 0.909 rhoV.
            rhoM = 1 / (1 + (1 - x) / x * rhoV / rhoL);
            rhoM = rhoL * (1 - rhoM) + rhoV * rhoM;

            double ReM = G * D / miu1;

            r = 0.079 / Math.Pow(ReM, 0.25);

            return r;
        }

        /// <summary>
        /// A sub program called ftp in Thome's model (2005)
        /// </summary>
        private double ftp(double fiA, double fG, double ThetaDry)
        {
            double r;

            double pi = Math.PI;
            // Angle-weighted blend of vapor and interfacial friction. Example: ThetaDry = pi/2
            // gives 0.25 fG + 0.75 fiA.
            r = ThetaDry / (2 * pi) * fG + (1 - ThetaDry / (2 * pi)) * fiA;

            return r;
        }

        /// <summary>
        /// A sub program called Delta in Thome's model (2005)
        /// </summary>
        private double Delta(double CSvoid, double ThetaDry, double D)
        {
            double r;

            double pi = Math.PI;

            // This is the liquid area of the section; the calling code likewise
            // uses 0.25*pi*D*D. The clamp below also catches a NaN from a negative root argument.
            double av = 0.25 * pi * D * D * (1 - CSvoid);

            // Solves av = (2 pi - ThetaDry)/2 times (R^2 - (R - delta)^2) for delta, with R = D/2.
            // CSvoid = 1 gives 0, and CSvoid = 0 with ThetaDry = 0 gives R.
            r = 0.5 * D - Math.Pow((Math.Pow((0.5 * D), 2) - 2 * av / (2 * pi - ThetaDry)), 0.5);
            if ((r > (0.5 * D)) || Double.IsNaN(r)) { r = 0.5 * D; };

            return r;
        }

        /// <summary>
        /// A sub program called FlowRegime map developed for a single tube, channel and/or each tube in multi-port tube.
        /// </summary>
        private int FlowRegime(RefrigerantHTCDPInputs refrigerantInputs, ref double xIA, ref double ThetaStratified, ref double Gwavy, ref double Gstrat, ref double CSvoid)
        {
            double sigma, x, roV, miuV, roL, miuL, D, HeatFlux, latentHeat;
            double pi, thetaWet, area, vRed;
            double G01, G02, G03, G04, G05, Fr;
            double delPar;
            double qPr;
            double wAngle;
            double br = 0;
            double Gmist;
            sigma = refrigerantInputs.SurfaceTension;
            x = refrigerantInputs.Quality;
            roV = refrigerantInputs.VaporDensity;
            miuV = refrigerantInputs.VaporViscosity;
            roL = refrigerantInputs.LiquidDensity;
            miuL = refrigerantInputs.LiquidViscosity;
            D = refrigerantInputs.TubeID;
            HeatFlux = refrigerantInputs.HeatFlux;
            latentHeat = refrigerantInputs.LatentHeat;
            qPr = 0.131 * Math.Pow(roV, 0.5) * latentHeat * Math.Pow(9.81 * (roL - roV) * sigma, 0.25);

            pi = Math.PI;
            // thetaWet holds the cross-section area, not an angle, and vRed holds the mass
            // velocity.
            thetaWet = 0.25 * pi * Math.Pow(D, 2);
            area = thetaWet;
            vRed = refrigerantInputs.MassFlowRate / thetaWet;

            CSvoid = VoidFraction(vRed, x, roV, roL, sigma);
            double bi = 1 - CSvoid;
            // Sets the ref output for the dry angle at the local void fraction.
            ThetaStratified = this.ThetaStratified(CSvoid);
            // d and b are the liquid and vapor areas divided by D^2.
            double d = area * bi / Math.Pow(D, 2);
            double b = area * CSvoid / Math.Pow(D, 2);
            Fr = Math.Pow((vRed / roL), 2) / (9.81 * D);
            wAngle = Math.Cos(pi - ThetaStratified / 2);
            br = Math.Pow(vRed, 2) * D / (roL * sigma);
            // Dimensionless liquid height from the stratified angle. Example: an angle of pi gives
            // cos(pi/2) = 0, so 0.5, a half-full tube.
            delPar = 0.5 * (1 - wAngle);
            // xiA0 is the transition quality between the intermittent and annular regions. It
            // depends only on the density and viscosity ratios, not on G or x.
            double xiA0 = 1 / (Math.Pow(0.34, 1.1428571428571428) * Math.Pow((roL / roV), 0.5714285714285714) * Math.Pow((miuV / miuL), 0.14285714285714285) + 1);
            // The geometry is recomputed at xiA0 for the stratified bound below xiA0 and for
            // GwavyIA.
            double CSvoidA = VoidFraction(vRed, xiA0, roV, roL, sigma);
            double d1 = area * (1 - CSvoidA) / Math.Pow(D, 2);
            double b1 = area * CSvoidA / Math.Pow(D, 2);
            double thetaStrat = this.ThetaStratified(CSvoidA);
            double delPar1 = 0.5 * (1 - Math.Cos(pi - thetaStrat / 2));
            double br1 = Math.Pow(vRed, 2) * D / (roL * sigma);
            // Above xiA0 the stratified bound uses the local quality. At or below xiA0 it is fixed
            // at its xiA0 value.
            if (x > xiA0)
            {
                G01 = Math.Pow((226.3 * b / x), 2) * d * roV * (roL - roV) * miuL * 9.81 / ((1 - x) * Math.Pow(pi, 3));
                Gstrat = Math.Pow(G01, 0.3333333333333333);
            }
            else
            {
                G02 = Math.Pow((226.3 * b1 / xiA0), 2) * d1 * roV * (roL - roV) * miuL * 9.81 / ((1 - xiA0) * Math.Pow(pi, 3));
                Gstrat = Math.Pow(G02, 0.3333333333333333);
            }
            G03 = 16 * Math.Pow(b, 3) * 9.81 * D * roL * roV * (Math.Pow(pi, 2) * Fr / (25 * Math.Pow(delPar, 2) * br) + 1) / (Math.Pow(x, 2) * Math.Pow(pi, 2) * Math.Pow(1 - Math.Pow((2 * delPar - 1), 2), 0.5));
            // Wavy transition mass velocity at quality x, offset by 50. GwavyIA below is the same
            // bound at xiA0.
            Gwavy = Math.Pow(G03, 0.5) + 50;
            G04 = 16 * Math.Pow(b1, 3) * 9.81 * D * roL * roV * (Math.Pow(pi, 2) * Fr / (25 * Math.Pow(delPar1, 2) * br1) + 1) / (Math.Pow(xiA0, 2) * Math.Pow(pi, 2) * Math.Pow(1 - Math.Pow((2 * delPar1 - 1), 2), 0.5));
            double GwavyIA = Math.Pow(G04, 0.5) + 50;

            //Gmist as G05
            G05 = 172.41379310344828 * (Math.Log(0.61 / x) + 0.57) * Math.Pow(roV * sigma / D, 0.38) * Math.Pow(9.81 * D * roV * (roL - roV), 0.15) * Math.Pow((roV / roL), 0.09) * Math.Pow((qPr / HeatFlux), 0.27);

            // G05 and iFma invert the completion and inception quality expressions of the dryout
            // branches for mass velocity. Weber^0.38 times Froude^0.15 carries G^1.06, hence the
            // 0.943 power; Weber^0.17 times Froude^0.37 carries G^1.08, hence 0.926.
            double iFma = 4.25531914893617 * (Math.Log(0.58 / x) + 0.52) * Math.Pow(roV * sigma / D, 0.17) * Math.Pow(9.81 * D * roV * (roL - roV), 0.37) * Math.Pow((roL / roV), 0.25) * Math.Pow((qPr / HeatFlux), 0.7);
            Gmist = Math.Pow(G05, 0.943);
            double Gdryout = Math.Pow(iFma, 0.926);
            // A negative base raised to a fractional power gives NaN, which is reset to 0 before
            // the clamps.
            if (double.IsNaN(Gdryout)) { Gdryout = 0; }
            // Raise Gdryout to at least Gstrat, then cap it at Gmist, then cap Gwavy at Gdryout.
            // The order matters because each step uses the previous result.
            if (Gstrat >= Gdryout) { Gdryout = Gstrat; }
            if (Gdryout >= Gmist) { Gdryout = Gmist; }
            if (Gwavy >= Gdryout) { Gwavy = Gdryout; }

            int r = 0;
            // Checks run in order: G at or below Gstrat is stratified (1) at any quality. Below
            // xiA0, G is intermittent (4) above Gwavy, slug (3) above GwavyIA, and otherwise 2.
            // Codes 5 and 6 need Gwavy not clamped to Gdryout; then G is dryout (7) below Gmist
            // and mist (8) above.
            if (vRed <= Gstrat) { r = 1; }
            else if (x < xiA0)
            {
                if (vRed > Gwavy) { r = 4; }
                else if (vRed > GwavyIA) { r = 3; }
                else { r = 2; }

            }
            else if (vRed < Gwavy && Gwavy != Gdryout) { r = 5; }
            else if (vRed < Gdryout && Gwavy != Gdryout) { r = 6; }
            else if (vRed < Gmist) { r = 7; }
            else { r = 8; }

            // xIA is assigned only here; every other ref output was set earlier.
            xIA = xiA0;
            return r;
        }
    }
}
