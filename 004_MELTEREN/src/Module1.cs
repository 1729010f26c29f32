/*
 * Evaluates curve-fitted fluid properties from pressure plus enthalpy or temperature, for several
 * fluids each grouped in its own region. Saturation properties are rational functions of pressure
 * evaluated in Horner form. The state routines check pressure and enthalpy or temperature bounds,
 * then compare enthalpy with the saturated-liquid and saturated-vapor enthalpies to pick a region.
 * They write results through pointer arguments and return true, or return false for input outside
 * a handled range. Fluid C's two-phase state is built from saturation properties by quality and
 * specific-volume mixing; other regions hand off to separately defined fit routines. Every method
 * is static and no fields are declared, so calls need no particular order.
 */
using System;

// Class containing fluid property calculation routines
partial class Module1
{
    #region Single-variable curve fits

    /// <summary>
    /// Evaluates a rational function of r = sqrt(x), so the fit is smooth in the square root rather
    /// than in x; a negative x makes Math.Sqrt return NaN, and that NaN carries through to the
    /// result.
    /// </summary>
    internal static double FitA(double x)
    {
        double r = Math.Sqrt(x);
        // Horner's scheme: each step multiplies by r and adds the next coefficient, so the last
        // constant is the value at r = 0; with the denominator's constant 1.0, FitA(0) returns
        // 45438.010796183764.
        double num = (((((r * 2.847180876480148e-11 + 1.8822095292543954e-07) * r - 0.0010939904419798386) * r + 0.7157779233598294) * r + 1021.9025081365004) * r + 45438.010796183764);
        double den = (((((1.2153075652215632e-12 - r * 8.179721763975831e-17) * r - 2.7230865630527666e-09) * r - 2.3992839696475684e-06) * r + 0.00696117273933525) * r + 1.0);
        return num / den;
    }

    /// <summary>
    /// High-order polynomial in x, evaluated by Horner's scheme; the tiny leading coefficients
    /// offset the large powers of x that they multiply.
    /// </summary>
    internal static double FitB(double x)
    {
        double poly = ((((((((((((((((((x * 3.581132228343753e-117 - 1.451821207393286e-109) * x + 2.7305956403282745e-102) * x - 3.162267830101286e-95) * x + 2.5239859033995796e-88) * x - 1.472668141504732e-81) * x + 6.50206752802737e-75) * x - 2.2187051066746636e-68) * x + 5.925887680926193e-62) * x - 1.2472219351290502e-55) * x + 2.0730805054673412e-49) * x - 2.7167296341053676e-43) * x + 2.792502621135801e-37) * x - 2.2323061484195026e-31) * x + 1.3714688301806996e-25) * x - 6.381569916285977e-20) * x + 2.218842459645995e-14) * x - 5.771378175026514e-09) * x + 0.0014404196140760117);
        // The outer term has no constant inside poly, so FitB(0) returns exactly
        // 682.4023026457444.
        return poly * x + 682.4023026457444;
    }

    /// <summary>
    /// Rational function in x whose denominator ends in 1.0, so FitC(0) returns the numerator
    /// constant 1273.2324502038728.
    /// </summary>
    internal static double FitC(double x)
    {
        double num = (((((((4.0006265909444524e-35 - x * 1.958736315719072e-42) * x - 3.8971456352338784e-28) * x + 2.164586525718951e-21) * x - 5.754044079055354e-15) * x + 2.699727262468583e-09) * x + 0.00927990923248975) * x + 1273.2324502038728);
        double den = (((((((4.498786629363748e-38 - x * 2.4722139906529882e-45) * x - 3.8564462024256105e-31) * x + 1.8431264450783646e-24) * x - 4.1360864330025374e-18) * x + 9.699838245328932e-13) * x + 6.882634757960278e-06) * x + 1.0);
        return num / den;
    }

    /// <summary>
    /// Same structure as FitB, with the leading term subtracted; FitD(0) returns exactly
    /// 0.12868637593315643.
    /// </summary>
    internal static double FitD(double x)
    {
        double poly = (((((((((((((((((((1.3856558179290606e-118 - x * 3.0864866390615636e-126) * x - 2.8974078191212335e-111) * x + 3.7489797790519707e-104) * x - 3.3630605208673403e-97) * x + 2.2205636989054616e-90) * x - 1.118151869068699e-83) * x + 4.389674941215851e-77) * x - 1.3620681673991513e-70) * x + 3.3667647489451885e-64) * x - 6.65232828671343e-58) * x + 1.0505592107651242e-51) * x - 1.3217195346207408e-45) * x + 1.3167472273505049e-39) * x - 1.029974335271488e-33) * x + 6.262516701310672e-28) * x - 2.933008022496472e-22) * x + 1.064294396806345e-16) * x - 2.8605801335846675e-11) * x + 4.649027977602057e-05);
        return poly * x + 0.12868637593315643;
    }
    #endregion


    #region Fluid A (pressure range 1 MPa to 15 MPa)

