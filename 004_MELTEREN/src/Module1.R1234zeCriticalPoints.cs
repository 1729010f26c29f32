/*
 * Pressure-keyed curve fits, plus range-checked wrappers around them, for two property sets, with
 * saturation lookups and fixed five-value constant sets alongside. Each one-argument helper
 * evaluates a rational polynomial in its argument. The bool-returning methods first test P, and
 * for single-phase calls also h, against a fixed window. They write through the pointer arguments
 * only when that test passes; otherwise they return false and leave every output unwritten. awi
 * and axj classify a (P, h) pair against saturated enthalpies and dispatch to the matching
 * temperature fit, while the remaining bool methods each fill T, rho, quality or Cp for one
 * region.
 */
using System.Runtime.InteropServices;

internal partial class Module1 {
    /// <summary>
    /// Evaluates a ratio of two polynomials in x by Horner's rule, innermost coefficient first. The
    /// denominator ends in + 1, so at x = 0 the result is the numerator's constant term. Nothing
    /// limits x here, so values outside the fitted range are simply extrapolated.
    /// </summary>
    internal static double avy(double x) {
        return ((((((((2.230518196518797e-39 - x * 1.750895898965464e-46) * x - 7.035108520895322e-33) * x - 4.729726664637173e-27) * x + 2.853012509090492e-20) * x + 1.864090948192454e-14) * x + 2.570839419829781e-09) * x + 6.832572200734293e-05) * x + 0.03046846485619906) / (((((((((x * 9.658007684783778e-57 + 8.41476850512586e-50) * x - 6.663245968933786e-42) * x + 6.106165469852721e-35) * x - 1.557645129973798e-28) * x - 1.184354646233985e-22) * x + 5.497551734364915e-16) * x + 3.373629616654092e-10) * x + 4.263182972899145e-05) * x + 1d);
    }

    /// <summary>
    /// Same Horner-form rational fit as avy with its own coefficients and no range check on x.
    /// </summary>
    internal static double awf(double x) {
        return (((((((x * 3.324010870303788e-39 + 2.036655930315462e-33) * x - 1.473020137274137e-25) * x + 1.17477036765944e-19) * x + 5.745622796873798e-13) * x + 2.3802071278884e-07) * x + 0.01962579842388179) * x + 222.2747374513519) / (((((((x * 5.394619497826403e-42 + 2.522736143972901e-35) * x - 3.657868966821224e-28) * x + 1.09583710236433e-22) * x + 1.592431265010909e-15) * x + 7.841907389022806e-10) * x + 7.442284477222091e-05) * x + 1d);
    }

