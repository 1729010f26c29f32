/*
 * Evaluates fitted fluid properties as closed-form functions of pressure P, or of P and enthalpy
 * h, and returns them through pointer outputs from routines that report success as a bool. The
 * routines form three groups, each with its own pressure window: 300000–3500000, 160000–4400000
 * and 170000–4200000. In each group, a saturated-liquid routine and a saturated-vapor routine fill
 * six outputs from single-argument fits in P. Lookup routines compare h with that group's
 * liquid-side and vapor-side enthalpy fits at P to pick a below-liquid, above-vapor or in-between
 * branch. Nothing is shared between calls, and callers must test the returned bool before reading
 * any output.
 */
#pragma warning disable
using System;
using System.Runtime.InteropServices;

    internal partial class Module1
	{
		/// <summary>
		/// Evaluates a ratio of two sixth-degree polynomials in x using Horner's rule. The
		/// divisor's constant term is 1, so amb(0) returns the numerator's constant, about 0.1299.
		/// </summary>
		internal static double amb(double x)
		{
			return ((((((x * 2.820507634832448E-40 - 9.706341496031445E-33) * x + 9.550158735194964E-26) * x - 3.276382001604216E-19) * x + 6.999162880732272E-14) * x + 1.062922558147995E-06) * x + 0.1299021023504796) / ((((((-2.185619447946736E-32 - x * 3.67478045708731E-39) * x + 8.185543561040345E-25) * x - 4.358726863399918E-18) * x + 4.224780883765813E-12) * x + 1.047021002640916E-05) * x + 1.0);
		}

		/// <summary>
		/// A tenth-degree over tenth-degree rational fit, evaluated using Horner's rule. At x = 0
		/// the divisor is 1 and the result is about 362966.04.
		/// </summary>
		internal static double amc(double x)
		{
			return ((((((((((2.816357480083898E-50 - x * 1.194131726374137E-57) * x - 1.172695271127817E-43) * x - 1.623150105451208E-36) * x + 1.599127960570154E-29) * x - 3.596308755108207E-23) * x - 5.359422361735645E-17) * x + 1.751026219824958E-10) * x + 0.0001324173713594826) * x + 18.03505303269661) * x + 362966.0388805786) / ((((((((((5.069238502900214E-56 - x * 2.110854270616616E-63) * x - 1.580361523471531E-49) * x - 4.048721133872676E-42) * x + 3.62279544954005E-35) * x - 7.646368953421334E-29) * x - 1.399415264718141E-22) * x + 4.117009204783408E-16) * x + 3.318108662901779E-10) * x + 4.727223155720963E-05) * x + 1.0);
		}

		/// <summary>
		/// A ninth-degree numerator over a tenth-degree divisor with constant term 1, so amd(0) is
		/// about 101699.53. Large x tends the result toward zero.
		/// </summary>
		internal static double amd(double x)
		{
			return (((((((((1.088931966234634E-43 - x * 5.269093719682727E-51) * x - 8.063106339705687E-37) * x + 2.039524478875795E-30) * x + 3.59505296274773E-24) * x - 2.582054233177417E-17) * x + 2.313473057115195E-11) * x + 3.457228906594732E-05) * x + 5.466086932676466) * x + 101699.5298470692) / ((((((((((x * 4.158842512488614E-64 - 2.291452093982095E-56) * x + 3.320832166423115E-49) * x - 1.729024455012304E-42) * x - 2.826411451427988E-37) * x + 3.517763847177543E-29) * x - 1.120378592968829E-22) * x + 4.739056736451432E-17) * x + 1.779768570710742E-10) * x + 3.785174816145195E-05) * x + 1.0);
		}

		/// <summary>
		/// Same form as amd, a ninth-degree numerator over a tenth-degree divisor, with ame(0)
		/// about 514.17.
		/// </summary>
		internal static double ame(double x)
		{
			return (((((((((2.513841629240855E-47 - x * 7.92246153174587E-55) * x - 2.416072029609042E-40) * x + 3.794283438170853E-34) * x + 6.201507578454956E-27) * x - 3.041000215541131E-20) * x + 2.004929211282463E-14) * x + 6.843161456871227E-08) * x + 0.01676023353961342) * x + 514.16611053306) / ((((((((((8.33753622080734E-58 - x * 1.073026603176686E-64) * x + 9.798337968403204E-51) * x - 2.718378937550542E-44) * x - 1.562173403271151E-36) * x + 1.361452991078267E-29) * x - 3.569387933339409E-23) * x - 4.807304942115089E-18) * x + 9.38247287478087E-11) * x + 2.844660448437946E-05) * x + 1.0);
		}

		/// <summary>
		/// A tenth-degree over tenth-degree rational fit with amf(0) about 1057.63.
		/// </summary>
		internal static double amf(double x)
		{
			return ((((((((((1.634547964908142E-54 - x * 4.998263019809695E-62) * x - 2.240255850140466E-47) * x + 1.627924750160557E-40) * x - 6.315027251588398E-34) * x + 9.359337944545413E-28) * x + 1.758255400256274E-21) * x - 7.923711411710235E-15) * x + 4.933124792290985E-09) * x + 0.007615726017456673) * x + 1057.632809805462) / ((((((((((1.529517506525402E-57 - x * 4.917919316877831E-65) * x - 1.979508461406385E-50) * x + 1.336485206218052E-43) * x - 4.581685658188015E-37) * x + 3.969298599647401E-31) * x + 2.372011775157092E-24) * x - 7.164055254003233E-18) * x + 3.216267574096076E-12) * x + 6.83236315631112E-06) * x + 1.0);
		}

		/// <summary>
		/// Forwards its argument unchanged to amh, so amg and amh return identical values for the
		/// same input.
		/// </summary>
		internal static double amg(double X)
		{
			return Module1.amh(X);
		}

		/// <summary>
		/// A ninth-degree over tenth-degree rational fit with amh(0) about 181.23. amg reaches it
		/// by forwarding.
		/// </summary>
		internal static double amh(double x)
		{
			return (((((((((x * 1.120842578467965E-53 - 1.486858820968191E-46) * x + 8.342210506039996E-41) * x + 7.102803834794771E-33) * x - 3.150948765451339E-26) * x - 5.210204600487558E-21) * x + 1.45484149872908E-13) * x + 8.825890608768304E-08) * x + 0.0105577960554261) * x + 181.2311605020762) / ((((((((((2.394445664367133E-56 - x * 7.737457846891392E-65) * x - 2.240261226313024E-49) * x - 1.425483344312256E-42) * x + 2.488597488625922E-35) * x - 8.115631057304912E-29) * x - 7.895099466538211E-23) * x + 4.65255082012532E-16) * x + 3.465724223451085E-10) * x + 4.834940896505721E-05) * x + 1.0);
		}

		/// <summary>
		/// Fills the six liquid-side outputs from one-argument fits in P. P must lie in [300000,
		/// 3500000], ends included; outside that window no pointer is written and false is
		/// returned. Every pointer must be writable, because all six are dereferenced without
		/// checks.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool amo(double P, double* Tbubble, double* hf, double* rhof, double* Cpf, double* muf, double* kf)
		{
			bool result;
			if (P >= 300000.0 && P <= 3500000.0)
			{
				*muf = Module1.anb(P);
				*rhof = Module1.amz(P);
				*Cpf = Module1.amx(P);
				*hf = Module1.anq(P);
				*kf = Module1.amv(P);
				*Tbubble = Module1.ans(P);
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Vapor-side counterpart of amo with the same P window and the same all-or-nothing
		/// writing. Tdew comes from anr, a plain polynomial, while the other five outputs come from
		/// rational fits.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool amp(double P, double* Tdew, double* hg, double* rhog, double* Cpg, double* mug, double* kg)
		{
			bool result;
			if (P >= 300000.0 && P <= 3500000.0)
			{
				*mug = Module1.ana(P);
				*rhog = Module1.amy(P);
				*Cpg = Module1.amw(P);
				*hg = Module1.anp(P);
				*kg = Module1.anc(P);
				*Tdew = Module1.anr(P);
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Chooses a branch by comparing h with anq(P) and anp(P), the enthalpies amo and amp
		/// report as hf and hg. Each branch needs a margin of 2000, and the full output work is
		/// delegated to ams, amr or amu.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool amq(double P, double h, double* T, double* rho, double* x, double* Cp)
		{
			bool result;
			if (P >= 300000.0 && P <= 3500000.0)
			{
				double num = Module1.anq(P);
				double num2 = Module1.anp(P);
				// Liquid branch: h must be more than 2000 below the liquid enthalpy. For example,
				// if anq(P) were 200000, then h = 197000 gives 3000 > 2000 and ams runs. ams can
				// still fail when h < 180000.
				if (num - h > 2000.0)
				{
					result = Module1.ams(P, h, T, rho, x, Cp);
				}
				else if (h - num2 > 2000.0)
				{
					// Reached only when h is more than 2000 above the vapor enthalpy. amr
					// additionally rejects h above 420000.
					result = Module1.amr(P, h, T, rho, x, Cp);
				}
				else if (h - num > 2000.0 && num2 - h > 2000.0)
				{
					*Cp = -9999999.0;
					// Between the two enthalpies, amu has no Cp output, so Cp is overwritten with
					// -9999999.0 first and never keeps an earlier value on this branch.
					result = Module1.amu(P, h, T, rho, x);
				}
				else
				{
					// Reached when h lies within 2000 of either enthalpy, and then no output is
					// written. With anq(P) = 200000, h = 201000 gives 200000 − 201000 = −1000 and
					// 201000 − 200000 = 1000, neither above 2000, so false results.
					result = false;
				}
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Vapor-side lookup by P and h that also requires h ≤ 420000. It fills all four outputs
		/// from two-argument fits and returns true.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool amr(double P, double h, double* T, double* rho, double* x, double* Cp)
		{
			bool result;
			if (P >= 300000.0 && P <= 3500000.0 && h <= 420000.0)
			{
				*T = Module1.anm(P, h);
				double num = Module1.ant(P, h);
				*x = num;
				// Any fitted x below 1 is replaced by 1.1, so x is at least 1 on this path. For
				// example, 0.97 becomes 1.1, while 1.03 is kept as is.
				if (num < 1.0)
				{
					*x = 1.1;
				}
				*rho = Module1.ann(P, h);
				*Cp = Module1.ano(P, h);
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Liquid-side lookup by P and h that also requires h ≥ 180000. It mirrors amr with its own
		/// set of two-argument fits.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool ams(double P, double h, double* T, double* rho, double* x, double* Cp)
		{
			bool result;
			if (P >= 300000.0 && P <= 3500000.0 && h >= 180000.0)
			{
				*T = Module1.anl(P, h);
				double num = Module1.ank(P, h);
				*x = num;
				// Any positive fitted x is replaced by −1.0, so x is at most 0 here. For example,
				// 0.02 becomes −1.0, while −0.05 is kept.
				if (num > 0.0)
				{
					*x = -1.0;
				}
				*rho = Module1.ani(P, h);
				*Cp = Module1.anj(P, h);
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Has no range check and returns true for every input, writing ane(T, rho) to sigma.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool amt(double T, double rho, double* sigma)
		{
			*sigma = Module1.ane(T, rho);
			return true;
		}

		/// <summary>
		/// Between-enthalpies lookup that checks only P and places no bound on h. It writes three
		/// outputs and, unlike amr and ams, has no Cp output.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool amu(double P, double h, double* T, double* rho, double* x)
		{
			bool result;
			if (P >= 300000.0 && P <= 3500000.0)
			{
				*T = Module1.anh(P, h);
				*rho = Module1.anf(P, h);
				*x = Module1.ang(P, h);
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Rational fit in P with numerator degree 7 over divisor degree 8; amo stores it in kf. At
		/// P = 0 it would give about 0.1056.
		/// </summary>
		internal static double amv(double x)
		{
			return (((((((1.523091585328697E-38 - x * 8.572626517772978E-46) * x - 1.119812922167371E-31) * x + 4.059638402555868E-25) * x - 6.178698568949617E-19) * x - 1.16015493444413E-13) * x + 9.212083970373903E-07) * x + 0.1056104645582869) / ((((((((1.974766112879507E-44 - x * 1.887347198798839E-51) * x - 3.399947816893046E-39) * x - 8.90305947115421E-31) * x + 5.210965906577142E-24) * x - 1.112527386686612E-17) * x + 3.560620932842477E-12) * x + 1.137731989633533E-05) * x + 1.0);
		}

		/// <summary>
		/// Supplies Cpg for amp; the value at zero, from the numerator constant, is about 740.01.
		/// </summary>
		internal static double amw(double x)
		{
			return (((((6.23973575994611E-22 - x * 4.869310566528982E-29) * x - 2.940512677033503E-15) * x + 4.538792972139248E-09) * x + 0.0009894992693831946) * x + 740.0137883082896) / ((((((x * 1.497079633920136E-38 - 2.252715375909682E-31) * x + 1.454632531372852E-24) * x - 4.480232048926786E-18) * x + 5.003219650371798E-12) * x + 7.092340094876535E-07) * x + 1.0);
		}

		/// <summary>
		/// Supplies Cpf for amo; its numerator constant, and so its value at zero, is about
		/// 1202.79.
		/// </summary>
		internal static double amx(double x)
		{
			return (((((x * 2.405793496738487E-29 - 2.639123889832721E-22) * x + 1.125336913839872E-15) * x - 2.479808201889756E-09) * x + 0.002323914720931333) * x + 1202.79393087463) / ((((((3.616865968767642E-32 - x * 1.419442717618556E-39) * x - 2.796095707254914E-25) * x + 1.020302597744113E-18) * x - 2.00400991693198E-12) * x + 1.545435241465129E-06) * x + 1.0);
		}

		/// <summary>
		/// Supplies rhog for amp, with a constant term of about 0.3693.
		/// </summary>
		internal static double amy(double x)
		{
			return (((((9.74367688474917E-24 - x * 5.848512833614645E-31) * x - 4.711564670639738E-17) * x + 5.635258111314796E-11) * x + 5.332330052062802E-05) * x + 0.3693186737811324) / (((((x * 6.544041053864111E-34 - 2.875371068566662E-26) * x + 3.122284724521853E-19) * x - 1.220863599554204E-12) * x + 1.308297214087148E-06) * x + 1.0);
		}

		/// <summary>
		/// Supplies rhof for amo, with a constant term of about 1409.49.
		/// </summary>
		internal static double amz(double x)
		{
			return (((((1.398362386607366E-21 - x * 1.130120648977526E-28) * x - 4.980613226858162E-15) * x + 1.929764581331371E-09) * x + 0.01103575804206161) * x + 1409.491262374094) / ((((((-1.530771716639834E-32 - x * 5.205158360170374E-39) * x + 8.870564517718357E-25) * x - 4.402322462345426E-18) * x + 3.428913599202613E-12) * x + 8.899200995270392E-06) * x + 1.0);
		}

		/// <summary>
		/// Supplies mug for amp. The numerator's constant is 8.346E-06 and the divisor's constant
		/// is 1.
		/// </summary>
		internal static double ana(double x)
		{
			return (((((((((x * 3.853140607201998E-62 - 1.21319858432846E-54) * x + 1.315455128526928E-47) * x - 6.87386772674494E-41) * x + 1.927438866064832E-34) * x - 2.9909196523642E-28) * x + 2.535000750306824E-22) * x - 9.956817814370436E-17) * x + 9.105600138233558E-13) * x + 8.345999601468064E-06) / (((((((((x * 7.191080246931093E-57 - 1.652284597173379E-49) * x + 1.496798341171674E-42) * x - 6.943515139850713E-36) * x + 1.783396571448431E-29) * x - 2.563192926303017E-23) * x + 1.970317894341331E-17) * x - 6.025443433627222E-12) * x - 1.268081152040202E-06) * x + 1.0);
		}

		/// <summary>
		/// Supplies muf for amo, with a constant term of about 0.000588.
		/// </summary>
		internal static double anb(double x)
		{
			return (((((7.131807549607085E-28 - x * 5.844832332447462E-35) * x - 2.547946491740911E-21) * x + 1.246223495709826E-15) * x + 4.950344383403763E-09) * x + 0.0005876082384857503) / ((((((8.871923609897164E-31 - x * 8.379062023930551E-38) * x - 6.658833790342101E-25) * x - 1.426261749042651E-17) * x + 2.730845885358973E-11) * x + 1.9756269337182E-05) * x + 1.0);
		}

		/// <summary>
		/// Supplies kg for amp, with a constant term of about 0.00704.
		/// </summary>
		internal static double anc(double x)
		{
			return ((((((((-2.079822270076216E-46 - x * 4.681604944668371E-53) * x + 6.666361558495583E-39) * x - 3.15035763655502E-32) * x + 3.871627487371638E-26) * x + 5.060388282957723E-20) * x - 1.206674300873951E-13) * x + 5.037623377126367E-08) * x + 0.007043591970983755) / (((((((((x * 1.96790534632587E-57 - 2.618062183516181E-50) * x + 9.927328570113886E-44) * x + 1.069126692677989E-38) * x - 3.798244016098317E-31) * x - 2.09888510878476E-24) * x + 9.803311099518963E-18) * x - 1.160730111808018E-11) * x + 3.263708603900143E-06) * x + 1.0);
		}

		/// <summary>
		/// Vapor-side enthalpy fit used both as hg in amp and as the upper branch threshold in amq.
		/// Its constant term is about 314973.58.
		/// </summary>
		internal static double anp(double x)
		{
			return ((((((-5.094033381185748E-27 - x * 1.468150354631857E-33) * x + 2.868112444179692E-19) * x - 1.463010326837956E-12) * x + 1.130687521979088E-06) * x + 3.227789623465439) * x + 314973.5813784252) / ((((((-2.429043088510751E-32 - x * 2.416584323040971E-39) * x + 7.415538229075891E-25) * x - 3.555630255614995E-18) * x + 2.148921583446118E-12) * x + 9.187841957311202E-06) * x + 1.0);
		}

		/// <summary>
		/// Liquid-side enthalpy fit used both as hf in amo and as the lower branch threshold in
		/// amq. Its constant term is about 99717.59.
		/// </summary>
		internal static double anq(double x)
		{
			return ((((((5.146763559653814E-26 - x * 4.297486340270751E-33) * x - 4.258558454518127E-20) * x - 9.109538890404604E-13) * x + 1.732444854191341E-06) * x + 1.544320115378503) * x + 99717.59282629708) / ((((((6.245239661465618E-32 - x * 9.419084001827776E-39) * x + 5.719201955679445E-25) * x - 4.484244347004138E-18) * x + 4.811167912584054E-12) * x + 9.23260595938879E-06) * x + 1.0);
		}

		/// <summary>
		/// A single eighteenth-degree polynomial in P with no divisor, evaluated using Horner's
		/// rule. Because the high-order coefficients are tiny, each term matters only over the P
		/// window its callers allow.
		/// </summary>
		internal static double anr(double x)
		{
			return (((((((((((((((((2.082756975947369E-104 - x * 5.680200327740264E-112) * x - 3.545367528461796E-97) * x + 3.71993432920126E-90) * x - 2.693925657032385E-83) * x + 1.428864195444853E-76) * x - 5.748719865850603E-70) * x + 1.792867932157066E-63) * x - 4.392448610779617E-57) * x + 8.517047161244362E-51) * x - 1.310942719386755E-44) * x + 1.600432729749372E-38) * x - 1.543165232267738E-32) * x + 1.166496714266432E-26) * x - 6.843370471950985E-21) * x + 3.084249573739878E-15) * x - 1.071833227943943E-09) * x + 0.0003274158876880731) * x + 202.4157254317013;
		}

		internal static double ans(double x)
		{
			// The fit is evaluated in the square root of P rather than in P itself. For example, P
			// = 1000000 becomes x = 1000, which then feeds a fourth-over-fifth-degree ratio.
			// Negative P would produce NaN, but amo only calls this with P ≥ 300000.
			x = Math.Sqrt(x);
			return ((((x * 1.205657056435313E-10 - 4.242334770627073E-07) * x - 0.0001982279776513876) * x + 1.079391777667814) * x + 158.765244157078) / (((((2.897089469492013E-13 - x * 1.349391860415189E-17) * x - 4.234742647246902E-10) * x - 2.516680719847436E-06) * x + 0.004211641390950524) * x + 1.0);
		}

		/// <summary>
		/// Liquid-side saturation outputs for the second group's window, P in [160000, 4400000]. On
		/// success it writes all six outputs; otherwise it writes none.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool anu(double P, double* Tbubble, double* hf, double* rhof, double* Cpf, double* muf, double* kf)
		{
			bool result;
			if (P >= 160000.0 && P <= 4400000.0)
			{
				*muf = Module1.aoj(P);
				*rhof = Module1.aol(P);
				*Cpf = Module1.aod(P);
				*hf = Module1.aof(P);
				*kf = Module1.aoh(P);
				*Tbubble = Module1.aou(P);
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Vapor-side counterpart of anu with the same window. Here Tdew comes from a rational fit
		/// (aot), unlike anr in the first group.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool anv(double P, double* Tdew, double* hg, double* rhog, double* Cpg, double* mug, double* kg)
		{
			bool result;
			if (P >= 160000.0 && P <= 4400000.0)
			{
				*mug = Module1.aok(P);
				*rhog = Module1.aom(P);
				*Cpg = Module1.aoe(P);
				*hg = Module1.aog(P);
				*kg = Module1.aoi(P);
				*Tdew = Module1.aot(P);
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Temperature-only lookup that uses a 200 margin around aof(P) and aog(P) instead of amq's
		/// 2000. Each branch writes T from a different two-argument fit.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool anx(double P, double h, double* T)
		{
			bool result;
			if (P >= 160000.0 && P <= 4400000.0)
			{
				double num = Module1.aof(P);
				double num2 = Module1.aog(P);
				// Liquid side: h is more than 200 below aof(P), and h must also be at least
				// 140000.
				if (num - h > 200.0)
				{
					if (P >= 160000.0 && P <= 4400000.0 && h >= 140000.0)
					{
						*T = Module1.aop(P, h);
						result = true;
					}
					else
					{
						result = false;
					}
				}
				else if (h - num2 > 200.0)
				{
					if (P >= 160000.0 && P <= 4400000.0 && h <= 475000.0)
					{
						*T = Module1.aos(P, h);
						result = true;
					}
					else
					{
						result = false;
					}
				}
				else if (h - num > 200.0 && num2 - h > 200.0)
				{
					// The between-enthalpies fit changes at P = 1250000. That boundary value
					// itself uses apa, and any higher P uses aoz, matching the split in aoc.
					if (P <= 1250000.0)
					{
						*T = Module1.apa(P, h);
					}
					else
					{
						*T = Module1.aoz(P, h);
					}
					result = true;
				}
				else
				{
					// Reached when h lies within 200 of either enthalpy, or when those bands
					// overlap; T is not written.
					result = false;
				}
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Vapor-side lookup with h ≤ 475000. Here x is fixed at 1.1 rather than computed from a
		/// fit, as amr does.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool anz(double P, double h, double* T, double* rho, double* x, double* Cp)
		{
			bool result;
			if (P >= 160000.0 && P <= 4400000.0 && h <= 475000.0)
			{
				*T = Module1.aos(P, h);
				*x = 1.1;
				*rho = Module1.aor(P, h);
				*Cp = Module1.aoq(P, h);
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Liquid-side lookup with h ≥ 140000. Here x is fixed at −1.1, where ams instead keeps a
		/// non-positive fitted value.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool aoa(double P, double h, double* T, double* rho, double* x, double* Cp)
		{
			bool result;
			if (P >= 160000.0 && P <= 4400000.0 && h >= 140000.0)
			{
				*T = Module1.aop(P, h);
				*x = -1.1;
				*rho = Module1.aoo(P, h);
				*Cp = Module1.aon(P, h);
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}

		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool aoc(double P, double h, double* T, double* rho, double* x)
		{
			bool result;
			if (P >= 160000.0 && P <= 4400000.0)
			{
				// At or below 1250000, T, rho and x come from one set of fits, and above it from a
				// second set. The boundary is the same one anx uses, so both routines give the
				// same T for the same P and h.
				if (P <= 1250000.0)
				{
					*T = Module1.apa(P, h);
					*rho = Module1.aow(P, h);
					*x = Module1.apc(P, h);
				}
				else
				{
					*T = Module1.aoz(P, h);
					*rho = Module1.aov(P, h);
					*x = Module1.apb(P, h);
				}
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Supplies Cpf for anu. The numerator has constant term 1327.21, and the divisor's linear
		/// coefficient is negative.
		/// </summary>
		internal static double aod(double x)
		{
			return ((((((4.452138288617185E-27 - x * 1.871618292276138E-34) * x - 3.933176799477855E-20) * x + 1.487985394597702E-13) * x - 1.818769411685269E-07) * x - 0.0926952957441771) * x + 1327.208386389707) / (((((((x * 1.907383580370543E-44 - 5.05508437152683E-37) * x + 6.125242036144521E-30) * x - 3.884103517719705E-23) * x + 1.194418385103269E-16) * x - 1.212414614196866E-10) * x - 7.144348163326822E-05) * x + 1.0);
		}

		/// <summary>
		/// Supplies Cpg for anv, with a constant term of about 709.87.
		/// </summary>
		internal static double aoe(double x)
		{
			return (((((4.787458387653155E-25 - x * 2.037258905477606E-31) * x + 7.029471657317975E-17) * x - 7.856799172700333E-10) * x + 0.002534503409114485) * x + 709.8708142798312) / (((((x * 3.501657715828106E-34 - 1.484426991011534E-26) * x + 1.994172861635082E-19) * x - 1.152626273538345E-12) * x + 2.189793524201456E-06) * x + 1.0);
		}

		/// <summary>
		/// Liquid-side enthalpy fit used both as hf in anu and as anx's lower threshold. Its
		/// constant term is about 85324.49.
		/// </summary>
		internal static double aof(double x)
		{
			return (((((((4.942198252715574E-32 - x * 7.502339401748111E-39) * x + 3.752443761004207E-25) * x - 3.175872574486727E-18) * x + 2.778839656407432E-12) * x + 1.059174189230927E-05) * x + 2.926599907480871) * x + 85324.48999967804) / (((((((-8.346850413164206E-38 - x * 9.498691834311858E-45) * x + 2.404404642257152E-30) * x - 1.056398270884054E-23) * x - 1.579458451125128E-18) * x + 4.922264132802738E-11) * x + 2.05694717336042E-05) * x + 1.0);
		}

		/// <summary>
		/// Vapor-side enthalpy fit used both as hg in anv and as anx's upper threshold. Its
		/// constant term is about 374379.66.
		/// </summary>
		internal static double aog(double x)
		{
			return ((((((3.139955872997679E-25 - x * 2.060377078327871E-32) * x - 1.154953501805415E-18) * x - 1.518898086546994E-12) * x + 8.946680632827184E-06) * x + 5.545100172821348) * x + 374379.661111212) / ((((((6.371594163384693E-31 - x * 4.112473309373057E-38) * x - 2.269068617528587E-24) * x - 4.123961858240006E-18) * x + 2.05464839235479E-11) * x + 1.375613010608717E-05) * x + 1.0);
		}

		/// <summary>
		/// One long polynomial in P with no divisor that supplies kf for anu. Its constant term is
		/// about 0.1430.
		/// </summary>
		internal static double aoh(double x)
		{
			return (((((((((((((((((((x * 3.33793860898763E-127 - 1.570148918943842E-119) * x + 3.428625436875019E-112) * x - 4.614063229038112E-105) * x + 4.284594054709291E-98) * x - 2.912847735371446E-91) * x + 1.501250290882127E-84) * x - 5.993011870066154E-78) * x + 1.877432244158265E-71) * x - 4.648516219582596E-65) * x + 9.120417343015208E-59) * x - 1.416130706341896E-52) * x + 1.731680921803464E-46) * x - 1.653703086264858E-40) * x + 1.218453019048418E-34) * x - 6.816000230314918E-29) * x + 2.837181540573739E-23) * x - 8.592776237716325E-18) * x + 1.868372876121981E-12) * x - 3.187893214607563E-07) * x + 0.1430324330905909;
		}

		/// <summary>
		/// Same polynomial form as aoh and supplies kg for anv, with a constant term of about
		/// 0.00758.
		/// </summary>
		internal static double aoi(double x)
		{
			return (((((((((((((((((((x * 1.02330024930547E-128 - 4.570366969330156E-121) * x + 9.456736622524087E-114) * x - 1.202876017583139E-106) * x + 1.052399194458444E-99) * x - 6.713540562693183E-93) * x + 3.229516049815116E-86) * x - 1.194760167565979E-79) * x + 3.434476117898076E-73) * x - 7.692832987410046E-67) * x + 1.336226626588261E-60) * x - 1.773523114116502E-54) * x + 1.741140708004437E-48) * x - 1.169578279737521E-42) * x + 4.036096322528501E-37) * x + 1.121702508710065E-31) * x - 2.410496216076563E-25) * x + 1.587360636523273E-19) * x - 6.319912341002296E-14) * x + 2.077646115897107E-08) * x + 0.00758245122634674;
		}

		/// <summary>
		/// Same polynomial form and supplies muf for anu, with a constant term of about 0.000524.
		/// </summary>
		internal static double aoj(double x)
		{
			return (((((((((((((((((((x * 3.55471983601088E-130 - 1.762283873224791E-122) * x + 4.068145127677861E-115) * x - 5.807094560771584E-108) * x + 5.740974356576075E-101) * x - 4.172186809963857E-94) * x + 2.309060262318013E-87) * x - 9.948587611208036E-81) * x + 3.382884911384095E-74) * x - 9.15047434484612E-68) * x + 1.975793126240989E-61) * x - 3.404780369154629E-55) * x + 4.66594299145028E-49) * x - 5.050303329265998E-43) * x + 4.273187742995595E-37) * x - 2.786940976002609E-31) * x + 1.375638384457594E-25) * x - 5.024947476533905E-20) * x + 1.327349982602016E-14) * x - 2.557721894069726E-09) * x + 0.0005241691068476124;
		}

		/// <summary>
		/// Supplies mug for anv. The numerator has no constant term, so the formula gives 0 at P =
		/// 0.
		/// </summary>
		internal static double aok(double x)
		{
			return ((((((x * 3.544723256260911E-44 + 4.829594522231964E-37) * x - 1.124629590177007E-29) * x + 5.505890141022561E-23) * x - 8.484216077415936E-17) * x + 3.644097479799035E-11) * x + 8.742475993087926E-06) / ((((((1.252000455652824E-31 - x * 2.587380356033448E-39) * x - 1.330305966973334E-24) * x + 5.14282122281714E-18) * x - 7.05691417472469E-12) * x + 2.501712596275388E-06) * x + 1.0);
		}

		/// <summary>
		/// Supplies rhof for anu, with a constant term of about 1473.63.
		/// </summary>
		internal static double aol(double x)
		{
			return (((((9.92831722669208E-22 - x * 4.74336443132178E-29) * x - 5.888476569281296E-15) * x + 7.488709668531967E-09) * x + 0.01483894082210032) * x + 1473.630212442077) / ((((((1.087311136247795E-32 - x * 1.875537285919081E-39) * x + 4.840141943707413E-25) * x - 4.533311929334745E-18) * x + 8.027587585912297E-12) * x + 1.128713614107465E-05) * x + 1.0);
		}

		/// <summary>
		/// Supplies rhog for anv, with a constant term of about 0.2392.
		/// </summary>
		internal static double aom(double x)
		{
			return (((((3.018589914026609E-24 - x * 1.665577472708214E-32) * x - 2.983758851176713E-17) * x + 6.678517185982804E-11) * x + 4.327854009079209E-05) * x + 0.2392039171095086) / (((((-1.829160770278623E-27 - x * 2.859300059334366E-34) * x + 1.249272112447776E-19) * x - 9.547531030114125E-13) * x + 1.852876949814078E-06) * x + 1.0);
		}

		/// <summary>
		/// Supplies Tdew for anv. It has the same form as aou, with a constant term of about
		/// 194.09.
		/// </summary>
		internal static double aot(double x)
		{
			return ((((((x * 4.887540700687173E-35 - 1.044600206660887E-28) * x - 2.864567856473178E-21) * x + 7.049953296665955E-15) * x + 1.72471765931071E-08) * x + 0.005118150323778868) * x + 194.0889425161539) / ((((((x * 9.854299440622483E-38 + 1.980172725930157E-31) * x - 9.406696179233928E-24) * x + 1.636198974870243E-17) * x + 6.097710182157248E-11) * x + 2.169629732821745E-05) * x + 1.0);
		}

		/// <summary>
		/// Supplies Tbubble for anu, with a constant term of about 185.73, somewhat below aot's at
		/// P = 0.
		/// </summary>
		internal static double aou(double x)
		{
			return ((((((x * 6.233440521152346E-35 - 5.43529939148367E-30) * x - 3.620698114724809E-21) * x + 6.52750629821817E-15) * x + 1.840026281684483E-08) * x + 0.005332340821375162) * x + 185.7284666259868) / ((((((x * 1.213730499872962E-37 + 6.049973148799199E-31) * x - 1.162666878897916E-23) * x + 1.358616909468117E-17) * x + 6.61943652773779E-11) * x + 2.333561336095064E-05) * x + 1.0);
		}

		/// <summary>
		/// Liquid-side saturation outputs for the third group's window, P in [170000, 4200000]. All
		/// six outputs are written only when P is in range.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool apd(double P, double* Tbubble, double* hf, double* rhof, double* Cpf, double* muf, double* kf)
		{
			bool result;
			if (P >= 170000.0 && P <= 4200000.0)
			{
				*muf = Module1.apr(P);
				*rhof = Module1.apt(P);
				*Cpf = Module1.apl(P);
				*hf = Module1.apn(P);
				*kf = Module1.app(P);
				*Tbubble = Module1.aqb(P);
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Vapor-side counterpart of apd. Cpg comes from apm, a plain polynomial.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool ape(double P, double* Tdew, double* hg, double* rhog, double* Cpg, double* mug, double* kg)
		{
			bool result;
			if (P >= 170000.0 && P <= 4200000.0)
			{
				*mug = Module1.aps(P);
				*rhog = Module1.apu(P);
				*Cpg = Module1.apm(P);
				*hg = Module1.apo(P);
				*kg = Module1.apq(P);
				*Tdew = Module1.aqc(P);
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Temperature-only lookup for the third group with a 250 margin around apn(P) and apo(P).
		/// The liquid side also needs h ≥ 150000 and the vapor side h ≤ 445000.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool apf(double P, double h, double* T)
		{
			bool result;
			if (P >= 170000.0 && P <= 4200000.0)
			{
				double num = Module1.apn(P);
				double num2 = Module1.apo(P);
				if (num - h > 250.0)
				{
					if (P >= 170000.0 && P <= 4200000.0 && h >= 150000.0)
					{
						*T = Module1.apx(P, h);
						result = true;
					}
					else
					{
						result = false;
					}
				}
				else if (h - num2 > 250.0)
				{
					if (P >= 170000.0 && P <= 4200000.0 && h <= 445000.0)
					{
						*T = Module1.aqa(P, h);
						result = true;
					}
					else
					{
						result = false;
					}
				}
				else if (h - num > 250.0 && num2 - h > 250.0)
				{
					// The between-enthalpies fit changes at P = 1000000, the same boundary apk
					// uses, so the two routines agree on T.
					if (P <= 1000000.0)
					{
						*T = Module1.aqf(P, h);
					}
					else
					{
						*T = Module1.aqj(P, h);
					}
					result = true;
				}
				else
				{
					// Reached when h lies within 250 of either enthalpy; T is not written.
					result = false;
				}
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Full lookup with a wider margin of 500, compared with apf's 250. If apn(P) were 200000,
		/// h = 200300 would let apf take its between-enthalpies branch, while apg returns false.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool apg(double P, double h, double* T, double* rho, double* x, double* Cp)
		{
			bool result;
			if (P >= 170000.0 && P <= 4200000.0)
			{
				double num = Module1.apn(P);
				double num2 = Module1.apo(P);
				if (num - h > 500.0)
				{
					result = Module1.api(P, h, T, rho, x, Cp);
				}
				else if (h - num2 > 500.0)
				{
					result = Module1.aph(P, h, T, rho, x, Cp);
				}
				else if (h - num > 500.0 && num2 - h > 500.0)
				{
					*Cp = -9999999.0;
					// Cp is set to -9999999.0 before the call because apk has no Cp output.
					result = Module1.apk(P, h, T, rho, x);
				}
				else
				{
					result = false;
				}
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Vapor-side lookup with h ≤ 445000 and x fixed at 1.1.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool aph(double P, double h, double* T, double* rho, double* x, double* Cp)
		{
			bool result;
			if (P >= 170000.0 && P <= 4200000.0 && h <= 445000.0)
			{
				*T = Module1.aqa(P, h);
				*x = 1.1;
				*rho = Module1.apz(P, h);
				*Cp = Module1.apy(P, h);
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Liquid-side lookup with h ≥ 150000 and x fixed at −1.1.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool api(double P, double h, double* T, double* rho, double* x, double* Cp)
		{
			bool result;
			if (P >= 170000.0 && P <= 4200000.0 && h >= 150000.0)
			{
				*T = Module1.apx(P, h);
				*x = -1.1;
				*rho = Module1.apw(P, h);
				*Cp = Module1.apv(P, h);
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Between-enthalpies lookup that checks only P. At or below 1000000 it uses one set of
		/// fits and above that a second set.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		internal static unsafe bool apk(double P, double h, double* T, double* rho, double* x)
		{
			bool result;
			if (P >= 170000.0 && P <= 4200000.0)
			{
				if (P <= 1000000.0)
				{
					*T = Module1.aqf(P, h);
					*rho = Module1.aqd(P, h);
					*x = Module1.aqg(P, h);
				}
				else
				{
					*T = Module1.aqj(P, h);
					*rho = Module1.aqh(P, h);
					*x = Module1.aqk(P, h);
				}
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}

		/// <summary>
		/// Supplies Cpf for apd, with a constant term of about 1251.29.
		/// </summary>
		internal static double apl(double x)
		{
			return ((((2.611055779402264E-16 - x * 1.111735648463698E-23) * x - 1.805593439339851E-09) * x + 0.003568809383412955) * x + 1251.290308085742) / (((((x * 1.88752079097938E-33 - 3.432566766560619E-26) * x + 3.415475531910878E-19) * x - 1.62763833859617E-12) * x + 2.539791393265984E-06) * x + 1.0);
		}

		/// <summary>
		/// A polynomial in P with no divisor that supplies Cpg for ape. Its constant term is about
		/// 718.61.
		/// </summary>
		internal static double apm(double x)
		{
			return (((((((((((((((((((x * 1.659806664058638E-122 - 7.014337967395514E-115) * x + 1.376579507847508E-107) * x - 1.66544819807231E-100) * x + 1.390625202674716E-93) * x - 8.50163664977488E-87) * x + 3.939874595960779E-80) * x - 1.413783034293116E-73) * x + 3.978678434699565E-67) * x - 8.840123295020674E-61) * x + 1.553697415734133E-54) * x - 2.154988632825099E-48) * x + 2.343405121125574E-42) * x - 1.975559335056371E-36) * x + 1.269199461798269E-30) * x - 6.056850413898809E-25) * x + 2.062741601443935E-19) * x - 4.66056379918209E-14) * x + 5.735668999632883E-09) * x + 0.0003009362194544448) * x + 718.613127016967;
		}

		/// <summary>
		/// Liquid-side enthalpy fit used both as hf in apd and as the lower threshold in apf and
		/// apg. Its constant term is about 94980.53.
		/// </summary>
		internal static double apn(double x)
		{
			return ((((((x * 7.482372686963796E-33 + 3.125925774558801E-26) * x - 6.925116759610727E-19) * x + 5.662661815005713E-13) * x + 5.192141286294905E-06) * x + 2.244988390532187) * x + 94980.52863533593) / ((((((x * 7.055050972127516E-39 + 2.460821476744256E-31) * x - 2.032884501509158E-24) * x - 1.870967574682505E-18) * x + 2.140934543097621E-11) * x + 1.43716119622738E-05) * x + 1.0);
		}
	}