    // State from pressure and enthalpy
    internal static unsafe bool FluidA_StatePh(double P, double h, double* T, double* rho, double* x, double* Cp)
    {
        // Return false if out-of-range
        if (P > 1.5e+07 || P < 1e+06)
            return false;
        // Pressures above 8e+06 are tested before any saturation lookup and go straight to the
        // supercritical fits; enthalpy must lie strictly between 200000 and 500000, so exactly
        // 200000 or 500000 returns false.
        if (P > 8e+06)
        {
            if (h <= 200000 || h >= 500000)
                return false;
            return FluidA_Supercritical(P, h, T, rho, x, Cp);
        }
        // Only P in [1e+06, 7e+06) reaches the saturation-based branch; P from 7e+06 through 8e+06
        // inclusive matches neither branch and falls through to return false, with no outputs
        // written.
        if (P < 7e+06 && P >= 1e+06)
        {
            // Both saturation enthalpies at P serve as region boundaries with a 5000 margin on
            // each side, so changing the coefficients of these two fits moves where subcooled,
            // two-phase and superheated begin.
            double hf = FluidA_hLiquidSat(P);
            double hg = FluidA_hVaporSat(P);
            // Liquid side: h must be more than 5000 below hf. For example, with hf = 200000, h =
            // 190000 gives hf - h = 10000 and takes this branch.
            if (hf - h > 5000)
            {
                // This 100000 floor applies only on the liquid side; the other branches have their
                // own limits.
                if (h < 100000)
                    return false;
                return agi(P, h, T, rho, x, Cp);
            }
            // Vapor side: h must be more than 5000 above hg; its 450000 cap is tighter than the
            // 500000 used above 8e+06.
            if (h - hg > 5000)
            {
                if (h > 450000)
                    return false;
                return agj(P, h, T, rho, x, Cp);
            }
            // FluidA_TwoPhase writes only T, rho and x, so Cp is given -9.999999e+06 here first;
            // without this line Cp would keep whatever the caller had in it.
            if (h - hf > 5000 && hg - h > 5000)
            {
                *Cp = -9.999999e+06;
                return FluidA_TwoPhase(P, h, T, rho, x);
            }
            // Reached when h lies within 5000 of hf or hg. With hf = 200000 and hg = 400000, h =
            // 197000 gives hf - h = 3000 and h - hf = -3000, so no branch matches.
            return false;
        }
        return false;
    }

    // Calculate properties of saturated liquid
    internal static unsafe bool FluidA_LiquidSat(double P, double* Tbubble, double* hf, double* rhof, double* Cpf, double* muf, double* kf)
    {
        // Return false if out-of-range
        if (P < 600000 || P > 7e+06)
            return false;
        *muf = FluidA_muLiquidSat(P);
        *rhof = FluidA_rhoLiquidSat(P);
        *Cpf = FluidA_CpLiquidSat(P);
        *hf = FluidA_hLiquidSat(P);
        *kf = FluidA_kLiquidSat(P);
        *Tbubble = FluidA_Tsat(P);
        // The lower bound of 600000 is below the 1e+06 accepted by FluidA_StatePh. Each output is
        // an independent fit of P, so the assignment order has no effect; on false nothing is
        // written.
        return true;
    }

    // Calculate properties of saturated vapor
    internal static unsafe bool FluidA_VaporSat(double P, double* Tdew, double* hg, double* rhog, double* Cpg, double* mug, double* kg)
    {
        // Return false if out-of-range
        if (P < 600000 || P > 7e+06)
            return false;
        *mug = FluidA_muVaporSat(P);
        *rhog = FluidA_rhoVaporSat(P);
        *Cpg = FluidA_CpVaporSat(P);
        *hg = FluidA_hVaporSat(P);
        *kg = FluidA_kVaporSat(P);
        *Tdew = FluidA_Tsat(P);
        // Tdew comes from the same FluidA_Tsat as Tbubble in FluidA_LiquidSat, so dew and bubble
        // temperatures are equal at a given P.
        return true;
    }

    // Two-phase state from pressure and enthalpy
    internal static unsafe bool FluidA_TwoPhase(double P, double h, double* T, double* rho, double* x)
    {
        // Return false if out-of-range
        if (P < 1e+06 || P > 7e+06)
            return false;
        // The boundary pressure 3e+06 belongs to the lower branch, so P = 3e+06 gets its
        // temperature from FluidA_TwoPhaseTempLowP. The two branches use separate fit sets for T,
        // rho and x.
        if (P <= 3e+06)
        {
            *T = FluidA_TwoPhaseTempLowP(P, h);
            *rho = ahh(P, h);
            *x = ahd(P, h);
        }
        else
        {
            *T = ahe(P, h);
            *rho = ahg(P, h);
            *x = ahq(P, h);
        }
        return true;
    }

    // Supercritical state from pressure and enthalpy
    internal static unsafe bool FluidA_Supercritical(double P, double h, double* T, double* rho, double* x, double* Cp)
    {
        *x = h <= 350000 ? 998 : 999;
        // No range check here; the only caller shown first requires P > 8e+06 and 200000 < h <
        // 500000. Before this line, x is set from h alone: 998 for h <= 350000 and 999 above. The
        // split at 1.05e+07, inclusive in the lower branch, chooses which trio of T, rho and Cp
        // fits runs.
        if (P <= 1.05e+07)
        {
            *T = agl(P, h);
            *rho = agm(P, h);
            *Cp = agn(P, h);
        }
        else
        {
            *T = ago(P, h);
            *rho = agp(P, h);
            *Cp = agq(P, h);
        }
        return true;
    }

    // Specific heat at saturated liquid
    internal static double FluidA_CpLiquidSat(double x)
    {
        // Ratio of two polynomials in pressure, evaluated by Horner's scheme; both denominators of
        // these saturation fits end in 1.0, so at P = 0 this one would give 2147.2905862138045.
        double num = (((((((((x * 2.806948472621698e-56 - 1.8846564947839476e-48) * x + 4.833711707151212e-41) * x - 6.4895266097154416e-34) * x + 5.098823389097306e-27) * x - 2.4290221701232165e-20) * x + 6.90463348189625e-14) * x - 1.0792729768367117e-07) * x + 0.07169421964902307) * x + 2147.2905862138045);
        double den = (((((((((x * 3.395018687085408e-59 - 1.791162348883426e-51) * x + 3.9107788688263866e-44) * x - 4.667786712175228e-37) * x + 3.35134250911e-30) * x - 1.4874183058591152e-23) * x + 3.9973706713174446e-17) * x - 5.97594668606821e-11) * x + 3.827969134702647e-05) * x + 1.0);
        return num / den;
    }