    /// <summary>
    /// Classifies (P, h) against hf = aws(P) and hg = awt(P), using a 250 band on each side, and
    /// writes T from the matching fit. Example with hf = 200000 and hg = 400000: h = 190000 lies
    /// more than 250 below hf and takes the axc branch. h = 300000 clears both bands and takes
    /// axg(P). h = 199900 is within 250 of hf, matches no branch, and returns false with T
    /// unwritten.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool awi(double P, double h, double* T) {
        // Pressure window is 70000 to 3.4e+06 inclusive; outside it nothing is computed or
        // written.
        if (!(P < 70000d) && !(P > 3.4e+06)) {
            double hg;
            double hf = aws(P);
            hg = awt(P);
            // More than 250 below hf: this branch also needs h >= 150000, the same guard awm uses,
            // so h under that floor returns false rather than extrapolating axc.
            if (hf - h > 250d) {
                if (!(P < 70000d) && !(P > 3.4e+06) && !(h < 150000d)) {
                    *T = axc(P, h);
                    return true;
                }
                return false;
            }
            // More than 250 above hg: h must not exceed 450000, the same limit awl applies before
            // calling axf.
            if (h - hg > 250d) {
                if (!(P < 70000d) && !(P > 3.4e+06) && !(h > 450000d)) {
                    *T = axf(P, h);
                    return true;
                }
                return false;
            }
            // Two-phase case: T here depends on P alone, so h only selects the branch.
            if (h - hf > 250d && hg - h > 250d) {
                *T = axg(P);
                return true;
            }
            // Reached when h sits within 250 of hf or hg, a gap that no branch covers. It is also
            // reached when hg does not exceed hf by more than 500, because the two-phase test then
            // cannot hold.
            return false;
        }
        return false;
    }

    /// <summary>
    /// Fills two-phase results from caller-supplied hf and hg. Quality is x = (h - hf)/(hg - hf),
    /// and density comes from mixing specific volumes, v = vf + x(vg - vf), with vf = 1/awy(P) and
    /// vg = 1/awz(P). Example: hf = 200000, hg = 400000, h = 250000 gives x = 0.25; with rhof =
    /// 1000 and rhog = 20, v = 0.001 + 0.25 * 0.049 = 0.01325, so rho is about 75.5. h outside
    /// hf..hg yields x outside 0..1, and hg must differ from hf.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool awj(double P, double h, double hf, double hg, double* T, double* rho, double* x) {
        if (!(P < 70000d) && !(P > 3.4e+06)) {
            *T = axg(P);
            double vf;
            double quality = (h - hf) / (hg - hf);
            *x = quality;
            double rhof = awy(P);
            vf = 1d / rhof;
            *rho = 1d / ((1d / awz(P) - vf) * quality + vf);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Single-phase results on the high-enthalpy side. P must lie in 70000..3.4e+06 and h must be
    /// at most 450000, with no lower bound on h here; awi applies the hg + 250 test before it
    /// reaches the same axf fit.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool awl(double P, double h, double* T, double* rho, double* x, double* Cp) {
        if (!(P < 70000d) && !(P > 3.4e+06) && !(h > 450000d)) {
            *T = axf(P, h);
            *x = 1.1;
            *rho = axe(P, h);
            *Cp = axd(P, h);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Mirror of awl for the low-enthalpy side: h must be at least 150000, and results come from
    /// axc, axb and axa.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool awm(double P, double h, double* T, double* rho, double* x, double* Cp) {
        if (!(P < 70000d) && !(P > 3.4e+06) && !(h < 150000d)) {
            *T = axc(P, h);
            *x = -1.1;
            *rho = axb(P, h);
            *Cp = axa(P, h);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Saturated-liquid set at P, each value from its own one-argument fit of P. All six outputs
    /// are written together only when P lies in 70000..3.4e+06.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool awn(double P, double* Tbubble, double* hf, double* rhof, double* Cpf, double* muf,
        double* kf) {
        if (!(P < 70000d) && !(P > 3.4e+06)) {
            *muf = aww(P);
            *rhof = awy(P);
            *Cpf = awq(P);
            *hf = aws(P);
            *kf = awu(P);
            *Tbubble = axg(P);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Saturated-vapor counterpart of awn, using awx, awz, awr, awt and awv. Tdew comes from axg,
    /// the same fit awn writes to Tbubble, so in this set both temperatures are equal at any P.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool awo(double P, double* Tdew, double* hg, double* rhog, double* Cpg, double* mug,
        double* kg) {
        if (!(P < 70000d) && !(P > 3.4e+06)) {
            *mug = awx(P);
            *rhog = awz(P);
            *Cpg = awr(P);
            *hg = awt(P);
            *kg = awv(P);
            *Tdew = axg(P);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Returns exactly axg(x), with no pressure check.
    /// </summary>
    internal static double awp(double x) {
        return axg(x);
    }

    /// <summary>
    /// Horner-form rational fit that awn reports as Cpf; awr plays the same role for Cpg in awo.
    /// </summary>
    internal static double awq(double x) {
        return ((((((((1.147227877391038e-37 - x * 1.138961583570246e-44) * x - 2.353838949168324e-31) * x - 6.21713954282277e-25) * x + 1.602938354604747e-18) * x + 6.180195173228259e-13) * x + 1.012317728500789e-06) * x + 0.1636137593168832) * x + 1201.041463703748) / (((((((((x * 8.161448327406698e-56 - 9.955324987454128e-48) * x + 8.206739046807434e-41) * x - 1.039039767465151e-34) * x - 5.971367374064324e-28) * x + 1.119847262532482e-21) * x + 3.94831729911082e-16) * x + 7.514422926946847e-10) * x + 0.0001319038858570895) * x + 1d);
    }

    internal static double awr(double x) {
        return (((((((7.968786601744522e-34 - x * 5.437460162452909e-41) * x - 4.225977419607905e-27) * x + 8.584787957980814e-21) * x - 3.457145116179458e-15) * x - 5.467894800433267e-09) * x + 0.009632396803036868) * x + 731.0433801120373) / ((((((((x * 7.201370590760882e-51 - 1.488007298187398e-43) * x + 1.262231605795365e-36) * x - 4.806346405885417e-30) * x + 6.944262326058132e-24) * x + 1.013518342784147e-18) * x - 1.017919818547539e-11) * x + 1.07634236979693e-05) * x + 1d);
    }

    /// <summary>
    /// Saturated enthalpy fit used as hf by awi and awn. awi measures h against it, so changing
    /// these coefficients moves the branch boundary as well as the reported hf.
    /// </summary>
    internal static double aws(double x) {
        return (((((((((1.072988890044015e-42 - x * 1.108503032418096e-49) * x - 6.713745098328318e-36) * x + 4.279968933339239e-29) * x - 1.22215817965689e-22) * x - 3.095655289189025e-17) * x + 3.780464632830962e-10) * x + 0.0001457887001670109) * x + 10.49059340459282) * x + 100993.8268129065) / ((((((((((x * 1.529063029675802e-62 - 4.9704670191703e-55) * x + 4.248341099438546e-48) * x - 2.482961568853211e-41) * x + 1.227784628152519e-34) * x - 2.198341804873243e-28) * x - 5.262641795330098e-22) * x + 1.36495980749257e-15) * x + 7.571745761569013e-10) * x + 7.164015575966283e-05) * x + 1d);
    }

    /// <summary>
    /// Fit used as hg by awi and awo. awi's two-phase band only exists where this exceeds aws(P) by
    /// more than 500.
    /// </summary>
    internal static double awt(double x) {
        return ((((((((((x * 1.006497581688235e-55 - 1.513672619200566e-48) * x + 5.354399412359588e-42) * x + 1.70452756466803e-35) * x - 1.391179724330556e-28) * x + 2.546372051322372e-22) * x - 1.41640573108397e-16) * x + 5.496760220440674e-11) * x + 0.0001803233120253052) * x + 22.60318523545077) * x + 328801.5164807723) / ((((((((((x * 1.795867635527998e-61 - 2.580076857494179e-54) * x + 6.248611704167478e-48) * x + 5.864891034638267e-41) * x - 3.4685717277286e-34) * x + 5.834746260536967e-28) * x - 2.753766594339643e-22) * x + 6.133124066428435e-17) * x + 4.599556267023148e-10) * x + 6.326013440317411e-05) * x + 1d);
    }

    /// <summary>
    /// Fit reported as kf by awn; awv gives kg for awo.
    /// </summary>
    internal static double awu(double x) {
        return (((((((((6.924361683734105e-49 - x * 4.908603312553703e-56) * x - 2.859380425185229e-42) * x - 2.565890235627445e-36) * x + 4.889677372459628e-29) * x - 1.157626439050322e-22) * x + 4.887130145889515e-17) * x + 7.796643823210587e-11) * x + 8.492753090240685e-06) * x + 0.1153765448445286) / ((((((((((-2.715190045449334e-55 - x * 4.985305026275749e-62) * x + 1.222012198391373e-47) * x - 8.316035485201166e-41) * x + 1.600503441276163e-34) * x + 3.334800984298097e-28) * x - 1.547516018653241e-21) * x + 1.077572584669221e-15) * x + 9.292920270418271e-10) * x + 8.518237226202071e-05) * x + 1d);
    }

    internal static double awv(double x) {
        return (((((((((x * 7.076450046460293e-58 - 1.855844477375652e-50) * x + 1.768293362086525e-43) * x - 7.683223693775065e-37) * x + 1.530134653970866e-30) * x - 1.038657437557605e-24) * x - 7.917595322240458e-19) * x + 1.817297270683324e-12) * x + 3.522944525709736e-07) * x + 0.005949487359846644) / (((((((((x * 1.015418328305216e-55 - 1.97934566142057e-48) * x + 1.477920747251556e-41) * x - 5.180777393761455e-35) * x + 7.967826692351711e-29) * x - 1.396413983739853e-23) * x - 1.088005423971952e-16) * x + 1.233197858732224e-10) * x + 3.666964834807205e-05) * x + 1d);
    }

    /// <summary>
    /// Fit reported as muf by awn; awx gives mug for awo.
    /// </summary>
    internal static double aww(double x) {
        return (((((((x * 2.965665078309375e-47 - 2.730062477549848e-39) * x + 2.800312645309873e-32) * x - 8.748135710787329e-26) * x + 2.372194797045555e-20) * x + 1.725410671239474e-13) * x + 3.623172518303221e-08) * x + 0.0008827175294428591) / (((((((3.230494285983307e-35 - x * 3.602781853136827e-42) * x - 4.479344904914936e-30) * x - 5.163896412460396e-22) * x + 7.971794907268216e-16) * x + 7.645229665680342e-10) * x + 8.753851939826999e-05) * x + 1d);
    }

    internal static double awx(double x) {
        return (((((((x * 1.368978332699978e-48 - 4.076590267763959e-41) * x + 3.382642852144105e-34) * x - 9.65975329039408e-28) * x + 2.343925916592633e-22) * x + 1.81182355054392e-15) * x + 3.730464795779908e-10) * x + 8.285312831024924e-06) / ((((((((x * 4.517769276920189e-51 + 1.573981549641313e-43) * x - 4.043960450464432e-36) * x + 2.7923304705533e-29) * x - 6.471366082484306e-23) * x - 1.296126777766074e-17) * x + 1.4661459341931e-10) * x + 3.678928690174022e-05) * x + 1d);
    }

    /// <summary>
    /// Fit reported as rhof by awn. awj takes its reciprocal as vf, so a zero result would make vf
    /// infinite.
    /// </summary>
    internal static double awy(double x) {
        return (((((((((x * 3.866821340070923e-52 - 4.918952473971688e-45) * x + 1.58729774991837e-38) * x + 8.323323730780239e-33) * x + 1.602513494224222e-26) * x - 6.144879236083225e-19) * x + 8.50481556399241e-13) * x + 8.110850083239797e-07) * x + 0.093606140831616) * x + 1447.304839405253) / ((((((((((x * 2.025129781203939e-62 + 5.852183327034502e-57) * x - 2.84724019951909e-48) * x + 1.303818714367542e-41) * x + 1.216165063956382e-35) * x - 5.07908319255152e-29) * x - 4.382703087534014e-22) * x + 8.435153270036202e-16) * x + 6.502133564292043e-10) * x + 6.924117137098828e-05) * x + 1d);
    }

    /// <summary>
    /// Fit reported as rhog by awo; awj uses 1/awz(P) as the vapor specific volume.
    /// </summary>
    internal static double awz(double x) {
        return ((((((((((x * 4.6541627465527e-61 - 5.222627239989573e-54) * x - 1.242451068649492e-48) * x + 2.169306840008582e-40) * x - 9.668993435103471e-34) * x + 1.558248546734727e-27) * x - 1.17668731676599e-21) * x + 9.263484168089368e-16) * x + 9.364244208388838e-10) * x + 6.313572615358707e-05) * x + 0.059374009364732) / ((((((((((2.452499010432049e-56 - x * 9.089237588680061e-64) * x - 1.69404936859872e-49) * x - 1.457221948283794e-43) * x + 5.857178315582524e-36) * x - 2.328033673699486e-29) * x + 3.651579005728534e-23) * x - 2.962641852558841e-17) * x + 2.119355649627526e-11) * x + 1.752655901690487e-05) * x + 1d);
    }

    /// <summary>
    /// Temperature fit of P shared by awi, awj, awn, awo and awp.
    /// </summary>
    internal static double axg(double x) {
        return (((((((((x * 2.654734301845372e-52 - 1.837813339550763e-45) * x - 7.13808978093176e-39) * x + 8.770044933374994e-32) * x - 2.00103598476736e-25) * x - 9.015635437580081e-20) * x + 5.071033271304198e-13) * x + 2.178797369672746e-07) * x + 0.01730322337851253) * x + 193.9168030258398) / (((((((((x * 4.823245143283281e-55 - 1.456733433849018e-48) * x - 3.730602585257269e-41) * x + 2.613200800868271e-34) * x - 4.485652813206612e-28) * x - 5.634104933126141e-22) * x + 1.541910017867497e-15) * x + 8.144161919143307e-10) * x + 7.490501037709568e-05) * x + 1d);
    }

    /// <summary>
    /// Liquid set for the second property group, over a wider window of 190000..4.4e+06. Unlike
    /// awn, Tbubble here comes from axy while axi's Tdew comes from axz, so the two temperatures
    /// can differ at the same P.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool axh(double P, double* Tbubble, double* hf, double* rhof, double* Cpf, double* muf,
        double* kf) {
        if (!(P < 190000d) && !(P > 4.4e+06)) {
            *muf = axu(P);
            *rhof = axw(P);
            *Cpf = axo(P);
            *hf = axq(P);
            *kf = axs(P);
            *Tbubble = axy(P);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Vapor counterpart of axh over the same pressure window, with Tdew from axz.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool axi(double P, double* Tdew, double* hg, double* rhog, double* Cpg, double* mug,
        double* kg) {
        if (!(P < 190000d) && !(P > 4.4e+06)) {
            *mug = axv(P);
            *rhog = axx(P);
            *Cpg = axp(P);
            *hg = axr(P);
            *kg = axt(P);
            *Tdew = axz(P);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Same classification as awi, but against hf = axq(P) and hg = axr(P). The single-phase limits
    /// are h &gt;= 140000 below the liquid band and h &lt;= 500000 above the vapor band, and the
    /// two-phase branch splits on pressure.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool axj(double P, double h, double* T) {
        if (!(P < 190000d) && !(P > 4.4e+06)) {
            double hg;
            double hf = axq(P);
            hg = axr(P);
            if (hf - h > 250d) {
                // Repeats axm's guard, so a state accepted here is also one axm would accept.
                if (!(P < 190000d) && !(P > 4.4e+06) && !(h < 140000d)) {
                    *T = ayc(P, h);
                    return true;
                }
                return false;
            }
            if (h - hg > 250d) {
                // Repeats axl's guard with the 500000 ceiling.
                if (!(P < 190000d) && !(P > 4.4e+06) && !(h > 500000d)) {
                    *T = ayf(P, h);
                    return true;
                }
                return false;
            }
            if (h - hf > 250d && hg - h > 250d) {
                // P of exactly 900000 goes to ayi, and anything above it to ayj. axn makes the
                // same split, so the two methods pick the same fit for a given P.
                if (P <= 900000d) {
                    *T = ayi(P, h);
                } else {
                    *T = ayj(P, h);
                }
                return true;
            }
            return false;
        }
        return false;
    }

    /// <summary>
    /// High-enthalpy single-phase results for the second group; the guard matches axj's h &lt;=
    /// 500000 branch.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool axl(double P, double h, double* T, double* rho, double* x, double* Cp) {
        if (!(P < 190000d) && !(P > 4.4e+06) && !(h > 500000d)) {
            *T = ayf(P, h);
            *x = 1.1;
            *rho = aye(P, h);
            *Cp = ayd(P, h);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Low-enthalpy counterpart with h &gt;= 140000, filled from ayc, ayb and aya.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool axm(double P, double h, double* T, double* rho, double* x, double* Cp) {
        if (!(P < 190000d) && !(P > 4.4e+06) && !(h < 140000d)) {
            *T = ayc(P, h);
            *x = -1.1;
            *rho = ayb(P, h);
            *Cp = aya(P, h);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Two-phase results for the second group. Unlike awj, x and rho come from fits of (P, h)
    /// rather than from hf and hg, and T depends on h as well. No enthalpy test is made here, so
    /// the caller decides that the state is two-phase.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool axn(double P, double h, double* T, double* rho, double* x) {
        if (!(P < 190000d) && !(P > 4.4e+06)) {
            // Same 900000 pressure split as axj, applied to all three outputs so they come from
            // one consistent pair of fits.
            if (P <= 900000d) {
                *T = ayi(P, h);
                *rho = ayg(P, h);
                *x = ayk(P, h);
            } else {
                *T = ayj(P, h);
                *rho = ayh(P, h);
                *x = ayl(P, h);
            }
            return true;
        }
        return false;
    }

    /// <summary>
    /// Fit reported as Cpf by axh; axp gives Cpg for axi.
    /// </summary>
    internal static double axo(double x) {
        return (((((((x * 6.028594869150366e-42 - 1.080675046497381e-34) * x + 7.33271593764612e-28) * x - 2.317293427953029e-21) * x + 3.445659844255989e-15) * x - 2.675218585270342e-09) * x + 0.001910103185911946) * x + 1249.903396817718) / ((((((((7.909507816457549e-45 - x * 1.615442499451331e-52) * x - 1.058199435720797e-37) * x + 6.248318124254925e-31) * x - 1.811769924625636e-24) * x + 2.561827701936851e-18) * x - 1.962464258298445e-12) * x + 1.246348539450153e-06) * x + 1d);
    }

    internal static double axp(double x) {
        return ((((((((x * 3.660744624168819e-48 - 7.946206522572006e-41) * x + 6.441610127239048e-34) * x - 2.267854651841734e-27) * x + 2.52555649356579e-21) * x + 2.871758788273588e-15) * x - 6.859910704658309e-09) * x + 0.00710597522295013) * x + 731.1437716720909) / ((((((((x * 4.514813164015845e-51 - 8.388175064932186e-44) * x + 5.596236501596369e-37) * x - 1.404872763105971e-30) * x - 3.69305292120928e-25) * x + 7.05731609943665e-18) * x - 1.021804197514616e-11) * x + 7.788697084184938e-06) * x + 1d);
    }

    /// <summary>
    /// Fit used as hf by axj and axh, so it also sets axj's liquid-side branch boundary.
    /// </summary>
    internal static double axq(double x) {
        return (((((((((x * 3.247020306047588e-51 - 4.741113261981002e-44) * x + 2.405348249893185e-37) * x - 4.914173575432054e-31) * x + 5.847361649407123e-25) * x - 1.475506157868809e-18) * x - 7.502277151614021e-13) * x + 9.448343187018913e-06) * x + 2.871843803352893) * x + 78770.44982278124) / ((((((((((1.363784724873717e-56 - x * 3.504061974859346e-64) * x - 1.38831151737692e-49) * x + 5.058267617974506e-43) * x - 3.33110595986131e-37) * x - 1.082041544974606e-30) * x + 1.501887786218202e-24) * x - 1.544829016249094e-17) * x + 3.87729026742607e-11) * x + 2.021495755908275e-05) * x + 1d);
    }

    /// <summary>
    /// Fit used as hg by axj and axi, setting the vapor-side boundary.
    /// </summary>
    internal static double axr(double x) {
        return (((((((((x * 2.852009787373769e-51 - 6.250387091058739e-44) * x + 4.34586324503641e-37) * x - 6.942007899435321e-31) * x - 3.271885782334269e-24) * x + 1.03148659283176e-17) * x - 6.961228156373355e-12) * x + 1.414051586191184e-05) * x + 7.724994418386989) * x + 343925.1351856428) / (((((((((x * 5.294349947336182e-57 - 1.155826449092622e-49) * x + 7.574814389111526e-43) * x - 5.799040330160239e-37) * x - 9.697576716867435e-30) * x + 2.596202834420298e-23) * x - 1.698611553289485e-17) * x + 3.203124229471401e-11) * x + 2.035519896694167e-05) * x + 1d);
    }

    /// <summary>
    /// Fit reported as kf by axh; axt gives kg for axi.
    /// </summary>
    internal static double axs(double x) {
        return (((((((x * 1.361722987085693e-46 + 1.056247247876032e-39) * x - 4.590655548891627e-32) * x + 3.557881633085081e-25) * x - 1.00420898426581e-18) * x + 4.823456856345449e-13) * x + 1.469436952301737e-06) * x + 0.1311631717938038) / (((((((x * 7.808872842058675e-45 - 9.832064847188039e-38) * x + 1.601004246189728e-31) * x + 2.596474200079062e-24) * x - 1.258196478316932e-17) * x + 1.215377100599562e-11) * x + 1.439246087981403e-05) * x + 1d);
    }

    internal static double axt(double x) {
        return ((((((((8.56754255840782e-45 - x * 4.626315720211426e-52) * x - 6.204236572108936e-38) * x + 2.221834239165422e-31) * x - 4.158707197251309e-25) * x + 4.147598664787199e-19) * x - 2.051861600489584e-13) * x + 3.115054184477207e-08) * x + 0.00820431823592069) / (((((((((x * 4.344067557512892e-57 - 1.114420814239687e-49) * x + 1.149385903702891e-42) * x - 6.131611369580156e-36) * x + 1.810293357000204e-29) * x - 2.959377190510372e-23) * x + 2.595672647306255e-17) * x - 1.03516947466071e-11) * x + 5.557629209100754e-08) * x + 1d);
    }

    /// <summary>
    /// Fit reported as muf by axh; axv gives mug for axi.
    /// </summary>
    internal static double axu(double x) {
        return (((((((((4.862838261108086e-52 - x * 1.011605797865353e-59) * x - 6.818283548952584e-45) * x + 4.170372235505916e-38) * x - 1.149951737366242e-31) * x + 9.65563966301456e-26) * x + 1.000763915385068e-19) * x - 1.1116214930276e-13) * x + 2.332582071339706e-08) * x + 0.001655546551586496) / (((((((((x * 3.599815080917506e-55 - 5.609476622998562e-48) * x + 2.264421402837499e-41) * x + 5.032351849003641e-35) * x - 5.432653181727471e-28) * x + 1.085990348097569e-21) * x - 3.635995896983036e-16) * x - 1.524557625186199e-10) * x + 6.981771518304104e-05) * x + 1d);
    }

    internal static double axv(double x) {
        return ((((((x * 3.671683447818805e-44 + 1.203966257663764e-36) * x - 2.039122750553342e-29) * x + 8.758289889463259e-23) * x - 1.119111227351878e-16) * x + 3.76157673202774e-11) * x + 9.438779543152348e-06) / ((((((2.204731431318678e-31 - x * 5.516229820151231e-39) * x - 2.118575591109339e-24) * x + 7.331787632026862e-18) * x - 8.369748484214007e-12) * x + 2.207399764911815e-06) * x + 1d);
    }

    /// <summary>
    /// Fit reported as rhof by axh; axx gives rhog for axi.
    /// </summary>
    internal static double axw(double x) {
        return ((((((((x * 6.91236600062482e-47 - 1.51967386642473e-39) * x + 1.290344225523374e-32) * x - 5.137413460043459e-26) * x + 8.475807698662489e-20) * x + 5.828200099356084e-15) * x - 1.222120086744725e-07) * x + 5.639035118811129e-05) * x + 1467.967439941645) / (((((((((x * 3.065524386428591e-57 - 1.908847529896837e-50) * x - 5.600441079021619e-43) * x + 7.899802071515644e-36) * x - 3.924476646174654e-29) * x + 7.829909774015357e-23) * x - 1.786632828125725e-17) * x - 9.13716457925498e-11) * x + 1.178077370411258e-06) * x + 1d);
    }

    internal static double axx(double x) {
        return ((((((((4.030257361289344e-42 - x * 1.843680218899937e-49) * x - 3.331118422714821e-35) * x + 1.27985994698295e-28) * x - 2.027727971019227e-22) * x - 3.983005737270139e-17) * x + 3.651170799900113e-10) * x + 5.51075154375287e-05) * x + 0.1067156666813901) / ((((((((x * 2.297770875738549e-52 - 1.042051898055133e-44) * x + 1.539751034912382e-37) * x - 1.062437982217915e-30) * x + 3.692149958150515e-24) * x - 5.606639472614119e-18) * x - 3.507482463154427e-13) * x + 7.936237739363284e-06) * x + 1d);
    }

    /// <summary>
    /// Temperature fit written as Tbubble by axh.
    /// </summary>
    internal static double axy(double x) {
        return (((((((((x * 6.180416397913869e-55 + 1.52340690053868e-47) * x - 2.592301949521321e-40) * x + 8.528146930184575e-34) * x + 2.202919961958818e-27) * x - 1.416561035702138e-20) * x + 8.700860360778049e-15) * x + 2.484807418352748e-08) * x + 0.005851044396381639) * x + 176.6884392778747) / (((((((((x * 5.537271890237458e-58 + 4.858367110785432e-50) * x - 5.867323268624505e-43) * x + 8.336674745871834e-37) * x + 1.178971821280443e-29) * x - 4.439767477738018e-23) * x + 1.018346619403466e-17) * x + 9.008552138548965e-11) * x + 2.63618411059504e-05) * x + 1d);
    }

    /// <summary>
    /// Temperature fit written as Tdew by axi.
    /// </summary>
    internal static double axz(double x) {
        return (((((((((2.718934256102911e-47 - x * 2.104140957053675e-54) * x - 4.54989234388663e-41) * x - 8.21446404675702e-34) * x + 4.890366157259666e-27) * x - 8.934999607899678e-21) * x - 2.826480057359249e-15) * x + 2.031578510226664e-08) * x + 0.006082150936404654) * x + 204.5926289856319) / (((((((((3.901179635703603e-50 - x * 4.064054073939977e-57) * x + 1.623229528827924e-43) * x - 3.31165789178093e-36) * x + 1.452786384610414e-29) * x - 2.021170745484204e-23) * x - 2.200089363215101e-17) * x + 6.537532238924308e-11) * x + 2.43001185862498e-05) * x + 1d);
    }

    /// <summary>
    /// Single-value saturation lookups over 300000..3.5e+06. aym, ayn, ayo and ayp each write one
    /// result, from anr, ans, anq or anp, through a single pointer.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool aym(double P, double* Td) {

        if (!(P < 300000d) && !(P > 3.5e+06)) {
            *Td = anr(P);
            return true;
        }
        return false;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool ayn(double P, double* Tb) {

        if (!(P < 300000d) && !(P > 3.5e+06)) {
            *Tb = ans(P);
            return true;
        }
        return false;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool ayo(double P, double* hf) {

        if (!(P < 300000d) && !(P > 3.5e+06)) {
            *hf = anq(P);
            return true;
        }
        return false;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool ayp(double P, double* hg) {

        if (!(P < 300000d) && !(P > 3.5e+06)) {
            *hg = anp(P);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Same single-value pattern over 160000..4.4e+06, with aot, aou, aof and aog.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool ayq(double P, double* Td) {

        if (!(P < 160000d) && !(P > 4.4e+06)) {
            *Td = aot(P);
            return true;
        }
        return false;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool ayr(double P, double* Tb) {

        if (!(P < 160000d) && !(P > 4.4e+06)) {
            *Tb = aou(P);
            return true;
        }
        return false;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool ays(double P, double* hf) {

        if (!(P < 160000d) && !(P > 4.4e+06)) {
            *hf = aof(P);
            return true;
        }
        return false;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool ayt(double P, double* hg) {

        if (!(P < 160000d) && !(P > 4.4e+06)) {
            *hg = aog(P);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Same single-value pattern over 150000..3.2e+06; ayu writes ark(P) as Td.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool ayu(double P, double* Td) {


        if (!(P < 150000d) && !(P > 3.2e+06)) {
            *Td = ark(P);
            return true;
        }
        return false;
    }


    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool ayv(double P, double* Tb) {


        if (!(P < 150000d) && !(P > 3.2e+06)) {
            *Tb = ark(P);
            return true;
        }
        return false;
    }

    /// <summary>
    /// hf from aqv over the 150000..3.2e+06 window; ayx gives hg from aqw over the same window.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool ayw(double P, double* hf) {

        if (!(P < 150000d) && !(P > 3.2e+06)) {
            *hf = aqv(P);
            return true;
        }
        return false;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool ayx(double P, double* hg) {

        if (!(P < 150000d) && !(P > 3.2e+06)) {
            *hg = aqw(P);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Writes five fixed constants to Pc, Tc, rhoc, hc and sc. The properties pointer is never
    /// read, so the result is the same for any argument, including null.
    /// </summary>
    internal static unsafe void ayy(CXProperties* properties, double* Pc, double* Tc, double* rhoc, double* hc, double* sc) {
        *Pc = 4.05928e+06;
        *Tc = 374.21;
        *rhoc = 511.899952;
        *hc = 389641.70599;
        *sc = 1562.10575;
    }

    /// <summary>
    /// Same constant-writing pattern as ayy, with the values R410aCritical also writes.
    /// </summary>
    internal static unsafe void ayz(CXProperties* properties, double* Pc, double* Tc, double* rhoc, double* hc, double* sc) {
        *Pc = 4.90263149e+06;
        *Tc = 344.507649;
        *rhoc = 459.529812;
        *hc = 368550.102078;
        *sc = 1518.080366;
    }

    internal static unsafe void aza(CXProperties* properties, double* Pc, double* Tc, double* rhoc, double* hc, double* sc) {
        return;
    }

    internal static unsafe void azb(CXProperties* properties, double* Pc, double* Tc, double* rhoc, double* hc, double* sc) {
        return;
    }

    internal static unsafe void azc(CXProperties* properties, double* Pc, double* Tc, double* rhoc, double* hc, double* sc) {
        return;
    }

    internal static unsafe void azd(CXProperties* properties, double* Pc, double* Tc, double* rhoc, double* hc, double* sc) {
        return;
    }

    internal static unsafe void aze(CXProperties* properties, double* Pc, double* Tc, double* rhoc, double* hc, double* sc) {
        return;
    }

    internal static unsafe void azf(CXProperties* properties, double* Pc, double* Tc, double* rhoc, double* hc, double* sc) {
        return;
    }

    /// <summary>
    /// Same constant-writing pattern with its own five values; properties is not read.
    /// </summary>
    internal static unsafe void azg(CXProperties* properties, double* Pc, double* Tc, double* rhoc, double* hc, double* sc) {
        *Pc = 2.2064e+07;
        *Tc = 647.096;
        *rhoc = 322d;
        *hc = 2.084256263092e+06;
        *sc = 4406.961903;
    }

    /// <summary>
    /// Same constant-writing pattern with another fixed set of five values.
    /// </summary>
    internal static unsafe void azh(CXProperties* properties, double* Pc, double* Tc, double* rhoc, double* hc, double* sc) {
        *Pc = 7.3773e+06;
        *Tc = 304.1282;
        *rhoc = 467.599724;
        *hc = 332245.855653;
        *sc = 1433.625999;
    }

    internal static unsafe void azi(CXProperties* properties, double* Pc, double* Tc, double* rhoc, double* hc, double* sc) {
        return;
    }

    internal static unsafe void azj(CXProperties* properties, double* Pc, double* Tc, double* rhoc, double* hc, double* sc) {
        return;
    }

    internal static unsafe void azk(CXProperties* properties, double* Pc, double* Tc, double* rhoc, double* hc, double* sc) {
        return;
    }

    /// <summary>
    /// Returns the pointer it is given, unchanged and without dereferencing it, so null passes
    /// straight through.
    /// </summary>
    internal static unsafe CXProperties* azl(CXProperties* properties) {
        return properties;
    }

    /// <summary>
    /// Writes the same five constants as ayz without taking a properties pointer; editing one set
    /// without the other makes the two disagree.
    /// </summary>
    internal static unsafe void R410aCritical(double *Pc, double *Tc, double *rhoc, double *hc, 
        double *sc) {
        *Pc = 4.90263149e+06;
        *Tc = 344.507649;
        *rhoc = 459.529812;
        *hc = 368550.102078;
        *sc = 1518.080366;
    }

    /// <summary>
    /// Forwards both arguments to azn and returns its result unchanged.
    /// </summary>
    internal static unsafe double azm(CXProperties* properties, double Tdew) {
        return azn(properties, Tdew);
    }
}
