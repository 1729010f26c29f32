/*
 * Stand-in for NIST REFPROP (refprop.dll), the native fluid-property library that
 * MELTEREN.Fluids.BRITERIOProps calls (006 CoilDesigner.vb names it .\properties9\refprop.dll).
 * The real library can't be had. This small C library exports the REFPROP entry points that
 * BRITERIOProps uses, with REFPROP's argument lists and units (K, kPa, mol/L, J/mol, J/(mol K),
 * m/s, uPa s, W/(m K), N/m), for the fluids the program uses, from published formulations:
 *   WATER       IAPWS-IF97 regions 1, 2 and 4 (region 3 and above are not covered); IAPWS 2008
 *               viscosity and IAPWS 2011 thermal conductivity without the critical enhancement;
 *               IAPWS surface tension.
 *   R22, R410A  Peng-Robinson with Peneloux volume translation, from published critical constants,
 *               acentric factors and ideal-gas heat capacities (R410A as a pseudo-pure fluid), the
 *               volume translation set so the saturated liquid density at 0 C is the published one
 *               (liquid densities drift to about 3 % (R22) and 10 % (R410A) low at 40 C);
 *               Letsou-Stiel / Chung viscosity, Latini / modified Eucken conductivity, surface
 *               tension sigma0 (1 - T/Tc)^n; IIR reference state (h = 200 kJ/kg, s = 1 kJ/(kg K)
 *               for saturated liquid at 0 C).
 * Mixtures of several fluid files are not handled (SETUPdll answers an error).
 * Built by the build with gcc (REFPROP.targets) into librefprop.so; Mono finds it through the
 * dllmap in MELTEREN.Fluids.dll.config.
 */
#include <math.h>
#include <string.h>
#include <ctype.h>

#define RGAS 8.314462618      /* J/(mol K) */
#define SQ2 1.4142135623730951
#define NPH -9999970.0        /* REFPROP's value of a property that is undefined in two phases */

typedef struct { double T, P, D, h, s, cv, cp, w; } State;   /* K, kPa, mol/L, J/mol, J/(mol K), m/s */

typedef struct {
    const char *name;
    double M, Tc, Pc, Dc;               /* g/mol, K, kPa, mol/L */
    int water;
    double omega, dipole;               /* acentric factor, dipole moment (debye) */
    double c0, c1, cpow;                /* cp0/R = c0 + c1 T^cpow + sum ae E(th/T) */
    int ne; double ae[9], th[9];
    int ns; double sig[2], sn[2];       /* sigma = sum sig (1 - T/Tc)^sn, N/m */
    double rhol0;                       /* published saturated liquid density at 0 C, kg/m3 */
    double a0, b, kappa, c, hoff, soff; /* set by SETUPdll */
} Fluid;

static Fluid fluids[] = {
    { "WATER", 18.015268, 647.096, 22064.0, 322.0 / 18.015268, 1 },
    /* Kamei et al. (1995) ideal-gas heat capacity; surface tension of the REFPROP R22 model */
    { "R22", 86.468, 369.295, 4990.0, 523.8422 / 86.468, 0, 0.22082, 1.458,
      4.00526140446, 1.20662553e-4, 1.0,
      9, { 1, 1, 1, 1, 1, 1, 1, 1, 1 },
      { 4352.3095, 1935.1591, 1887.67936, 1694.88284, 1605.67848, 1162.53424, 857.51288, 605.72638, 530.90982 },
      2, { 3.0587, -2.99856 }, { 1.41809, 1.42291 }, 1281.4 },
    /* Lemmon (2003) pseudo-pure R410A: constants and ideal-gas heat capacity; dipole moment is the
       mole-fraction average of R32 (1.978 D) and R125 (1.563 D) */
    { "R410A", 72.5854, 344.494, 4901.2, 459.0300696 / 72.5854, 0, 0.296, 1.852,
      0.0, 2.8749, 0.1,
      3, { 2.0623, 5.9751, 1.5612 }, { 697, 1723, 3875 },
      1, { 0.06443 }, { 1.245 }, 1170.7 },
};
static Fluid *cur = 0;

static void seterr(int *ierr, char *herr, int lh, int code, const char *msg)
{
    int n = (int)strlen(msg);
    *ierr = code;
    if (herr && lh > 0) {
        if (n >= lh) n = lh - 1;
        memcpy(herr, msg, n);
        memset(herr + n, 0, lh - n);
    }
}