    // Specific heat at saturated vapor
    internal static double FluidA_CpVaporSat(double x)
    {
        // Same rational form as the liquid fit, with its own coefficients; FluidA_VaporSat is its
        // caller, after that routine's own pressure check.
        double num = ((((((((((x * 3.011652462643081e-64 + 3.238001851871325e-56) * x - 1.3083491311507661e-48) * x + 1.9207659681516163e-41) * x - 1.4415994585672868e-34) * x + 6.028880361756549e-28) * x - 1.4350323282165825e-21) * x + 1.914327611978204e-15) * x - 9.940999378357575e-10) * x - 0.00036522389604324565) * x + 739.16231272101);
        double den = ((((((((((2.2809407787453553e-58 - x * 5.495949644834565e-66) * x - 3.9977792483808723e-51) * x + 3.830389133448299e-44) * x - 2.1730117799174686e-37) * x + 7.418986108810444e-31) * x - 1.4885366222981405e-24) * x + 1.5676979436212672e-18) * x - 2.3316239940128356e-13) * x - 1.0797933339508255e-06) * x + 1.0);
        return num / den;
    }

    // Enthalpy at saturated liquid
    internal static double FluidA_hLiquidSat(double x)
    {
        // Besides feeding FluidA_LiquidSat, this is the liquid-side region boundary in
        // FluidA_StatePh; a shift in this curve changes which pressure and enthalpy pairs count as
        // subcooled.
        double num = (((((((((x * 2.0695338624722482e-54 - 5.823720811211849e-47) * x + 5.497277162398387e-40) * x - 8.548080183477306e-34) * x - 2.006366714367442e-26) * x + 1.5208363817957143e-19) * x - 4.3241263172960827e-13) * x + 3.541946377860141e-07) * x + 0.45351198698879935) * x - 16530.54242641656);
        double den = ((((((((((x * 2.0479425252546923e-68 + 1.5573846715465116e-60) * x + 1.184353668539638e-53) * x - 1.6650337715389346e-45) * x + 2.9032693791667973e-38) * x - 2.2689493452583003e-31) * x + 8.785353879512494e-25) * x - 1.298251969845592e-18) * x - 1.4407433337847848e-12) * x + 5.413199478898847e-06) * x + 1.0);
        return num / den;
    }

    // Enthalpy at saturated vapor
    internal static double FluidA_hVaporSat(double x)
    {
        // Vapor-side boundary in FluidA_StatePh and the hg output of FluidA_VaporSat; both callers
        // restrict P before calling it.
        double num = ((((((((x * 3.795027756818366e-48 - 7.0104300156232e-40) * x + 1.647044775478973e-32) * x - 1.426909769783611e-25) * x + 4.747655009934496e-19) * x - 2.642188688791059e-13) * x - 9.408944182249234e-07) * x + 1.9095380948426859) * x + 405949.0659057523);
        double den = (((((((((3.4296423928246934e-53 - x * 1.1734968839712667e-60) * x - 1.6425409945261003e-45) * x + 3.490397698424072e-38) * x - 3.006403955474439e-31) * x + 9.91346378853362e-25) * x - 4.3207507178750763e-19) * x - 2.2842482399430536e-12) * x + 4.342274567413917e-06) * x + 1.0);
        return num / den;
    }

    // Thermal conductivity at saturated liquid
    internal static double FluidA_kLiquidSat(double x)
    {
        // Rational fit in P with no range check of its own; FluidA_LiquidSat applies the 600000 to
        // 7e+06 limits.
        double num = ((((((((x * 8.94247006560672e-54 - 3.2429055708486677e-46) * x + 4.4978229329202056e-39) * x - 2.930085413983194e-32) * x + 8.113868830300765e-26) * x + 9.993731995194797e-21) * x - 5.278256942883536e-13) * x + 8.871033755017869e-07) * x + 0.25064633241363105);
        double den = (((((((((x * 3.5842714324257465e-60 - 9.49683219048942e-53) * x + 1.3008553594645957e-46) * x + 1.622182507398067e-38) * x - 1.8326748496022001e-31) * x + 7.807889412353166e-25) * x - 1.088647580577876e-18) * x - 1.441246865150765e-12) * x + 5.1552306017432805e-06) * x + 1.0);
        return num / den;
    }

    // Thermal conductivity at saturated vapor
    internal static double FluidA_kVaporSat(double x)
    {
        // Rational fit in P; the caller FluidA_VaporSat supplies the range check.
        double num = ((((((((((x * 1.7057595082206726e-68 - 1.0320485309045213e-60) * x + 2.322292667147524e-53) * x - 2.719060314409095e-46) * x + 1.8435166000845278e-39) * x - 7.207729109097533e-33) * x + 1.368420673815201e-26) * x - 3.1219126199962393e-22) * x - 4.09371487293961e-14) * x + 5.482453266165936e-08) * x + 0.007431254984228486);
        double den = ((((((((((x * 3.386817222121298e-66 - 1.3753195211570923e-58) * x + 2.3743520379414228e-51) * x - 2.2488093688214236e-44) * x + 1.2321578476645881e-37) * x - 3.5255907112203185e-31) * x + 1.7251668310875453e-25) * x + 1.9457805986547707e-18) * x - 5.334243908058253e-12) * x + 4.786509088068882e-06) * x + 1.0);
        return num / den;
    }

