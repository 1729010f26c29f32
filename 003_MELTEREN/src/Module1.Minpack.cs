/// <summary>
/// The static locals of the MINPACK helpers in Module1.cs (enorm, qform, qrsolv, r1mpyq, r1updt as
/// translated by f2c, which keeps every local as a static). fh, pf, ql and ru are MINPACK's zero.
/// </summary>
internal partial class Module1
{
    // EuclideanNorm (enorm)
    internal static double fb, fc, fd, fe, ff, fg, fi, ey;
    internal const double fh = 0.0;
    // FormQ (qform)
    internal static int pj, ph, pb;
    internal static double pa, oz;
    internal const double pf = 0.0;
    // QrSolve (qrsolv)
    internal static int qo, qn, qm, qk, qb, qa, py;
    internal static double qc, qd, qe, qh, qi, qj, pz;
    internal const double ql = 0.0;
    // ApplyRotations (r1mpyq)
    internal static int qx, qw, qv, qq;
    internal static double qp, qr, qs;
    // UpdateTriangularRow (r1updt)
    internal static int sa, ry, rx;
    internal static double rz, rw, rq, rt;
    internal const double ru = 0.0;
}