/* ---------------------------------------------------------------- water: IAPWS-IF97 */
static const int I1[34] = {
    0, 0, 0, 0, 0, 0, 0, 0, 1, 1, 1, 1, 1, 1, 2, 2, 2, 2, 2, 3, 3, 3, 4, 4, 4, 5, 8, 8, 21, 23, 29, 30, 31, 32
};
static const int J1[34] = {
    -2, -1, 0, 1, 2, 3, 4, 5, -9, -7, -1, 0, 1, 3, -3, 0, 1, 3, 17, -4, 0, 6, -5, -2, 10, -8, -11, -6, -29,
    -31, -38, -39, -40, -41
};
static const double N1[34] = {
    1.46329712131670e-01, -8.45481871691140e-01, -3.75636036720400e+00, 3.38551691683850e+00,
    -9.57919633878720e-01, 1.57720385132280e-01, -1.66164171995010e-02, 8.12146299835680e-04,
    2.83190801238040e-04, -6.07063015658740e-04, -1.89900682184190e-02, -3.25297487705050e-02,
    -2.18417171754140e-02, -5.28383579699300e-05, -4.71843210732670e-04, -3.00017807930260e-04,
    4.76613939069870e-05, -4.41418453308460e-06, -7.26949962975940e-16, -3.16796448450540e-05,
    -2.82707979853120e-06, -8.52051281201030e-10, -2.24252819080000e-06, -6.51712228956010e-07,
    -1.43417299379240e-13, -4.05169968601170e-07, -1.27343017416410e-09, -1.74248712306340e-10,
    -6.87621312955310e-19, 1.44783078285210e-20, 2.63357816627950e-23, -1.19476226400710e-23,
    1.82280945814040e-24, -9.35370872924580e-26
};
static const int I2[43] = {
    1, 1, 1, 1, 1, 2, 2, 2, 2, 2, 3, 3, 3, 3, 3, 4, 4, 4, 5, 6, 6, 6, 7, 7, 7, 8, 8, 9, 10, 10, 10, 16, 16,
    18, 20, 20, 20, 21, 22, 23, 24, 24, 24
};
static const int J2[43] = {
    0, 1, 2, 3, 6, 1, 2, 4, 7, 36, 0, 1, 3, 6, 35, 1, 2, 3, 7, 3, 16, 35, 0, 11, 25, 8, 36, 13, 4, 10, 14, 29,
    50, 57, 20, 35, 48, 21, 53, 39, 26, 40, 58
};
static const double N2[43] = {
    -1.77317424732130e-03, -1.78348622923580e-02, -4.59960136963650e-02, -5.75812590834320e-02,
    -5.03252787279300e-02, -3.30326416702030e-05, -1.89489875163150e-04, -3.93927772433550e-03,
    -4.37972956505730e-02, -2.66745479140870e-05, 2.04817376923090e-08, 4.38706672844350e-07,
    -3.22776772385700e-05, -1.50339245421480e-03, -4.06682535626490e-02, -7.88473095593670e-10,
    1.27907178522850e-08, 4.82253727185070e-07, 2.29220763376610e-06, -1.67147664510610e-11,
    -2.11714723213550e-03, -2.38957419341040e+01, -5.90595643242700e-18, -1.26218088991010e-06,
    -3.89468424357390e-02, 1.12562113604590e-11, -8.23113408979980e+00, 1.98097128020880e-08,
    1.04069652101740e-19, -1.02347470959290e-13, -1.00181793795110e-09, -8.08829086469850e-11,
    1.06930318794090e-01, -3.36622505741710e-01, 8.91858453554210e-25, 3.06293168762320e-13,
    -4.20024676982080e-06, -5.90560296856390e-26, 3.78269476134570e-06, -1.27686089346810e-15,
    7.30876105950610e-29, 5.54147153507780e-17, -9.43697072412100e-07
};
static const int J0[9] = {
    0, 1, -5, -4, -3, -2, -1, 2, 3
};
static const double N0[9] = {
    -9.69276865002170e+00, 1.00866559680180e+01, -5.60879112830200e-03, 7.14527380814550e-02,
    -4.07104982239280e-01, 1.42408191714440e+00, -4.38395113194500e+00, -2.84086324607720e-01,
    2.12684637533070e-02
};

#define RW 461.526            /* J/(kg K) */
typedef struct { double v, h, s, cp, cv, w, kt; } IF;   /* m3/kg, J/kg, J/(kg K), m/s, 1/Pa */

static void if97_r1(double T, double P, IF *o)
{
    double p = P / 16.53e6, t = 1386.0 / T, a = 7.1 - p, bb = t - 1.222;
    double g = 0, gp = 0, gpp = 0, gt = 0, gtt = 0, gpt = 0;
    int i;
    for (i = 0; i < 34; i++) {
        double n = N1[i]; int I = I1[i], J = J1[i];
        g += n * pow(a, I) * pow(bb, J);
        gp -= n * I * pow(a, I - 1) * pow(bb, J);
        gpp += n * I * (I - 1) * pow(a, I - 2) * pow(bb, J);
        gt += n * J * pow(a, I) * pow(bb, J - 1);
        gtt += n * J * (J - 1) * pow(a, I) * pow(bb, J - 2);
        gpt -= n * I * J * pow(a, I - 1) * pow(bb, J - 1);
    }
    o->v = p * gp * RW * T / P;
    o->h = t * gt * RW * T;
    o->s = RW * (t * gt - g);
    o->cp = -RW * t * t * gtt;
    o->cv = RW * (-t * t * gtt + (gp - t * gpt) * (gp - t * gpt) / gpp);
    o->w = sqrt(RW * T * gp * gp / ((gp - t * gpt) * (gp - t * gpt) / (t * t * gtt) - gpp));
    o->kt = -p * gpp / gp / P;
}

