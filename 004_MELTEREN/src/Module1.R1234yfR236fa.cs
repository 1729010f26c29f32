internal partial class Module1
{
	/// <summary>
	/// Polynomial in Horner form; the very small high-order coefficients mean small relative
	/// changes in x or in any constant move the result a great deal, so coefficients must stay
	/// exactly as they are.
	/// </summary>
	internal static double apo(double x)
	{
		return (((((((((((((((((((2.999152103907884e-114 - x * 6.482884053182634e-122) * x - 6.46787812337754e-107) * x + 
			8.635285480204557e-100) * x - 7.994648917956720e-93) * x + 5.448286236085725e-86) * x - 
			2.831745075504854e-79) * x + 1.147655603457834e-72) * x - 3.677596927147971e-66) * x + 
		9.394092199508231e-60) * x - 1.920176728083666e-53) * x + 3.141429422450913e-47) * x - 
			4.101418500316906e-41) * x + 4.247823183702969e-35) * x - 3.458738121530081e-29) * x + 
		2.187611149466231e-23) * x - 1.059158022214831e-17) * x + 3.867171373568352e-12) * x - 
			1.063224677015792e-6) * x + 0.2403750310829583) * x + 359770.5757744395;
	}

	/// <summary>
	/// Rational fit, a numerator polynomial over a denominator with constant term 1; it becomes
	/// undefined wherever the denominator reaches zero.
	/// </summary>
	internal static double app(double x)
	{
		return (((((((x * 3.33202596764381e-44 - 5.399083219413535e-37) * x + 3.042152345559683e-30) * x - 5.845062992781622e-24) * x - 3.477980751805718e-18) * x + 1.570273173035159e-11) * x + 4.507910732316003e-06) * x + 0.1404085332252839) /
			((((((((x * 4.796137768322306e-50 - 3.74741430948049e-43) * x - 2.299144848854576e-36) * x + 3.083666275821798e-29) * x - 9.037826787625752e-23) * x + 1.76811923981932e-17) * x + 1.681711775093139e-10) * x + 3.812111205777538e-05) * x + 1);
	}

	internal static double apq(double x)
	{
		return (((((((((((((((((((8.482674349643705e-121 - x * 1.871887269120705e-128) * x - 1.783741520812497e-113) * x + 2.311174686565913e-106) * x - 2.066379893365453e-99) * x + 1.353000203989099e-92) * x - 6.720272649967247e-86) * x + 2.588232369687642e-79) * x - 7.835973855108329e-73) * x + 1.879992118746604e-66) * x - 3.588293961614436e-60) * x + 5.452131402920107e-54) * x - 6.58098504201805e-48) * x + 6.282461288110475e-42) * x - 4.711804845135053e-36) * x + 2.751793843337403e-30) * x - 1.23796986406186e-24) * x + 4.245476224147079e-19) * x - 1.109751400209247e-13) * x + 2.635149250140837e-08) * x + 0.007332239616272925;
	}

	internal static double apr(double x)
	{
		return (((((((((((((((((((x * 6.17664362642962e-130 - 2.99964833997095e-122) * x + 6.769326668378293e-115) * x - 9.42941888729853e-108) * x + 9.082786597412534e-101) * x - 6.423015262410513e-94) * x + 3.455322905961746e-87) * x - 1.445882196771882e-80) * x + 4.772264301215425e-74) * x - 1.252591965197064e-67) * x + 2.624374837948238e-61) * x - 4.389590333151808e-55) * x + 5.842790686600087e-49) * x - 6.14935916483991e-43) * x + 5.067611994901941e-37) * x - 3.226138648455872e-31) * x + 1.558896005994416e-25) * x - 5.594356530211609e-20) * x + 1.457675910572709e-14) * x - 2.779952144549309e-09) * x + 0.0005562073408812539;
	}

	internal static double aps(double x)
	{
		return ((((((x * 3.721372433509715e-44 +8.056098679650204e-37) * x - 1.495900111044999e-29) * x + 6.719245014127384e-23) * x - 9.588289116537111e-17) * x + 3.815657183926713e-11) * x + 8.793141346896570e-6) / ((((((1.774000283449395e-31 - x * 4.451575600161227e-39) * x - 1.726371800455762e-24) * x + 6.211789067215223e-18) * x - 7.920150919422202e-12) * x + 2.595386741700869e-6) * x + 1);
	}

	internal static double apt(double x)
	{
		return (((((((((((((((((((x * 2.359201097362851e-124 - 1.1230446642054e-116) * x + 2.486760715898368e-109) * x - 3.402239850251652e-102) * x + 3.221863322055565e-95) * x - 2.242042603241193e-88) * x + 1.188004872458861e-81) * x - 4.901194595604295e-75) * x + 1.59648714875815e-68) * x - 4.139874848604811e-62) * x + 8.579423475580443e-56) * x - 1.421390931069688e-49) * x + 1.877172042748694e-43) * x - 1.964544785493793e-37) * x + 1.614747432887564e-31) * x - 1.02999851313274e-25) * x + 5.024933617815764e-20) * x - 1.847737121472081e-14) * x + 5.113454800355462e-09) * x - 0.001246093582903638) * x + 1491.388737999437;
	}

	internal static double apu(double x)
	{
		return (((((((((((((((((((x * 2.656245428071434e-128 + 7.136543015645176e-119) * x - 2.877135319602734e-111) * x + 
			5.337094234416109e-104) * x - 6.068961900286445e-97) * x + 4.737764614630501e-90) * x - 
			2.693065122820689e-83) * x + 1.153514723108110e-76) * x - 3.801076734917762e-70) * x + 
		9.753913027249945e-64) * x - 1.961042340416621E-57) * x + 3.093277599976709E-51) * x - 
			3.817713834831311E-45) * x + 3.663143845331816E-39) * x - 2.705496087151113E-33) * x + 
		1.518067147706463E-27) * x - 6.377265863443303E-22) * x + 1.994432398949522E-16) * x - 
			4.511665582551759E-11) * x + 5.051266982912976E-5) * x + 0.07049663898895556;
	}


	/// <summary>
	/// A rational fit like the others; reordering terms changes rounding in double arithmetic.
	/// </summary>
	internal static double aqb(double x)
	{
		return (((((((6.461215214015998e-35 - x * 1.789286949450997e-41) * x + 9.525607865970715e-28) * x - 5.157854082250557e-21) * x + 1.572575215384145e-15) * x + 1.606144917471888e-08) * x + 0.005094884888179634) * x + 187.2617692867539) /
			(((((((-4.455353053690151e-38 - x * 3.478764797491479e-44) * x + 3.671770752894272e-30) * x - 1.463316868364574e-23) * x - 3.740044109419998e-18) * x + 5.638552169248893e-11) * x + 2.208178330304864e-05) * x + 1);
	}

	internal static double aqc(double x)
	{
		// This fit is a rational function of the square root of its argument, so a negative input
		// gives NaN.
		x = System.Math.Sqrt(x);

		return (((((x * 5.721883023847223e-14 + 3.739120652283914e-11) * x - 9.884255065844082e-7) * x + 0.0006441935039936448) * x + 1.537319914821629) * x + 163.7307983327030) / (((((x * 5.365240681226981e-17 + 6.355879173456965e-13) * x - 3.015455932152425e-09) * x - 1.460333014327798e-7) * x + 0.00639129288644801) * x + 1);
	}

	//  aql calculates the saturated liquid values using pressure.
	//  It returns false for pressures outside 1.5E5 to 3.2E6 Pa.

	//  input: 
	//  P = pressure, Pa
	//  output:
	//  Tbubble = saturation temperature (K)
	//  rhof = saturated liquid density (kg/m**3)
	//  Cpf = saturated liquid specific heat (J/kg-K)
	//  muf = saturated liquid viscosity (Pa-s)
	//  hf = saturated liquid enthalpy (J/kg)
	//  kf = saturated liquid thermal conductivity (W/m-K)

	internal static unsafe bool aql(double P, double* Tbubble, double* hf, double* rhof, double* Cpf, double* muf, double* kf)
	{
		// This range applies to every fit called below; the functions themselves do not check P,
		// so calling them directly outside it gives extrapolated values.
		if (P < 1.5E5 || P > 3.2E6)
		{
			return false;
		}

		*muf = ara(P);
		*rhof = arc(P);
		*Cpf = aqt(P);
		*hf = aqv(P);
		*kf = aqx(P);
		*Tbubble = ark(P);

		return true;
	}

	//  aqn calculates the temperature using pressure and enthalpy.

	//  input: 
	//  P = pressure, Pa
	//  h = enthalpy, J/kg
	//  output: 
	//  T = temperature, K

	internal static unsafe bool aqn(double P, double h, double* T)
	{
		if (P < 1.5E5 || P > 3.2E6)
		{
			return false;
		}

		double hg;

		double hf = aqv(P);
		// hf and hg are computed at this pressure only to place h against the saturation lines.
		hg = aqw(P);

		// The 250 J/kg band around hf and hg picks the region: more than 250 below hf is subcooled
		// liquid and more than 250 above hg is superheated vapour.
		if (hf - h > 250)
		{
			// P was already checked above, so only the enthalpy limit of the liquid fit can fail
			// here.
			if (P < 1.5E5 || P > 3.2E6 || h < 1.6E5)
			{
				return false;
			}

			*T = arg(P, h);
		}
		else if (h - hg > 250)
		{
			if (P < 1.5E5 || P > 3.2E6 || h > 4.45E5)
			{
				return false;
			}

			*T = arj(P, h);
		}
		else
		{
			// Inside the two-phase branch, h within 250 J/kg of either saturation line is
			// rejected, because it is too close to a boundary to assign a region.
			if (h - hf <= 250 || hg - h <= 250)
			{
				return false;
			}

			*T = ark(P);
		}

		return true;
	}

	//  aqp calculates the superheated values using pressure and enthalpy.
	//  It checks the ranges of the inputs as allowable.

	//  input: P = pressure, Pa
	//         h = enthalpy, J/kg
	//  output: T = temperature, K
	//          rho = density, kg/m**3

	//          Cp = constant pressure specific heat, J/kg-K

	internal static unsafe bool aqp(double P, double h, double* T, double* rho, double* x, double* Cp)
	{
		// The upper enthalpy limit bounds the superheated fits; nothing here checks that h is
		// above hg.
		if (P < 1.5E5 || P > 3.2E6 || h > 4.45E5)
		{
			return false;
		}

		*T = arj(P, h);
		*x = 1.1;
		*rho = ari(P, h);
		*Cp = arh(P, h);

		return true;
	}

	//  aqq calculates the supercooled values using pressure and enthalpy.
	//  It checks the ranges of the inputs as allowable.

	//  input: P = pressure, Pa
	//         h = enthalpy, J/kg
	//  output: T = temperature, K
	//          rho = density, kg/m**3

	//          Cp = constant pressure specific heat, J/kg-K

	internal static unsafe bool aqq(double P, double h, double* T, double* rho, double* x, double* Cp)
	{
		// The lower enthalpy limit bounds the subcooled fits; nothing here checks that h is below
		// hf.
		if (P < 1.5E5 || P > 3.2E6 || h < 1.6E5)
		{
			return false;
		}

		*T = arg(P, h);
		*x = -1.1;
		*rho = arf(P, h);
		*Cp = are(P, h);

		return true;
	}

	//  aqs calculates the saturated values using pressure.

	//  input: P = pressure, Pa
	//         h = enthalpy, J/kg
	//         hf, hg
	//  output: T = temperature, K
	//          rho = density, kg/m**3
	//          x = quality

	internal static unsafe bool aqs(double P, double h, double hf, double hg, double* T, double* rho, double* x)
	{
		double vf, quality;

		// Only pressure is checked; hf and hg are taken as given and must match P for quality to
		// mean anything.
		if (P < 1.5E5 || P > 3.2E6)
		{
			return false;
		}

		*T = ark(P);
		// Gives quality from the lever rule h = x*hg + (1-x)*hf; for hf 200000, hg 400000 and h
		// 250000, x is 0.25. Equal hf and hg divide by zero, and h outside hf..hg gives x outside
		// 0..1 with no check.
		quality = (h - hf) / (hg - hf);
		*x = quality;
		vf = 1 / arc(P);
		*rho = 1 / ((1 / ard(P) - vf) * quality + vf);

		return true;
	}

	//  aqt calculates the saturated liquid Cp, J/kg-K.

	//  input: P in Pa
	//  output: Cpf in J/kg-K

	internal static double aqt(double x)
	{
		// Named in its comment as saturated liquid Cp from pressure; it returns the fitted value
		// with no range check.
		return (((((((((1.098322292524715e-45 - x * 2.127906547371007e-52) * x + 1.121232485919252e-38) * x - 1.195977921259802e-31) * x + 4.412904542851125e-25) * x - 7.940288655681235e-19) * x + 7.285172288103298e-13) * x - 3.151427905385459e-07) * x - 0.06675115506109443) * x + 1167.602139978973) /
			(((((((((-1.68756589728999e-48 - x * 1.153681027390154e-56) * x + 2.505591722098284e-41) * x - 1.452244368616144e-34) * x + 4.288711459229065e-28) * x - 6.81607061191372e-22) * x + 5.720841972074107e-16) * x - 2.140275012876815e-10) * x - 6.101492114111016e-05) * x + 1);
	}

	internal static double aqu(double x)
	{
		return ((((((((((1.06891309404786e-52 - x * 4.329973587678482e-60) * x - 1.006751586169654e-45) * x + 4.604769579723859e-39) * x - 1.080851847630373e-32) * x + 1.44688235012182e-26) * x - 1.949778782031528e-20) * x + 2.41654700106723e-14) * x - 5.094884871372274e-09) * x + 0.009879466933420188) * x + 682.2612936161688) /
			((((((((((1.66332959888097e-55 - x * 7.902711247355774e-63) * x - 1.37915760994301e-48) * x + 5.782414007489797e-42) * x - 1.356380506683044e-35) * x + 2.143765125072438e-29) * x - 3.122958477709527e-23) * x + 3.188202376245099e-17) * x - 9.93557468179001e-12) * x + 1.092400077433523e-05) * x + 1);
	}

	//  aqv calculates the saturated liquid enthalpy, J/kg.

	//  input: P in Pa
	//  output: hf in J/kg

	internal static double aqv(double x)
	{
		// Saturated liquid enthalpy; aqn and its callers compare h against this value, so changing
		// it moves the phase boundaries.
		return ((((((((((7.368037831623435e-50 - x * 3.754876232164788e-57) * x - 6.707423861942748e-43) * x + 3.38768438547861e-36) * x - 8.705631733054538e-30) * x + 7.261406249088444e-24) * x + 8.698730459786222e-18) * x - 1.744134921766153e-11) * x + 1.250740919255607e-05) * x + 4.164958348708545) * x + 108921.30435833) /
			((((((((((2.32682250340234e-55 - x * 1.242335089193597e-62) * x - 1.925909247660345e-48) * x + 8.212850366586807e-42) * x - 1.383472354126713e-35) * x - 1.50190003695508e-29) * x + 8.125101899580553e-23) * x - 8.995081176686444e-17) * x + 4.144924566065224e-11) * x + 2.555269692115561e-05) * x + 1);
	}

	//  aqw calculates the saturated vapor enthalpy, J/kg.

	//  input: P in Pa
	//  output: hg in J/kg

	internal static double aqw(double x)
	{
		// Saturated vapour enthalpy; paired with aqv to set the two-phase band in aqn.
		return ((((((((((3.459904150188872e-49 - x * 1.817248776141365e-56) * x - 2.292634647856676e-42) * x + 5.171113011812298e-36) * x + 5.883259710580813e-30) * x - 3.829308703311392e-23) * x + 3.23202986503667e-17) * x + 1.134208628543539e-12) * x + 3.7637129803386e-05) * x + 10.70113706675939) * x + 309966.5538719305) /
			((((((((((6.838410897959006e-55 - x * 3.645480550745674e-62) * x - 4.261600987599378e-48) * x + 6.834890663278449e-42) * x + 2.8096298513357e-35) * x - 1.101583086369987e-28) * x + 8.758001543941156e-23) * x - 2.157572174995698e-18) * x + 9.775666327966712e-11) * x + 3.142381958274456e-05) * x + 1);
	}


	//  aqx calculates the saturated liquid thermal conductivity, J/m/s/K.

	//  input: P in Pa
	//  output: kf in J/m/s/K

	internal static double aqx(double x)
	{
		return (((((((((1.632843059151537e-50 - x * 7.189372934760419e-58) * x - 1.426339346726285e-43) * x + 6.259736146974616e-37) * x - 1.494359113821987e-30) * x + 1.980087324316477e-24) * x - 1.360792886755762e-18) * x - 2.574571586082415e-13) * x + 1.452671517586215e-06) * x + 0.09798519224359906) /
			(((((((((1.397220933451553e-49 - x * 2.300352083031649e-57) * x - 1.69348100716004e-42) * x + 8.873589962293568e-36) * x - 2.396735168469311e-29) * x + 3.608724748735239e-23) * x - 3.214850937723552e-17) * x + 8.407331648440177e-12) * x + 1.878214428004201e-05) * x + 1);
	}

	internal static unsafe double aqy(int order, double x, double* c)
	{
		double* a;
		double divisor = 1.0;
		double sum;
		uint count;
		int n;

		// Maps pressure onto the fit's own scale, so x is 0 at 150000 Pa and 1 at 150000 +
		// 1.00267614147864800E+06 Pa; a P of 651338 Pa gives x of about 0.5.
		x = (x - 150000.0) / 1.00267614147864800E+06;
		n = 1;
		sum = *c;
    
		// When order is below 1 no harmonic is added, so the result is c[0] divided by 1, a
		// constant.
		if (1 <= order)
		{
			a = c + 2;
			// Passes run for (order + 3) / 4 rounded down, so order 1 to 4 gives one harmonic and
			// order 5 gives two; the coefficient array must hold four entries per pass past c + 1.
			count = ((uint)(order + 3)) >> 2;
			do
			{
				// Evaluates a truncated Fourier-series ratio: the numerator starts at c[0] and the
				// divisor at 1, and each pass adds one cosine and one sine term to both.
				double result_cos, result_sin;
				double arg;
    
				arg = (double)(n) * x;
				result_cos = System.Math.Cos(arg);
				result_sin = System.Math.Sin(arg);
    
				// Per harmonic n the coefficients are laid out as [a-1] divisor cosine, [a+0]
				// numerator cosine, [a+1] divisor sine, [a+2] numerator sine.
				sum = *(a + 2) * result_sin + *(a + 0) * result_cos + sum;
				divisor = *(a + 1) * result_sin + *(a - 1) * result_cos + divisor;
    
				a += 4;
				n++;
				count--;
			}
			while (count > 0);
			// A zero divisor makes the fit return 0 rather than an infinity or NaN; callers cannot
			// tell this apart from a true zero value.
			if (divisor == 0.0)
			{
				return 0.0;
			}
		}
    
		return sum / divisor;
	}

	//  ara calculates the saturated liquid viscosity using pressure.

	//  input: P in Pa
	//  output: muf in Pa-s

	internal static double ara(double x)
	{
		return ((((((((((2.129589814569793e-58 - x * 1.400796009281583e-65) * x - 1.039670499551105e-51) * x + 2.674955517561595e-46) * x + 1.480893921218011e-38) * x - 5.406056984502977e-32) * x + 7.94011252341855e-26) * x - 5.122733847521676e-20) * x + 1.346811416299934e-14) * x + 1.621299725625496e-08) * x + 0.0007310568088578908) /
			((((((((((3.212110769465875e-54 - x * 1.505224765728798e-61) * x - 2.596705661432526e-47) * x + 1.000064059452749e-40) * x - 1.729518145174053e-34) * x + 3.934292904587881e-29) * x + 2.435826600812629e-22) * x - 2.81561730468399e-16) * x + 1.84387980456773e-10) * x + 5.354307077672956e-05) * x + 1);
	}

	internal static double arb(double x)
	{
		return (((((((((x * 2.888881187458996e-60 - 4.769299521697418e-53) * x + 3.65920112732617e-46) * x - 1.849950373219984e-39) * x + 6.296815719285327e-33) * x - 1.145753330438415e-26) * x + 4.709986418405423e-21) * x + 8.159614022152014e-15) * x + 8.370680514806426e-10) * x + 6.35347866406571e-06) /
			((((((((((8.03289630768121e-55 - x * 3.391234744812185e-62) * x - 8.099800847568028e-48) * x + 5.00469987246956e-41) * x - 2.200343403679787e-34) * x + 6.501729641012696e-28) * x - 9.938105431171543e-22) * x + 1.906297979615829e-16) * x + 8.198157616496197e-10) * x + 0.0001019710830860007) * x + 1);
	}

	//  arc calculates the saturated liquid density using pressure.

	//  input: P in Pa
	//  output: rhof in kg/m**3

	internal static double arc(double x)
	{
		// Saturated liquid density; aqs uses 1/arc(P) as liquid specific volume.
		return (((((((((8.776626251508247e-46 - x * 5.209931693643179e-53) * x - 6.357705451117705e-39) * x + 2.575714908294777e-32) * x - 6.210503737555671e-26) * x + 8.533919368506792e-20) * x - 5.523579849706566e-14) * x - 8.037007672497175e-10) * x + 0.02515501538258621) * x + 1384.331553311746) /
			((((((((((5.4165655776055e-56 - x * 5.790906563469731e-63) * x + 4.1456751658013e-50) * x - 2.644534283091929e-42) * x + 1.567626920194634e-35) * x - 4.566616476195412e-29) * x + 7.136948891160625e-23) * x - 5.336425639016949e-17) * x + 6.799917652677953e-12) * x + 2.020394657039304e-05) * x + 1);
	}

	//  ard calculates the saturated vapor density using pressure.

	//  input: P in Pa
	//  output: rhog in kg/m**3

	internal static double ard(double x)
	{
		// Saturated vapour density; aqs takes its reciprocal as vapour specific volume, so a zero
		// value makes the mixture density infinite.
		return ((((((((((x * 7.423154380690898e-62 + 1.10050779393718e-54) * x - 2.647872246789666e-47) * x + 1.598592512646776e-40) * x - 3.840227432665188e-34) * x + 3.312118711845504e-28) * x - 1.257173719253448e-22) * x + 9.521686082109652e-17) * x + 5.769042259797596e-10) * x + 6.420225404911988e-05) * x + 0.100227789366951) /
			((((((((((2.690988823388025e-57 - x * 3.236248006216577e-64) * x + 5.620811100696382e-50) * x - 8.465894894323207e-43) * x + 4.269603036900394e-36) * x - 9.47581874685652e-30) * x + 8.862189138879433e-24) * x - 4.992109984191155e-18) * x + 2.62634021812487e-12) * x + 1.072635553619768e-05) * x + 1);
	}

	//
	// ark calculates the saturation temperature in Kelvin using pressure.

	//  input: P in Pa

	//  output: temperature in K
	internal static double ark(double x)
	{
		// Saturation temperature from pressure; it serves as bubble temperature in aql and as
		// mixture temperature in aqn and aqs.
		return ((((((((1.660456021910744e-39 - x * 1.301475174955692e-46) * x - 1.31299809634169e-32) * x + 3.183567485231223e-26) * x + 7.705452051003473e-20) * x - 2.414227742620794e-13) * x - 1.232238121019865e-07) * x - 0.004288126698780627) * x + 212.2661211217364) /
			((((((((3.906814890056099e-42 - x * 3.181192034614183e-49) * x - 2.771122354324581e-35) * x + 3.481899053722122e-29) * x + 3.42519468858846e-22) * x - 7.144751444621415e-16) * x - 4.846459237624729e-10) * x - 2.386260826863816e-05) * x + 1);
	}

	//-----------------------------------------------------------------
	//  arp calculates the saturated liquid values using pressure
	//  between 30 kPa and 3.1 MPa.
	//  input: P = pressure, Pa
	//  output:
	//  Tbubble = saturation temperature (K)
	//  rhof = saturated liquid density (kg/m**3)
	//  Cpf = saturated liquid specific heat (J/kg-K)
	//  muf = saturated liquid viscosity (Pa-s)
	//  hf = saturated liquid enthalpy (J/kg)
	//  kf = saturated liquid thermal conductivity (W/m-K)

	internal static unsafe bool arp(double P, double* Tbubble, double* hf, double* rhof, double* Cpf, double* muf, double* kf)
	{
		// The fit range here is 30 kPa to 3.1 MPa, unlike aql's 150 kPa to 3.2 MPa, so the two
		// families differ at pressures both accept.
		if (P < 30000 || P > 3.1E6)
		{
			return false;
		}

		*muf = asd(P);
		*rhof = asf(P);
		*Cpf = arx(P);
		*hf = arz(P);
		*kf = asb(P);
		*Tbubble = asn(P);

		return true;
	}

	//-----------------------------------------------------------------
	//  arq calculates the saturated vapor values using pressure
	//  between 30 kPa and 3.1 MPa.

	//   input: P = pressure, Pa
	//   output:
	//    Tdew = saturation temperature (K)
	//    rhog = saturated vapor density (kg/m**3)
	//    Cpg = saturated vapor specific heat (J/kg-K)
	//    mug = saturated vapor viscosity (Pa-s)
	//    hg = saturated vapor enthalpy (J/kg)
	//    kg = saturated vapor thermal conductivity (W/m-K)
	//
	//

	internal static unsafe bool arq(double P, double* Tdew, double* hg, double* rhog, double* Cpg, double* mug, double* kg)
	{
		if (P < 30000 || P > 3.1E6)
		{
			return false;
		}

		*mug = ase(P);
		*rhog = asg(P);
		*Cpg = ary(P);
		*hg = asa(P);
		*kg = asc(P);
		*Tdew = asn(P);

		return true;
	}

	//-----------------------------------------------------------------
	//  arr calculates the temperature using pressure and 
	//  enthalpy. P between 30 kPa and 3.1 MPa.  It will find the
	//  temperature for vapor below 425 kJ/kg.
	//
	//  input: P = pressure, Pa
	//         h = enthalpy, J/kg
	//  output: T = temperature, K

	internal static unsafe bool arr(double P, double h, double* T)
	{
		if (P < 30000 || P > 3.1E6)
		{
			return false;
		}

		double hg;

		double hf = arz(P);

		hg = asa(P);

		// Same 250 J/kg region split as aqn, using the 30 kPa to 3.1 MPa fits.
		if (hf - h > 250)
		{
			// The P test repeats the entry check, so only the lower enthalpy limit of the liquid
			// fit can reject here.
			if (P < 30000 || P > 3.1E6 || h < 150000)
			{
				return false;
			}

			*T = asj(P, h);
		}
		else if (h - hg > 250)
		{
			if (P < 30000 || P > 3.1E6 || h > 425000)
			{
				return false;
			}

			*T = asm(P, h);
		}
		else
		{
			// Two-phase points within 250 J/kg of hf or hg are refused rather than assigned a
			// side.
			if (h - hf <= 250 || hg - h <= 250)
			{
				return false;
			}

			*T = asn(P);
		}

		return true;
	}

	//-----------------------------------------------------------------
	//  ars calculates the values using pressure and enthalpy.
	//    It checks the ranges of the inputs as allowable. The user
	//    cannot input a pressure greater than 3.1 MPa nor one below
	//    30 kPa.

	//  input: P = pressure, Pa
	//  h = enthalpy, J/kg

	//  output: T = temperature, K
	//          rho = density, kg/m**3
	//          Cp = constant pressure specific heat, J/kg-K

	internal static unsafe bool ars(double P, double h, double* T, double* rho, double* x, double* Cp)
	{
		if (P < 30000.0 || P > 3.1E6)
		{
			return false;
		}

		double hg, hf;

		hf = arz(P);
		hg = asa(P);

		// This dispatcher uses a 500 J/kg band, wider than the 250 of arr, so an h between 250 and
		// 500 J/kg from a saturation line is rejected here even where arr accepts it.
		if (hf - h > 500)
		{
			// Subcooled liquid is handed on, and aru returns false below 150000 J/kg.
			return aru(P, h, T, rho, x, Cp);
		}
		else if (h - hg > 500)
		{
			// Superheated vapour is handed on, and art returns false above 425000 J/kg.
			return art(P, h, T, rho, x, Cp);
		}
		else if (h - hf > 500 && hg - h > 500)
		{
			*Cp = -9.999999E6;
			return arw(P, h, hf, hg, T, rho, x);
		}
		else
		{
			// This is reached only when h lies within 500 J/kg of hf or hg.
			return false;
		}
	}

	//  art calculates the superheated values using pressure and enthalpy.
	//  It checks the ranges of the inputs as allowable.

	//  input: P = pressure, Pa
	//         h = enthalpy, J/kg
	//  output: T = temperature, K
	//          rho = density, kg/m**3
	//          Cp = constant pressure specific heat, J/kg-K

	internal static unsafe bool art(double P, double h, double* T, double* rho, double* x, double* Cp)
	{
		if (P < 30000 || P > 3.1E6 || h > 425000)
		{
			return false;
		}

		*T = asm(P, h);
		*x = 1.1;
		*rho = asl(P, h);
		*Cp = ask(P, h);

		return true;
	}

	//  aru calculates the supercooled values using pressure and enthalpy. 
	//  It checks the ranges of the inputs as allowable.

	//  input: P = pressure, Pa
	//         h = enthalpy, J/kg
	//  output: T = temperature, K
	//          rho = density, kg/m**3
	//          Cp = constant pressure specific heat, J/kg-K

	internal static unsafe bool aru(double P, double h, double* T, double* rho, double* x, double* Cp)
	{
		if (P < 30000 || P > 3.1E6 || h < 150000)
		{
			return false;
		}

		*T = asj(P, h);
		*x = -1.1;
		*rho = asi(P, h);
		*Cp = ash(P, h);

		return true;
	}

	//  arw interpolates for saturation values using pressure
	//    and enthalpy for a vapor/liquid mixture.

	//  input: P = pressure, Pa
	//        H = enthalpy, J/kg
	//  output: T = temperature, K
	//          rho = density, kg/m**3
	//        x = quality, H = x*hg + (1-x)*hf       

	internal static unsafe bool arw(double P, double h, double hf, double hg, double* T, double* rho, double* x)
	{
		if (P < 30000.0 || P > 3.1E6)
		{
			return false;
		}

		*T = asn(P);
		*x = (h - hf) / (hg - hf);

		// Mixture density uses a separate pressure-enthalpy fit on each side of 500000 Pa, which
		// changes fits at exactly 500000.
		if (P <= 500000)
		{
			*rho = aso(P, h);
		}
		else
		{
			*rho = asp(P, h);
		}

		return true;
	}

	//  arx calculates the saturated liquid Cp, J/kg-K, using pressure.
	//  input: P in Pa
	//  output: Cpf in J/kg-K

	internal static double arx(double x)
	{
		return (((((((((x * 1.056214681071983e-51 - 1.680806625863177e-44) * x + 1.016501519684736e-37) * x - 2.902916586326375e-31) * x + 3.875430168474376e-25) * x - 1.659894485505677e-19) * x - 1.861146363765412e-13) * x + 3.332389346088823e-07) * x + 0.03966840442769519) * x + 1156.517982772582) /
			(((((((((x * 1.009588484321596e-54 - 1.487889379943453e-47) * x + 8.35571761001883e-41) * x - 2.205963816276621e-34) * x + 2.626752266735384e-28) * x - 5.928060475975325e-23) * x - 2.135789020121912e-16) * x + 2.736585379312287e-10) * x + 3.402162983886689e-05) * x + 1);
	}

	//  ary calculates the saturated vapor cp, J/kg-K.

	//  input: P in Pa
	//  output: Cpg in J/kg-K

	internal static double ary(double x)
	{
		return ((((((((2.11679598294488e-39 - x * 2.847546395749826e-46) * x + 1.603221648253851e-33) * x - 4.094164919743602e-26) * x + 7.188349189358052e-20) * x - 1.278490855328625e-15) * x + 3.209465837235424e-08) * x + 0.02442226073962043) * x + 684.5596352843108) /
			(((((((((-1.75952547869242e-49 - x * 1.394940618144451e-56) * x + 1.096719515133329e-42) * x + 7.2740917403806e-36) * x - 4.657871235898328e-29) * x + 5.471802478361197e-23) * x + 1.309326075797456e-17) * x + 2.045855253862124e-11) * x + 3.078743781300151e-05) * x + 1);
	}

	//  arz calculates the saturated liquid enthalpy, J/kg.

	//  input: P in Pa
	//  output: hf in J/kg

	internal static double arz(double x)
	{
		// Saturated liquid enthalpy for the 30 kPa to 3.1 MPa family, used by arr and ars to
		// classify h.
		return ((((((((((x * 1.550213652032122e-54 - 2.916504675152849e-47) * x + 1.404058268288855e-40) * x - 2.271263741282261e-35) * x - 1.058600410031222e-27) * x + 1.26995778402077e-21) * x + 7.166187153026188e-16) * x + 5.768387772577161e-10) * x + 0.0002333278557090726) * x + 15.57920302691227) * x + 120406.4834864273) /
			((((((((((x * 3.712932536901108e-60 - 5.676566894141628e-53) * x + 1.487786454120124e-46) * x + 8.964047783865655e-40) * x - 4.395167417256835e-33) * x + 3.536732881820108e-27) * x + 3.042900275393247e-21) * x + 2.001021917967873e-15) * x + 1.08836722191682e-09) * x + 9.393298204847271e-05) * x + 1);
	}

	//  asa calculates the saturated vapor enthalpy, J/kg.

	//  input: P in Pa
	//  output: hg in J/kg

	internal static double asa(double x)
	{
		// Saturated vapour enthalpy, paired with arz in the region tests.
		return (((((((5.991007077360785e-30 - x * 1.448455522772633e-36) * x + 4.802651309493317e-23) * x - 2.782748946896923e-16) * x + 2.628623678667682e-10) * x + 0.0002842112214174127) * x + 28.00508638212675) * x + 312520.0930618436) /
			((((((((-1.613055028876237e-42 - x * 8.049986173994105e-50) * x + 1.270965322331731e-36) * x + 1.499104666068401e-28) * x - 6.806991410553305e-22) * x + 5.521689279495734e-16) * x + 7.611157473716204e-10) * x + 8.22516095240281e-05) * x + 1);
	}

	//  asb calculates the saturated liquid thermal conductivity, W/m/K,
	//    using P in Pa

	//  output: kf in J/m/s/K

	internal static double asb(double x)
	{
		return ((((((((((-3.448440312111616e-55 - x * 1.707794117761067e-62) * x + 6.480200956705481e-48) * x - 3.415590421166311e-41) * x + 6.162866048081886e-35) * x + 4.216342119362057e-29) * x - 2.501055244625989e-22) * x + 1.503435812572105e-16) * x + 1.087216573501463e-10) * x + 9.030683525063984e-06) * x + 0.09886306986565799) /
			((((((((((1.014057277413952e-53 - x * 1.51829280578799e-60) * x + 4.001795071590306e-47) * x - 5.238953390716597e-40) * x + 1.508731573048338e-33) * x - 7.154193772647107e-28) * x - 2.949101157788456e-21) * x + 2.715934966278253e-15) * x + 1.389204351197549e-09) * x + 0.0001012324503434161) * x + 1);
	}

	//  asc calculates the saturated vapor thermal conductivity, W/m/K,

	//    using P in Pa

	//  input: P in Pa

	//  output: kg in J/m/s/K

	internal static double asc(double x)
	{
		return (((((((((1.764182660643446e-49 - x * 1.548982960099759e-56) * x - 7.710715946815902e-43) * x + 1.268358963234799e-36) * x + 1.971536619111758e-30) * x - 1.108004656953827e-23) * x + 9.569715931375365e-18) * x + 7.554222977920115e-12) * x + 6.570857315267559e-07) * x + 0.006648328393199427) /
			((((((((((x * 1.496399131906273e-61 - 2.402103425017772e-54) * x + 1.452530245469758e-47) * x - 3.617348541050971e-41) * x - 1.934185011551691e-35) * x + 3.60899984682896e-28) * x - 8.136572683681479e-22) * x + 3.250823692768352e-16) * x + 6.205251727145347e-10) * x + 7.284851963663607e-05) * x + 1);
	}

	//  asd calculates the saturated liquid viscosity, Pa-s,

	//    as a function of pressure.

	//  input: P in Pa

	//  output: muf in Pa-s

	internal static double asd(double x)
	{
		return ((((((((((x * 5.822385055690531e-64 - 1.482427744154978e-56) * x + 1.301060092035591e-49) * x - 5.049355041666443e-43) * x + 7.1299813728085e-37) * x + 7.808185093954163e-31) * x - 3.327259317159139e-24) * x + 2.037758266073429e-18) * x + 1.427053825423037e-12) * x + 1.174231579251272e-07) * x + 0.001288042678593204) /
			((((((((((4.211384120436868e-53 - x * 6.506214200587661e-60) * x + 2.357258601832884e-46) * x - 2.898308536200434e-39) * x + 9.57478880034044e-33) * x - 1.062213458441665e-26) * x - 5.589212879008884e-21) * x + 1.36231971785113e-14) * x + 3.911838506834411e-09) * x + 0.0001861919906367736) * x + 1);
	}

	//  ase calculates the saturated vapor viscosity, Pa-s using P in Pa

	//    as a function of pressure.

	//  input: P in Pa

	//  output: mug in Pa-s

	internal static double ase(double x)
	{
		return (((((((((2.692195701743004e-52 - x * 8.45600511284636e-60) * x - 2.489545927495767e-45) * x + 9.099291086408723e-39) * x - 9.508248153347184e-33) * x - 1.53337891065308e-26) * x + 2.444002555341041e-20) * x + 1.132486153352586e-14) * x + 8.163794335940637e-10) * x + 7.522151882595558e-06) /
			(((((((((3.698260311333254e-47 - x * 1.95033951111345e-54) * x - 2.547533411186552e-40) * x + 7.253200903291875e-34) * x - 3.918951089806924e-28) * x - 1.733698988979951e-21) * x + 1.842328559120401e-15) * x + 1.087927441794377e-09) * x + 9.105132175493128e-05) * x + 1);
	}

	//  asf calculates the saturated liquid density, kg/m3, using P in Pa
	//    Fit from 30 kPa to 3.1E6 Pa
	//  input: P in Pa

	//  output: rhof in kg/m**3

	internal static double asf(double x)
	{
		return ((((((((((x * 8.53248164477605e-58 - 9.334632289374903e-51) * x + 2.043745943436039e-44) * x + 1.032212271176866e-37) * x - 6.027459146435604e-31) * x + 1.488985059924236e-24) * x - 2.719764916108138e-18) * x + 2.079104497529226e-12) * x + 1.675355526455021e-06) * x + 0.146864160290855) * x + 1639.741043895317) /
			((((((((((x * 8.568638108609692e-61 - 1.179422897728057e-53) * x + 5.071833830330557e-47) * x - 4.449351870610989e-41) * x - 2.108466721508819e-34) * x + 7.758596960892422e-28) * x - 1.843336770809242e-21) * x + 1.850270626822779e-15) * x + 1.18592877505032e-09) * x + 9.585560814193623e-05) * x + 1);
	}

	//  asg calculates the saturated vapor density, kg/m**3, given the 
	//    pressure in Pa.

	//  input: P in Pa

	//  output: rhog in kg/m**3

	internal static double asg(double x)
	{
		return ((((((((((x * 5.136866619897457e-59 - 4.745626676019975e-52) * x - 6.088254378640028e-46) * x + 1.867557649349679e-38) * x - 6.41571254062557e-32) * x + 6.120804971346758e-26) * x + 1.879118703428411e-20) * x - 5.844881466870248e-15) * x + 1.0309117917324e-09) * x + 7.987231374260608e-05) * x + 0.04916269752094788) /
			((((((((((2.194413461565758e-54 - x * 9.766548216982842e-62) * x - 1.197725201453774e-47) * x - 2.385032488714354e-41) * x + 4.02438011337182e-34) * x - 1.209696003077525e-27) * x + 1.091099512163556e-21) * x + 2.32687655401066e-16) * x - 8.469967362655792e-11) * x + 1.630201485557296e-05) * x + 1);
	}

	//-----------------------------------------------------------------
	//  asn calculates the saturation temperature in Kelvin using
	//      pressure (Pa)
	//
	//  input: P in Pa
	//  output: temperature in K

	internal static double asn(double x)
	{
		// Saturation temperature for the 30 kPa to 3.1 MPa family, shared by the bubble and dew
		// outputs.
		return (((((((((1.34487510896362e-44 - x * 4.804124426109522e-51) * x + 1.986925288094395e-37) * x - 7.130189115487929e-31) * x - 7.273476140529411e-25) * x + 2.543892164864856e-18) * x + 2.36416450249813e-12) * x + 5.035523399628065e-07) * x + 0.02616036842102915) * x + 204.2374638671032) /
			(((((((((-4.745720159584413e-48 - x * 8.501858879207235e-54) * x + 5.922237568657496e-40) * x - 1.534053953052871e-33) * x - 2.953965359762646e-27) * x + 6.57842412433443e-21) * x + 7.602832912398102e-15) * x + 1.846379397875301e-09) * x + 0.0001087866957630836) * x + 1);
	}

	//  ass calculates the saturated liquid values using pressure.

	//   input: P = pressure, Pa
	//   output:
	//    Tbubble = saturation temperature (K)
	//    rhof = saturated liquid density (kg/m**3)
	//    Cpf = saturated liquid specific heat (J/kg-K)
	//    muf = saturated liquid viscosity (Pa-s)
	//    hf = saturated liquid enthalpy (J/kg)
	//    kf = saturated liquid thermal conductivity (W/m-K)

	//
	//  For all pressures between 100,000 to 3.7E6 Pa.

	internal static unsafe bool ass(double P, double* Tbubble, double* hf, double* rhof, double* Cpf, double* muf, double* kf)
	{
		// This family accepts 100 kPa to 3.7 MPa, the widest pressure range of the three.
		if (P < 1E5 || P > 3.7E6)
		{
			return false;
		}

		*muf = atg(P);
		*rhof = ati(P);
		*Cpf = ata(P);
		*hf = atc(P);
		*kf = ate(P);
		*Tbubble = atq(P);

		return true;
	}

	//  ast calculates the saturated vapor values using pressure.

	//    The formulas are good for all pressures between 100,000 to

	//    3.7E6 Pa.

	//   input: P = pressure, Pa
	//   output:
	//    Tdew = saturation temperature (K)
	//    rhog = saturated vapor density (kg/m**3)
	//    Cpg = saturated vapor specific heat (J/kg-K)
	//    mug = saturated vapor viscosity (Pa-s)
	//    hg = saturated vapor enthalpy (J/kg)
	//    kg = saturated vapor thermal conductivity (W/m-K)
	//
	//

	internal static unsafe bool ast(double P, double* Tdew, double* hg, double* rhog, double* Cpg, double* mug, double* kg)
	{
		if (P < 1E5 || P > 3.7E6)
		{
			return false;
		}

		*mug = ath(P);
		*rhog = atj(P);
		*Cpg = atb(P);
		*hg = atd(P);
		*kg = atf(P);
		*Tdew = atr(P);

		return true;
	}
}