    // Viscosity at saturated liquid
    internal static double FluidA_muLiquidSat(double x)
    {
        // Rational fit in P returned as the muf output of FluidA_LiquidSat.
        double num = (((((((((6.978483663982413e-56 - x * 1.0021224113687824e-63) * x - 1.568183305796974e-48) * x + 1.635746283044366e-41) * x - 8.321413212339726e-35) * x + 1.506367777973885e-28) * x + 3.3761908132643414e-22) * x - 1.809931356999417e-15) * x + 2.050147090348165e-09) * x + 0.0006751010095182654);
        double den = (((((((((x * 3.4698587488267966e-59 - 8.119329010383008e-52) * x + 4.137830653528004e-45) * x + 4.43914868399237e-38) * x - 6.2458103519375115e-31) * x + 2.8189314620629474e-24) * x - 4.7935515881983326e-18) * x - 8.367655874625434e-13) * x + 9.265529695858777e-06) * x + 1.0);
        return num / den;
    }

    // Viscosity at saturated vapor
    internal static double FluidA_muVaporSat(double x)
    {
        // Rational fit in P returned as the mug output of FluidA_VaporSat.
        double num = (((((((((x * 1.1106068312743186e-64 - 5.001251432097312e-57) * x + 8.481073357890143e-50) * x - 6.633668578113352e-43) * x + 1.9559683958727003e-36) * x + 4.221318085696873e-30) * x - 4.0452522054386963e-23) * x + 5.808063931092328e-17) * x + 8.056136785327917e-11) * x + 8.23682429087293e-06);
        double den = (((((((((x * 1.028352603068296e-59 - 4.0378723535326635e-52) * x + 6.004436825444267e-45) * x - 3.9050444262574185e-38) * x + 5.316844031819307e-32) * x + 6.841844743968921e-25) * x - 3.504881748240905e-18) * x + 3.5332738976525282e-12) * x + 7.71137703453503e-06) * x + 1.0);
        return num / den;
    }

    // Density at saturated liquid
    internal static double FluidA_rhoLiquidSat(double x)
    {
        // Rational fit in P returned as the rhof output of FluidA_LiquidSat.
        double num = (((((((((2.3283755304207727e-49 - x * 4.571337885710077e-57) * x - 4.535173936911685e-42) * x + 4.3879392510020175e-35) * x - 2.1694408243892853e-28) * x + 4.236934012533691e-22) * x + 5.829159157017629e-16) * x - 3.879339083003726e-09) * x + 0.004652531284060931) * x + 1337.8477359769022);
        double den = (((((((((1.2639612717687674e-52 - x * 1.237631905111957e-60) * x - 3.2416080714516564e-45) * x + 3.714778163388981e-38) * x - 2.133017543683929e-31) * x + 5.469899520369383e-25) * x - 3.1790779327881604e-22) * x - 2.7959168202900355e-12) * x + 4.061041009047716e-06) * x + 1.0);
        return num / den;
    }

    // Density at saturated vapor
    internal static double FluidA_rhoVaporSat(double x)
    {
        // Rational fit in P returned as the rhog output of FluidA_VaporSat.
        double num = ((((((((((3.670317740438801e-57 - x * 1.2130642427039882e-64) * x - 3.602290831636466e-50) * x + 3.9012192662623126e-44) * x + 1.642023484630951e-36) * x - 1.1783378268773943e-29) * x + 3.2751305897358057e-23) * x - 3.889798177580517e-17) * x + 2.196190057166488e-11) * x + 2.8615547281407428e-05) * x + 0.1986960643346293);
        double den = ((((((((((x * 3.1077319298312124e-67 - 1.6816288011439468e-59) * x + 3.277185111101566e-52) * x - 2.7771949212207568e-45) * x + 6.10172672759233e-39) * x + 6.42532259572378e-32) * x - 5.103714103503099e-25) * x + 1.4471533588714069e-18) * x - 1.8145946031248019e-12) * x + 1.136353158142572e-06) * x + 1.0);
        return num / den;
    }

    // Dew point temperature
    internal static double FluidA_Tdew(double x)
    {
        // Forwards to FluidA_Tsat, so it returns the same value as the bubble temperature at the
        // same P.
        return FluidA_Tsat(x);
    }

    // Saturation temperature
    internal static double FluidA_Tsat(double x)
    {
        // Single saturation temperature curve shared by FluidA_LiquidSat, FluidA_VaporSat and
        // FluidA_Tdew.
        double num = (((((((((8.124419680072913e-49 - x * 3.9874524107585406e-56) * x - 3.1481303486442414e-42) * x - 4.671422361457331e-35) * x + 5.295264313349261e-28) * x - 1.789208224242844e-21) * x - 9.409660834001e-17) * x + 8.899241213022215e-09) * x + 0.0035836651731448502) * x + 154.62856178039095);
        double den = ((((((((((x * 1.2124658533221382e-67 - 9.996255578903588e-59) * x + 1.4840079145875557e-51) * x + 7.048564668094262e-45) * x - 2.7851807042904134e-37) * x + 2.1263373262332115e-30) * x - 5.565167068023943e-24) * x - 5.482839911546691e-18) * x + 3.759759590224446e-11) * x + 1.8805767627989606e-05) * x + 1.0);
        return num / den;
    }

    // Two-phase temperature at lower pressures (depends on pressure only)
    internal static double FluidA_TwoPhaseTempLowP(double P, double h)
    {
        double sqrtP = Math.Sqrt(P);
        double lnP = Math.Log(P);
        // Sum of a constant plus terms in P, ln(P)·sqrt(P), ln(P)², sqrt(P) and ln(P). Math.Log of
        // zero or a negative P gives -Infinity or NaN, which is why callers keep P at or above
        // 1e+06.
        return 365.3454325779673 - P * 4.815781671739385e-06 + lnP * sqrtP * 0.01757285576289498 + lnP * lnP * 3.216346184864466 - sqrtP * 0.291507873128912 - lnP * 50.13713509251906;
    }
    #endregion