static void if97_r2(double T, double P, IF *o)
{
    double p = P / 1e6, t = 540.0 / T, bb = t - 0.5;
    double g0 = log(p), g0t = 0, g0tt = 0, gr = 0, grp = 0, grpp = 0, grt = 0, grtt = 0, grpt = 0, q;
    int i;
    for (i = 0; i < 9; i++) {
        g0 += N0[i] * pow(t, J0[i]);
        g0t += N0[i] * J0[i] * pow(t, J0[i] - 1);
        g0tt += N0[i] * J0[i] * (J0[i] - 1) * pow(t, J0[i] - 2);
    }
    for (i = 0; i < 43; i++) {
        double n = N2[i]; int I = I2[i], J = J2[i];
        gr += n * pow(p, I) * pow(bb, J);
        grp += n * I * pow(p, I - 1) * pow(bb, J);
        grpp += n * I * (I - 1) * pow(p, I - 2) * pow(bb, J);
        grt += n * J * pow(p, I) * pow(bb, J - 1);
        grtt += n * J * (J - 1) * pow(p, I) * pow(bb, J - 2);
        grpt += n * I * J * pow(p, I - 1) * pow(bb, J - 1);
    }
    q = 1 + p * grp - t * p * grpt;
    o->v = p * (1 / p + grp) * RW * T / P;
    o->h = t * (g0t + grt) * RW * T;
    o->s = RW * (t * (g0t + grt) - (g0 + gr));
    o->cp = -RW * t * t * (g0tt + grtt);
    o->cv = RW * (-t * t * (g0tt + grtt) - q * q / (1 - p * p * grpp));
    o->w = sqrt(RW * T * (1 + 2 * p * grp + p * p * grp * grp)
                / ((1 - p * p * grpp) + q * q / (t * t * (g0tt + grtt))));
    o->kt = (1 - p * p * grpp) / (1 + p * grp) / P;
}

/* region 4: saturation pressure (Pa) from T and saturation temperature from P */
static const double N4[10] = {
    0.11670521452767e4, -0.72421316703206e6, -0.17073846940092e2, 0.12020824702470e5, -0.32325550322333e7,
    0.14915108613530e2, -0.48232657361591e4, 0.40511340542057e6, -0.23855557567849, 0.65017534844798e3
};
static double if97_psat(double T)
{
    double th = T + N4[8] / (T - N4[9]);
    double A = th * th + N4[0] * th + N4[1], B = N4[2] * th * th + N4[3] * th + N4[4];
    double C = N4[5] * th * th + N4[6] * th + N4[7];
    return pow(2 * C / (-B + sqrt(B * B - 4 * A * C)), 4) * 1e6;
}
static double if97_tsat(double P)
{
    double be = pow(P / 1e6, 0.25);
    double E = be * be + N4[2] * be + N4[5], F = N4[0] * be * be + N4[3] * be + N4[6];
    double G = N4[1] * be * be + N4[4] * be + N4[7], D = 2 * G / (-F - sqrt(F * F - 4 * E * G));
    return (N4[9] + D - sqrt((N4[9] + D) * (N4[9] + D) - 4 * (N4[8] + N4[9] * D))) / 2;
}
/* boundary between regions 2 and 3 (Pa) */
static double if97_p23(double T)
{
    return (0.34805185628969e3 - 0.11671859879975e1 * T + 0.10192970039326e-2 * T * T) * 1e6;
}

static void water_state(const Fluid *f, double T, double P, const IF *o, State *st)
{
    st->T = T; st->P = P / 1000; st->D = 1 / (o->v * f->M);
    st->h = o->h * f->M / 1000; st->s = o->s * f->M / 1000;
    st->cp = o->cp * f->M / 1000; st->cv = o->cv * f->M / 1000; st->w = o->w;
}

/* state at T (K), P (kPa); kph 1 = liquid (region 1), 2 = vapour (region 2), 0 = by region */
static int water_tp(const Fluid *f, double T, double P, int kph, State *st)
{
    IF o; double Pa = P * 1000;
    if (kph == 0) {
        if (T <= 623.15) kph = Pa > if97_psat(T) ? 1 : 2;
        else if (Pa <= if97_p23(T)) kph = 2;
        else return 1;
    }
    if (kph == 1) if97_r1(T, Pa, &o); else if97_r2(T, Pa, &o);
    water_state(f, T, Pa, &o, st);
    return 0;
}

/* single-phase state at T (K) and density D (mol/L): Newton on the pressure */
static int water_td1(const Fluid *f, double T, double D, int kph, double P0, State *st)
{
    double rho = D * f->M, P = P0 * 1000; IF o; int i;
    for (i = 0; i < 100; i++) {
        double dr;
        if (kph == 1) if97_r1(T, P, &o); else if97_r2(T, P, &o);
        dr = 1 / o.v - rho;
        if (fabs(dr) < 1e-11 * rho) break;
        P -= dr * o.v / o.kt;
        if (P <= 0) P = 1;
    }
    if (i == 100) return 1;
    water_state(f, T, P, &o, st);
    return 0;
}

