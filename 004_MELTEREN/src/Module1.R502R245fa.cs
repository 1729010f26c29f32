/*
 * Evaluates fitted property curves for three separate pressure ranges, each with its own set of
 * functions: saturation lookups on P alone, single-phase routines on P and h, and two-phase
 * routines that switch fits at a pressure threshold. Each bool routine checks P, and for one-sided
 * routines also h, against fixed limits, writes results through pointers and returns true. Every
 * bool routine except avj returns false before writing anything. Dispatchers (asu, asv, avh)
 * compare h with the saturation values from their own group (atc/atd or avr/avs) to pick the
 * region function. The fits are rational functions or polynomials in P, or in its square root,
 * evaluated in nested Horner form.
 */
using System;
using System.Runtime.InteropServices;

internal partial class Module1
{
	/// <summary>
	/// Returns only T, choosing a fit by where h lies relative to hf = atc(P) and hg = atd(P). The
	/// two one-sided branches add their own limits: h &gt;= 140000 below hf and h &lt;= 400000
	/// above hg. The U1 marshalling makes the bool a one-byte value at the native boundary.
	/// </summary>
	[return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool asu(double P, double h, double* T)
	{
		// Written as two negated comparisons, so P passes only when it lies within 100000..3.7E+06
		// inclusive.
		if (!(P < 100000d) && !(P > 3.7E+06))
		{
			double hg;
            double hf = atc(P);
            hg = atd(P);
			// There is a 250 margin on each side of the saturation values, and h inside that band
			// matches no branch. For example, with hf = 200000 and h = 199600 the gap is 400 and
			// atm runs. With h = 199900 the gap is 100, every test fails and the method returns
			// false.
			if (hf - h > 250d)
			{
				if (!(P < 100000d) && !(P > 3.7E+06) && !(h < 140000d))
				{
					*T = atm(P, h);
					return true;
				}
				return false;
			}
            if (h - hg > 250d)
			{
				if (!(P < 100000d) && !(P > 3.7E+06) && !(h > 400000d))
				{
					*T = atp(P, h);
					return true;
				}
				return false;
			}
			// Both margins must exceed 250, so a narrow two-phase span (hg - hf <= 500) can never
			// reach this branch.
			if (h - hf > 250d && hg - h > 250d)
			{
				// Uses the same 750000 switch between atw and atx as asz, so T from here matches T
				// from asz for the same input.
				if (P <= 750000d)
				{
					*T = atw(P, h);
				}
				else
				{
					*T = atx(P, h);
				}
				return true;
			}
			// This is also where h lands when it equals hf or hg exactly, or when it sits within
			// 250 of either.
			return false;
		}
		return false;
	}

    /// <summary>
    /// Same three-way dispatch as asu but with a 1000 margin, and it fills T, rho, x and Cp. The
    /// liquid side is delegated to asx, the vapor side to asw and the middle band to asz. Those
    /// callees repeat the P check and apply their own h limits, so their false result passes
    /// straight through.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool asv(double P, double h, double* T, double* rho, double* x, double* Cp)
	{
		if (!(P < 100000d) && !(P > 3.7E+06))
		{
			double hg;
            double hf = atc(P);
            hg = atd(P);
			if (hf - h > 1000d)
			{
                return asx(P, h, T, rho, x, Cp);
			}
            if (h - hg > 1000d)
			{
                return asw(P, h, T, rho, x, Cp);
			}
			if (h - hf > 1000d && hg - h > 1000d)
			{
				*Cp = -9999999d;
                return asz(P, h, T, rho, x);
			}
            return false;
        }
        return false;
	}

    /// <summary>
    /// Vapor-side bundle: h must not exceed 400000, and x is fixed at 1.1 so callers can tell this
    /// side from the -1.1 set by asx.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool asw(double P, double h, double* T, double* rho, double* x, double* Cp)
	{
        if (!(P < 100000d) && !(P > 3.7E+06) && !(h > 400000d))
		{
			*T = atp(P, h);
			*x = 1.1d;
            *rho = ato(P, h);
            *Cp = atn(P, h);
            return true;
        }
        return false;
	}

    /// <summary>
    /// Liquid-side bundle: h must be at least 140000, and x is set to -1.1 rather than computed.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool asx(double P, double h, double* T, double* rho, double* x, double* Cp)
	{
        if (!(P < 100000d) && !(P > 3.7E+06) && !(h < 140000d))
		{
			*T = atm(P, h);
			*x = -1.1d;
            *rho = atl(P, h);
            *Cp = atk(P, h);
            return true;
        }
        return false;
	}

    /// <summary>
    /// Two-phase bundle that does not check h against the saturation values. It relies on the
    /// caller (asv) to send only h between hf and hg. Pressures up to 750000 use atw/ats/aty;
    /// higher pressures use atx/att/atz.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool asz(double P, double h, double* T, double* rho, double* x)
	{
		if (!(P < 100000d) && !(P > 3.7E+06))
		{
			if (P <= 750000d)
			{
				*T = atw(P, h);
                *rho = ats(P, h);
                *x = aty(P, h);
			}
			else
			{
				*T = atx(P, h);
                *rho = att(P, h);
                *x = atz(P, h);
			}
			return true;
		}
		return false;
	}

    /// <summary>
    /// Rational function: the numerator and denominator polynomials are each evaluated by Horner
    /// nesting, which avoids explicit powers. The denominator's constant term is 1, so ata(0)
    /// returns the numerator constant 928.1799288496821.
    /// </summary>
    internal static double ata(double x)
	{
		return (((((4.31237951083213E-21d - x * 4.055767797543842E-28d) * x - 1.381066693808187E-14d) * x + 8.98507152285174E-09d) * x + 0.01406166678295452d) * x + 928.1799288496821d) / ((((((x * 1.561255773538876E-38d - 5.933547391355683E-31d) * x + 4.695409875753556E-24d) * x - 1.253263107471116E-17d) * x + 5.416146933563538E-12d) * x + 1.40245290968621E-05d) * x + 1d);
	}

	/// <summary>
	/// Fits in the square root of the input. A negative x gives NaN from Math.Sqrt, and x = 0
	/// returns 504.3801027912171.
	/// </summary>
	internal static double atb(double x)
	{
		x = Math.Sqrt(x);
		return ((((x * 1.040949953602093E-10d - 1.509699010083495E-07d) * x - 0.0009304823528257787d) * x + 1.414610933432053d) * x + 504.3801027912171d) / (((((x * 2.93364391671748E-17d - 8.801214365913337E-14d) * x + 6.877999186836503E-10d) * x - 2.477814397136903E-06d) * x + 0.001939430489169839d) * x + 1d);
	}

	/// <summary>
	/// Rational fit used by asu and asv as hf, the liquid-side boundary. atc(0) evaluates to
	/// 117317.6868147399.
	/// </summary>
	internal static double atc(double x)
	{
		return ((((((((x * 3.946723428827659E-45d - 3.434026765980514E-38d) * x - 1.548623020762897E-31d) * x + 2.330115738360845E-24d) * x - 6.418852458040045E-18d) * x - 9.42996450643446E-13d) * x + 1.498012780821814E-05d) * x + 4.121943274537803d) * x + 117317.6868147399d) / ((((((((x * 6.050079643919343E-51d + 2.351710527333019E-44d) * x - 1.438702072146499E-36d) * x + 9.724609139288784E-30d) * x - 1.753221110088419E-23d) * x - 2.405240178282081E-17d) * x + 6.737037505840801E-11d) * x + 2.579482779605268E-05d) * x + 1d);
	}

	/// <summary>
	/// Rational fit used by asu and asv as hg, the vapor-side boundary. atd(0) evaluates to
	/// 311527.118538371.
	/// </summary>
	internal static double atd(double x)
	{
		return (((((((x * 8.494812097848368E-39d - 1.463781402088434E-31d) * x + 8.745120141389275E-25d) * x - 1.244823166778334E-18d) * x - 5.630998792592832E-12d) * x + 1.359436909712804E-05d) * x + 6.801456228552967d) * x + 311527.118538371d) / (((((((x * 2.033666692778978E-44d - 3.437303392891318E-37d) * x + 1.967760800854403E-30d) * x - 1.992783530379564E-24d) * x - 1.705436933732048E-17d) * x + 3.641651851373409E-11d) * x + 2.02063294419854E-05d) * x + 1d);
	}

	/// <summary>
	/// Rational fit with denominator constant 1, so ate(0) equals the numerator constant
	/// 0.1114483856883322.
	/// </summary>
	internal static double ate(double x)
	{
		return (((((((((x * 6.347310193162281E-58d - 1.651229311242121E-50d) * x + 1.415385572663087E-43d) * x - 4.636553356637337E-37d) * x + 3.502305842642579E-32d) * x + 3.179262555521901E-24d) * x - 6.253392243204681E-18d) * x + 2.326114246037636E-12d) * x + 2.273220807240687E-06d) * x + 0.1114483856883322d) / (((((((((-1.242872437900222E-49d - x * 1.899953630397322E-57d) * x + 1.954875712611792E-42d) * x - 9.816276361854055E-36d) * x + 1.578826628867744E-29d) * x + 1.832621964423269E-23d) * x - 7.550725068887679E-17d) * x + 4.346405452887174E-11d) * x + 2.498616884411838E-05d) * x + 1d);
	}

	/// <summary>
	/// Same rational form as ate. atf(0) returns 0.005499445045163963.
	/// </summary>
	internal static double atf(double x)
	{
		return ((((((((x * 3.166676125829594E-52d - 6.503045479546894E-45d) * x + 5.210733938240303E-38d) * x - 1.996870681084143E-31d) * x + 3.472835276313842E-25d) * x - 1.647972806313216E-19d) * x - 1.15954184420926E-13d) * x + 8.99012451234215E-08d) * x + 0.005499445045163963d) / (((((((((1.054823753288423E-49d - x * 3.832030721752064E-57d) * x - 1.157162497749982E-42d) * x + 6.427499674999027E-36d) * x - 1.843708296552528E-29d) * x + 2.256800143738932E-23d) * x + 2.151166466007618E-18d) * x - 2.205639678167942E-11d) * x + 1.008675625659976E-05d) * x + 1d);
	}

	/// <summary>
	/// Same rational form. atg(0) returns 0.0008402770611994095.
	/// </summary>
	internal static double atg(double x)
	{
		return ((((((((4.39565719548136E-45d - x * 2.523166021733636E-52d) * x - 2.819017767658568E-38d) * x + 7.755596453222836E-32d) * x - 6.231805876770817E-26d) * x - 8.540101935468138E-20d) * x + 1.165174924197994E-13d) * x + 3.071029035695955E-08d) * x + 0.0008402770611994095d) / (((((((((5.099380280563381E-48d - x * 3.241800991192048E-55d) * x - 2.157280096431841E-41d) * x - 2.493989748962103E-35d) * x + 3.645962039303316E-28d) * x - 7.159747439772913E-22d) * x + 1.188050605720284E-16d) * x + 5.300404652779168E-10d) * x + 7.352205767487404E-05d) * x + 1d);
	}

	/// <summary>
	/// Plain polynomial with no denominator, so it has no pole. Because of the very high degree,
	/// the value is only meaningful over the fitted input range. ath(0) returns the trailing
	/// constant 9.149756721226476E-06.
	/// </summary>
	internal static double ath(double x)
	{
		return (((((((((((((((((((x * 4.91267754544647E-129d - 1.938530972819202E-121d) * x + 3.547862343383281E-114d) * x - 3.996622516164701E-107d) * x + 3.101062144013769E-100d) * x - 1.757361424639094E-93d) * x + 7.525579920097858E-87d) * x - 2.485606109176128E-80d) * x + 6.40682707310595E-74d) * x - 1.29584594551584E-67d) * x + 2.057570938533229E-61d) * x - 2.554370237717326E-55d) * x + 2.45838227290873E-49d) * x - 1.809949437048194E-43d) * x + 1.000057342037133E-37d) * x - 4.036011688896091E-32d) * x + 1.142983814409995E-26d) * x - 2.123594089928884E-21d) * x + 2.211790634880762E-16d) * x - 2.241821850573997E-12d) * x + 9.149756721226476E-06d;
	}

	/// <summary>
	/// Rational fit with denominator constant 1. ati(0) returns 1615.515172139026.
	/// </summary>
	internal static double ati(double x)
	{
		return ((((((((8.97103566608233E-40d - x * 4.70330585059599E-47d) * x - 5.981023458643366E-33d) * x + 1.444161167663759E-26d) * x + 7.162062304319516E-21d) * x - 7.712291779195142E-14d) * x + 6.564172587592389E-08d) * x + 0.0363783188702835d) * x + 1615.515172139026d) / (((((((((-5.697270164587719E-51d - x * 1.227812311151196E-57d) * x + 4.799129904759722E-43d) * x - 4.394344532503186E-36d) * x + 1.396831864195993E-29d) * x - 4.994664144137211E-24d) * x - 4.910340633763575E-17d) * x + 5.319453472898283E-11d) * x + 2.457419121114762E-05d) * x + 1d);
	}

	/// <summary>
	/// High-degree plain polynomial like ath. atj(0) returns 0.2212690888178661.
	/// </summary>
	internal static double atj(double x)
	{
		return (((((((((((((((((((x * 5.028468563478004E-124d - 1.87519985176409E-116d) * x + 3.24169937423435E-109d) * x - 3.447489741572104E-102d) * x + 2.524062335325094E-95d) * x - 1.348995187293411E-88d) * x + 5.445364805434747E-82d) * x - 1.694389077732574E-75d) * x + 4.111542121230876E-69d) * x - 7.820117975256296E-63d) * x + 1.165341222514776E-56d) * x - 1.352561959546305E-50d) * x + 1.207612559151365E-44d) * x - 8.113841450771686E-39d) * x + 3.942171795987019E-33d) * x - 1.269204653298973E-27d) * x + 1.964588538062725E-22d) * x + 3.453682045474263E-17d) * x - 2.76936425213038E-11d) * x + 6.138817339722304E-05d) * x + 0.2212690888178661d;
	}

	/// <summary>
	/// Square-root rational fit of the same shape as atb. Negative input yields NaN.
	/// </summary>
	internal static double atq(double x)
	{
		x = Math.Sqrt(x);
		return (((((x * 1.992844772783299E-13d - 1.726887826100628E-10d) * x - 2.345255636439271E-06d) * x + 0.002699769489020386d) * x + 2.298482729789814d) * x + 146.3971628991027d) / (((((x * 1.772342238280072E-16d + 1.68675012154361E-12d) * x - 9.489694395731915E-09d) * x + 5.411011873209321E-06d) * x + 0.01086346369899644d) * x + 1d);
	}

	/// <summary>
	/// Same structure as atq with slightly different coefficients, so the two return close but
	/// distinct values for the same input.
	/// </summary>
	internal static double atr(double x)
	{
		x = Math.Sqrt(x);
		return (((((x * 2.080496683456884E-13d - 2.05861199323214E-10d) * x - 2.390865883532805E-06d) * x + 0.002840835906596913d) * x + 2.333936258090665d) * x + 147.701280778068d) / (((((x * 1.860766270897102E-16d + 1.710369044371979E-12d) * x - 9.874032886846935E-09d) * x + 5.928418472351376E-06d) * x + 0.01106565251428066d) * x + 1d);
	}

    /// <summary>
    /// Second group, valid for P in 350000..4.5E+06 inclusive. Fills the liquid-side saturation
    /// bundle from single-argument fits in P: muf from auo, rhof from auq, Cpf from aui, hf from
    /// auk, kf from aum and Tbubble from auy.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool aua(double P, double* Tbubble, double* hf, double* rhof, double* Cpf, double* muf, double* kf)
    {
        if (!(P < 350000d) && !(P > 4.5E+06))
        {
            *muf = auo(P);
            *rhof = auq(P);
            *Cpf = aui(P);
            *hf = auk(P);
            *kf = aum(P);
            *Tbubble = auy(P);
            return true;
        }
        return false;
    }
    /// <summary>
    /// Vapor-side counterpart of aua with the same P limits. Tdew comes from auz, a separate fit
    /// from the auy used for Tbubble.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool aud(double P, double* Tdew, double* hg, double* rhog, double* Cpg, double* mug, double* kg)
    {
        if (!(P < 350000d) && !(P > 4.5E+06))
        {
            *mug = aup(P);
            *rhog = aur(P);
            *Cpg = auj(P);
            *hg = aul(P);
            *kg = aun(P);
            *Tdew = auz(P);
            return true;
        }
        return false;
    }
    /// <summary>
    /// Two-phase bundle for the second group, with no check of h against saturation. Up to 1.1E+06
    /// it uses avb/ava/avc; higher pressures use ave/avd/avf.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool auf(double P, double h, double* T, double* rho, double* x)
    {
        if (!(P < 350000d) && !(P > 4.5E+06))
        {
            if (P <= 1.1E+06)
            {
                *T = avb(P, h);
                *rho = ava(P, h);
                *x = avc(P, h);
            }
            else
            {
                *T = ave(P, h);
                *rho = avd(P, h);
                *x = avf(P, h);
            }
            return true;
        }
        return false;
    }
    /// <summary>
    /// Vapor-side single-phase bundle with an upper limit of h &lt;= 495000. x is fixed at 1.1.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool aug(double P, double h, double* T, double* rho, double* x, double* Cp)
    {
        if (!(P < 350000d) && !(P > 4.5E+06) && !(h > 495000d))
        {
            *T = aux(P, h);
            *x = 1.1d;
            *rho = auw(P, h);
            *Cp = auv(P, h);
            if (*x < 1d)
            {
                *x = 1.1d;
            }
            return true;
        }
        return false;
    }
    /// <summary>
    /// Liquid-side single-phase bundle with a lower limit of h &gt;= 150000. x is fixed at -1.1.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool auh(double P, double h, double* T, double* rho, double* x, double* Cp)
    {
        if (!(P < 350000d) && !(P > 4.5E+06) && !(h < 150000d))
        {
            *T = auu(P, h);
            *x = -1.1d;
            *rho = aut(P, h);
            *Cp = aus(P, h);
            if (*x > 0d)
            {
                *x = -1.1d;
            }
            return true;
        }
        return false;
    }
    /// <summary>
    /// Fit used by aua for Cpf. aui(0) returns 1303.303214981051.
    /// </summary>
    internal static double aui(double x)
    {
        return ((((((((x * 3.024424820374952E-49d - 4.837129036488047E-42d) * x + 1.842465153366127E-35d) * x + 9.204381576467877E-29d) * x - 9.93721314373958E-22d) * x + 3.328009078656842E-15d) * x - 5.233708128453642E-09d) * x + 0.003871732177836268d) * x + 1303.303214981051d) / ((((((((x * 1.81082782433112E-52d - 1.884287403048678E-45d) * x - 5.754631753552988E-39d) * x + 1.687476111211574E-31d) * x - 9.93917272433733E-25d) * x + 2.757480684071201E-18d) * x - 3.92175381467598E-12d) * x + 2.528483423615652E-06d) * x + 1d);
    }
    /// <summary>
    /// Fit used by aud for Cpg.
    /// </summary>
    internal static double auj(double x)
    {
        return (((((((3.07291699771622E-34d - x * 1.322331417925274E-41d) * x - 2.079207165509022E-27d) * x + 3.900265693428357E-21d) * x + 1.774640858145079E-15d) * x + 2.090801022583204E-09d) * x + 0.006272151841114802d) * x + 711.6172090113355d) / (((((((3.929616528865329E-37d - x * 2.620492053599139E-44d) * x - 1.813683710128746E-30d) * x + 1.804971614698098E-24d) * x + 3.345806590530381E-18d) * x - 1.899144527488624E-13d) * x + 6.64540920487027E-06d) * x + 1d);
    }
    /// <summary>
    /// Fit used by aua for hf. auk(0) returns 91475.06218926037.
    /// </summary>
    internal static double auk(double x)
    {
        return (((((((((x * 8.906393881764412E-52d - 1.88690763129831E-44d) * x + 1.617085235378144E-37d) * x - 6.525669317429225E-31d) * x + 9.48693677960799E-25d) * x + 8.04300884044803E-19d) * x - 3.303719895796579E-12d) * x + 5.370883106355192E-06d) * x + 2.447350365462549d) * x + 91475.06218926037d) / ((((((((((5.13723920815202E-57d - x * 1.2419644466915E-64d) * x - 7.231543867552866E-50d) * x + 4.732432438769762E-43d) * x - 1.294186983268077E-36d) * x - 6.883879051549963E-31d) * x + 1.070645195801134E-23d) * x - 1.91320713654928E-17d) * x + 1.864001186314911E-11d) * x + 1.588541883539146E-05d) * x + 1d);
    }
    /// <summary>
    /// Fit used by aud for hg. The same shape as auk but with a larger constant, 380264.0620832693.
    /// </summary>
    internal static double aul(double x)
    {
        return ((((((((4.097275727875192E-38d - x * 2.395114552687616E-45d) * x - 1.657247119955183E-31d) * x - 4.870011263119253E-25d) * x + 4.16984337741944E-18d) * x - 6.334651993549477E-12d) * x + 4.90768060550508E-07d) * x + 4.716342137090221d) * x + 380264.0620832693d) / (((((((((-3.696181902928334E-51d - x * 3.439406069105289E-59d) * x + 6.975909255443073E-44d) * x - 2.467545871381646E-37d) * x - 1.41367034655602E-30d) * x + 9.59240044791607E-24d) * x - 1.360502679541375E-17d) * x - 2.624948919702214E-13d) * x + 1.135544601341298E-05d) * x + 1d);
    }
    /// <summary>
    /// Fit used by aua for kf.
    /// </summary>
    internal static double aum(double x)
    {
        return (((((((1.131554482639286E-38d - x * 8.057935426748038E-46d) * x - 3.668480742849106E-32d) * x - 1.705774668001204E-25d) * x + 1.361372820241331E-18d) * x - 2.482694878989738E-12d) * x - 4.304186903116606E-07d) * x + 0.1382025059112509d) / (((((((2.545753805783011E-37d - x * 1.493294184360405E-44d) * x - 1.481814004831321E-30d) * x + 2.410735933408981E-24d) * x + 7.433847756610898E-18d) * x - 2.507862545475026E-11d) * x - 1.844711662621025E-06d) * x + 1d);
    }
    /// <summary>
    /// Fit used by aud for kg.
    /// </summary>
    internal static double aun(double x)
    {
        return ((((((1.671464542599751E-34d - x * 2.110868171338794E-41d) * x - 3.001133709359275E-27d) * x + 2.200190102956905E-20d) * x - 4.231791311448736E-14d) * x + 1.953133730306481E-08d) * x + 0.007760464661322603d) / ((((((4.26975536895955E-32d - x * 1.036190712831574E-39d) * x - 4.993991468358234E-25d) * x + 2.164538083063932E-18d) * x - 3.142372060486971E-12d) * x + 7.356361270587252E-07d) * x + 1d);
    }
    /// <summary>
    /// Fit used by aua for muf.
    /// </summary>
    internal static double auo(double x)
    {
        return ((((((((2.763636518254064E-46d - x * 1.223197366453643E-53d) * x - 2.467131859489568E-39d) * x + 1.083499162790963E-32d) * x - 2.195912890069985E-26d) * x + 6.62914875912424E-22d) * x + 5.925437171599092E-14d) * x + 1.663874542648869E-08d) * x + 0.0006296093620600926d) / (((((((((4.11608760262739E-49d - x * 2.161339302315948E-56d) * x - 2.575982425482153E-42d) * x + 2.274745501804819E-36d) * x + 4.157296542960948E-29d) * x - 1.903892804055319E-22d) * x + 2.328462051103982E-16d) * x + 3.196235616388093E-10d) * x + 5.101418008013876E-05d) * x + 1d);
    }
    /// <summary>
    /// Fit used by aud for mug.
    /// </summary>
    internal static double aup(double x)
    {
        return (((((((x * 4.059869792842957E-49d - 7.10613076108387E-42d) * x + 4.298798783393266E-35d) * x - 1.132239999248159E-28d) * x + 1.477500685483739E-22d) * x - 8.948950568816323E-17d) * x + 1.062289688999151E-11d) * x + 8.554656359266434E-06d) / ((((((((7.520502540136117E-44d - x * 2.127540977130355E-51d) * x - 8.551629933430501E-37d) * x + 4.25083792774107E-30d) * x - 1.006449796643835E-23d) * x + 1.199530137482996E-17d) * x - 6.246668229308441E-12d) * x - 1.109901332567368E-07d) * x + 1d);
    }
    /// <summary>
    /// Fit used by aua for rhof.
    /// </summary>
    internal static double auq(double x)
    {
        return ((((((x * 7.539337901896532E-35d - 1.110943361431749E-27d) * x + 6.04097341936751E-21d) * x - 1.644970984975969E-14d) * x + 1.912828263851894E-08d) * x + 0.02192892234925565d) * x + 1373.939244988955d) / (((((((x * 5.236804781296828E-45d - 2.001478981785522E-38d) * x - 4.899606124950681E-31d) * x + 4.064192519200465E-24d) * x - 1.339346840857375E-17d) * x + 2.025527868501893E-11d) * x + 1.770002709510915E-05d) * x + 1d);
    }
    /// <summary>
    /// Fit used by aud for rhog.
    /// </summary>
    internal static double aur(double x)
    {
        return (((((((x * 1.14593651058822E-42d - 1.594434518294301E-35d) * x - 1.112839822153508E-29d) * x + 7.692681529165479E-22d) * x - 2.055918066438591E-15d) * x - 1.253549352411952E-09d) * x + 2.883898356663751E-05d) * x + 0.6601663859866324d) / ((((((((x * 1.515504724122951E-52d - 5.575776724232304E-45d) * x + 1.085211064426634E-37d) * x - 7.558199826463812E-31d) * x - 8.781199530841735E-25d) * x + 2.580360282411764E-17d) * x - 5.947323907740417E-11d) * x - 3.050094980702869E-05d) * x + 1d);
    }
    /// <summary>
    /// Fit used by aua for Tbubble.
    /// </summary>
    internal static double auy(double x)
    {
        return ((((((((x * 2.023171171512279E-48d - 1.270376945230363E-41d) * x - 4.416427452174846E-35d) * x + 4.130502910008122E-28d) * x - 2.438385418574298E-21d) * x + 6.357846107698576E-15d) * x + 1.519322385211836E-08d) * x + 0.004584944463235467d) * x + 185.5466161773078d) / ((((((((x * 4.00331657845607E-51d - 7.423398932765847E-45d) * x - 3.046326645197365E-37d) * x + 1.794611642569407E-30d) * x - 7.94220171470816E-24d) * x + 1.479505527042401E-17d) * x + 5.531688690730207E-11d) * x + 2.013826490599352E-05d) * x + 1d);
    }
    /// <summary>
    /// Fit used by aud for Tdew.
    /// </summary>
    internal static double auz(double x)
    {
        return ((((((1.096782862213863E-28d - x * 6.43765861124774E-37d) * x - 8.53418978452128E-22d) * x + 7.479143739051015E-17d) * x + 7.010265809878062E-09d) * x + 0.003496690882110228d) * x + 194.6930474379086d) / (((((((x * 3.007761006506715E-46d - 9.931992844339667E-39d) * x + 3.418272219265658E-31d) * x - 2.066107159479827E-24d) * x - 2.310641277549859E-18d) * x + 2.299192390338279E-11d) * x + 1.445009550397861E-05d) * x + 1d);
    }

    /// <summary>
    /// Third group, valid for P in 70000..2.4E+06 inclusive. Fills the liquid-side saturation
    /// bundle; Tbubble comes from awf, the same function avi uses for Tdew.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool avg(double P, double* Tbubble, double* hf, double* rhof, double* Cpf, double* muf, double* kf)
    {
        if (!(P < 70000d) && !(P > 2.4E+06))
        {
            *muf = avv(P);
            *rhof = avx(P);
            *Cpf = avp(P);
            *hf = avr(P);
            *kf = avt(P);
            *Tbubble = awf(P);
            return true;
        }
        return false;
    }
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool avh(double P, double h, double* T)
    {
        // Returns T for the third group. It blends linearly across a 250-wide band next to each
        // saturation value, so T joins the single-phase fits to awf(P) without a jump. Liquid h
        // must be at least 200000 and vapor h at most 540000.
        if (!(P < 70000d) && !(P > 2.4E+06))
        {
            double hg;
            // hf and hg come from avr and avs, the same fits avg and avi report, so the region
            // test agrees with those bundles.
            double hf = avr(P);
            hg = avs(P);
            double tSat, dhFromLiquid, hLiquidRef, tLiquidEdge, tVaporEdge, hVaporBlend, hVaporRef, tDew, dhFromVapor;
            if (h < hf)
            {
                if (!(P < 70000d) && !(P > 2.4E+06) && !(h < 200000d))
                {
                    // Far enough below hf, so the liquid fit awb is used directly.
                    if (hf - h > 250d)
                    {
                        *T = awb(P, h);
                        return true;
                    }
                    // Blend: T runs from awb at hf - 500 to awf(P) at hf. For example, with hf =
                    // 250000 and h = 249800 the fraction is 300 / 500 = 0.6, so T lies 60% of the
                    // way from awb(P, 249500) to awf(P).
                    hLiquidRef = hf - 500d;
                    double tLiquidRef = awb(P, hLiquidRef);
                    *T = (awf(P) - tLiquidRef) * (h - hLiquidRef) / (hf - hLiquidRef) + tLiquidRef;
                    return true;
                }
                return false;
            }
            if (h > hg)
            {
                if (!(P < 70000d) && !(P > 2.4E+06) && !(h > 540000d))
                {
                    dhFromVapor = h - hg;
                    // Far enough above hg, so the vapor fit awe is used directly.
                    if (dhFromVapor > 250d)
                    {
                        *T = awe(P, h);
                        return true;
                    }
                    // Blend from awf(P) at hg to awe at hg + 500. For example, h = hg + 100 gives
                    // a fraction of 100 / 500 = 0.2 of that span.
                    tDew = awf(P);
                    hVaporRef = hg + 500d;
                    *T = (awe(P, hVaporRef) - tDew) * dhFromVapor / (hVaporRef - hg) + tDew;
                    return true;
                }
                return false;
            }
            // The strict comparisons mean h exactly equal to hf or hg matches no branch and falls
            // to the false return below.
            if (h > hf && h < hg)
            {
                dhFromLiquid = h - hf;
                // In the interior of the two-phase span, T is simply awf(P) and does not depend on
                // h.
                if (dhFromLiquid > 250d && hg - h > 250d)
                {
                    *T = awf(P);
                    return true;
                }
                if (hg - h < 250d)
                {
                    hVaporBlend = hg - 375d;
                    tSat = awf(P);
                    tVaporEdge = tSat;
                    *T = (tSat - tVaporEdge) * (h - hVaporBlend) / (hg - hVaporBlend) + tVaporEdge;
                    return true;
                }
                if (dhFromLiquid < 250d)
                {
                    tSat = awf(P);
                    tLiquidEdge = tSat;
                    *T = (tSat - tLiquidEdge) * dhFromLiquid / (hf + 375d - hf) + tLiquidEdge;
                    return true;
                }
                return false;
            }
            return false;
        }
        return false;
    }
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool avi(double P, double* Tdew, double* hg, double* rhog, double* Cpg, double* mug, double* kg)
    {
        if (!(P < 70000d) && !(P > 2.4E+06))
        {
            *mug = avw(P);
            *rhog = avy(P);
            *Cpg = avq(P);
            *hg = avs(P);
            *kg = avu(P);
            *Tdew = awf(P);
            return true;
        }
        return false;
    }
    /// <summary>
    /// Computes x = (h - hf) / (hg - hf) from avr and avs. Outside the saturation span it returns
    /// the markers -1.1 (below hf) or 1.1 (above hg) with true. For example, hf = 200000, hg =
    /// 400000 and h = 250000 give x = 0.25.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool avj(double P, double h, double* x)
    {
        if (!(P < 70000d) && !(P > 2.4E+06))
        {
            double quality;
            double hf = avr(P);
            double hg = avs(P);
            if (h < hf)
            {
                *x = -1.1d;
                return true;
            }
            if (h > hg)
            {
                *x = 1.1d;
                return true;
            }
            quality = (h - hf) / (hg - hf);
            *x = quality;
            if (!(quality > 1d) && !(quality < 0d))
            {
                return true;
            }
            return false;
        }
        return false;
    }
    /// <summary>
    /// Takes hf and hg from the caller rather than recomputing them, so x is only consistent with
    /// avj when the caller passes avr(P) and avs(P). h is not range-checked, so the quality can
    /// fall outside 0..1.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool avl(double P, double h, double hf, double hg, double* T, double* rho, double* x)
    {
        if (!(P < 70000d) && !(P > 2.4E+06))
        {
            *T = awf(P);
            double vLiquid;
            double quality = (h - hf) / (hg - hf);
            *x = quality;
            double rhoLiquid = avx(P);
            vLiquid = 1d / rhoLiquid;
            *rho = 1d / ((1d / avy(P) - vLiquid) * quality + vLiquid);
            return true;
        }
        return false;
    }
    /// <summary>
    /// Vapor-side single-phase bundle for the third group. Its h &lt;= 540000 limit matches avh,
    /// and x is fixed at 1.1.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool avm(double P, double h, double* T, double* rho, double* x, double* Cp)
    {
        if (!(P < 70000d) && !(P > 2.4E+06) && !(h > 540000d))
        {
            *T = awe(P, h);
            *x = 1.1d;
            *rho = awd(P, h);
            *Cp = awc(P, h);
            if (*x < 1d)
            {
                *x = 1.1d;
            }
            return true;
        }
        return false;
    }
    /// <summary>
    /// Liquid-side single-phase bundle for the third group. Its h &gt;= 200000 limit matches avh,
    /// and x is fixed at -1.1.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool avn(double P, double h, double* T, double* rho, double* x, double* Cp)
    {
        if (!(P < 70000d) && !(P > 2.4E+06) && !(h < 200000d))
        {
            *T = awb(P, h);
            *x = -1.1d;
            *rho = awa(P, h);
            *Cp = avz(P, h);
            if (*x > 0d)
            {
                *x = -1.1d;
            }
            return true;
        }
        return false;
    }
    /// <summary>
    /// Single-argument accessor that returns the same value avg, avi and avh use as the saturation
    /// temperature.
    /// </summary>
    internal static double avo(double P)
    {
        return awf(P);
    }
    /// <summary>
    /// Fit used by avg for Cpf. avp(0) returns 1205.20521470918.
    /// </summary>
    internal static double avp(double x)
    {
        return ((((((((-5.588938389756154E-39d - x * 5.640868424159579E-46d) * x + 1.109026428286406E-31d) * x - 3.649559495285023E-25d) * x - 1.959736811099055E-19d) * x + 1.347103350146174E-12d) * x + 7.25488227698467E-07d) * x + 0.07450073796163592d) * x + 1205.20521470918d) / ((((((((-7.870581237297905E-42d - x * 1.2018558241674E-49d) * x + 8.843969389663541E-35d) * x - 2.19464645821485E-28d) * x - 2.622379876889468E-22d) * x + 9.01344343351226E-16d) * x + 5.450071429097016E-10d) * x + 5.923025376601682E-05d) * x + 1d);
    }
    /// <summary>
    /// Fit used by avi for Cpg.
    /// </summary>
    internal static double avq(double x)
    {
        return (((((((5.574369657070616E-32d - x * 4.245183415558506E-39d) * x - 2.035228124496355E-25d) * x - 6.773887552311893E-20d) * x + 9.384505508023775E-13d) * x + 5.03320512021562E-07d) * x + 0.0505572313859323d) * x + 726.1422479404829d) / ((((((((x * 1.52610557818819E-49d - 5.537414705512921E-42d) * x + 5.274421527299668E-35d) * x - 1.313242054402671E-28d) * x - 2.232340918618811E-22d) * x + 7.393529039909119E-16d) * x + 5.098340490539891E-10d) * x + 5.982078774815397E-05d) * x + 1d);
    }
    /// <summary>
    /// Fit used by avg as hf and by avh, avj as the liquid boundary. avr(0) returns
    /// 134550.7364647549.
    /// </summary>
    internal static double avr(double x)
    {
        return (((((((((-1.23043915430706E-42d - x * 5.127192528099382E-49d) * x + 5.751011017613072E-35d) * x - 1.609129982007459E-28d) * x - 3.997593161446408E-22d) * x + 1.007055428567563E-15d) * x + 1.213233510035426E-09d) * x + 0.0002922056898376732d) * x + 16.46525228092974d) * x + 134550.7364647549d) / (((((((((-1.160454799690359E-47d - x * 3.960475744921608E-55d) * x + 1.396299419486498E-40d) * x - 1.593543220217902E-34d) * x - 1.600918463974463E-27d) * x + 2.237155617395249E-21d) * x + 4.261256349563798E-15d) * x + 1.292410407182539E-09d) * x + 9.053408954200736E-05d) * x + 1d);
    }
    /// <summary>
    /// Fit used by avi as hg and by avh, avj as the vapor boundary. avs(0) returns
    /// 368031.7391535315.
    /// </summary>
    internal static double avs(double x)
    {
        return ((((((((9.69073870459924E-36d - x * 1.266791750582451E-42d) * x + 2.631319925475285E-29d) * x - 2.8376355300276E-22d) * x + 1.751859070010805E-16d) * x + 8.733460245814823E-10d) * x + 0.000350123827681132d) * x + 29.43003795557313d) * x + 368031.7391535315d) / ((((((((1.290859370673394E-41d - x * 1.979999662044687E-48d) * x + 7.528308779431712E-35d) * x - 5.690154930632157E-28d) * x + 2.249039099657606E-22d) * x + 1.879350564549547E-15d) * x + 8.233692132332631E-10d) * x + 7.411226795035706E-05d) * x + 1d);
    }
    /// <summary>
    /// Fit used by avg for kf.
    /// </summary>
    internal static double avt(double x)
    {
        return ((((((((x * 1.175843139525365E-49d - 8.907958940413738E-43d) * x + 2.152855720078011E-36d) * x + 4.45806209326233E-30d) * x - 4.361925917796621E-23d) * x + 6.131492412638109E-17d) * x + 5.789310739764396E-11d) * x + 7.077557640049047E-06d) * x + 0.1116357588217963d) / (((((((((x * 1.653996652971706E-55d + 8.443130242616983E-49d) * x - 1.549127904148648E-41d) * x + 7.340802462214628E-35d) * x - 1.147610675123149E-28d) * x - 3.87194586199393E-22d) * x + 1.00503361008759E-15d) * x + 6.781039857774335E-10d) * x + 7.19467744042166E-05d) * x + 1d);
    }
    /// <summary>
    /// Square-root fit used by avi for kg. Negative input yields NaN.
    /// </summary>
    internal static double avu(double x)
    {
        x = Math.Sqrt(x);
        return (((((7.809144943139014E-15d - x * 1.637625829420475E-18d) * x - 7.382335258874117E-12d) * x - 1.697244566134869E-08d) * x + 2.268108478908157E-05d) * x + 0.008537132949145178d) / (((((x * 2.984755775515624E-17d - 2.683290693035804E-13d) * x + 1.152507857075156E-09d) * x - 2.237095454817517E-06d) * x + 0.001023274834668398d) * x + 1d);
    }
    /// <summary>
    /// Square-root fit used by avg for muf.
    /// </summary>
    internal static double avv(double x)
    {
        x = Math.Sqrt(x);
        return (((((-1.256335722161664E-15d - x * 9.588416022782502E-20d) * x + 1.147807922630307E-11d) * x - 2.696659347653232E-08d) * x + 1.776498318602569E-05d) * x + 0.003650974283688138d) / (((((3.338345227366572E-11d - x * 3.99469820833778E-15d) * x - 7.70330935530482E-08d) * x + 3.160116425181199E-05d) * x + 0.04099314250164184d) * x + 1d);
    }
    /// <summary>
    /// Fit used by avi for mug.
    /// </summary>
    internal static double avw(double x)
    {
        return (((((((1.287045197546455E-39d - x * 7.464375548030782E-47d) * x - 5.533608658057121E-33d) * x + 7.925459539439403E-28d) * x + 1.958156784655606E-20d) * x + 8.39246771067514E-15d) * x + 6.891174369872496E-10d) * x + 7.79611989198373E-06d) / ((((((((x * 2.468692279185253E-49d - 1.246607699823379E-41d) * x + 1.318489606408486E-34d) * x - 4.025278033882402E-28d) * x - 2.06723231479148E-22d) * x + 1.550541528256545E-15d) * x + 7.918648780961881E-10d) * x + 7.446634212457313E-05d) * x + 1d);
    }
    /// <summary>
    /// Fit used by avg for rhof and by avl as the liquid density in the volume mix.
    /// </summary>
    internal static double avx(double x)
    {
        return (((((((9.398586132825639E-32d - x * 7.281341455068228E-39d) * x - 2.842249867524107E-25d) * x - 3.284428872353924E-19d) * x + 1.462702298838861E-12d) * x + 9.119970055004432E-07d) * x + 0.09923252246567736d) * x + 1525.545452260307d) / ((((((((-1.461068324489239E-42d - x * 2.475429144247138E-49d) * x + 6.359621402624344E-35d) * x - 2.847467908933626E-28d) * x - 8.860424826209505E-23d) * x + 1.270756329574881E-15d) * x + 6.888384615039449E-10d) * x + 6.957574061186875E-05d) * x + 1d);
    }
}