    #region Fluid B (liquid, pressure range 0.1 MPa to 2 MPa)

    // Liquid state from pressure and temperature
    internal static unsafe bool FluidB_StatePT(double P, double T, double* rho, double* mu, double* k)
    {
        // Return false if out-of-range
        if (P < 100000 || P > 2e+06)
            return false;
        // P is checked first, so a bad pressure returns false whatever T is. Both temperature
        // bounds are inclusive: 276 and 369 are accepted, and on false no output is written.
        if (T < 276 || T > 369)
            return false;
        *rho = ahv(P, T);
        *mu = ahw(P, T);
        *k = ahu(P, T);
        return true;
    }

    // Liquid state from pressure and enthalpy
    internal static unsafe bool FluidB_StatePh(double P, double h, double* T, double* rho, double* x, double* Cp)
    {
        // Return false if out-of-range
        if (P < 100000 || P > 2e+06)
            return false;
        // Enthalpy bounds are exclusive, so h = 10000 or h = 400000 returns false. No saturation
        // test is made: every in-range pair goes to the single-phase fits.
        if (h <= 10000 || h >= 400000)
            return false;
        return FluidB_SinglePhase(P, h, T, rho, x, Cp);
    }

    /// <summary>
    /// Has no range check and writes all four outputs; callers must bound P and h first, as
    /// FluidB_StatePh does.
    /// </summary>
    internal static unsafe bool FluidB_SinglePhase(double P, double h, double* T, double* rho, double* x, double* Cp)
    {
        *T = ahx(P, h);
        *rho = ahy(P, h);
        *Cp = ahz(P, h);
        *x = aia(P, h);
        return true;
    }
    #endregion


    #region Fluid C (pressure range 0.15 MPa to 3.8 MPa)

    // Calculate properties of saturated liquid
    internal static unsafe bool FluidC_LiquidSat(double P, double* Tbubble, double* hf, double* rhof, double* Cpf, double* muf, double* kf)
    {
        // Return false if out-of-range
        if (P < 150000 || P > 3.8e+06)
            return false;
        *muf = FluidC_muLiquidSat(P);
        *rhof = FluidC_rhoLiquidSat(P);
        *Cpf = FluidC_CpLiquidSat(P);
        *hf = FluidC_hLiquidSat(P);
        *kf = FluidC_kLiquidSat(P);
        *Tbubble = FluidC_Tsat(P);
        // Inclusive pressure range 150000 to 3.8e+06, shared by every Fluid C routine that checks
        // pressure. Nothing is written on false.
        return true;
    }

    // Calculate properties of saturated vapor
    internal static unsafe bool FluidC_VaporSat(double P, double* Tdew, double* hg, double* rhog, double* Cpg, double* mug, double* kg)
    {
        // Return false if out-of-range
        if (P < 150000 || P > 3.8e+06)
            return false;
        *mug = FluidC_muVaporSat(P);
        *rhog = FluidC_rhoVaporSat(P);
        *Cpg = FluidC_CpVaporSat(P);
        *hg = FluidC_hVaporSat(P);
        *kg = FluidC_kVaporSat(P);
        *Tdew = FluidC_Tsat(P);
        // Tdew and Tbubble both come from FluidC_Tsat, so they agree at a given P.
        return true;
    }

    // State from pressure and enthalpy
    internal static unsafe bool FluidC_StatePh(double P, double h, double* T, double* rho, double* x, double* Cp)
    {
        // Return false if out-of-range
        if (P < 150000 || P > 3.8e+06)
            return false;
        // Region boundaries for Fluid C use a 500 margin, which is narrower than Fluid A's 5000.
        double hf = FluidC_hLiquidSat(P);
        double hg = FluidC_hVaporSat(P);
        // Liquid side when h is more than 500 below hf; FluidC_Subcooled then rejects h < 150000,
        // so that false comes back through this return.
        if (hf - h > 500)
            return FluidC_Subcooled(P, h, T, rho, x, Cp);
        // Vapor side when h is more than 500 above hg; FluidC_Superheated rejects h > 475000.
        if (h - hg > 500)
            return FluidC_Superheated(P, h, T, rho, x, Cp);
        // Both margins hold here, so hg - hf is more than 1000 and the quality division in
        // FluidC_TwoPhase cannot divide by zero.
        if (h - hf > 500 && hg - h > 500)
        {
            *Cp = -9.999999e+06;
            // Passing hf and hg avoids evaluating the two enthalpy fits a second time. Cp gets
            // -9.999999e+06 first because the two-phase routine does not set it.
            return FluidC_TwoPhase(P, h, hf, hg, T, rho, x);
        }
        // Reached when h is within 500 of either saturation enthalpy; for example, hf = 200000 and
        // h = 199700 matches no branch.
        return false;
    }

    // Entropy at saturated liquid
    internal static unsafe bool FluidC_EntropyLiquidSat(double P, double* s)
    {
        // Return false if out-of-range
        if (P < 150000 || P > 3.8e+06)
            return false;
        *s = FluidC_sLiquidSat(P);
        // Pressure-checked wrapper around FluidC_sLiquidSat; s is left untouched on false.
        return true;
    }

    // Entropy at saturated vapor
    internal static unsafe bool FluidC_EntropyVaporSat(double P, double* s)
    {
        // Return false if out-of-range
        if (P < 150000 || P > 3.8e+06)
            return false;
        *s = FluidC_sVaporSat(P);
        // Pressure-checked wrapper around FluidC_sVaporSat; s is left untouched on false.
        return true;
    }