static void water_trn(const Fluid *f, double T, double D, double *eta, double *tcx)
{
static const double VH[4] = {
    1.67752, 2.20462, 0.6366564, -0.241605
};
static const int VI[21] = {
    0, 1, 2, 3, 0, 1, 2, 3, 5, 0, 1, 2, 3, 4, 0, 1, 0, 3, 4, 3, 5
};
static const int VJ[21] = {
    0, 0, 0, 0, 1, 1, 1, 1, 1, 2, 2, 2, 2, 2, 3, 3, 4, 4, 5, 6, 6
};
static const double VHij[21] = {
    0.520094, 0.850895e-1, -0.108374e1, -0.289555, 0.222531, 0.999115, 0.188797e1, 0.126613e1, 0.120573,
    -0.281378, -0.906851, -0.772479, -0.489837, -0.257040, 0.161913, 0.257399, -0.325372e-1, 0.698452e-1,
    0.872102e-2, -0.435673e-2, -0.593264e-3
};
static const double KL[5] = {
    2.443221e-3, 1.323095e-2, 6.770357e-3, -3.454586e-3, 4.096266e-4
};
static const int KI[28] = {
    0, 0, 0, 0, 0, 0, 1, 1, 1, 1, 1, 1, 2, 2, 2, 2, 2, 2, 3, 3, 3, 3, 4, 4, 4, 4, 4, 4
};
static const int KJ[28] = {
    0, 1, 2, 3, 4, 5, 0, 1, 2, 3, 4, 5, 0, 1, 2, 3, 4, 5, 0, 1, 2, 3, 0, 1, 2, 3, 4, 5
};
static const double KLij[28] = {
    1.60397357, -0.646013523, 0.111443906, 0.102997357, -0.0504123634, 0.00609859258, 2.33771842, -2.78843778,
    1.53616167, -0.463045512, 0.0832827019, -0.00719201245, 2.19650529, -4.54580785, 3.55777244, -1.40944978,
    0.275418278, -0.0205938816, -1.21051378, 1.60812989, -0.621178141, 0.0716373224, -2.7203370, 4.57586331,
    -3.18369245, 1.1168348, -0.19268305, 0.012913842
};
    double Tr = T / 647.096, d = D * f->M / 322.0, s0 = 0, s1 = 0, k0 = 0, k1 = 0;
    int i;
    for (i = 0; i < 4; i++) s0 += VH[i] / pow(Tr, i);
    for (i = 0; i < 21; i++) s1 += VHij[i] * pow(1 / Tr - 1, VI[i]) * pow(d - 1, VJ[i]);
    *eta = 100 * sqrt(Tr) / s0 * exp(d * s1);
    for (i = 0; i < 5; i++) k0 += KL[i] / pow(Tr, i);
    for (i = 0; i < 28; i++) k1 += KLij[i] * pow(1 / Tr - 1, KI[i]) * pow(d - 1, KJ[i]);
    *tcx = sqrt(Tr) / k0 * exp(d * k1) / 1000;
}

/* ---------------------------------------------------------------- Peng-Robinson fluids */
static void ideal(const Fluid *f, double T, double *h0, double *s0, double *cp0)
{
    double cp = f->c0 + f->c1 * pow(T, f->cpow);
    double h = f->c0 * T + f->c1 * pow(T, f->cpow + 1) / (f->cpow + 1);
    double s = f->c0 * log(T) + f->c1 * pow(T, f->cpow) / f->cpow;
    int i;
    for (i = 0; i < f->ne; i++) {
        double u = f->th[i] / T, e = exp(u);
        cp += f->ae[i] * u * u * e / ((e - 1) * (e - 1));
        h += f->ae[i] * f->th[i] / (e - 1);
        s += f->ae[i] * (u / (e - 1) - log(1 - 1 / e));
    }
    *cp0 = RGAS * cp; *h0 = RGAS * h; *s0 = RGAS * s;
}

static void pr_a(const Fluid *f, double T, double *a, double *da, double *d2a)
{
    double m = f->kappa, g = 1 + m * (1 - sqrt(T / f->Tc)), r = sqrt(T * f->Tc);
    *a = f->a0 * g * g;
    *da = -f->a0 * m * g / r;
    *d2a = f->a0 * (m * m / (2 * T * f->Tc) + m * g / (2 * T * r));
}

