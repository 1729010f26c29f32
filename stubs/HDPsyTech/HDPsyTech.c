/* Stand-in for HDPsyTech.DLL, the native psychrometric library declared by 006 PribeVo NativeMethods
   and 007 ConfigPrice modGlobal. ASHRAE Fundamentals (2017, ch. 1) moist-air relations in IP units:
   temperatures in F, humidity ratio in grains of moisture per lb of dry air, relative humidity in %,
   enthalpy in Btu/lb dry air, specific volume in ft3/lb dry air, density in lb/ft3, altitude in ft,
   atmospheric pressure in psia, barometric and vapor pressure in in. Hg. */
#include <math.h>

#define GR 7000.0              /* grains per lb */
#define PSI_INHG 2.036020      /* in. Hg per psi */
#define R 459.67

static double pws(double t)    /* saturation pressure over water/ice, psia (ASHRAE eq. 5, 6) */
{
    double T = t + R;
    if (t < 32.0)
        return exp(-1.0214165e4 / T - 4.8932428 - 5.3765794e-3 * T + 1.9202377e-7 * T * T
                   + 3.5575832e-10 * T * T * T - 9.0344688e-14 * T * T * T * T + 4.1635019 * log(T));
    return exp(-1.0440397e4 / T - 1.1294650e1 - 2.7022355e-2 * T + 1.2890360e-5 * T * T
               - 2.4780681e-9 * T * T * T + 6.5459673 * log(T));
}

double HDATMOSPHERICPRESSURE(double z) { return 14.696 * pow(1.0 - 6.8754e-6 * z, 5.2559); }
double HDBAROMETRICPRESSURE(double z) { return HDATMOSPHERICPRESSURE(z) * PSI_INHG; }
double HDALTITUDE_AP(double p) { return (1.0 - pow(p / 14.696, 1.0 / 5.2559)) / 6.8754e-6; }
double HDALTITUDE_BP(double b) { return HDALTITUDE_AP(b / PSI_INHG); }

static double w_pw(double pw, double p) { return 0.621945 * pw / (p - pw); }   /* lb/lb */
static double pw_w(double w, double p) { return p * w / (0.621945 + w); }

double HDSATHUMIDITYRATIO(double t, double z) { return w_pw(pws(t), HDATMOSPHERICPRESSURE(z)) * GR; }

double HDHUMIDITYRATIO_DB_WB(double tdb, double twb, double z)
{
    double ws = w_pw(pws(twb), HDATMOSPHERICPRESSURE(z)), w;
    if (twb >= 32.0)
        w = ((1093.0 - 0.556 * twb) * ws - 0.240 * (tdb - twb)) / (1093.0 + 0.444 * tdb - twb);
    else
        w = ((1220.0 - 0.04 * twb) * ws - 0.240 * (tdb - twb)) / (1220.0 + 0.444 * tdb - 0.48 * twb);
    return (w > 0.0 ? w : 0.0) * GR;
}
double HDHUMIDITYRATIO_DB_RH(double tdb, double rh, double z)
{ return w_pw(rh / 100.0 * pws(tdb), HDATMOSPHERICPRESSURE(z)) * GR; }
double HDHUMIDITYRATIO_DB_E(double tdb, double h) { return (h - 0.240 * tdb) / (1061.0 + 0.444 * tdb) * GR; }
double HDHUMIDITYRATIO_DB_SP(double tdb, double v, double z)
{ return (v * HDATMOSPHERICPRESSURE(z) / (0.370486 * (tdb + R)) - 1.0) / 1.607858 * GR; }
double HDHUMIDITYRATIO_DP(double tdp, double z) { return w_pw(pws(tdp), HDATMOSPHERICPRESSURE(z)) * GR; }

double HDENTHALPY(double tdb, double w, double z) { w /= GR; return 0.240 * tdb + w * (1061.0 + 0.444 * tdb); }
double HDRELATIVEHUMIDITY(double tdb, double w, double z)
{ return pw_w(w / GR, HDATMOSPHERICPRESSURE(z)) / pws(tdb) * 100.0; }
double HDSPECIFICVOLUME_DB_HR(double tdb, double w, double z)
{ return 0.370486 * (tdb + R) * (1.0 + 1.607858 * w / GR) / HDATMOSPHERICPRESSURE(z); }
double HDDENSITY(double v, double w) { return (1.0 + w / GR) / v; }
double HDDENSITY2(double tdb, double w, double z) { return HDDENSITY(HDSPECIFICVOLUME_DB_HR(tdb, w, z), w); }
double HDSPECIFICVOLUME_D_HR(double d, double w, double z) { return (1.0 + w / GR) / d; }
double HDABSOLUTEHUMIDITY(double w, double v) { return w / GR / v; }
double HDPPMW(double w) { return w / GR * 1.0e6; }
double HDPPMV(double ppmw) { return ppmw * 28.9645 / 18.01528; }

/* Root of f(t) = target on [lo, hi] by bisection; f rises with t. */
typedef double (*fn)(double t, double a, double z);
static double solve(fn f, double target, double a, double z)
{
    double lo = -100.0, hi = 400.0;
    for (int i = 0; i < 200; i++) {
        double mid = 0.5 * (lo + hi);
        if (f(mid, a, z) < target) lo = mid; else hi = mid;
    }
    return 0.5 * (lo + hi);
}
static double f_pws(double t, double a, double z) { return pws(t); }
static double f_wb(double twb, double tdb, double z) { return HDHUMIDITYRATIO_DB_WB(tdb, twb, z); }
static double f_enth_sat(double t, double a, double z) { return HDENTHALPY(t, HDSATHUMIDITYRATIO(t, z), z); }