    // Temperature from pressure and enthalpy
    internal static unsafe bool FluidC_TemperaturePh(double P, double h, double* T)
    {
        // Return false if out-of-range
        if (P < 150000 || P > 3.8e+06)
            return false;
        // Same boundary curves as FluidC_StatePh, but this routine uses a 250 margin instead of
        // 500.
        double hf = FluidC_hLiquidSat(P);
        double hg = FluidC_hVaporSat(P);
        // Because of the smaller margin, some enthalpies get a temperature here while
        // FluidC_StatePh returns false. With hf = 200000 and h = 199600, hf - h = 400 passes this
        // test but not the 500 test.
        if (hf - h > 250)
        {
            // The same 150000 floor as FluidC_Subcooled, so both routines accept the same liquid
            // enthalpies.
            if (h < 150000)
                return false;
            *T = aiw(P, h);
            return true;
        }
        if (h - hg > 250)
        {
            // The same 475000 cap as FluidC_Superheated.
            if (h > 475000)
                return false;
            *T = aiz(P, h);
            return true;
        }
        // In the two-phase band the temperature is the saturation temperature at P and does not
        // depend on h.
        if (h - hf > 250 && hg - h > 250)
        {
            *T = FluidC_Tsat(P);
            return true;
        }
        // Reached only within 250 of hf or hg.
        return false;
    }

    // Two-phase state from pressure, enthalpy and saturation enthalpies
    internal static unsafe bool FluidC_TwoPhase(double P, double h, double hf, double hg, double* T, double* rho, double* x)
    {
        // Return false if out-of-range
        if (P < 150000 || P > 3.8e+06)
            return false;
        *T = FluidC_Tsat(P);
        // Quality is linear in h between the saturation enthalpies. For example, hf = 200000, hg =
        // 400000 and h = 250000 give 0.25. The routine relies on hg != hf, which FluidC_StatePh
        // guarantees.
        double quality = (h - hf) / (hg - hf);
        *x = quality;
        // Density comes from mixing specific volumes, not densities. With rhof = 1000 and rhog =
        // 10, vf = 0.001 and vg = 0.1; at quality 0.25 the volume is 0.099·0.25 + 0.001 = 0.02575,
        // so rho ≈ 38.83.
        double vf = 1.0 / FluidC_rhoLiquidSat(P);
        *rho = 1.0 / ((1.0 / FluidC_rhoVaporSat(P) - vf) * quality + vf);
        return true;
    }

    // Superheated vapor state
    internal static unsafe bool FluidC_Superheated(double P, double h, double* T, double* rho, double* x, double* Cp)
    {
        // Return false if out-of-range
        if (P < 150000 || P > 3.8e+06 || h > 475000)
            return false;
        *T = aiz(P, h);
        *x = 1.1;
        *rho = aiy(P, h);
        *Cp = aix(P, h);
        // x is written as 1.1, outside the 0 to 1 span that FluidC_TwoPhase yields when reached
        // from FluidC_StatePh. All four outputs are written only after the P and h checks pass.
        return true;
    }

    // Subcooled liquid state
    internal static unsafe bool FluidC_Subcooled(double P, double h, double* T, double* rho, double* x, double* Cp)
    {
        // Return false if out-of-range
        if (P < 150000 || P > 3.8e+06 || h < 150000)
            return false;
        *T = aiw(P, h);
        *x = -1.1;
        *rho = aiv(P, h);
        *Cp = aiu(P, h);
        // x is written as -1.1, also outside that 0 to 1 span; the h floor of 150000 matches the
        // one in FluidC_TemperaturePh.
        return true;
    }

    // Specific heat at saturated liquid
    internal static double FluidC_CpLiquidSat(double x)
    {
        // Rational fit in P in Horner form; at P = 0 it would give 1202.185239633093, because the
        // denominator ends in 1.0.
        double num = ((((((((((x * 3.990134914643813e-60 - 4.68094431102284e-53) * x - 4.093829216668188e-47) * x + 3.186138838424851e-39) * x - 2.078185551585699e-32) * x + 6.216069608637128e-26) * x - 8.030670994253046e-20) * x - 2.825836300171699e-14) * x + 1.411497501077728e-07) * x + 0.03715170877707691) * x + 1202.185239633093);
        double den = ((((((((((x * 2.244203810840869e-63 - 1.217183374133403e-56) * x - 2.710364432976881e-49) * x + 3.570241626789945e-42) * x - 1.834501109643464e-35) * x + 4.776493478950425e-29) * x - 5.089768147086897e-23) * x - 3.737774640688488e-17) * x + 1.024351948101581e-10) * x + 2.934271984254512e-05) * x + 1.0);
        return num / den;
    }

    // Specific heat at saturated vapor
    internal static double FluidC_CpVaporSat(double x)
    {
        // Rational fit in P returned as the Cpg output of FluidC_VaporSat.
        double num = (((((((((1.570806070746117e-46 - x * 7.104522036512853e-54) * x - 1.215650224020365e-39) * x + 2.762611568424908e-33) * x + 1.091190188544351e-26) * x - 6.052839380628769e-20) * x + 4.341204462223751e-14) * x + 1.018265668468281e-07) * x + 0.022561389487951) * x + 657.3091763743496);
        double den = (((((((((1.454949324202041e-49 - x * 8.228377655323331e-57) * x - 7.800690216328492e-43) * x - 7.043935180298218e-37) * x + 2.056390688997419e-29) * x - 5.91693479534855e-23) * x + 8.592671133221629e-18) * x + 1.068491694633535e-10) * x + 2.932609698078438e-05) * x + 1.0);
        return num / den;
    }