/* state at T (K) and Peng-Robinson molar volume vp (m3/mol); the fluid's volume is vp - c */
static void pr_state(const Fluid *f, double T, double vp, State *st)
{
    double a, da, d2a, b = f->b, h0, s0, cp0;
    double den, P, I, dPdT, dPdv, v = vp - f->c;
    pr_a(f, T, &a, &da, &d2a);
    ideal(f, T, &h0, &s0, &cp0);
    den = vp * vp + 2 * b * vp - b * b;
    P = RGAS * T / (vp - b) - a / den;
    I = log((vp + (1 + SQ2) * b) / (vp + (1 - SQ2) * b)) / (2 * SQ2 * b);
    dPdT = RGAS / (vp - b) - da / den;
    dPdv = -RGAS * T / ((vp - b) * (vp - b)) + a * (2 * vp + 2 * b) / (den * den);
    st->T = T; st->P = P / 1000; st->D = 1 / (v * 1000);
    st->h = h0 - RGAS * T + (T * da - a) * I + P * v + f->hoff;
    st->s = s0 + RGAS * log((vp - b) * 101325.0 / (RGAS * T)) + da * I + f->soff;
    st->cv = cp0 - RGAS + T * d2a * I;
    st->cp = st->cv - T * dPdT * dPdT / dPdv;
    st->w = sqrt(-v * v * dPdv * st->cp / st->cv / (f->M / 1000));
}

/* compressibility roots above B of the PR cubic at T (K), P (Pa), ascending; returns their number */
static int pr_roots(const Fluid *f, double T, double P, double *A, double *B, double *z)
{
    double a, da, d2a, a2, a1, a0, q, r, q3, t[3]; int n = 0, i, k;
    pr_a(f, T, &a, &da, &d2a);
    *A = a * P / (RGAS * RGAS * T * T); *B = f->b * P / (RGAS * T);
    a2 = -(1 - *B); a1 = *A - 3 * *B * *B - 2 * *B; a0 = -(*A * *B - *B * *B - *B * *B * *B);
    q = (a2 * a2 - 3 * a1) / 9; r = (2 * a2 * a2 * a2 - 9 * a2 * a1 + 27 * a0) / 54; q3 = q * q * q;
    if (r * r < q3) {
        double th = acos(r / sqrt(q3)), sq = -2 * sqrt(q);
        t[0] = sq * cos(th / 3) - a2 / 3;
        t[1] = sq * cos((th + 2 * M_PI) / 3) - a2 / 3;
        t[2] = sq * cos((th - 2 * M_PI) / 3) - a2 / 3;
        k = 3;
    } else {
        double u = -copysign(cbrt(fabs(r) + sqrt(r * r - q3)), r);
        t[0] = u + (u != 0 ? q / u : 0) - a2 / 3;
        k = 1;
    }
    for (i = 0; i < k; i++) if (t[i] > *B) z[n++] = t[i];
    for (i = 1; i < n; i++) { double x = z[i]; int j = i; while (j > 0 && z[j - 1] > x) { z[j] = z[j - 1]; j--; } z[j] = x; }
    return n;
}

static double pr_lnphi(double Z, double A, double B)
{
    return Z - 1 - log(Z - B) - A / (2 * SQ2 * B) * log((Z + (1 + SQ2) * B) / (Z + (1 - SQ2) * B));
}

static int pr_tp(const Fluid *f, double T, double P, int kph, State *st)
{
    double A, B, z[3], Z; int n = pr_roots(f, T, P * 1000, &A, &B, z);
    if (n == 0) return 1;
    if (kph == 1) Z = z[0];
    else if (kph == 2 || n == 1) Z = z[n - 1];
    else Z = pr_lnphi(z[0], A, B) < pr_lnphi(z[n - 1], A, B) ? z[0] : z[n - 1];
    pr_state(f, T, Z * RGAS * T / (P * 1000), st);
    return 0;
}

/* saturation at T: Newton on ln P until the fugacities of both roots agree */
static int pr_satT(const Fluid *f, double T, State *L, State *V)
{
    double P = f->Pc * 1000 * exp(5.373 * (1 + f->omega) * (1 - f->Tc / T)), A, B, z[3], d = 1;
    int i, n = 0;
    if (T >= f->Tc) return 1;
    for (i = 0; i < 200 && fabs(d) > 1e-12; i++) {
        n = pr_roots(f, T, P, &A, &B, z);
        if (n < 2 || z[n - 1] - z[0] < 1e-9) { P *= z[0] < 0.3074 ? 0.97 : 1.03; d = 1; continue; }
        d = pr_lnphi(z[0], A, B) - pr_lnphi(z[n - 1], A, B);
        P *= exp(-d / (z[0] - z[n - 1]));
    }
    if (fabs(d) > 1e-9) return 1;
    pr_state(f, T, z[0] * RGAS * T / P, L);
    pr_state(f, T, z[n - 1] * RGAS * T / P, V);
    L->P = V->P = P / 1000;
    return 0;
}

/* ---------------------------------------------------------------- dispatch */
static int tp(double T, double P, int kph, State *st)
{
    return cur->water ? water_tp(cur, T, P, kph, st) : pr_tp(cur, T, P, kph, st);
}

