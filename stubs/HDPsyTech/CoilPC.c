/* Stand-in for the CoilPC water-coil engine (RunWaterCoil_IP, declared by 006 PribeVo NativeMethods), which
   rates the coil model in scratch.cpc. The engine and its .cpc model format can't be had here, so every call
   answers through the engine's error code (-1, not rated) with zero outputs; clsFluid then reports the
   coil as not rated. */
void RUNWATERCOIL_IP(double *fv, double *edb, double *ewb, double *bp, double *adjtld, double *rows, double *fpi,
                     double *ewt, double *dt, double *flow, int *fluid, double *ratio, double *tld, double *sld,
                     double *apd, double *wpd, double *ldb, double *lwb, double *lwt, int *err)
{
    *tld = *sld = *apd = *wpd = *ldb = *lwb = *lwt = 0.0;
    *err = -1;
}