    // Enthalpy at saturated liquid
    internal static double FluidC_hLiquidSat(double x)
    {
        // Liquid-side boundary for FluidC_StatePh and FluidC_TemperaturePh, and the hf passed into
        // FluidC_TwoPhase; its coefficients shape both region choice and quality.
        double num = (((((((((9.283966175933475e-44 - x * 2.647203342994662e-51) * x - 1.211124755161233e-36) * x + 6.390572474301672e-30) * x - 8.518353095851765e-24) * x - 2.859093307610137e-17) * x + 5.570061733769125e-11) * x + 4.575424931582386e-05) * x + 6.014847585185857) * x + 103546.3735914862);
        double den = ((((((((((x * 8.316972989755844e-64 - 2.846924911581867e-56) * x + 4.653942098955154e-49) * x - 4.012863793866515e-42) * x + 1.453870417570556e-35) * x + 5.791759742670743e-30) * x - 1.476994456490221e-22) * x + 1.630301025671388e-16) * x + 2.237289963078145e-10) * x + 3.960314759228189e-05) * x + 1.0);
        return num / den;
    }

    // Enthalpy at saturated vapor
    internal static double FluidC_hVaporSat(double x)
    {
        // Vapor-side boundary for the same routines, and the hg used in the quality formula.
        double num = ((((((((((1.764925382644089e-49 - x * 9.766785259773651e-57) * x - 7.525239090558786e-43) * x - 3.416726992464047e-36) * x + 3.354037874587479e-29) * x - 6.122710673898653e-23) * x - 7.787087606918051e-17) * x + 1.923994059491731e-10) * x + 0.0001337016841268402) * x + 17.34158669097923) * x + 349994.5009056653);
        double den = ((((((((((3.148092529587687e-55 - x * 1.785972155127678e-62) * x - 1.067472887438451e-48) * x - 9.712626370078029e-42) * x + 7.602409900928149e-35) * x - 1.23376112352988e-28) * x - 2.095229755810807e-22) * x + 4.422069288088096e-16) * x + 3.365941785461856e-10) * x + 4.636876896615287e-05) * x + 1.0);
        return num / den;
    }

    // Thermal conductivity at saturated liquid
    internal static double FluidC_kLiquidSat(double x)
    {
        // Rational fit in P with no range check of its own; FluidC_LiquidSat checks P before
        // calling it.
        double num = ((((((((x * 5.571993135094073e-52 + 2.548600484345291e-44) * x - 5.307737950178433e-37) * x + 3.281900646956008e-30) * x - 6.90299635685543e-24) * x - 2.2656014077575e-18) * x + 1.589450073169484e-11) * x + 4.293117008397675e-06) * x + 0.1294352001386229);
        double den = ((((((((x * 5.592000292210385e-50 - 5.785772068299664e-43) * x - 1.320859517711549e-36) * x + 3.241003644454815e-29) * x - 1.068136723579824e-22) * x + 3.510826613884863e-17) * x + 1.860184107076999e-10) * x + 3.985091579098233e-05) * x + 1.0);
        return num / den;
    }

    // Thermal conductivity at saturated vapor
    internal static double FluidC_kVaporSat(double x)
    {
        // Rational fit in P returned as the kg output of FluidC_VaporSat.
        double num = ((((((((3.221558556297086e-45 - x * 1.33691320973632e-52) * x - 2.979001779866295e-38) * x + 1.295277475059137e-31) * x - 2.147800881613938e-25) * x - 1.77137496017348e-19) * x + 6.792402268245878e-13) * x + 2.075751901916957e-07) * x + 0.005775301586003078);
        double den = ((((((((2.265155817507277e-43 - x * 1.116717659094459e-50) * x - 1.776710345731657e-36) * x + 6.062629842090979e-30) * x - 3.593840076490066e-24) * x - 2.769246686875183e-17) * x + 4.344882225536803e-11) * x + 2.15904780421485e-05) * x + 1.0);
        return num / den;
    }

    // Viscosity at saturated liquid
    internal static double FluidC_muLiquidSat(double x)
    {
        // Rational fit in P returned as the muf output of FluidC_LiquidSat.
        double num = ((((((((((x * 1.866810457138101e-66 - 3.02585504952703e-59) * x + 1.458658411455933e-52) * x + 3.002212270009979e-46) * x - 7.276525127445528e-39) * x + 4.030245947568203e-32) * x - 9.480389811176145e-26) * x + 2.939177388538599e-20) * x + 1.4337299068644e-13) * x + 3.170604288082298e-08) * x + 0.0009357365585892465);
        double den = ((((((((((x * 2.140354083130963e-62 - 4.996919218829539e-55) * x + 4.634961789329936e-48) * x - 2.335526090502519e-41) * x + 6.309060208467403e-35) * x - 4.689367259076976e-30) * x - 4.582062467194351e-22) * x + 6.49513197635945e-16) * x + 5.817545388209561e-10) * x + 7.201247951781524e-05) * x + 1.0);
        return num / den;
    }

    // Viscosity at saturated vapor
    internal static double FluidC_muVaporSat(double x)
    {
        // Rational fit in P whose denominator's leading constant is negative; its caller
        // FluidC_VaporSat checks P first.
        double num = (((((((((7.014274588323124e-54 - x * 1.373242520102494e-61) * x - 9.313207272461607e-47) * x + 4.638202117867077e-40) * x - 5.606113326748544e-34) * x - 1.896275008591786e-27) * x + 3.349877075145432e-21) * x + 2.87224062164467e-15) * x + 4.000080998855026e-10) * x + 7.879613035033939e-06);
        double den = ((((((((((-5.075797804650422e-57 - x * 1.232717156869758e-63) * x + 7.14403423438162e-49) * x - 8.56667871456982e-42) * x + 3.594943535142969e-35) * x - 2.128132318749524e-29) * x - 1.928558226407912e-22) * x + 2.443560496615953e-16) * x + 2.666558888155231e-10) * x + 4.27319299590827e-05) * x + 1.0);
        return num / den;
    }