static int satT(double T, State *L, State *V)
{
    if (cur->water) {
        double P;
        if (T > 623.15) return 1;
        P = if97_psat(T) / 1000;
        water_tp(cur, T, P, 1, L);
        water_tp(cur, T, P, 2, V);
        return 0;
    }
    return pr_satT(cur, T, L, V);
}

/* saturation at P (kPa): water from region 4, cubic fluids by secant on ln P against 1/T */
static int satP(double P, State *L, State *V)
{
    double x0, x1, g0, g1; int i;
    if (P >= cur->Pc) return 1;
    if (cur->water) return satT(if97_tsat(P * 1000), L, V);
    x0 = (1 - log(P / cur->Pc) / (5.373 * (1 + cur->omega))) / cur->Tc;
    x1 = x0 * 1.002;
    if (satT(1 / x0, L, V)) return 1;
    g0 = log(L->P / P);
    for (i = 0; i < 100; i++) {
        if (satT(1 / x1, L, V)) return 1;
        g1 = log(L->P / P);
        if (fabs(g1) < 1e-11) return 0;
        { double x2 = x1 - g1 * (x1 - x0) / (g1 - g0); x0 = x1; g0 = g1; x1 = x2; }
        if (1 / x1 >= cur->Tc) x1 = 1 / (cur->Tc * 0.99999);
    }
    return 1;
}

static void mix(const State *L, const State *V, double q, State *st)
{
    st->T = L->T; st->P = L->P;
    st->D = 1 / ((1 - q) / L->D + q / V->D);
    st->h = (1 - q) * L->h + q * V->h;
    st->s = (1 - q) * L->s + q * V->s;
    st->cv = st->cp = st->w = NPH;
}

/* D lies between the saturated densities (those themselves, to rounding, are single phase) */
static int twophase(double D, const State *L, const State *V)
{
    return D < L->D * (1 - 1e-9) && D > V->D * (1 + 1e-9);
}

/* state at T and D: two-phase mixture between the saturated densities, else single phase */
static int td(double T, double D, State *st)
{
    State L, V; int sat = T < cur->Tc && satT(T, &L, &V) == 0;
    if (sat && twophase(D, &L, &V)) {
        mix(&L, &V, (1 / D - 1 / L.D) / (1 / V.D - 1 / L.D), st);
        return 0;
    }
    if (cur->water) {
        if (sat) return water_td1(cur, T, D, D >= L.D ? 1 : 2, L.P, st);
        return T > 623.15 ? water_td1(cur, T, D, 2, D * RGAS * T, st) : 1;
    }
    pr_state(cur, T, 1 / (D * 1000) + cur->c, st);
    return 0;
}

static void outs(const State *st, double *D, double *h, double *s, double *cv, double *cp, double *w)
{
    if (D) *D = st->D;
    if (h) *h = st->h;
    if (s) *s = st->s;
    *cv = st->cv; *cp = st->cp; *w = st->w;
}

static void pure(double *x, double *y)
{
    int i;
    for (i = 0; i < 20; i++) x[i] = y[i] = 0;
    x[0] = y[0] = 1;
}

/* ---------------------------------------------------------------- REFPROP entry points */
void SETUPdll(int *nc, char *hfld, char *hfmix, char *hrf, int *ierr, char *herr,
              int l1, int l2, int l3, int lh)
{
    char name[64]; const char *p = hfld, *q; int n = 0, i;
    for (q = hfld; q < hfld + l1 && *q; q++) {
        if (*q == '/' || *q == '\\') p = q + 1;
        if (*q == '|') { seterr(ierr, herr, lh, 1, "[SETUP error 1] mixtures are not handled by this stand-in"); return; }
    }
    while (p < hfld + l1 && *p && *p != '.' && *p != ' ' && n < 63) name[n++] = (char)toupper((unsigned char)*p++);
    name[n] = 0;
    if (*nc != 1) { seterr(ierr, herr, lh, 1, "[SETUP error 1] mixtures are not handled by this stand-in"); return; }
    for (i = 0; i < (int)(sizeof fluids / sizeof fluids[0]); i++) {
        Fluid *f = &fluids[i];
        if (strcmp(name, f->name) != 0) continue;
        cur = f;
        if (!f->water) {
            State L, V;
            f->a0 = 0.45723553 * RGAS * RGAS * f->Tc * f->Tc / (f->Pc * 1000);
            f->b = 0.07779607 * RGAS * f->Tc / (f->Pc * 1000);
            f->kappa = 0.37464 + 1.54226 * f->omega - 0.26992 * f->omega * f->omega;
            f->c = f->hoff = f->soff = 0;
            pr_satT(f, 273.15, &L, &V);
            f->c = 1 / (L.D * 1000) - f->M / 1000 / f->rhol0;
            pr_satT(f, 273.15, &L, &V);
            f->hoff = 200 * f->M - L.h;
            f->soff = f->M - L.s;
        }
        seterr(ierr, herr, lh, 0, "");
        return;
    }
    cur = 0;
    seterr(ierr, herr, lh, 101, "[SETUP error 101] error in opening file: unknown fluid");
}

