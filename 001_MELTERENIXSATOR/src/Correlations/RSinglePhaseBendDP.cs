/*
 * Computes the single-phase frictional drop through a tube bend. ItoBendDP forms a signed Reynolds
 * number from TubeID, picks a friction value by Re band, then multiplies by ρv²/2. For 5000 < Re ≤
 * 20000 the value comes from Ito_eqn429, which feeds Re and the radius ratio to Ito_Evalcpoly, a
 * two-variable Chebyshev polynomial evaluator. The class holds no state and cannot be
 * instantiated.
 */
using System;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.Correlations
{
    public class RSinglePhaseBendDP
    {
        private RSinglePhaseBendDP()
        {
        }

        public static double ItoBendDP(RefrigerantHTCDPInputs inparams)
        {
            // Area is the circle of TubeID, not the port area; velocity keeps the flow's sign.
            double bendRadius = inparams.BendRadius;
            double vapBendLength = inparams.BendLength;
            double diam = inparams.TubeID;
            double visc;
            double vden;
            double vFlow = inparams.MassFlowRate;
            visc = inparams.Viscosity;
            vden = inparams.Density;
            double vDP;

            double Rad = diam / 2;
            double Area = Math.PI * Rad * Rad;
            double vVel = vFlow / (vden * Area);
            double Re;
            double vFric;  //Dimensionless

            // Zero or reverse flow gives Re ≤ 0, which falls to the last else: a zero friction
            // value and a zero drop.
            Re = vden * vVel * diam / visc;
            if ((0 < Re) && (Re <= 5000))
            {
                double crit;
                // crit = Re·√(r/R) picks one of three power laws; Re 2000 with r/R = 0.09 gives
                // 2000·0.3 = 600, the top of the first band.
                crit = Re * Math.Sqrt(Rad / bendRadius);
                double vCoef;
                if (crit <= 600)
                {
                    vCoef = 5.0 * Math.Pow(Re, -0.65) * Math.Pow(bendRadius / Rad, -0.175);
                }
                else if ((600 < crit) && (crit <= 1400))
                {
                    vCoef = 2.6 * Math.Pow(Re, -0.55) * Math.Pow(bendRadius / Rad, -0.225);
                }
                else
                {
                    vCoef = 1.25 * Math.Pow(Re, -0.45) * Math.Pow(bendRadius / Rad, -0.275);
                }

                // Only this band scales by bend length over diameter; the other bands give the
                // loss coefficient directly.
                vFric = 4.0 * vCoef * vapBendLength / diam;
            }
            else
                if ((Re > 5000) && (Re <= 20000))
            {
                double ratio = Rad / bendRadius;
                vFric = Ito_eqn429(Re, ratio);
            }
            else
                    if (Re > 20000)
            {
                double rfac;
                // rfac tends to 1 for large R/r; at R/r = 2 it is about 6.1.
                rfac = 1 + 116 * Math.Pow(bendRadius / Rad, -4.52);
                vFric = 0.00241 * rfac * 180 * Math.Pow(Re, -0.17) * Math.Pow(bendRadius / Rad, 0.84);
            }
            else
            {
                vFric = 0;
            }
            vDP = vFric * vden * Math.Pow(vVel, 2) / 2;

            return vDP;
        }



        /// <summary>
        /// Scales x and y by (v − shift)/scale, through ln when the log flag is nonzero. It then
        /// builds Chebyshev values up to T(order1−1) on each axis and sums their products weighted
        /// by p.
        /// </summary>
        private static double Ito_Evalcpoly(int order, int logx, int logy,

                       double x, double y, double[] p,

                       double s0, double s1, double s2, double s3,

                       double s4, double s5, double s6, double s7)
        {
            double zcpl;
            int order1;
            int i, j, m;
            double[] chebxv = new double[12];
            double[] chebyv = new double[12];
            double[] prod = new double[70];

            if (logx == 0)
                x = (x - s0) / s1;
            else
                x = (Math.Log(x) - s2) / s3;

            if (logy == 0)
                y = (y - s4) / s5;
            else
                y = (Math.Log(y) - s6) / s7;

            // order is the last coefficient index. order1 terms per axis make order1(order1+1)/2
            // products, so 65 maps to 11 and to 66 products, p[0] to p[65]. Other orders return
            // 0.0.
            switch (order)
            {
                case 5: order1 = 3; break;

                case 9: order1 = 4; break;

                case 14: order1 = 5; break;

                case 20: order1 = 6; break;

                case 27: order1 = 7; break;

                case 35: order1 = 8; break;

                case 44: order1 = 9; break;

                case 54: order1 = 10; break;

                case 65: order1 = 11; break;

                default:
                    return 0.0;
            }

            // Only fits with order1 above 6 clamp the scaled values to [-1, 1].
            if (order1 > 6)
            {
                if (x < -1)
                    x = -1;

                if (x > 1)
                    x = 1;

                if (y < -1)
                    y = -1;

                if (y > 1)
                    y = 1;
            }

            chebxv[0] = chebyv[0] = 1.0;
            chebxv[1] = x;
            chebyv[1] = y;

            for (i = 2; i < order1; i++)
            {
                chebxv[i] = 2.0 * x * chebxv[i - 1] - chebxv[i - 2];
                chebyv[i] = 2.0 * y * chebyv[i - 1] - chebyv[i - 2];
            }

            // Products run by total degree i, from Tx_i·Ty_0 down to Tx_0·Ty_i, and p must follow
            // this order.
            m = 0;
            for (i = 0; i < order1; i++)
                for (j = i; j >= 0; j--)
                    prod[m++] = chebxv[j] * chebyv[i - j];

            zcpl = 0.0;
            for (i = 0; i <= order; i++)
            {
                zcpl += p[i] * prod[i];
            }

            return zcpl;
        }



        /// <summary>
        /// x is Re and y is r/R. With logx = 1, Re is scaled through ln, so only s2 and s3 affect
        /// it; y is scaled linearly by s4 and s5.
        /// </summary>
        private static double Ito_eqn429(double x, double y)
        {
            double z;

            // Chebyshev coefficients for 65th order Chebyshev Interpolating Polynomial
            // Function to be fitted Ito bend eq 429 vs Re

            double[] coeff = {
	
    3.260623402995123, -3.957732386411686, -3.043454295313991,
    2.78689761072498, 5.897807770080496, 2.097344815973768, -1.234908057332079,
    -2.833122612361571, -2.636165690255728, -0.9353039298189498,
    0.767794264843073, 2.063757525218358, 2.034779229240262, 1.519911923214232,
    0.4780091437728323, -0.6120163761595409, -1.331065547826053,
    -1.039047256101129, -0.8098597911489819, -0.6659885633836288,
    -0.2404606292012775, 0.2792616459768562, 0.7344867983361627,
    0.6718709928040282, 0.4538051264041324, 0.349565504075689, 0.325210025604284,
    0.1258659594348704, -0.2262772667450909, -0.6518277879663466,
    -0.5290072640837193, -0.2639527248435187, -0.1383770505231484,
    -0.1496486445569546, -0.1651381191678128, -0.06447165000689949,
    0.1184654943137458, 0.2959632408295731, 0.2365051683202297, 0.1333890476858439,
    0.05860825369318807, 0.04353295877232185, 0.06997505841802994,
    0.08212902137481368, 0.02893977572651016, -0.02495923118112973,
    -0.1397622534761148, -0.1499042676957147, -0.07610848938125876,
    -0.0268035741760648, -0.01158960426380937, -0.01517289288208916,
    -0.03245398401352889, -0.03465101746845282, -0.00873180427778805,
    0.03060928690473335, 0.1074232962503029, 0.07783476909135238,
    0.02416575637943021, 0.005196379419927562, 0.00369249813529167,
    0.001446294971391752, 0.006029648714303222, 0.01184106575484138,
    0.007415304295094829, 0.001811701931873475
  };

            z = Ito_Evalcpoly(65, 1, 0, x, y, coeff, 15032.17, 14967.83,
                         7.236567091227586, 3.072385569416706, 0.4E+0, 0.35E+0,
                         -0.1641707173002886E+1, 0.1354025100551105E+1);

            return z;
        }

    }
}