    // Density at saturated liquid
    internal static double FluidC_rhoLiquidSat(double x)
    {
        // Used both as the rhof output and as the source of vf in FluidC_TwoPhase.
        double num = ((((((((((x * 2.342295913079113e-60 - 2.565459263729291e-53) * x - 3.677735356925792e-47) * x + 1.943300518065166e-39) * x - 1.50010433707027e-32) * x + 6.329216806448193e-26) * x - 1.315661390336547e-19) * x + 2.316688399068492e-14) * x + 2.168319239775527e-07) * x + 0.05066486334871028) * x + 1516.970145456098);
        double den = ((((((((((x * 3.21765868635032e-63 - 5.213386228127051e-56) * x + 2.669293403795035e-49) * x - 1.136533660490414e-44) * x - 6.739441628676937e-36) * x + 4.185639040681213e-29) * x - 1.109408579669139e-22) * x + 5.076436442996067e-17) * x + 1.711623007960456e-10) * x + 3.609221225436641e-05) * x + 1.0);
        return num / den;
    }

    // Density at saturated vapor
    internal static double FluidC_rhoVaporSat(double x)
    {
        // Supplies rhog and the vapor specific volume used when FluidC_TwoPhase mixes specific
        // volumes.
        double num = ((((((((((5.467481453646055e-54 - x * 2.390900320080391e-61) * x - 4.044436297585829e-47) * x + 6.638566435311848e-41) * x + 4.577000463686486e-34) * x - 1.790323286236511e-27) * x + 4.45499794107732e-22) * x + 3.247722565030591e-15) * x + 1.049616142145025e-09) * x + 5.806545969591677e-05) * x + 0.05835015335019337);
        double den = ((((((((((x * 3.037054742700052e-64 - 1.475891512927865e-56) * x + 2.162128148284058e-49) * x - 1.241463256974723e-42) * x + 1.369865495627811e-36) * x + 1.336214442870704e-29) * x - 4.459240636888163e-23) * x + 9.885648595242994e-18) * x + 7.039550185591373e-11) * x + 2.071512172858173e-05) * x + 1.0);
        return num / den;
    }

    // Dew point temperature
    internal static double FluidC_Tdew(double x)
    {
        // Forwards to FluidC_Tsat, so dew and bubble temperatures coincide.
        return FluidC_Tsat(x);
    }

    // Saturation temperature
    internal static double FluidC_Tsat(double x)
    {
        // One saturation temperature curve serves the liquid, vapor, dew-point, two-phase and
        // temperature-lookup routines for Fluid C.
        double num = (((((((((-9.769412202042257e-46 - x * 1.025552205399691e-53) * x + 9.873507650372293e-39) * x - 8.048407514484503e-33) * x - 1.250405005933537e-25) * x + 1.536539773095594e-19) * x + 3.816861642117439e-13) * x + 1.447936743257988e-07) * x + 0.01318858726769021) * x + 193.1444864462983);
        double den = ((((((((((5.020964404297297e-56 - x * 2.295455159575784e-63) * x - 2.960557654963758e-48) * x + 2.239761114574193e-41) * x + 1.400206183560947e-35) * x - 4.02242686899342e-28) * x + 3.192718880591561e-22) * x + 1.257630012540904e-15) * x + 5.547950161103161e-10) * x + 5.764082651078852e-05) * x + 1.0);
        return num / den;
    }

    // Entropy at saturated vapor
    internal static double FluidC_sVaporSat(double x)
    {
        // Rational fit in P, read through FluidC_EntropyVaporSat, which adds the pressure check.
        double num = (((((((x * 2.522217020761735e-41 - 4.522739926953847e-34) * x + 1.142974645229744e-27) * x + 1.75234309870005e-20) * x - 1.100403428005179e-13) * x + 1.621663695710244e-07) * x + 0.05801518513446354) * x + 1824.790459446551);
        double den = (((((((x * 1.325084240595692e-44 - 2.405438556881315e-37) * x + 5.445158546939706e-31) * x + 1.047832065167126e-23) * x - 6.456047419854457e-17) * x + 9.5460295332216e-11) * x + 3.339155517948559e-05) * x + 1.0);
        return num / den;
    }

    // Entropy at saturated liquid
    internal static double FluidC_sLiquidSat(double x)
    {
        // Rational fit in P, read through FluidC_EntropyLiquidSat, which adds the pressure check.
        double num = ((((((((1.463066975046409e-38 - x * 3.735506505395084e-45) * x + 2.542328875665074e-31) * x - 1.465958727018844e-24) * x + 4.023988983338207e-19) * x + 5.153672011309724e-12) * x + 2.069448192033582e-06) * x + 0.1327599667432823) * x + 361.6827767420976);
        double den = ((((((((-4.568280085213083e-42 - x * 1.605799965161871e-48) * x + 2.36177351532275e-34) * x - 9.706511218850879e-28) * x - 3.964700481025213e-22) * x + 4.267629307262696e-15) * x + 2.207908937593863e-09) * x + 0.0001824659252981944) * x + 1.0);
        return num / den;
    }
    #endregion


    #region Fluid D (pressure range 33 kPa to 10 MPa)

    // Calculate properties of saturated liquid
    internal static unsafe bool FluidD_LiquidSat(double P, double* Tbubble, double* hf, double* rhof, double* Cpf, double* muf, double* kf)
    {
        // Return false if out-of-range
        if (P < 33000 || P > 1e+07)
            return false;
        *muf = ajs(P);
        *rhof = ajq(P);
        *Cpf = ajy(P);
        *hf = ajw(P);
        *kf = aju(P);
        *Tbubble = aka(P);
        // Each output is a separate single-argument function of P, so the assignment order has no
        // effect. The pressure range 33000 to 1e+07 is inclusive, and nothing is written on false.
        return true;
    }
    #endregion
}