#define NEEDFLUID if (!cur) { seterr(ierr, herr, lh, 1, "no fluid has been set up"); return; }

void SATTdll(double *T, double *z, int *kph, double *P, double *Dl, double *Dv, double *x, double *y,
             int *ierr, char *herr, int lh)
{
    State L, V;
    NEEDFLUID
    if (satT(*T, &L, &V)) { seterr(ierr, herr, lh, 121, "[SATT error 121] temperature outside the saturation range"); return; }
    *P = L.P; *Dl = L.D; *Dv = V.D; pure(x, y);
    seterr(ierr, herr, lh, 0, "");
}

void SATPdll(double *P, double *z, int *kph, double *T, double *Dl, double *Dv, double *x, double *y,
             int *ierr, char *herr, int lh)
{
    State L, V;
    NEEDFLUID
    if (satP(*P, &L, &V)) { seterr(ierr, herr, lh, 141, "[SATP error 141] pressure outside the saturation range"); return; }
    *T = L.T; *Dl = L.D; *Dv = V.D; pure(x, y);
    seterr(ierr, herr, lh, 0, "");
}

void TPFLSHdll(double *T, double *P, double *z, double *D, double *Dl, double *Dv, double *x, double *y,
               double *q, double *e, double *h, double *s, double *cv, double *cp, double *w,
               int *ierr, char *herr, int lh)
{
    State st, L, V; int kph = 0;
    NEEDFLUID
    if (*T < cur->Tc && satT(*T, &L, &V) == 0) kph = *P >= L.P ? 1 : 2;
    if (tp(*T, *P, kph, &st)) { seterr(ierr, herr, lh, 1, "[TPFLSH error 1] state outside the range of this stand-in"); return; }
    outs(&st, D, h, s, cv, cp, w);
    *e = st.h - *P / st.D; *Dl = *Dv = st.D; pure(x, y);
    *q = kph == 1 ? -998 : kph == 2 ? 998 : 999;
    seterr(ierr, herr, lh, 0, "");
}

/* single-phase T at P (kPa) and h (J/mol) by Newton from T0, kept on its side of the saturation line */
static int tph(double P, double h, double T0, int kph, double Tsat, State *st)
{
    double T = T0; int i;
    for (i = 0; i < 100; i++) {
        double dT;
        if (tp(T, P, kph, st)) return 1;
        dT = (h - st->h) / st->cp;
        if (fabs(dT) < 1e-9) return 0;
        T += dT;
        if (kph == 1 && T > Tsat) T = (T - dT + Tsat) / 2;
        if (kph == 2 && T < Tsat) T = (T - dT + Tsat) / 2;
        if (T < 0.3 * cur->Tc) T = 0.3 * cur->Tc;
    }
    return 1;
}

void PHFLSHdll(double *P, double *h, double *z, double *T, double *D, double *Dl, double *Dv, double *x,
               double *y, double *q, double *e, double *s, double *cv, double *cp, double *w,
               int *ierr, char *herr, int lh)
{
    State st, L, V; int r;
    NEEDFLUID
    if (*P < cur->Pc) {
        if (satP(*P, &L, &V)) { seterr(ierr, herr, lh, 1, "[PHFLSH error 1] pressure outside the range of this stand-in"); return; }
        if (*h >= L.h && *h <= V.h) {
            *q = (*h - L.h) / (V.h - L.h);
            mix(&L, &V, *q, &st);
            r = 0; *Dl = L.D; *Dv = V.D;
        } else {
            int kph = *h < L.h ? 1 : 2;
            State *S = kph == 1 ? &L : &V;
            r = tph(*P, *h, S->T + (*h - S->h) / S->cp, kph, L.T, &st);
            *q = kph == 1 ? -998 : 998; *Dl = *Dv = st.D;
        }
    } else {
        r = tph(*P, *h, cur->Tc, 0, 0, &st);
        *q = 999; *Dl = *Dv = st.D;
    }
    if (r) { seterr(ierr, herr, lh, 1, "[PHFLSH error 1] iteration did not converge"); return; }
    *T = st.T; outs(&st, D, 0, s, cv, cp, w);
    *e = *h - *P / st.D; pure(x, y);
    seterr(ierr, herr, lh, 0, "");
}

static void qflash(State *L, State *V, double q, double *D, double *Dl, double *Dv, double *x, double *y,
                   double *e, double *h, double *s, double *cv, double *cp, double *w)
{
    State st;
    mix(L, V, q, &st);
    outs(&st, D, h, s, cv, cp, w);
    *Dl = L->D; *Dv = V->D; *e = st.h - st.P / st.D; pure(x, y);
}

void PQFLSHdll(double *P, double *q, double *z, int *kq, double *T, double *D, double *Dl, double *Dv,
               double *x, double *y, double *e, double *h, double *s, double *cv, double *cp, double *w,
               int *ierr, char *herr, int lh)
{
    State L, V;
    NEEDFLUID
    if (satP(*P, &L, &V)) { seterr(ierr, herr, lh, 1, "[PQFLSH error 1] pressure outside the saturation range"); return; }
    *T = L.T;
    qflash(&L, &V, *q, D, Dl, Dv, x, y, e, h, s, cv, cp, w);
    seterr(ierr, herr, lh, 0, "");
}

