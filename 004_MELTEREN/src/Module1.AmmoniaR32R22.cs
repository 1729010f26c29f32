/*
 * Evaluates curve-fitted fluid properties from pressure P, and from pressure with enthalpy h, in
 * three separate pressure ranges: 33E+03 to 1E+07, 300000 to 5.5E+06, and 90000 to 4.0E+06. Within
 * each range, bundle methods fill saturated-liquid or saturated-vapour outputs from P alone.
 * Region methods compare h with the saturated enthalpies hf and hg at that P and then hand off to
 * (P, h) fits. Single-phase results carry sentinel qualities (-1.1 or -1 on the liquid side, 1.1
 * on the vapour side), and two-phase density is mixed through quality. Each bool method that finds
 * P out of range returns false without touching its ref outputs, so callers must check the result
 * before reading them.
 */
using System;
using System.Runtime.InteropServices;

internal partial class Module1
{
    /// <summary>
    /// Fills the six saturated-vapour outputs for P in [33E+03, 1E+07], each from its own
    /// single-argument fit in P, and returns true. Outside that range it returns false and leaves
    /// every ref argument as the caller passed it.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool ajl(double P, ref double Tdew, ref double hg, ref double rhog, ref double Cpg, ref double mug, ref double kg)
    {
        // The bounds are inclusive because the test is written as negated comparisons. For the
        // same reason, a NaN P passes it, since every comparison with NaN is false.
        if ((!(P < 33E+03) && !(P > 1E+07)))
        {
            mug = ajr(P);
            rhog = ajp(P);
            Cpg = ajx(P);
            hg = ajv(P);
            kg = ajt(P);
            // aka is also what ajz returns, so either name gives the same dew value for a given P.
            Tdew = aka(P);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Sorts (P, h) into a region using a 1500 margin around the saturated enthalpies. It forwards
    /// to ajo when h is well below hf and to ajn when h is well above hg. Every other in-range case
    /// returns false with T, rho, x and Cp unwritten, including h inside the two-phase band or
    /// within 1500 of either saturation line.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool ajm(double P, double h, ref double T, ref double rho, ref double x, ref double Cp)
    {
        if ((!(P < 33E+03) && !(P > 1E+07)))
        {
            // hf and hg are evaluated only for the comparisons below; neither is passed on to ajo
            // or ajn.
            var hg = default(double);
            var hf = ajw(P);
            hg = ajv(P);
            // Example: hf = 300000 and h = 298000 give hf - h = 2000 > 1500, so the liquid-side
            // ajo handles it. With h = 299000 the gap is only 1000, so the code falls through to a
            // false result.
            if (hf - h > 1500.0)
            {
                return ajo(P, h, ref T, ref rho, ref x, ref Cp);

            }
            else if (h - hg > 1500.0)
            {
                return ajn(P, h, ref T, ref rho, ref x, ref Cp);
            }
            else if ((h - hf > 1500.0) && (hg - h > 1500.0))
            {
                return false;
            }
            else
                return false;
        }
        return false;
    }

    /// <summary>
    /// Vapour-side (P, h) evaluation: T, x, rho and Cp come from the two-argument fits aki, akh,
    /// akf and akg. It also requires h &lt;= 1700000, and P in the same range as ajl.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool ajn(double P, double h, ref double T, ref double rho, ref double x, ref double Cp)
    {
        if ((!(P < 33E+03) && !(P > 1E+07)) && !(h > 1700000.0))
        {
            T = aki(P, h);
            x = akh(P, h);
            rho = akf(P, h);
            Cp = akg(P, h);
            // Any fitted quality at or below 1 is replaced by the sentinel 1.1, so callers always
            // see a value above 1 from this path. Example: a fitted 0.98 becomes 1.1, while 1.05
            // is kept.
            if (x <= 1.0)
            {
                x = 1.1;
            }
            return true;
        }
        return false;
    }

    /// <summary>
    /// Liquid-side (P, h) evaluation through akb, ake, akc and akd, with a floor of h &gt;= 90000
    /// in addition to the P range check.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool ajo(double P, double h, ref double T, ref double rho, ref double x, ref double Cp)
    {
        if ((!(P < 33E+03) && !(P > 1E+07)) && !(h < 90000.0))
        {
            T = akb(P, h);
            x = ake(P, h);
            rho = akc(P, h);
            Cp = akd(P, h);
            // Any positive fitted quality is replaced by -1, so a true result from this path never
            // reports x > 0. A value of exactly 0 or a negative value passes through unchanged.
            if (x > 0.0)
            {
                x = -1.0;
            }
            return true;
        }
        return false;

    }

    /// <summary>
    /// A rational function of x evaluated by Horner's rule, with the numerator and denominator
    /// polynomials nested separately and the denominator's constant term fixed at 1. The very small
    /// high-order coefficients keep each term bounded when x is a large pressure value. ajl stores
    /// this result in rhog. No guard exists for a zero denominator.
    /// </summary>
    internal static double ajp(double x)
    {
        return (((((((5.6901122514606746E-37 - (x * 1.4067235583238553E-44)) * x - 6.613507919751204E-30) * x + 1.0205291772673795E-23) * x + 1.2982603487630353E-16) * x + 9.464252264512726E-11) * x + 9.593015843176815E-06) * x + 0.013093135052317217) / ((((((((x * 1.103254283776931E-54 + 5.370201151403494E-48) * x - 3.8416603868358723E-39) * x + 1.1390705991399249E-31) * x - 1.0892366988454054E-24) * x + 1.3643402446263093E-18) * x + 1.7677919354644225E-11) * x + 1.1547630374827354E-05) * x + 1.0);
    }

    internal static double ajq(double x)
    {
        return ((((((((((1.3788729176053302E-54 - (x * 2.63719019436064E-62)) * x - 2.1876981627798804E-47) * x + 8.058524231867698E-42) * x + 3.1121253365529256E-33) * x - 2.7930850184412447E-26) * x + 3.101701550073674E-20) * x + 3.5274702999457095E-13) * x + 2.604134586157237E-07) * x + 0.037330618662647946) * x + 740.5989415370107) / ((((((((((2.334071742165566E-57 - (x * 3.2646176123221436E-65)) * x - 5.000133147570269E-50) * x + 2.831678799250049E-43) * x + 3.376933393996762E-36) * x - 4.7211354866101835E-29) * x + 9.192879455870646E-23) * x + 5.916314080075754E-16) * x + 3.9609215251896994E-10) * x + 5.333394399457911E-05) * x + 1.0);
    }

    internal static double ajr(double x)
    {
        return ((((((((((2.4629561731521137E-62 - (x * 1.74904956584211E-70)) * x - 1.1758760445559777E-54) * x + 2.2387773270114426E-47) * x - 1.3719968584063217E-40) * x - 4.76722433705559E-34) * x + 4.707797132099362E-27) * x + 9.860835942620402E-21) * x + 4.372043411612541E-15) * x + 4.4356528082415894E-10) * x + 6.6304176881715994E-06) / ((((((((((2.733992104895427E-57 - (x * 1.3992095332708614E-65)) * x - 1.2196625964042467E-49) * x + 2.0068573920765302E-42) * x - 8.941248464513631E-36) * x - 6.422491042091163E-29) * x + 3.9222554410019155E-22) * x + 1.0178853725465322E-15) * x + 5.136296381400448E-10) * x + 5.8616362250553274E-05) * x + 1.0);
    }

    internal static double ajs(double x)
    {
        return ((((((((((2.0104396347172323E-60 - (x * 3.266027788150105E-68)) * x - 3.5857537285432844E-53) * x + 7.605212913368241E-47) * x + 4.059313076743875E-39) * x - 3.9258111932952554E-32) * x + 5.677061682467349E-26) * x + 4.417332319833326E-19) * x + 2.8747906115908274E-13) * x + 3.709555008854261E-08) * x + 0.0006904149667193529) / ((((((((((x * 4.988929011147508E-65 + 1.8703828799962694E-56) * x - 7.056001060208797E-49) * x + 8.2891041292277E-42) * x - 1.6715119677942125E-35) * x - 3.122195479124945E-28) * x + 1.3544893938840735E-21) * x + 3.418525524883775E-15) * x + 1.4157995708175526E-09) * x + 0.00011405489142976075) * x + 1.0);
    }

    internal static double ajt(double x)
    {
        return ((((((((((8.502484302765826E-60 - (x * 2.1073542088268958E-67)) * x - 1.5096798282458704E-52) * x + 1.1945216334808545E-45) * x + 7.4827855274181E-39) * x - 1.8909558138867419E-31) * x + 4.986867790542283E-25) * x + 3.039075384185803E-18) * x + 2.517527350874236E-12) * x + 5.00899916962433E-07) * x + 0.019479758296000526) / ((((((((((x * 4.19971865906018E-66 - 1.8307175011982093E-58) * x + 3.283209893544118E-51) * x - 5.420652959104859E-44) * x + 8.824580584825494E-37) * x - 6.8023111557573E-30) * x + 3.1765432130085586E-24) * x + 1.1041005626816958E-16) * x + 1.1155910045486761E-10) * x + 2.4425116645675697E-05) * x + 1.0);
    }

    internal static double aju(double x)
    {
        return ((((((((((1.6797141632201302E-57 - (x * 2.7897799344440105E-65)) * x - 3.0059651422177004E-50) * x + 7.519680910093638E-44) * x + 3.459939761478782E-36) * x - 3.7545661056208336E-29) * x + 6.769405430532186E-23) * x + 4.834142275778048E-16) * x + 3.2813946408700613E-10) * x + 4.447247726561767E-05) * x + 0.8474256161746924) / ((((((((((x * 7.751060038539455E-66 + 3.033637299948137E-57) * x - 1.0979123045728129E-49) * x + 1.2205474659410853E-42) * x - 8.668944018786068E-37) * x - 7.339383084741887E-29) * x + 3.0211133114099466E-22) * x + 1.002190194990883E-15) * x + 5.391297212079111E-10) * x + 6.178156913864523E-05) * x + 1.0);
    }

    /// <summary>
    /// Same rational form. ajl reports this value as hg, and ajm uses it as the upper enthalpy
    /// bound of the two-phase band.
    /// </summary>
    internal static double ajv(double x)
    {
        return (((((((((x * 9.665895455047096E-52 - 6.872484747842801E-44) * x + 1.4328717697217609E-36) * x - 6.441902396891752E-30) * x - 7.962882108614328E-23) * x + 4.669654303255433E-16) * x + 1.4212242125154762E-09) * x + 0.0007766975105784267) * x + 91.1768464669208) * x + 1.4706952030534723E+06) / ((((((((((4.6074063716607214E-58 - (x * 8.958469874118527E-67)) * x - 3.4611176730051956E-50) * x + 7.703126870643525E-43) * x - 3.690508527865624E-36) * x - 4.562916513841362E-29) * x + 2.773113798891386E-22) * x + 8.663932594917119E-16) * x + 4.878996520446303E-10) * x + 5.925781478514285E-05) * x + 1.0);
    }

    /// <summary>
    /// Same rational form. ajm uses it as hf, the lower enthalpy bound against which liquid-side
    /// points are classified.
    /// </summary>
    internal static double ajw(double x)
    {
        return ((((((((((x * 6.235234342110479E-59 + 2.5785533965523787E-51) * x - 1.477987057185659E-43) * x + 1.9003424859325338E-36) * x - 4.205092981139521E-30) * x - 5.759874834587883E-23) * x + 2.1011798956745365E-16) * x + 4.5353783975944167E-10) * x + 0.00014917508041161322) * x + 7.465391534437415) * x - 36934.4624434177) / ((((((((((5.998509732241751E-57 - (x * 4.513821730821019E-65)) * x - 1.560870370831429E-49) * x + 1.053292759969332E-42) * x + 7.539712373787087E-36) * x - 1.0587902294107563E-28) * x + 1.5849336431648779E-22) * x + 9.636400016838666E-16) * x + 5.614752110447848E-10) * x + 6.43172107669742E-05) * x + 1.0);
    }

    /// <summary>
    /// Same rational form; ajl stores the result in Cpg.
    /// </summary>
    internal static double ajx(double x)
    {
        return (((((((((x * 3.3119807842561124E-55 - 1.9244063794510577E-47) * x + 3.727818700098457E-40) * x - 1.6470885674976453E-33) * x - 2.3486092296673562E-26) * x + 1.4517931703913458E-19) * x + 5.564979207980088E-13) * x + 4.063995459742097E-07) * x + 0.0703306513590989) * x + 2040.149436284707) / ((((((((((2.069836630888943E-58 - (x * 1.3353869252932854E-66)) * x - 6.756674300059799E-51) * x + 6.025795438425936E-44) * x + 5.018011420286292E-37) * x - 9.496362749280366E-30) * x + 1.4862449675052516E-23) * x + 1.6910277763284432E-16) * x + 1.6089883341328471E-10) * x + 3.194341499262409E-05) * x + 1.0);
    }

    internal static double ajy(double x)
    {
        return (((((((((4.994183535312519E-47 - (x * 7.225576960362953E-55)) * x - 1.2895506153670105E-39) * x + 1.5729165786797945E-32) * x - 7.967442524372548E-26) * x - 9.487568917650845E-20) * x + 1.7638609503464353E-12) * x + 1.5415513629513871E-06) * x + 0.21912324845156791) * x + 4159.828821606707) / ((((((((((x * 1.1328517794077158E-66 - 3.263999886257711E-58) * x + 1.713413089054697E-50) * x - 3.747027785981213E-43) * x + 3.964696149454383E-36) * x - 1.6329827052914962E-29) * x - 3.7723564987860664E-23) * x + 3.6599945601669984E-16) * x + 3.3781856602171937E-10) * x + 4.984410928103694E-05) * x + 1.0);
    }

    /// <summary>
    /// Alias that returns exactly aka(x).
    /// </summary>
    internal static double ajz(double x)
    {
        return aka(x);
    }

    /// <summary>
    /// Same rational form. ajl takes this as Tdew, and ajz forwards to it.
    /// </summary>
    internal static double aka(double x)
    {
        return (((((((((6.080029762325827E-47 - (x * 1.65046613395169E-54)) * x - 2.1627238513978576E-41) * x - 1.164306476859907E-32) * x + 3.66091528182505E-26) * x + 3.8377803843721076E-19) * x + 5.239618321750549E-13) * x + 1.852596189215969E-07) * x + 0.015597848731845927) * x + 186.25826627294714) / ((((((((((x * 1.5096276142034588E-65 - 3.8847573154959686E-57) * x + 1.0854096301452313E-49) * x + 8.165598200828464E-43) * x - 3.254238893116366E-35) * x + 5.486486232819037E-29) * x + 1.1398175203407463E-21) * x + 1.8328354288320418E-15) * x + 7.366113311075755E-10) * x + 7.05714518986575E-05) * x + 1.0);
    }

    /// <summary>
    /// Classifies (P, h) by quality for P in [300000, 5.5E+06] using akv as hf and akw as hg. Both
    /// comparisons are strict, so h equal to hf or hg falls past the first two branches.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool akj(double P, double h, ref double x)
    {
        if ((!(P < 300000.0) && !(P > (5.5E+06))))
        {
            var hg = default(double);
            var hf = akv(P);
            hg = akw(P);
            // Subcooled case: x is set to the liquid sentinel -1.1 and the method returns true.
            // Example: hf = 200000 and h = 150000 give -1.1.
            if (h < hf)
            {
                x = -1.1;
                return true;
            }
            else if (h > hg)
            {
                x = 1.1;
                return true;
            }
            else if (Math.Abs(h - hg) < 250.0)
            {
                var hfg = h - hf;
                if (Math.Abs(hfg) < 250.0)
                {
                    var z = hfg / (hg - hf);
                    x = z;
                    return false;
                }
                else
                    return false;
            }
            else
                return false;
        }
        return false;
    }

    /// <summary>
    /// Finds only T from (P, h) for P in [300000, 5.5E+06]. It uses a 250 margin around hf = akv(P)
    /// and hg = akw(P), so h within 250 of either saturation enthalpy returns false with T
    /// unwritten.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool akk(double P, double h, ref double T)
    {
        if ((!(P < 300000.0) && !(P > (5.5E+06))))
        {
            var hg = default(double);
            var hf = akv(P);
            hg = akw(P);
            if (hf - h > 250.0)
            {
                // On the liquid side, alf is reached only for h >= 140000; lower enthalpies return
                // false.
                if (!(P < 300000.0) && !(P > (5.5E+06)) && !(h < 140000.0))
                {
                    T = alf(P, h);
                    return true;
                }
                return false;
            }
            else if (h - hg > 250.0)
            {
                // On the vapour side, ali is reached only for h <= 560000, the same ceiling ako
                // applies.
                if (!(P < 300000.0) && !(P > (5.5E+06)) && !(h > 560000.0))
                {
                    T = ali(P, h);
                    return true;
                }
                return false;
            }
            else if ((h - hf > 250.0) && (hg - h > 250.0))
            {
                T = alj(P);
                return true;
            }
            else
                return false;
        }
        return false;
    }

    /// <summary>
    /// Two-phase state for P in [300000, 5.5E+06]. The caller supplies hf and hg, and the method
    /// derives x and a mixed density. T is set from alj(P) whatever the value of h.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool akl(double P, double h, double hf, double hg, ref double T, ref double rho, ref double x)
    {
        if ((!(P < 300000.0) && !(P > (5.5E+06))))
        {
            T = alj(P);
            // Quality is the fraction of the hf-to-hg span covered by h. Example: hf = 200000, hg
            // = 400000 and h = 250000 give z = 0.25. h outside the span yields z < 0 or z > 1, and
            // hg equal to hf divides by zero, giving infinity or NaN.
            var z = (h - hf) / (hg - hf);
            x = z;
            var rhof = alb(P);
            var vf = 1.0 / rhof;
            // Specific volumes mix linearly in quality, v = vf + z(vg - vf), with vg = 1/alc(P),
            // and the density is the reciprocal. Example: rhof = 600, rhog = 20 and z = 0.5 give
            // vf = 0.0016667, vg = 0.05, v = 0.025833 and rho ≈ 38.7, well below the arithmetic
            // mean of 310.
            rho = 1.0 / (((1.0 / alc(P)) - vf) * z + vf);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Vapour-side (P, h) state through ali, alh and alg, with x set to the sentinel 1.1. The
    /// method requires h &lt;= 560000.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool ako(double P, double h, ref double T, ref double rho, ref double x, ref double Cp)
    {
        if ((!(P < 300000.0) && !(P > (5.5E+06))) && !(h > 560000.0))
        {
            T = ali(P, h);
            x = 1.1;
            rho = alh(P, h);
            Cp = alg(P, h);
            return true;
        }
        return false;


    }

    /// <summary>
    /// Liquid-side (P, h) state with x set to -1.1. The method requires h &gt;= 140000. T and the
    /// density rhof both come from (P, h) fits.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool akp(double P, double h, ref double T, ref double rho, ref double x, ref double Cp)
    {
        if ((!(P < 300000.0) && !(P > (5.5E+06))) && !(h < 140000.0))
        {
            T = alf(P, h);
            x = -1.1;
            var rhof = ale(P, h);
            rho = rhof;
            // ald takes the T just written and rhof rather than P and h, so T must be assigned
            // before this call.
            Cp = ald(T, rhof);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Saturated-liquid bundle for P in [300000, 5.5E+06]. Each output comes from its own
    /// single-argument fit in P; on an out-of-range P it returns false and writes nothing.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool akq(double P, ref double Tbubble, ref double hf, ref double rhof, ref double Cpf, ref double muf, ref double kf)
    {
        if ((!(P < 300000.0) && !(P > (5.5E+06))))
        {
            muf = akz(P);
            rhof = alb(P);
            Cpf = akt(P);
            hf = akv(P);
            kf = akx(P);
            // Tbubble comes from the same alj fit that akr uses for Tdew, so both report one
            // temperature for a given P in this range.
            Tbubble = alj(P);
            return true;
        }
        return false;

    }

    /// <summary>
    /// Saturated-vapour counterpart of akq over the same P range. rhog and hg come from alc and
    /// akw, the vapour values that akl and akj use.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool akr(double P, ref double Tdew, ref double hg, ref double rhog, ref double Cpg, ref double mug, ref double kg)
    {
        if ((!(P < 300000.0) && !(P > (5.5E+06))))
        {
            mug = ala(P);
            rhog = alc(P);
            Cpg = aku(P);
            hg = akw(P);
            kg = aky(P);
            Tdew = alj(P);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Alias that returns exactly alj(x).
    /// </summary>
    internal static double aks(double x)
    {
        return alj(x);
    }

    /// <summary>
    /// Same rational form in x as the other fits. akq reports it as Cpf.
    /// </summary>
    internal static double akt(double x)
    {
        return ((((((((((x * 3.403045150652116E-63 + 2.48289649247661E-56) * x - 3.030645088802335E-48) * x + 5.087412889718473E-41) * x - 3.794217210902858E-34) * x + 1.270886794825049E-27) * x - 4.324745222138221E-22) * x - 7.935747605242864E-15) * x + 1.151192439362631E-08) * x + 0.01186620657157336) * x + 1552.359383947813) / ((((((((((x * 3.174454652956684E-67 + 9.764445287605885E-59) * x - 3.192918302322339E-51) * x + 4.07361775716868E-44) * x - 2.548776675673169E-37) * x + 6.917963526115949E-31) * x + 3.031256525303337E-25) * x - 5.519786251855984E-18) * x + 6.179859091363613E-12) * x + 7.376089275737891E-06) * x + 1.0);
    }

    /// <summary>
    /// Same rational form; akr reports it as Cpg.
    /// </summary>
    internal static double aku(double x)
    {
        return (((((((((3.625736722974503E-48 - (x * 9.960636556987699E-56)) * x - 4.424888689936557E-41) * x + 1.175702720940692E-34) * x + 1.409298451526133E-27) * x - 9.155834699450676E-21) * x + 6.538279071305659E-15) * x + 3.429889225804168E-08) * x + 0.0125219966041921) * x + 722.0523913970435) / ((((((((((x * 5.385563824205337E-66 - 2.521846077471084E-58) * x + 4.201572715879773E-51) * x - 1.918134300552195E-44) * x - 1.845660672630171E-37) * x + 2.249300323487664E-30) * x - 6.801783199906829E-24) * x - 2.877970709532971E-18) * x + 2.782130568168708E-11) * x + 1.384138396602006E-05) * x + 1.0);
    }

    /// <summary>
    /// Same rational form. It serves as hf for the 300000 to 5.5E+06 range in akj, akk and akq.
    /// </summary>
    internal static double akv(double x)
    {
        return ((((((((((1.0278170367472E-52 - (x * 2.087918974041953E-59)) * x + 6.685934236295406E-45) * x - 9.65166167890656E-38) * x + 4.266048725440822E-31) * x + 1.408781287156815E-25) * x - 5.310339651018312E-18) * x + 6.692942843601779E-12) * x + 1.213962188433916E-05) * x + 2.564236230893809) * x + 54536.83916040987) / ((((((((((-1.095023076150427E-57 - (x * 8.154481301085182E-66)) * x + 2.996938214131739E-50) * x - 2.512075428679266E-43) * x + 3.921002135468897E-37) * x + 4.905364765809916E-30) * x - 2.261967555269607E-23) * x + 9.023460521055472E-18) * x + 6.412174249890048E-11) * x + 2.190486737397673E-05) * x + 1.0);
    }

    /// <summary>
    /// Same rational form. It serves as hg for that range in akj, akk and akr.
    /// </summary>
    internal static double akw(double x)
    {
        return (((((((((1.138417553824845E-44 - (x * 2.859113563651917E-52)) * x - 1.514836665703589E-37) * x + 7.016556805836251E-31) * x + 8.604675587674784E-25) * x - 1.43370002088203E-17) * x + 1.712597661507312E-11) * x + 4.297134514021661E-05) * x + 12.11075867022784) * x + 474459.2749092388) / (((((((((1.765037690248436E-50 - (x * 4.019116166769221E-58)) * x - 2.477766016933625E-43) * x + 1.171411213769294E-36) * x + 1.75161438374655E-30) * x - 2.65200617477606E-23) * x + 3.112295240059312E-17) * x + 8.312621881657781E-11) * x + 2.433586598709431E-05) * x + 1.0);
    }

    /// <summary>
    /// Same rational form; akq reports it as kf.
    /// </summary>
    internal static double akx(double x)
    {
        return (((((((((x * 5.66339471727845E-58 - 1.485899386616053E-50) * x + 1.398226069368587E-43) * x - 4.531127917269047E-37) * x - 8.996607391883799E-31) * x + 8.452294977262776E-24) * x - 1.046187940422365E-17) * x - 1.251758486894956E-11) * x + 1.972865820782586E-07) * x + 0.2109891650592505) / ((((((((((x * 2.681565827803599E-64 - 2.29389468833575E-57) * x - 6.551064887047971E-50) * x + 1.148529710508716E-42) * x - 6.201459967687319E-36) * x + 6.17853260219916E-30) * x + 4.546824602187156E-23) * x - 9.150214681339453E-17) * x - 6.845417716127696E-11) * x + 2.84603084081857E-06) * x + 1.0);
    }

    /// <summary>
    /// A lower-order rational fit of the same shape; akr reports it as kg.
    /// </summary>
    internal static double aky(double x)
    {
        return ((((((x * 4.954883735998007E-42 - 9.035378375379729E-35) * x + 3.540480444798815E-27) * x - 3.535310231114488E-20) * x + 8.317772084219127E-14) * x + 8.510554489318096E-08) * x + 0.007523049881622048) / ((((((x * 2.442987830763875E-39 - 7.866630090328043E-32) * x + 9.001654818609879E-25) * x - 4.150584850276016E-18) * x + 4.767382404038771E-12) * x + 9.158818979718451E-06) * x + 1.0);
    }

    /// <summary>
    /// Same rational form; akq reports it as muf.
    /// </summary>
    internal static double akz(double x)
    {
        return ((((((((((x * 1.372704248893452E-68 - 5.026500314696183E-61) * x + 5.637049409050702E-54) * x - 6.068893652334645E-48) * x - 3.187744647232628E-40) * x + 2.303528193251701E-33) * x - 4.932961619391045E-27) * x - 4.170057014082422E-21) * x + 1.858744526969001E-14) * x + 8.51621350454513E-09) * x + 0.0004708460957214014) / ((((((((((x * 1.603116899408169E-65 - 4.033861325710591E-57) * x + 9.398428387849067E-50) * x - 7.78238525652298E-43) * x + 1.668940374446227E-36) * x + 1.038741148744537E-29) * x - 5.482624163898889E-23) * x + 3.476233349210972E-17) * x + 1.221481849892815E-10) * x + 3.187287570364181E-05) * x + 1.0);
    }

    /// <summary>
    /// Same rational form, with no constant term in the numerator, so it is 0 at x = 0. akr reports
    /// it as mug.
    /// </summary>
    internal static double ala(double x)
    {
        return (((((((((1.758735850866928E-55 - (x * 4.636290443203058E-63)) * x - 2.224407170569728E-48) * x + 9.324683346559393E-42) * x + 1.955826745828226E-35) * x - 2.226304843334149E-28) * x + 2.316537306372952E-22) * x + 6.717051161139729E-16) * x + 1.967008981789921E-10) * x + 7.66785740016628E-06) / (((((((((1.470147198631278E-50 - (x * 4.673820386845035E-58)) * x - 1.525902202243408E-43) * x + 3.78131594755315E-37) * x + 3.164665262190632E-30) * x - 1.857612160247563E-23) * x + 1.055839273295196E-17) * x + 5.970519436738358E-11) * x + 2.098924230106712E-05) * x + 1.0);
    }

    /// <summary>
    /// Same rational form. It supplies rhof to akq and the liquid specific volume 1/rhof to the
    /// mixing in akl.
    /// </summary>
    internal static double alb(double x)
    {
        return ((((((((3.690914324170226E-41 - (x * 1.344793302926926E-48)) * x - 3.884677613361458E-34) * x + 1.791111773591127E-27) * x - 1.827079700433847E-21) * x - 1.177092947007842E-14) * x + 2.5631852107511E-08) * x + 0.01824678292937413) * x + 1305.205801163869) / (((((((((2.820920179197504E-52 - (x * 5.216130800601092E-59)) * x + 1.846804450907519E-44) * x - 3.062002414229519E-37) * x + 1.824479749287896E-30) * x - 3.321745883149783E-24) * x - 7.972890580188066E-18) * x + 2.540865715578476E-11) * x + 1.535098448971696E-05) * x + 1.0);
    }

    /// <summary>
    /// Same rational form. It supplies rhog to akr and the vapour specific volume 1/alc(P) to akl.
    /// </summary>
    internal static double alc(double x)
    {
        return (((((((((3.037177319720463E-49 - (x * 8.212856250370946E-57)) * x - 4.13286283144207E-42) * x + 2.434814942773266E-35) * x - 4.311366617235298E-29) * x - 1.183023297704178E-22) * x + 3.334749278899181E-16) * x + 2.760980592837241E-10) * x + 3.156403108603831E-05) * x + 0.06522041286996498) / (((((((((x * 1.591455512907333E-59 - 1.03111336480463E-51) * x + 2.342523371498594E-44) * x - 2.481881166240713E-37) * x + 1.239381032574323E-30) * x - 1.900865675396699E-24) * x - 5.203161422452904E-18) * x + 1.338746753083086E-11) * x + 1.007044669809523E-05) * x + 1.0);
    }

    /// <summary>
    /// Same rational form. It supplies the single saturation temperature for the 300000 to 5.5E+06
    /// range: Tbubble, Tdew, the two-phase T in akk and akl, and the value behind aks.
    /// </summary>
    internal static double alj(double x)
    {
        return (((((((((x * 3.365115741767579E-55 - 3.396651878485246E-48) * x - 2.762510414163938E-41) * x + 5.323009847983803E-34) * x - 1.961519083804198E-27) * x - 3.875650533859828E-21) * x + 2.107054329185416E-14) * x + 2.493990155398965E-08) * x + 0.005529256799724346) * x + 182.0055141146637) / (((((((((x * 6.639518272412053E-58 - 2.418063752232962E-51) * x - 1.41201237907401E-43) * x + 1.62930056334115E-36) * x - 4.172333882170276E-30) * x - 1.868527539258004E-23) * x + 6.43163742890034E-17) * x + 9.673078046220496E-11) * x + 2.512277624754372E-05) * x + 1.0);
    }

    /// <summary>
    /// Saturated-liquid bundle for P in [90000, 4.0E+06], with the same write-all-or-nothing
    /// pattern as akq.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool alo(double P, ref double Tbubble, ref double hf, ref double rhof, ref double Cpf, ref double muf, ref double kf)
    {
        if ((!(P < 90000.0) && !(P > 4.0E+06)))
        {
            muf = alz(P);
            rhof = alx(P);
            Cpf = amf(P);
            hf = amd(P);
            kf = amb(P);
            // amh is also the Tdew source in alp, so bubble and dew temperatures coincide in this
            // range as well.
            Tbubble = amh(P);
            return true;
        }
        return false;

    }

    /// <summary>
    /// Saturated-vapour bundle for P in [90000, 4.0E+06]. rhog comes from alw, the vapour density
    /// that alq also mixes with.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool alp(double P, ref double Tdew, ref double hg, ref double rhog, ref double Cpg, ref double mug, ref double kg)
    {
        if ((!(P < 90000.0) && !(P > 4.0E+06)))
        {
            mug = aly(P);
            rhog = alw(P);
            Cpg = ame(P);
            hg = amc(P);
            kg = ama(P);
            Tdew = amh(P);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Two-phase state for P in [90000, 4.0E+06] with caller-supplied hf and hg. The quality and
    /// specific-volume mixing match akl, using alx and alw for the saturated densities. Example: hf
    /// = 100000, hg = 300000 and h = 200000 give x = 0.5. If hg equals hf, the division gives
    /// infinity or NaN.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool alq(double P, double h, double hf, double hg, ref double T, ref double rho, ref double x)
    {
        if ((!(P < 90000.0) && !(P > 4.0E+06)))
        {
            T = amh(P);
            var z = (h - hf) / (hg - hf);
            x = z;
            var rhof = alx(P);
            var vf = 1.0 / rhof;
            rho = 1.0 / (((1.0 / alw(P)) - vf) * z + vf);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Quality classifier for P in [90000, 4.0E+06] with hf = amd(P) and hg = amc(P). It uses the
    /// same sentinels as akj: -1.1 with true when h &lt; hf, and 1.1 with true when h &gt; hg.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool alr(double P, double h, ref double x)
    {
        if ((!(P < 90000.0) && !(P > 4.0E+06)))
        {
            var hg = default(double);
            var hf = amd(P);
            hg = amc(P);
            if (h < hf)
            {
                x = -1.1;
                return true;
            }
            else if (h > hg)
            {
                x = 1.1;
                return true;
            }
            else if (Math.Abs(h - hg) < 500.0)
            {
                var hfg = h - hf;
                if (Math.Abs(hfg) < 500.0)
                {
                    var z = hfg / (hg - hf);
                    x = z;
                    return false;
                }
                else
                    return false;
            }
            else
                return false;
        }
        return false;
    }

    /// <summary>
    /// Finds T from (P, h) for P in [90000, 4.0E+06] with a 250 margin around hf and hg.
    /// Liquid-side h must be at least 140000 before aml is used, and vapour-side h at most 470000
    /// before ami is used. Inside the band, T comes from amh(P).
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool als(double P, double h, ref double T)
    {
        if ((!(P < 90000.0) && !(P > 4.0E+06)))
        {
            var hg = default(double);
            var hf = amd(P);
            hg = amc(P);
            if (hf - h > 250.0)
            {
                if (!(P < 90000.0) && !(P > 4.0E+06) && !(h < 140000.0))
                {
                    T = aml(P, h);
                    return true;
                }
                return false;
            }
            else if (h - hg > 250.0)
            {
                if (!(P < 90000.0) && !(P > 4.0E+06) && !(h > 470000.0))
                {
                    T = ami(P, h);
                    return true;
                }
                return false;
            }
            else if ((h - hf > 250.0) && (hg - h > 250.0))
            {
                T = amh(P);
                return true;
            }
            // Reached when h lies within 250 of hf or of hg, or on either boundary. T is left
            // unwritten.
            return false;
        }
        return false;
    }

    /// <summary>
    /// Vapour-side (P, h) state for this range: T, rho and Cp come from ami, amj and amk, x is the
    /// sentinel 1.1, and h must not exceed 470000.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool alu(double P, double h, ref double T, ref double rho, ref double x, ref double Cp)
    {
        if ((!(P < 90000.0) && !(P > 4.0E+06)) && !(h > 470000.0))
        {
            T = ami(P, h);
            x = 1.1;
            rho = amj(P, h);
            Cp = amk(P, h);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Liquid-side (P, h) state for this range: T, rho and Cp come from aml, amm and amn, x is the
    /// sentinel -1.1, and h must be at least 140000.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static bool alv(double P, double h, ref double T, ref double rho, ref double x, ref double Cp)
    {
        if ((!(P < 90000.0) && !(P > 4.0E+06)) && !(h < 140000.0))
        {
            T = aml(P, h);
            x = -1.1;
            rho = amm(P, h);
            Cp = amn(P, h);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Same rational form. alp reports it as rhog, and alq uses it for the vapour specific volume.
    /// </summary>
    internal static double alw(double x)
    {
        return ((((((((((x * 1.118334179280743E-63 - 1.864511375871658E-55) * x + 4.710285572506574E-48) * x - 4.840721602127823E-41) * x + 2.270453795279411E-34) * x - 3.621069737032034E-28) * x - 5.190036806249764E-22) * x + 1.475661145369444E-15) * x + 7.503767389941816E-10) * x + 5.201369612230995E-05) * x + 0.0607536150395786) / ((((((((((x * 1.037988495612799E-65 - 5.418807181757445E-59) * x - 8.25466945234257E-51) * x + 1.868451388887663E-43) * x - 1.702907914243206E-36) * x + 7.281574219352792E-30) * x - 1.105586249297693E-23) * x - 1.309179643298345E-17) * x + 3.78249382137897E-11) * x + 1.689115039365224E-05) * x + 1.0);
    }

    /// <summary>
    /// Same rational form. alo reports it as rhof, and alq uses it for the liquid specific volume.
    /// </summary>
    internal static double alx(double x)
    {
        return ((((((((((x * 7.822892649695829E-61 - 1.994295976791809E-53) * x + 1.511752322945621E-46) * x + 2.153600378038903E-40) * x - 9.275853622493242E-33) * x + 5.189278194546589E-26) * x - 1.061038981172896E-19) * x - 6.256141760236654E-15) * x + 2.016936629122526E-07) * x + 0.05141686760443435) * x + 1543.071959207025) / ((((((((((x * 6.691353937137746E-64 - 2.087343406262912E-56) * x + 2.23466238247887E-49) * x - 7.438668155529982E-43) * x - 3.458409160342661E-36) * x + 3.48533317769748E-29) * x - 9.059308391687075E-23) * x + 2.177058003174703E-17) * x + 1.55879264889847E-10) * x + 3.588008860526752E-05) * x + 1.0);
    }

    /// <summary>
    /// Same rational form, with no constant numerator term; alp reports it as mug.
    /// </summary>
    internal static double aly(double x)
    {
        return (((((((((6.132512845752654E-54 - (x * 1.724481578333618E-61)) * x - 7.506947118033182E-47) * x + 3.811512176416339E-40) * x - 5.242532535796317E-34) * x - 1.617282561924444E-27) * x + 3.399685766611215E-21) * x + 2.90897293715603E-15) * x + 4.030116873969369E-10) * x + 7.627624233716331E-06) / ((((((((((-2.444710681291368E-56 - (x * 5.81197170186911E-66)) * x + 6.730504756834945E-49) * x - 6.789734824899074E-42) * x + 2.823263001954296E-35) * x - 1.889026993087519E-29) * x - 1.664770435681365E-22) * x + 2.426936063652167E-16) * x + 2.692822792683286E-10) * x + 4.366973520909535E-05) * x + 1.0);
    }

    /// <summary>
    /// Unlike its neighbours, this is a single polynomial evaluated by Horner's rule with no
    /// denominator, so it cannot divide by zero. Its coefficients alternate in sign, so results
    /// outside the P range checked by alo, its only caller shown, can swing strongly. alo reports
    /// it as muf.
    /// </summary>
    internal static double alz(double x)
    {
        return (((((((((((((((((((x * 5.50672824486598E-130 - 2.822891601389463E-122) * x + 6.723892203633473E-115) * x - 9.88018404662277E-108) * x + 1.002839475744032E-100) * x - 7.460481185505286E-94) * x + 4.212552305388755E-87) * x - 1.844698386558932E-80) * x + 6.347537676880351E-74) * x - 1.728674135733323E-67) * x + 3.735809575715742E-61) * x - 6.398231774882653E-55) * x + 8.64175953148002E-49) * x - 9.126187790851162E-43) * x + 7.442185681550371E-37) * x - 4.608018082652045E-31) * x + 2.11971208074338E-25) * x - 7.05359114046583E-20) * x + 1.651814373192766E-14) * x - 2.745719934346173E-09) * x + 0.0005093059446117009;
    }

    /// <summary>
    /// Same rational form, with no constant numerator term; alp reports it as kg.
    /// </summary>
    internal static double ama(double x)
    {
        return ((((((((x * 3.376662039669829E-53 - 5.715715707568235E-46) * x + 3.420464063254362E-39) * x - 9.807323203239036E-33) * x + 3.110757796532944E-26) * x - 1.27896087275461E-19) * x + 1.848912973792562E-13) * x + 1.169193582590482E-07) * x + 0.005171068029799407) / (((((((((1.275276254806853E-50 - (x * 5.221112084643357E-58)) * x - 1.217905350351289E-43) * x + 5.91701715547602E-37) * x - 1.821297510637721E-30) * x + 5.381693737426793E-24) * x - 1.38503483350575E-17) * x + 1.156102238905758E-11) * x + 1.540288814418896E-05) * x + 1.0);
    }
}