double HDVAPORPRESSURE(double tdp) { return pws(tdp) * PSI_INHG; }
double HDDEWPOINT(double w, double z)
{
    if (w <= 0.0) return -100.0;
    return solve(f_pws, pw_w(w / GR, HDATMOSPHERICPRESSURE(z)), 0.0, z);
}
double HDWETBULB(double tdb, double w, double z) { return solve(f_wb, w, tdb, z); }
double HDTSAT(double h, double z) { return solve(f_enth_sat, h, 0.0, z); }

/* Dry bulb from two other properties. */
static double f_db_rh(double t, double w, double z) { return -HDRELATIVEHUMIDITY(t, w, z); }
static double f_db_v(double t, double w, double z) { return HDSPECIFICVOLUME_DB_HR(t, w, z); }
static double f_db_e(double t, double w, double z) { return HDENTHALPY(t, w, z); }
double HDDRYBULB(double w, double v, double z) { return solve(f_db_v, v, w, z); }
double HDDRYBULB_HR_RH(double w, double rh, double z) { return solve(f_db_rh, -rh, w, z); }
double HDDRYBULB_HR_E(double w, double h, double z) { return solve(f_db_e, h, w, z); }
double HDDRYBULB_HR_WB(double w, double twb, double z)
{   /* W(tdb, twb) falls as tdb rises */
    double lo = twb, hi = 400.0;
    for (int i = 0; i < 200; i++) {
        double mid = 0.5 * (lo + hi);
        if (HDHUMIDITYRATIO_DB_WB(mid, twb, z) > w) lo = mid; else hi = mid;
    }
    return 0.5 * (lo + hi);
}
double HDDRYBULB_DP_RH(double tdp, double rh, double z) { return HDDRYBULB_HR_RH(HDHUMIDITYRATIO_DP(tdp, z), rh, z); }
double HDDRYBULB_DP_WB(double tdp, double twb, double z) { return HDDRYBULB_HR_WB(HDHUMIDITYRATIO_DP(tdp, z), twb, z); }
double HDDRYBULB_DP_E(double tdp, double h, double z) { return HDDRYBULB_HR_E(HDHUMIDITYRATIO_DP(tdp, z), h, z); }
static double f_wb_rh(double t, double twb, double z)
{ return HDRELATIVEHUMIDITY(t, HDHUMIDITYRATIO_DB_WB(t, twb, z), z); }
double HDDRYBULB_WB_RH(double twb, double rh, double z)
{   /* RH falls from 100 % as tdb rises above twb */
    double lo = twb, hi = 400.0;
    for (int i = 0; i < 200; i++) {
        double mid = 0.5 * (lo + hi);
        if (f_wb_rh(mid, twb, z) > rh) lo = mid; else hi = mid;
    }
    return 0.5 * (lo + hi);
}
static double f_e_rh(double t, double rh, double z) { return HDENTHALPY(t, HDHUMIDITYRATIO_DB_RH(t, rh, z), z); }
double HDDRYBULB_E_RH(double h, double rh, double z) { return solve(f_e_rh, h, rh, z); }
double HDDRYBULB_E_WB(double h, double twb, double z)
{   /* along a wet-bulb line the enthalpy rises slightly with tdb */
    double lo = twb, hi = 400.0;
    for (int i = 0; i < 200; i++) {
        double mid = 0.5 * (lo + hi);
        if (HDENTHALPY(mid, HDHUMIDITYRATIO_DB_WB(mid, twb, z), z) < h) lo = mid; else hi = mid;
    }
    return 0.5 * (lo + hi);
}

/* Transport properties of moist air, Btu/lb-F, lb/ft-h, Btu/h-ft-F, ft2/h. */
double HDSPECIFICHEAT(double tdb, double rh, double z) { return 0.240 + 0.444 * HDHUMIDITYRATIO_DB_RH(tdb, rh, z) / GR; }
double HDVISCOSITY(double tdb, double rh, double z)
{   /* Sutherland's law for air, Pa s -> lb/ft-h */
    double T = (tdb + R) / 1.8;
    return 1.458e-6 * pow(T, 1.5) / (T + 110.4) * 2419.088;
}
double HDTHERMALCONDUCTIVITY(double tdb, double rh, double z)
{   /* Sutherland form, W/m-K -> Btu/h-ft-F */
    double T = (tdb + R) / 1.8;
    return 2.495e-3 * pow(T, 1.5) / (T + 194.0) * 0.577789;
}
double HDKINEMATICVISCOSITY(double tdb, double rh, double z)
{
    double w = HDHUMIDITYRATIO_DB_RH(tdb, rh, z);
    return HDVISCOSITY(tdb, rh, z) / HDDENSITY2(tdb, w, z);
}
double HDPRANDTLNUMBER(double tdb, double rh, double z)
{ return HDSPECIFICHEAT(tdb, rh, z) * HDVISCOSITY(tdb, rh, z) / HDTHERMALCONDUCTIVITY(tdb, rh, z); }