void TQFLSHdll(double *T, double *q, double *z, int *kq, double *P, double *D, double *Dl, double *Dv,
               double *x, double *y, double *e, double *h, double *s, double *cv, double *cp, double *w,
               int *ierr, char *herr, int lh)
{
    State L, V;
    NEEDFLUID
    if (satT(*T, &L, &V)) { seterr(ierr, herr, lh, 1, "[TQFLSH error 1] temperature outside the saturation range"); return; }
    *P = L.P;
    qflash(&L, &V, *q, D, Dl, Dv, x, y, e, h, s, cv, cp, w);
    seterr(ierr, herr, lh, 0, "");
}

void THERMdll(double *T, double *D, double *z, double *P, double *e, double *h, double *s, double *cv,
              double *cp, double *w, double *hjt)
{
    State st, a, b;
    if (!cur || td(*T, *D, &st)) { *P = *e = *h = *s = *cv = *cp = *w = *hjt = NPH; return; }
    *P = st.P; *h = st.h; *s = st.s; *cv = st.cv; *cp = st.cp; *w = st.w;
    *e = st.h - st.P / st.D;
    *hjt = NPH;
    if (st.cp != NPH) {
        int kph = *D > cur->Dc ? 1 : 2;
        if (tp(*T, st.P * 1.0001, kph, &a) == 0 && tp(*T, st.P * 0.9999, kph, &b) == 0)
            *hjt = -(a.h - b.h) / (st.P * 0.0002) / st.cp;
    }
}

void TRNPRPdll(double *T, double *D, double *z, double *eta, double *tcx, int *ierr, char *herr, int lh)
{
    State L, V; double Tr;
    NEEDFLUID
    if (*T < cur->Tc && satT(*T, &L, &V) == 0 && twophase(*D, &L, &V)) {
        seterr(ierr, herr, lh, 1, "[TRNPRP error 1] state is two-phase"); return;
    }
    Tr = *T / cur->Tc;
    if (cur->water) water_trn(cur, *T, *D, eta, tcx);
    else if (*D > cur->Dc) {
        /* liquid: Letsou-Stiel viscosity (cP), Latini conductivity for refrigerants */
        double xi = pow(cur->Tc, 1.0 / 6) / (sqrt(cur->M) * pow(cur->Pc / 100, 2.0 / 3)), t = Tr < 0.99 ? Tr : 0.99;
        *eta = (0.015174 - 0.02135 * t + 0.0075 * t * t + cur->omega * (0.042552 - 0.07674 * t + 0.034 * t * t)) / xi * 1000;
        *tcx = 0.494 * pow(cur->Tc, 0.167) / sqrt(cur->M) * pow(1 - t, 0.38) / pow(t, 1.0 / 6);
    } else {
        /* vapour: Chung et al. dilute-gas viscosity (uP), modified Eucken conductivity */
        double Vc = 1000 / cur->Dc, mur = 131.3 * cur->dipole / sqrt(Vc * cur->Tc), Ts = 1.2593 * Tr, h0, s0, cp0, cv0;
        double Om = 1.16145 * pow(Ts, -0.14874) + 0.52487 * exp(-0.77320 * Ts) + 2.16178 * exp(-2.43787 * Ts);
        double Fc = 1 - 0.2756 * cur->omega + 0.059035 * pow(mur, 4);
        *eta = 40.785 * Fc * sqrt(cur->M * *T) / (pow(Vc, 2.0 / 3) * Om) / 10;
        ideal(cur, *T, &h0, &s0, &cp0);
        cv0 = cp0 - RGAS;
        *tcx = *eta * 1e-6 * cv0 / (cur->M / 1000) * (1.32 + 1.77 * RGAS / cv0);
    }
    seterr(ierr, herr, lh, 0, "");
}

void SURTENdll(double *T, double *Dl, double *Dv, double *x, double *y, double *sigma, int *ierr, char *herr, int lh)
{
    double t; int i;
    NEEDFLUID
    t = 1 - *T / cur->Tc;
    *sigma = 0;
    if (t > 0) {
        if (cur->water) *sigma = 235.8e-3 * pow(t, 1.256) * (1 - 0.625 * t);
        else for (i = 0; i < cur->ns; i++) *sigma += cur->sig[i] * pow(t, cur->sn[i]);
    }
    seterr(ierr, herr, lh, 0, "");
}

void CRITPdll(double *z, double *Tc, double *Pc, double *Dc, int *ierr, char *herr, int lh)
{
    NEEDFLUID
    *Tc = cur->Tc; *Pc = cur->Pc; *Dc = cur->Dc;
    seterr(ierr, herr, lh, 0, "");
}

void WMOLdll(double *z, double *wm)
{
    *wm = cur ? cur->M : 0;
}
