/*
 * Computes outlet temperatures for a three-stream heat exchanger in which stream 2 exchanges heat
 * with streams 1 and 3, working from capacity rates, UA values and inlet temperatures.
 * SolveEPSNTU3S first reduces the inputs to dimensionless ratios. It then adds closed-form terms
 * to three nested truncated series: Sum_Theta_*_i sums over Sum_Theta_*_j, which sums over
 * Sum_Theta_*_k. Each innermost term calls H or H1, which call V_m, which sums modified Bessel
 * functions I_n. Bessel values come from fitted polynomials inside a narrow argument range, and
 * otherwise from a downward recurrence normalised by BESSI0. All state is static: BESSI_NewApprox
 * logs every argument into mMin, mMax and mdi, and these keep growing across calls.
 */
using System;
using System.Collections.Generic;
using MELTEREN.IXSATOR.HXSolvers;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Every field and method of the class itself is static apart from the empty constructor, so
    /// results depend only on the inputs passed to SolveEPSNTU3S.
    /// </summary>
    public class HXEpsNTU3S
    {
        #region Data Members
        /// <summary>
        /// Caps the index of each series loop (k, j and i) at 10, so each loop adds at most ten
        /// terms after its zero-index term.
        /// </summary>
        private const int IterMax = 10;
        private const int MaxN = 7;
        private const int SUM_THETA_TERMS = 9;
        private static double[] In = new double[200];

        /// <summary>
        /// Starts at a sentinel far above any expected argument (mMax below starts far below), so
        /// the first BESSI_NewApprox call replaces both; afterwards they hold the smallest and
        /// largest X ever passed.
        /// </summary>
        public static double mMin = +1000000;
        public static double mMax = -100000;
        public static long cnt = 0;
        
        /// <summary>
        /// Holds one entry per distinct X passed to BESSI_NewApprox, with the value equal to the
        /// key; entries are never removed.
        /// </summary>
        public static Dictionary<double,double> mdi = new Dictionary<double,double>();

        //Use arrays for faster calculation
        private static long[] fac =	{1, 1, 2, 6, 24, 120, 720, 5040, 40320, 362880,
			3628800, 39916800, 479001600, 6227020800L, 87178291200L, 1307674368000L, 20922789888000L,
			355687428096000L, 6402373705728000L, 121645100408832000L, 2432902008176640000L};

        #endregion

        #region Usage

        /// <summary>
        /// Worked example of a call. Here C_star12 = C_star32 ≈ 0.0814, Theta_3_in = (280 −
        /// 280)/(320 − 280) = 0, NTU_1 = 1.172/0.8798 ≈ 1.332 and R_star = 1. In SolveEPSNTU3S this
        /// makes A and D vanish through Theta_3_in = 0, and B vanishes because 1 −
        /// R_star·C_star12/C_star32 = 0.
        /// </summary>
        static void MainTemp(string[] args)
        {
            EPSNTU3SInputs inputs = new EPSNTU3SInputs();
            inputs.UA12 = 1.172;
            inputs.UA32 = 1.172;
            inputs.T1 = 280.0;
            inputs.T2 = 320.0;
            inputs.T3 = 280.0;
            inputs.MCp1 = 0.879781724;
            inputs.MCp2 = 10.81368925;
            inputs.MCp3 = 0.879781724;

            // SolveEPSNTU3S writes only T1, T2 and T3 of this separate object, and it only reads
            // from inputs.
            EPSNTU3SInputs outputs = new EPSNTU3SInputs();
            HXEpsNTU3S.SolveEPSNTU3S(inputs, outputs);
            System.Console.WriteLine ("T1 = {0}, T2 = {1}, T3 = {2}", outputs.T1, outputs.T2, outputs.T3);
        }
        #endregion

        #region ComputePhase
        /// <summary>
        /// Fitted approximations for orders N from 1 to 13, each written in nested Horner form so a
        /// degree-d polynomial costs d multiplications. BESSI_NewApprox calls this only for 0.00005
        /// ≤ x ≤ 1.85; any N outside 1–13 gives 0.
        /// </summary>
        public static double BESSI_Approx_Pr20110620(int N, double x)
        {
            double ans = 0;
                switch (N)
                {
                    case 1:
                        ans = -3.540746422544364E-11
+ x * (0.5000000032663059
 + x * (-7.679824994391156E-8
  + x * (0.06250074612161118
   + x * (-4.057477287344647E-6
    + x * (0.002616951697717485
     + x * (-2.5581845370005804E-5
      + x * (8.811869168790774E-5
       + x * (-2.9991504699480943E-5
        + x * (1.8244661155158094E-5
         + x * (-6.5288882782058005E-6
          + x * (1.3998250060213035E-6
           + x * -1.3013376041712455E-7)))))))))));
                        break;
                    case 2:
                        ans = 8.000609669500368E-13
+ x * (-2.0295218125155322E-10
 + x * (0.1250000120289981
  + x * (-3.0013138305326304E-7
   + x * (0.010420656513099218
    + x * (-3.266922978614872E-5
     + x * (0.0005015567409855443
      + x * (-6.604277639311402E-4
       + x * (0.0017928896983743835
        + x * (-0.003572519124951437
         + x * (0.005351076583460096
          + x * (-6.051582639349252E-3
           + x * (0.005170174285618556
            + x * (-0.0033134511367375395
             + x * (0.0015665282705570644
              + x * (-5.296720549947729E-4
               + x * (1.2109830657913557E-4
                + x * (-1.676437303813451E-5
                 + x * 1.0608047601329573E-6)))))))))))))))));
                        break;
                    case 3:
                        // Unlike the other cases, N = 3 is a ratio of two polynomials, both
                        // evaluated in Horner form.
                        ans = (1.836150322785632E-11
+ x * (-1.749673670398035E-9
 + x * (4.0748150933052786E-8
  + x * (0.020832924269653875
   + x * (0.2351333940220059
    + x * (-0.10513847096440772
     + x * (0.004969395298303929
      + x * -3.20416621022643E-3))))))) / (1.0
+ x * (11.286296472600755
 + x * (-5.108796171996021
  + x * (-4.67609500656045E-1
   + x * (1.65016970697394E-1
    + x * (1.0513076934308313E-2
     + x * (-1.6106340142587228E-3
      + x * (-5.201671166245143E-4
       + x * 6.407261304252245E-5))))))));
                        // Returning here gives the same result as breaking to the shared return
                        // below.
                        return ans;
                    case 4:
                        ans = -5.416055122231969E-13
+ x * (1.1730819665692606E-10
 + x * (-6.282086227670686E-9
  + x * (1.475004123591923E-7
   + x * (0.0026022540651691062
    + x * (1.5498738047404248E-5
     + x * (4.554763758529543E-5
      + x * (3.276396780243879E-4
       + x * (-9.266446943365365E-4
        + x * (1.9775498203910284E-3
         + x * (-3.2053690452463874E-3
          + x * (3.993096420560545E-3
           + x * (-3.8348610856353393E-3
            + x * (2.8312000071920172E-3
             + x * (-1.5913082511335344E-3
              + x * (6.682154782043063E-4
               + x * (-2.028748161971062E-4
                + x * (4.2044834854372156E-5
                 + x * (-5.319873450355622E-6
                  + x * 3.099076299928427E-7))))))))))))))))));
                        break;
                    case 5:
                        ans = 1.548782461204731E-14
+ x * (-2.30788179286432E-12
 + x * (8.440941510535523E-11
  + x * (-1.3386665909732084E-9
   + x * (1.1555620327694034E-8
    + x * (2.6035546023411626E-4
     + x * (2.1360338899581165E-7
      + x * (1.0337245139613157E-5
       + x * (8.731300743010053E-7
        + x * (-8.716742076699436E-7
         + x * (9.354906995047018E-7
          + x * (-5.833752765337647E-7
           + x * (2.544568196246754E-7
            + x * (-7.293626717834101E-8
             + x * (1.2394640601477129E-8
              + x * -9.447336956440217E-10))))))))))))));
                        break;
                    case 6:
                        ans = 4.875881659666806E-15
+ x * (-6.632229380709154E-13
 + x * (2.2204196995237706E-11
  + x * (-3.2312729261914444E-10
   + x * (2.5652261569272297E-9
    + x * (-1.2522258053548398E-8
     + x * (2.1741748545709853E-5
      + x * (-8.977680555556842E-8
       + x * (9.166483312439109E-7
        + x * (-1.6061841570039067E-7
         + x * (1.4349498675188383E-7
          + x * (-7.67647216596313E-8
           + x * (3.134036099322381E-8
            + x * (-8.399046306390628E-9
             + x * (1.3427654037381989E-9
              + x * -9.643573058791878E-11))))))))))))));
                        break;
                    case 7:
                        ans = -8.71213594137994E-16
+ x * (1.5125421275537815E-13
 + x * (-6.490986724537545E-12
  + x * (1.2188842836026766E-10
   + x * (-1.259684273381717E-9
    + x * (8.095318174751671E-9
     + x * (-3.483232700412626E-8
      + x * (1.6553482100030485E-6
       + x * (-2.304401315115973E-7
        + x * (4.214067268220555E-7
         + x * (-4.511672806083024E-7
          + x * (4.098171090396037E-7
           + x * (-2.7669057013939523E-7
            + x * (1.3740820262074378E-7
             + x * (-4.862041020750067E-8
              + x * (1.1599021966378338E-8
               + x * (-1.6714013720550669E-9
                + x * 1.0986236586514863E-10))))))))))))))));
                        break;
                    case 8:
                        ans = -1.1073738136233223E-16
+ x * (1.750813352530151E-14
 + x * (-6.829930156953028E-13
  + x * (1.1624848625580927E-11
   + x * (-1.084724516723252E-10
    + x * (6.262773868283408E-10
     + x * (-2.405965712418401E-9
      + x * (6.440876778400751E-9
       + x * (8.45065921786124E-8
        + x * (1.7363653741570183E-8
         + x * (-1.52389759048297E-8
          + x * (1.3599854539576972E-8
           + x * (-7.44651423063543E-9
            + x * (2.9008019352409964E-9
             + x * (-7.513701240451065E-10
              + x * (1.167344156426094E-10
               + x * -8.213789524555322E-12)))))))))))))));
                        break;
                    case 9:
                        ans = -3.7561723831373386E-18
+ x * (7.523821432063089E-16
 + x * (-3.716708764478202E-14
  + x * (8.023062329936675E-13
   + x * (-9.52603005566961E-12
    + x * (7.034973446302165E-11
     + x * (-3.482773181422559E-10
      + x * (1.213773388161711E-9
       + x * (-3.077364652241023E-9
        + x * (1.1184150281294506E-8
         + x * (-8.245462635015444E-9
          + x * (9.026224488026357E-9
           + x * (-7.2745020974417255E-9
            + x * (4.482456098486103E-9
             + x * (-2.0427735282868798E-9
              + x * (6.679277720205296E-10
               + x * (-1.4804245531048642E-10
                + x * (1.9913659218730892E-11
                 + x * -1.2268614238376348E-12)))))))))))))))));
                        break;
                    case 10:
                        // This fit is a polynomial in x², so x is squared first; x is a value
                        // parameter, so the caller's argument is unaffected.
                        x *= x;
                        ans = -3.768226596090896E-19
+ x * (2.0129798751859572E-17
 + x * (-1.7363641949522556E-16
  + x * (5.648639029027154E-16
   + x * (-8.963846950758325E-16
    + x * (2.691152100841358E-10
     + x * (6.115851840527486E-12
      + x * (6.383004774580242E-14
       + x * (3.87584541614787E-16
        + x * 3.3915757434218064E-18))))))));
                        break;
                    case 11:
                        ans = 1.1829934353900892E-19
+ x * (-1.6732322431620144E-17
 + x * (5.807409700384172E-16
  + x * (-8.74166495926309E-15
   + x * (7.165576197034623E-14
    + x * (-3.6062753121924714E-13
     + x * (1.1965937157212812E-12
      + x * (-2.735863852759074E-12
       + x * (4.426569712498252E-12
        + x * (-5.1366431467708844E-12
         + x * (4.2812314787586614E-12
          + x * (9.699308669532771E-12
           + x * (1.032891311958418E-12
            + x * (-1.8271971438346338E-14
             + x * 4.111622049140605E-14)))))))))))));
                        break;
                    case 12:
                        ans = -2.179962452952718E-21
+ x * (3.768299517341056E-19
 + x * (-1.6084747766807903E-17
  + x * (3.0006955715202985E-16
   + x * (-3.0768966048582087E-15
    + x * (1.9591401190915388E-14
     + x * (-8.339594096313935E-14
      + x * (2.4890519163679027E-13
       + x * (-5.374449253210052E-13
        + x * (8.564613501760875E-13
         + x * (-1.0184740596929044E-12
          + x * (9.065686231965414E-13
           + x * (-9.123392848500219E-14
            + x * (2.921370039475362E-13
             + x * (-9.131124776214082E-14
              + x * (2.359246377049863E-14
               + x * (-3.244591484015445E-15
                + x * 2.1730061828276943E-16))))))))))))))));
                        break;
                    case 13:
                        ans = -1.4965949466842452E-21
+ x * (2.218215014083418E-19
 + x * (-8.134918805699125E-18
  + x * (1.304490433427479E-16
   + x * (-1.1486827234376346E-15
    + x * (6.2653698708749796E-15
     + x * (-2.2749749657273175E-14
      + x * (5.754812422547914E-14
       + x * (-1.0435222574270618E-13
        + x * (1.3785290077077408E-13
         + x * (-1.3342395789786607E-13
          + x * (9.413260463385401E-14
           + x * (-4.7513071201317474E-14
            + x * (3.608282098850137E-14
             + x * (-3.606288573205694E-15
              + x * 7.459371503442221E-16))))))))))))));
                        break;
                    default:
                        ans = 0;
                        break;
                }
            return ans;

        }
        /// <summary>
        /// A second set of polynomial fits covering N from 2 to 7 only; any other N, including 1,
        /// gives 0.
        /// </summary>
        public static double BESSI_Approx_Pr(int N, double x)
        {
            double ans = 0;            
            switch (N)
                {
					case 2:
						ans = -6.4116300995515965E-12
+ x * (7.245871396421628E-10
 + x * (0.12499998619724141
  + x * (9.587176870084755E-8
   + x * (0.010416321647540014
    + x * (6.145461262607563E-7
     + x * (3.248847069497129E-4
      + x * (3.9169007054111347E-7
       + x * (5.310159227397757E-6
        + x * (-4.4669846711278965E-9
         + x * 6.551915648791491E-8)))))))));
						break;
					case 3:
						ans = 1.1009572497082474E-11
+ x * (-1.3351283254633884E-9
 + x * (3.84123720530543E-8
  + x * (0.020832866693935005
   + x * (3.012320817888402E-6
    + x * (0.0012903407176988884
     + x * (2.9708923457267988E-5
      + x * (-1.831709877260328E-5
       + x * (6.0124777249534376E-5
        + x * (-4.868030339764438E-5
         + x * (2.72647845715488E-5
          + x * (-9.803561560269117E-6
           + x * (2.0624406292860374E-6
            + x * -1.9238440532248415E-7))))))))))));
						break;
					case 4:
						ans = 7.544429831701043E-12
+ x * (-1.0999914987904166E-9
 + x * (3.962150225385045E-8
  + x * (-6.206090483980479E-7
   + x * (0.00260946520339976
    + x * (-2.7748776646716877E-5
     + x * (2.256973308606603E-4
      + x * (-2.2496947964482017E-4
       + x * (3.739232627408601E-4
        + x * (-4.32580025972832E-4
         + x * (3.5406849253609554E-4
          + x * (-1.989416319928047E-4
           + x * (7.303974962245264E-5
            + x * (-1.57695864481274E-5
             + x * 1.5176971921836643E-6)))))))))))));
						break;
					case 5:
						ans = -7.03205409216008E-12
+ x * (2.248876414285756E-9
 + x * (-1.7792814082636874E-7
  + x * (6.143314167244536E-6
   + x * (-1.1657670822182945E-4
    + x * (0.001637229647574228
     + x * (-0.010926530481702777
      + x * (0.06132269586896253
       + x * (-0.25197569618875376
        + x * (0.7774369376702478
         + x * (-1.8318651733998212
          + x * (3.333203034666671
           + x * (-4.711175916994901
            + x * (5.1771535430888695
             + x * (-4.403696705415518
              + x * (2.867917813859065
               + x * (-1.4020270590500132
                + x * (0.4975660199504676
                 + x * (-0.12095779692758415
                  + x * (0.018007274614929195
                   + x * -0.00123759867838418)))))))))))))))))));
						break;
					case 6:
						ans = -5.063369458269671E-12
+ x * (1.4932182173491406E-9
 + x * (-1.0984487040535887E-7
  + x * (3.553417278035684E-6
   + x * (-6.362077018474414E-5
    + x * (7.134725373800289E-4
     + x * (-5.386337346989819E-3
      + x * (0.02914013320347059
       + x * (-0.1155688638107255
        + x * (0.3456721666533878
         + x * (-0.7929054682723656
          + x * (1.4098673388739944
           + x * (-1.9540997923919745
            + x * (2.112422711925144
             + x * (-1.772626716822061
              + x * (1.1417965136708483
               + x * (-0.5533442190591046
                + x * (0.19507126299450744
                 + x * (-0.04719190592953358
                  + x * (0.007002771076907394
                   + x * -0.0004804029296475627)))))))))))))))))));
						break;
					case 7:
						ans = 7.943256255739796E-13
+ x * (-2.336240959961348E-10
 + x * (1.714342431118193E-8
  + x * (-5.533264655239071E-7
   + x * (9.886629892609966E-6
    + x * (-1.1067250299002275E-4
     + x * (0.0008375611346484543
      + x * (-0.004505427601316332
       + x * (0.017854956541450164
        + x * (-0.053358598161300175
         + x * (0.12231800254152751
          + x * (-0.21740860750273147
           + x * (0.30128126505336555
            + x * (-0.3257059042958297
             + x * (0.27338079233565593
              + x * (-0.17616709686859044
               + x * (0.08542569473632522
                + x * (-0.03013747278470099
                 + x * (0.007297197761776742
                  + x * (-0.001083875733241505
                   + x * 7.443434987806849E-5)))))))))))))))))));
						break;
					default:
						ans =0;
						break;
				}
			return ans;
		}		
        /// <summary>
        /// Source of every Bessel value V_m needs. It first logs X into mMin, mMax and mdi, then
        /// picks a method. For 1 ≤ N ≤ 13 and 0.00005 ≤ X ≤ 1.85 the fitted polynomials are used;
        /// otherwise BESSI computes the value. For example, N = 0 always goes to BESSI (and on to
        /// BESSI0), and N = 4 with X = 2.6 goes to BESSI because X exceeds 1.85.
        /// </summary>
        public static double BESSI_NewApprox(int N, double X)
        {
            mMin=Math.Min(X , mMin);
            mMax = Math.Max(X, mMax);
            // The indexer overwrites rather than adds, so a repeated X leaves the count unchanged
            // instead of throwing.
            mdi[X] = X;

            if (N < 1 || N > 13 || X < 0.00005 || X > 1.85)
            {
                return BESSI(N, X);
            }
            return BESSI_Approx_Pr20110620(N, X);
        }
        /// <summary>
        /// Computes I_N(X) for N ≥ 2 by downward recurrence. It starts well above N with an
        /// arbitrary seed and steps the three-term recurrence down to index 0, keeping the
        /// unnormalised value met at index N. It then rescales so that the index-0 value equals
        /// BESSI0(X). N = 0 and N = 1 go straight to the polynomial routines.
        /// </summary>
        private static double BESSI(int N, double X)
        {
            int Nmax = 40;
            double tooBig = 1E10;
            double tooSmall = 1E-10;

            if (N == 0)
            {
                return BESSI0(X);
            }
            else if (N == 1)
            {
                return BESSI1(X);
            }
            else if (X == 0)
            {
                // For N ≥ 2 the value at 0 is 0; returning here also keeps 2.0 / X below from
                // dividing by zero.
                return 0;
            }
            else
            {
                double two_over_x = 2.0 / X;
                double temp;
                double previousTerm = 0;
                double seed = 1;
                double accumulator = 0; // summation of Eq.(9.2.1)

                // The start index grows with N so that the arbitrary start has decayed by the time
                // index N is reached. For N = 2 it is 2·(2 + floor(√80)) = 2·(2 + 8) = 20; for N =
                // 7 it is 2·(7 + floor(√280)) = 2·(7 + 16) = 46.
                int   SeedStart = (int)(2*(N + Math.Floor (Math.Sqrt (Nmax*N))));

                for (int Seedind = SeedStart; Seedind > 0; Seedind--)
                {
                    // Applies value(k−1) = value(k+1) + (2k/X)·value(k). Before the shift,
                    // previousTerm holds index Seedind+1 and seed holds index Seedind; after it,
                    // seed holds Seedind−1 and previousTerm holds Seedind.
                    temp = previousTerm + Seedind * two_over_x * seed;
                    previousTerm = seed;
                    seed = temp;
                    // Values grow quickly going downward. Once past 1E10, all three running values
                    // are scaled by the same 1E-10, which keeps them finite without changing their
                    // ratios.
                    if (Math.Abs(seed) > tooBig)
                    {
                        seed *= tooSmall;
                        previousTerm *= tooSmall;
                        accumulator *= tooSmall;
                    }
                    // Here previousTerm is the unnormalised value for index N, taken after any
                    // rescale in this step. Later rescales keep multiplying accumulator, so it
                    // stays on the same scale as seed.
                    if (Seedind == N)
                    {
                        accumulator = previousTerm;
                    }
                }

                // When the loop ends at Seedind = 1, seed holds the unnormalised index-0 value, so
                // dividing by it and multiplying by BESSI0(X) fixes the scale.
                return (accumulator * BESSI0(X) / seed);
            }
        }
        /// <summary>
        /// Approximates I_0 by a degree-6 polynomial in (X/3.75)² for |X| &lt; 3.75, and otherwise
        /// by e^|X|/√|X| times a degree-8 polynomial in 3.75/|X|. Both branches depend only on |X|.
        /// </summary>
        private static double BESSI0(double X)
        {
            double y;     // y is used in the polynomial evaluation
            double coef0 = 1.0;
            double coef1 = 3.5156229;
            double coef2 = 3.0899424;
            double coef3 = 1.2067429;
            double coef4 = 0.2659732;
            double coef5 = 0.0360768;
            double coef6 = 0.0045813;

            double coef7 = 0.39894228;
            double coef8 = 0.01328592;
            double coef9 = 0.00225319;
            double coef10 = -0.00157565;
            double coef11 = 0.00916281;
            double coef12 = -0.02057706;
            double coef13 = 0.02635537;
            double coef14 = -0.01647633;
            double coef15 = 0.00392377;

            if (Math.Abs(X) < 3.75)
            {
                y = X / 3.75 * (X / 3.75);
                return (coef0 + y * (coef1 + y * (coef2
                    + y * (coef3 + y * (coef4 + y * (coef5 + y * coef6))))));
            }
            else
            {
                double ax = Math.Abs(X);
                y = 3.75 / ax;
                // Factoring out e^|X|/√|X| leaves a slowly varying polynomial; Math.Exp returns
                // infinity once |X| exceeds about 709.
                double bx = Math.Exp(ax) / Math.Sqrt(ax);
                ax = coef7 + y * (coef8 + y * (coef9 + y * (coef10 + y * (coef11 + y * (coef12 + y * (coef13 + y * (coef14 + y * coef15)))))));
                return ax * bx;
            }
        }
        /// <summary>
        /// Uses the same two-range scheme as BESSI0 for I_1, with the small-argument polynomial
        /// multiplied by X. Callers in this class pass X ≥ 0.
        /// </summary>
        private static double BESSI1(double X)
        {
            double y;   // auxiliary variable for computations

            double coef0 = 0.5;
            double coef1 = 0.87890594;
            double coef2 = 0.51498869;
            double coef3 = 0.15084934;
            double coef4 = 0.02658733;
            double coef5 = 0.00301532;
            double coef6 = 0.00032411;
            double coef7 = 0.39894228;
            double coef8 = -0.03988024;
            double coef9 = -0.00362018;
            double coef10 = 0.00163801;
            double coef11 = -0.01031555;
            double coef12 = 0.02282967;
            double coef13 = -0.02895312;
            double coef14 = 0.01787654;
            double coef15 = -0.00420059;

            if (Math.Abs(X) < 3.75)
            {
                y = X / 3.75 * (X / 3.75);
                return (X * (coef0 + y * (coef1 + y * (coef2
                    + y * (coef3 + y * (coef4 + y * (coef5 + y * coef6)))))));
            }
            else
            {
                double ax = Math.Abs(X);
                y = 3.75 / ax;
                double bx = Math.Exp(ax) / Math.Sqrt(ax);
                ax = coef7 + y * (coef8 + y * (coef9 + y * (coef10 + y * (coef11 + y * (coef12 + y * (coef13 + y * (coef14 + y * coef15)))))));
                return ax * bx;
            }
        }
        /// <summary>
        /// Binomial coefficient n!/(k!(n−k)!) read from the factorial table, which holds 0! to 20!
        /// (21! does not fit in a long). It needs 0 ≤ k ≤ n ≤ 20, and the division is exact. For n
        /// = 5, k = 2: 120/(2·6) = 10.
        /// </summary>
        private static long Combinatorial(int n, int k)
        {
            var nfac = fac[n];
            var kfac = fac[k];
            var nkfac = fac[n - k];
            return nfac / (kfac * nkfac);
        }

        /// <summary>
        /// Prints how many distinct (N, X) pairs the shared EvalBesselI cache holds.
        /// </summary>
        public static void PrintCount()
        {
            System.Console.WriteLine("Eelements : {0}", mEvalBesselI.GetCount());
        }

        /// <summary>
        /// Cache key made of one order N and one argument X.
        /// </summary>
        private struct  BESSInput
        {
            public BESSInput(int n, double x)
            {
                N = n;
                X = x;
            }
            public double X;
            public int N;
            /// <summary>
            /// Equality is exact on both fields, so arguments that differ only in their last bit
            /// are separate cache entries.
            /// </summary>
            public override bool Equals(object obj)
            {
                var e = (BESSInput)obj;
                return N == e.N && X == e.X;
            }
        }
        /// <summary>
        /// Memoises BESSI results per (N, X), so repeated arguments skip the recurrence; entries
        /// are never removed.
        /// </summary>
        public class EvalBesselI
        {
            Dictionary<BESSInput, double> mDict = 
                new Dictionary<BESSInput, double>();
            public int GetCount()
            {
                return mDict.Count;
            }
            public double Eval(int N, double X)
            {

                double ans = 0;

                var key = new BESSInput(N, X);
                // On a hit, returns the stored value. On a miss, computes with BESSI (the
                // recurrence or BESSI0/BESSI1, never the fitted polynomials) and stores the
                // result.
                if (mDict.ContainsKey(key) == true)
                    return mDict[key];
                ans = BESSI(N, X);
                if (mDict.ContainsKey(key) == false)
                    mDict.Add(key, ans);

                return ans;
            }
        }
        /// <summary>
        /// One cache instance, shared by every BESSI_mod call and read by PrintCount.
        /// </summary>
        private static EvalBesselI mEvalBesselI = new EvalBesselI();
        private static double BESSI_mod(int N, double x)
        {
            return mEvalBesselI.Eval(N, x);
        }
        #endregion

        #region CoreCalculation
        /// <summary>
        /// For m ≥ 2, computes exp(−(ζ′+η′)) times a truncated sum over i ≥ m−1 of C(i,
        /// m−1)·(η′/ζ′)^(i/2)·I_i(2√(ζ′η′)). Callers in this class pass m = k+j+2, k+j+3 or k+j+4
        /// with k, j ≥ 0, so they always reach the second branch. They pass ζ′ = C_star12·NTU_1 and
        /// η′ = NTU_1, which makes η′/ζ′ = 1/C_star12.
        /// </summary>
        private static double V_m(int m, double zeta_prime, double eta_prime)
        {
            double exparg = -1.0 * zeta_prime + -1.0 * eta_prime;
            // With the callers' arguments this equals 2·NTU_1·√C_star12. In the MainTemp sample
            // that is 2·1.332·0.285 ≈ 0.76, inside the fitted range.
            double term_arg = 2 * Math.Sqrt(zeta_prime * eta_prime);
            int i = m - 1;
            double term, singleterm, B;
            int counter;
            if (m == 1)
            {
                term = BESSI_NewApprox(i, term_arg);
                B = i * Math.Pow(eta_prime / zeta_prime, i / 2.0) * term;
                singleterm = B;
                i = m;
                counter = 0;
                while (singleterm > Math.Pow(10,-8) & i < 7)
                {
                    singleterm = i * Math.Pow(eta_prime / zeta_prime, i / 2.0) * BESSI_NewApprox(i, term_arg);
                    B = B + singleterm;
                    i++;
                    counter++;
                }
                return B * Math.Exp(exparg);
            }
            else
            {
                term = BESSI_NewApprox(i, term_arg);
                // For the first term, i = m−1, the weight fac[m−1]/(fac[m−1]·fac[0]) is 1, leaving
                // (η′/ζ′)^((m−1)/2)·I_(m−1).
                B = (double)(fac[i])/ (double)(fac[m-1]*fac[i-m+1]) * Math.Pow(eta_prime / zeta_prime, i / 2.0) * term;
                singleterm = B;
                i = m;
                // Adds terms for i = m, m+1, … until the last added term is at most 1E-8 or i
                // reaches 7, so no order above 6 is added. When m ≥ 8 the loop does not run and
                // only the first term is kept.
                while ((singleterm > Math.Pow(10, -8)) && (i < 7) && (m - 1 < 7) && (i - m + 1 < 7))
                {
                    singleterm = ((double)(fac[i])/  ((double)(fac[m - 1]*fac[i - m + 1]))) 
                        * Math.Pow(eta_prime / zeta_prime, i / 2.0) * BESSI_NewApprox(i, term_arg);
                    B = B + singleterm;
                    i++;
                }
                // The exponential factor is applied once to the whole sum rather than to each
                // term.
                return B * Math.Exp(exparg);
            }
        }
        /// <summary>
        /// Generalised binomial coefficient C(r, k) = r(r−1)…(r−k+1)/k!, called here with r ≤ 0. k
        /// = 0 gives 1, and k = 1 gives r. For k ≥ 2 it forms the falling product in a long and
        /// divides by k!, which is exact. For r = −2: k = 2 gives (−2)(−3)/2 = 3 and k = 3 gives
        /// (−2)(−3)(−4)/6 = −4, so C(−2, k) = (−1)^k(k+1). For r = 0 and k ≥ 1 the result is 0.
        /// </summary>
        private static long NegativeBinomial(int r, int k)
        {
            long ans = 0;
            long tmpr_minus_kp1 = (r - k + 1);
            long r_factorial = Convert.ToInt64(r);
            if (k == 0)
            {
                ans = 1;
                return ans;
            }
            else if (r == tmpr_minus_kp1 && k != 0)
            {
                ans = r / fac[k];
                return ans;
            }
            else if (r > tmpr_minus_kp1 && k != 0)
            {
                for (long i = (r - 1); i >= tmpr_minus_kp1; i--)
                {
                    r_factorial *= i;
                }
                ans = r_factorial / fac[k];
                return ans;
            }
            else if (r == 0)
            {
                // Reached only for negative k, since k = 0, k = 1 and k ≥ 2 are handled above; a
                // negative k with nonzero r also ends at 0.
                ans = 0;
                return ans;
            }
            return ans;
            
        }
        
        /// <summary>
        /// Maps the inputs to a scale where the T1 inlet is 0 and the T2 inlet is 1. It builds the
        /// stream-1 result r = A + B + _C + D − E_sum and the stream-3 result R = a − b + c − d −
        /// F_sum, converts both back to temperatures, and closes stream 2 by energy balance. It
        /// requires T2 ≠ T1 and nonzero MCp1, MCp2, MCp3, UA12 and UA32; otherwise divisions yield
        /// infinities or NaN.
        /// </summary>
        public static void SolveEPSNTU3S(EPSNTU3SInputs inputs, EPSNTU3SInputs outputs)
        {
            // Capacity rates of streams 1 and 3 relative to stream 2; their quotient
            // C_star12/C_star32 equals MCp1/MCp3.
            double C_star12 = inputs.MCp1 / inputs.MCp2;
            double C_star32 = inputs.MCp3 / inputs.MCp2;
            // Stream-3 inlet on the 0-to-1 scale: with T1 = 280, T2 = 320 and T3 = 300 it is 20/40
            // = 0.5.
            double Theta_3_in = (inputs.T3 - inputs.T1) / (inputs.T2 - inputs.T1);

            // In the sample, NTU_1 = 1.172/0.8798 ≈ 1.332 and R_star = 1.172/1.172 = 1.
            double NTU_1 = inputs.UA12 / inputs.MCp1;
            double R_star = inputs.UA32 / inputs.UA12;
            // Each E(...) call in this method has the same arguments, so it returns the same value
            // every time.
            double A = Theta_3_in / (1 + C_star12 / C_star32) * (1 - E(R_star, C_star12, C_star32, NTU_1));
            // B (and b below) carry the factor 1 − R_star·C_star12/C_star32, so both are 0
            // whenever UA32/UA12 = MCp3/MCp1, as in the sample.
            double B = (1 - R_star * (C_star12 / C_star32)) / (Math.Pow(1 + C_star12 / C_star32, 3) * R_star * C_star12 * NTU_1)
                * (1 + C_star12 / C_star32 - Theta_3_in * (1 - C_star12 / C_star32)) * (1 - E(R_star, C_star12, C_star32, NTU_1));
            double _C = 1 / C_star32 * (1 + C_star12 / C_star32 - Theta_3_in) / (Math.Pow(1 + C_star12 / C_star32, 2));
            // D is 0 when Theta_3_in is 0, or under the same balance condition as B through its
            // squared factor.
            double D = 1 / C_star12 * Theta_3_in * Math.Pow(1 - R_star * C_star12 / C_star32, 2) * E(R_star, C_star12, C_star32, NTU_1)
                / ((Math.Pow(1 + R_star, 2)) * Math.Pow(1 + C_star12 / C_star32, 2));
            double hh1 = 0.0;
            double hh2 = 0.0;
            double E_sum = 0.0;
            double F_sum = 0.0;
            // With this flag false, E_sum and F_sum come from the separate Sum_Theta_1_i and
            // Sum_Theta_3_i series. When it is true, one Get_Sum_Theta_13_i pass fills hh1 and hh2
            // for both, sharing the V_m evaluations.
            bool usingSumTable = false;
        
            if(!usingSumTable)
            {
                // The scale factor 1/((1+R_star)²·NTU_1·C_star12) equals MCp2/(UA12·(1+R_star)²),
                // because NTU_1·C_star12 = UA12/MCp2.
                E_sum = 1 / (Math.Pow(1 + R_star, 2) * NTU_1 * C_star12) * Sum_Theta_1_i(R_star, C_star12, C_star32, Theta_3_in, NTU_1);
            }
            else
            {
                Get_Sum_Theta_13_i(R_star, C_star12, C_star32, Theta_3_in, NTU_1, ref hh1,ref hh2);
                E_sum = 1 / (Math.Pow(1 + R_star, 2) * NTU_1 * C_star12) * hh1;
            }
            // Dimensionless stream-1 outlet. In the sample A, B and D are 0 and _C =
            // (1/0.0814)·2/4 ≈ 6.15, so r ≈ 6.15 − E_sum.
            double r = A + B + _C + D - E_sum;
            // Mirrors A for stream 3, using 1 + (C_star12/C_star32)·E where A uses 1 − E; b
            // likewise uses 1 + C_star12/C_star32 − 2·Theta_3_in.
            double a = Theta_3_in / (1 + C_star12 / C_star32) * (1 + C_star12 / C_star32 * E(R_star, C_star12, C_star32, NTU_1));
            double b = C_star12 / C_star32 * (1 - R_star * (C_star12 / C_star32)) / (Math.Pow(1 + C_star12 / C_star32, 3) 
                * R_star * C_star12 * NTU_1) * (1 + C_star12 / C_star32 - 2 * Theta_3_in) * (1 - E(R_star, C_star12, C_star32, NTU_1));
            // Same expression as _C above.
            double c = 1 / C_star32 * (1 + C_star12 / C_star32 - Theta_3_in) / (Math.Pow(1 + C_star12 / C_star32, 2));
            double d = 1 / C_star32 * Theta_3_in * Math.Pow(1 - R_star * C_star12 / C_star32, 2) 
                * E(R_star, C_star12, C_star32, NTU_1) / ((Math.Pow(1 + R_star, 2)) * Math.Pow(1 + C_star12 / C_star32, 2));

            if(!usingSumTable)
            {
                // Uses E_sum's scale with an extra factor R_star·C_star12/C_star32.
                F_sum = R_star * C_star12 / C_star32 / (Math.Pow(1 + R_star, 2) * NTU_1 * C_star12) * Sum_Theta_3_i(R_star, C_star12, C_star32, Theta_3_in, NTU_1);
            }
            else
            {
                F_sum = R_star * C_star12 / C_star32 / (Math.Pow(1 + R_star, 2) * NTU_1 * C_star12) * hh2;
            }

            double R = a - b + c - d - F_sum;
            // Undoes the scaling for both outlets: 0 maps to the T1 inlet and 1 to the T2 inlet.
            outputs.T1 = r * (inputs.T2 - inputs.T1) + inputs.T1;
            outputs.T3 = R * (inputs.T2 - inputs.T1) + inputs.T1;
            // Stream 2 loses the heat gained by streams 1 and 3. With MCp1 = MCp3 = 1, both rises
            // equal to 10 and MCp2 = 10, T2 drops by 2. It needs the new T1 and T3, so it must
            // follow the two lines above.
            outputs.T2 = inputs.T2 - (inputs.MCp1*(outputs.T1 - inputs.T1) + inputs.MCp3*(outputs.T3 - inputs.T3))/inputs.MCp2;
        }
        /// <summary>
        /// Returns exp(−R*·(1 + C12/C32)/(1 + R*)·η′); SolveEPSNTU3S passes NTU_1 as η′. In the
        /// sample the middle factor is (1+1)/(1+1) = 1, so E = exp(−1.332) ≈ 0.264.
        /// </summary>
        private static double E(double Rstar, double Cstar_12, double Cstar_32, double eta_prime)
        {
            double ans = 0;
            double tmp1 = Cstar_12 / Cstar_32;
            double tmp2 = (1 + tmp1) / (1 + Rstar);
            ans = Math.Exp(-1 * Rstar * (tmp2) * eta_prime);
            return ans;
        }
        /// <summary>
        /// Weighted sum of V_m at orders k+j+2, k+j+3 and k+j+4, each evaluated at ζ′ =
        /// C_star12·NTU_1 and η′ = NTU_1. The weights are built from R_star, the capacity ratio and
        /// Theta_3_in. Its three V_m calls, each doing several Bessel evaluations, are the main
        /// cost of every stream-1 series term.
        /// </summary>
        private static double H(double Rstar, double Cstar_12, double Cstar_32, double Theta_3_in, double NTU_1, int k, int j)
        {
            double ans;
            double tmp1 = (1 + Rstar * (1 - Theta_3_in))
                * V_m(k + j + 2, Cstar_12 * NTU_1, NTU_1);
            double tmp2 = Rstar * ((2 * Cstar_12 / Cstar_32) + (1 + Rstar * (Cstar_12 / Cstar_32)) * (1 - Theta_3_in))
                * V_m(k + j + 3, Cstar_12 * NTU_1, NTU_1);
            double tmp3 = Cstar_12 / Cstar_32 * (Math.Pow(Rstar, 2)) * (1 + Cstar_12 / Cstar_32 - Theta_3_in)
                * V_m(k + j + 4, Cstar_12 * NTU_1, NTU_1);

            ans = tmp1 + tmp2 + tmp3;
            return ans;

        }
        /// <summary>
        /// Stream-3 counterpart of H: the same three V_m orders and the same first weight, with
        /// different second and third weights.
        /// </summary>
        private static double H1(double Rstar, double Cstar_12, double Cstar_32, double Theta_3_in, double NTU_1, int k, int j)
        {
            double ans = 0;

            double v1 = (1+Rstar*(1-Theta_3_in)) * V_m(k+j+2, Cstar_12*NTU_1, NTU_1);
            double v2 = (1+Rstar*Cstar_12/Cstar_32+2*Rstar*(1-Theta_3_in)) * V_m(k+j+3, Cstar_12*NTU_1, NTU_1);
            double v3 = Rstar*(1+Cstar_12/Cstar_32-Theta_3_in) * V_m(k+j+4, Cstar_12*NTU_1, NTU_1);

            ans = v1+v2+v3;
            return ans;
        }
        /// <summary>
        /// Returns both H and H1 for one (k, j) from a single set of three V_m calls, instead of
        /// the six that calling H and H1 separately costs; the results match those methods.
        /// </summary>
        private static void Get_H_H1(  double Rstar, 
        double Cstar_12, 
        double Cstar_32,
        double Theta_3_in,
        double NTU_1,
        int    k, int j,
        ref double _H,
        ref double _H1)
        {
            double v1 = (1+Rstar*(1-Theta_3_in)) * V_m(k+j+2, Cstar_12*NTU_1, NTU_1);
            double v2 = V_m(k+j+3, Cstar_12*NTU_1, NTU_1);
            double v3 = V_m(k+j+4, Cstar_12*NTU_1, NTU_1);
            double tmp1 = Rstar*((2*Cstar_12/Cstar_32) + (1+Rstar*Cstar_12/Cstar_32)*(1-Theta_3_in))*v2;
            double tmp2 = (Cstar_12/Cstar_32)*(Math.Pow(Rstar,2))*(1+Cstar_12/Cstar_32-Theta_3_in)*v3;
            _H = v1+tmp1+tmp2;

            // H and H1 share their first term exactly, so v1 is reused.
            double tmp3 = v1;
            double tmp4 =(1+Rstar*Cstar_12/Cstar_32+2*Rstar*(1-Theta_3_in))*v2; 
            double tmp5 = Rstar*(1+Cstar_12/Cstar_32-Theta_3_in) * v3;
            _H1 = tmp3+tmp4+tmp5;
        }
        /// <summary>
        /// Series over k for fixed j: Σ C(−2, k)·q^k·H(k, j) with q = R_star(1 +
        /// C_star12/C_star32)/(1 + R_star). Because C(−2, k) = (−1)^k(k+1), the terms alternate in
        /// sign. In the sample q = 1·2/2 = 1, so the powers of q do not shrink the terms there.
        /// </summary>
        private static double Sum_Theta_1_k(double Rstar, double Cstar_12, double Cstar_32, double Theta_3_in, double NTU_1, int j)
        {
            double ans = 0;
            double tmp = NegativeBinomial(-2, 0) * H(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, 0, j);
            ans = tmp;
            int i = 1;
            // The k = 1 term is computed here only for the first loop test; the loop computes it
            // again before adding it.
            double tmp2 = NegativeBinomial(-2, i) * Math.Pow((Rstar * (1 + Cstar_12 / Cstar_32) / (1 + Rstar)), i) * H(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, i, j);

            i = 1;
            // Stops once the last added term is within 1E-10, k exceeds IterMax, or k+j+2 exceeds
            // 19. The last cap keeps V_m's highest order k+j+4 at 21 or below, so fac[m−1] stays
            // inside the 21-entry factorial table.
            while (Math.Abs(tmp2) > Math.Pow(10,-10) && i <= IterMax && ((i + j + 2) <= 19) && (i <= 19))
            {
                tmp2 = NegativeBinomial(-2, i) * Math.Pow((Rstar * (1 + Cstar_12 / Cstar_32) / (1 + Rstar)), i) * H(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, i, j);
                ans += tmp2;
                i++;
            }
            return ans;
        }
        /// <summary>
        /// Same series as Sum_Theta_1_k with H1 in place of H; it feeds the stream-3 result.
        /// </summary>
        private static double Sum_Theta_3_k(double Rstar, double Cstar_12, double Cstar_32, double Theta_3_in, double NTU_1, int j)
        {
            double ans = 0;
            double tmp = NegativeBinomial(-2, 0) * H1(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, 0, j);
            ans = tmp;
            int i = 1;
            double tmp2 = NegativeBinomial(-2, i) * Math.Pow((Rstar * (1 + Cstar_12 / Cstar_32) / (1 + Rstar)), i) * H1(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, i, j);
            i = 1;
            while (Math.Abs(tmp2) > Math.Pow(10,-10) && i <= IterMax && ((i + j + 2) <= 19) && (i <= 19))
            {
                tmp2 = NegativeBinomial(-2, i) * Math.Pow((Rstar * (1 + Cstar_12 / Cstar_32) / (1 + Rstar)), i) * H1(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, i, j);
                ans = ans + tmp2;
                i++;
            }
            return ans;
        }
        /// <summary>
        /// Computes both k-series for one j. The first loop gets H and H1 together from Get_H_H1
        /// and caches H1 per k. The second loop sums the cached H1 values with the same weights and
        /// stopping rules. Because each loop stops on its own terms, the second can need a k the
        /// first never reached; that slot is still 0.0 and is filled there.
        /// </summary>
        private static void Get_Sum_Theta_13_k(double Rstar, double Cstar_12, double Cstar_32, double Theta_3_in, double NTU_1, int j,
            ref double sumTheta_1_k, ref double sumTheta_3_k)
        {
            double _tmp = 0.0;
            double _tmp2 = 0.0;
            // 19 slots cover every k the loops reach, since k never exceeds IterMax = 10.
            double[] __H  = new double[19];
            double[] __H1  = new double[19];
            int i;
            // Fills k = 0 and k = 1 up front, so the first-term and test-term reads below find
            // values.
            for (i = 0; i <= 1; i++)
            {
                Get_H_H1(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, i, j, ref _tmp, ref _tmp2);
                 __H[i] = _tmp;
                 __H1[i] = _tmp2;
            }
            double  tmp =NegativeBinomial(-2, 0) * __H[0] ;
            double  tmp2 =NegativeBinomial(-2, 0) * __H1[0] ;
            i = 1;
            double tmp3 = NegativeBinomial(-2, i) * Math.Pow((Rstar * (1 + Cstar_12 / Cstar_32) / (1 + Rstar)), i) * __H[i];
            i = 1;
            
            while (Math.Abs(tmp3) > Math.Pow(10,-10) && (i <= IterMax) && ((i + j + 2) <= 19) && (i <= 19))
            {
                Get_H_H1(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, i, j, ref _tmp, ref _tmp2);
                 __H1[i] = _tmp2;
                 __H[i] = _tmp;
                tmp3 = NegativeBinomial(-2, i) * Math.Pow((Rstar * (1 + Cstar_12 / Cstar_32) / (1 + Rstar)), i) * __H[i];
                tmp = tmp + tmp3;
                i++;
            }
            sumTheta_1_k = tmp;            

             i = 1;
            double tmp4 = NegativeBinomial(-2, i) * Math.Pow((Rstar * (1 + Cstar_12 / Cstar_32) / (1 + Rstar)), i) * __H1[i];
            i = 1;
            while (Math.Abs(tmp4) > Math.Pow(10,-10) && (i <= IterMax) && ((i + j + 2) <= 19) && (i <= 19))
            {
                // A cached 0.0 is treated as not yet computed: the message is printed and H1 is
                // computed directly for this k.
                if (__H1[i] == 0.0)
                {
                    System.Console.WriteLine("h1 is 0");
                    __H1[i] = H1(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, i, j);
                }
                tmp4 = NegativeBinomial(-2, i) * Math.Pow((Rstar * (1 + Cstar_12 / Cstar_32) / (1 + Rstar)), i) * __H1[i];
                tmp2 = tmp2+tmp4;
                i++;
            }
            sumTheta_3_k = tmp2;
        }

        /// <summary>
        /// Series over j for fixed i: Σ C(−i, j)·(R_star·C_star12/C_star32)^j·Sum_Theta_1_k(j). For
        /// i = 0, C(0, j) is 0 for j ≥ 1, so the test term is 0, the loop is skipped, and the
        /// result is Sum_Theta_1_k at j = 0.
        /// </summary>
        private static double Sum_Theta_1_j(double Rstar, double Cstar_12, double Cstar_32, double Theta_3_in, double NTU_1, int i)
        {
            double ans=0;
            double tmp = NegativeBinomial(-i, 0) * Sum_Theta_1_k(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, 0);
            ans = tmp;
            int j = 1;
            double tmp2 = NegativeBinomial(-i, j) * Math.Pow((Rstar * Cstar_12 / Cstar_32), j) * Sum_Theta_1_k(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, j);
            j = 1;
            // Uses the same stopping rules as the k-series; the order cap is applied inside
            // Sum_Theta_1_k through k+j+2 ≤ 19.
            while (Math.Abs(tmp2) > Math.Pow(10, -10) && j <= IterMax && j <= 19)
            {
                tmp2 = NegativeBinomial(-i, j) * Math.Pow((Rstar * Cstar_12 / Cstar_32), j) * Sum_Theta_1_k(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, j);
                ans = ans+tmp2;
                j++;
            }
            return ans;
        }
        /// <summary>
        /// Stream-3 counterpart of Sum_Theta_1_j, built on Sum_Theta_3_k.
        /// </summary>
        private static double Sum_Theta_3_j(double Rstar, double Cstar_12, double Cstar_32, double Theta_3_in, double NTU_1, int i)
        {
            double ans = 0;
            double tmp = NegativeBinomial(-i, 0) * Sum_Theta_3_k(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, 0);
            ans = tmp;
            int j = 1;
            double tmp2 = NegativeBinomial(-i, j) * Math.Pow((Rstar * Cstar_12 / Cstar_32), j) * Sum_Theta_3_k(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, j);
            j = 1;
            while (Math.Abs(tmp2) > Math.Pow(10,-10) && j <= IterMax && j <= 19)
            {
                tmp2 = NegativeBinomial(-i, j) * Math.Pow((Rstar * Cstar_12 / Cstar_32), j) * Sum_Theta_3_k(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, j);
                ans = ans + tmp2;
                j++;
            }
            return ans;
        }
        /// <summary>
        /// Combined j-series. Each Get_Sum_Theta_13_k call yields both inner sums, cached per j.
        /// The second loop reuses them and calls again only where the first loop stopped earlier
        /// and left a 0.0 slot.
        /// </summary>
        private static void Get_Sum_Theta_13_j(double Rstar, double Cstar_12, double Cstar_32, double Theta_3_in, double NTU_1, int i,
            ref double sumTheta_1_j ,
            ref double sumTheta_3_j )
        {
            double[] sumTheta_1_k = new double[19];
            double[] sumTheta_3_k = new double[19];
            double _tmp = 0;
            double _tmp2 = 0;
            // Pre-fills j = 0 and j = 1 for the first term and the test term.
            for (int j = 0; j < 2; j++)
            {
                Get_Sum_Theta_13_k(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, j,
                    ref _tmp, ref _tmp2);
                sumTheta_1_k[j] = _tmp;
                sumTheta_3_k[j] = _tmp2;
            }
            double tmp = NegativeBinomial(-i, 0) *sumTheta_1_k[0];
            int j1 = 1;
            double tmp2 = NegativeBinomial(-i, j1) * Math.Pow((Rstar * Cstar_12 / Cstar_32), j1) *sumTheta_1_k[j1];

            j1 = 1;
            while (Math.Abs(tmp2) > Math.Pow(10,-10) && j1 <= IterMax && j1 <= 19)
            {
                Get_Sum_Theta_13_k(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, j1,
                    ref _tmp, ref _tmp2);
                sumTheta_3_k[j1] = _tmp2;
                sumTheta_1_k[j1] = _tmp;
                tmp2 = NegativeBinomial(-i, j1) * Math.Pow((Rstar * Cstar_12 / Cstar_32), j1) * sumTheta_1_k[j1];
                tmp = tmp + tmp2;
                j1++;
            }
            sumTheta_1_j =  tmp;
            double tmp3 = NegativeBinomial(-i, 0) * sumTheta_3_k[0];
            int j2 = 1;
            double tmp4 = NegativeBinomial(-i, j2) * Math.Pow((Rstar * Cstar_12 / Cstar_32), j2) * sumTheta_3_k[j2];
            j2 = 1;
            while(Math.Abs(tmp4) > Math.Pow(10,-10) && j2 <= IterMax && j2 <= 19)
            {
                if (sumTheta_3_k[j2] == 0.0)
				{
					Get_Sum_Theta_13_k(Rstar, Cstar_12, Cstar_32,  Theta_3_in, NTU_1, j2,
			            ref _tmp, ref _tmp2);
                    sumTheta_3_k[j2] = _tmp2;
				}
                tmp4 = NegativeBinomial(-i, j2) * Math.Pow((Rstar * Cstar_12 / Cstar_32), j2) * sumTheta_3_k[j2];
                tmp3 = tmp3 + tmp4;
                j2++;
            }
            sumTheta_3_j = tmp3;
        }       

        /// <summary>
        /// Outermost series: Σ (−R_star·C_star12·NTU_1)^i/i!·Sum_Theta_1_j(i). Each i runs a full
        /// j-series and each j a full k-series, so the work grows with the product of the three
        /// loop lengths, each at most IterMax + 1 terms plus a repeated test term.
        /// </summary>
        private static double Sum_Theta_1_i(double Rstar, double Cstar_12, double Cstar_32, double Theta_3_in, double NTU_1)// sum of sum
        {
            double ans;
            double tmp = Sum_Theta_1_j(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, 0);
            ans = tmp;
            int i = 1;
            // In the sample the base is −1·0.0814·1.332 ≈ −0.108, so the weights run 1, −0.108,
            // 0.0059, −0.00021, …
            double tmp2 = Math.Pow(-Rstar*Cstar_12*NTU_1, i) / fac[i] * Sum_Theta_1_j(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, i);

            i = 1;
            while (Math.Abs(tmp2) > Math.Pow(10,-10) && i <= IterMax && i <= 19)
            {
                tmp2 = Math.Pow(-Rstar * Cstar_12 * NTU_1, i) / fac[i] * Sum_Theta_1_j(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, i);
                ans += tmp2;
                i++;
            }
            return ans;
        }
        /// <summary>
        /// Stream-3 counterpart of Sum_Theta_1_i, built on Sum_Theta_3_j.
        /// </summary>
        private static double Sum_Theta_3_i(double Rstar, double Cstar_12, double Cstar_32, double Theta_3_in, double NTU_1)// sum of sum
        {
            double ans = 0;
            double tmp = Sum_Theta_3_j(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, 0);
            ans = tmp;
            int i = 1;
            double tmp2 = Math.Pow(-Rstar * Cstar_12 * NTU_1, i) / fac[i] * Sum_Theta_3_j(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, i);

            i = 1;
            while (Math.Abs(tmp2) > Math.Pow(10,-10) && i <= IterMax && i <= 19)
            {
                tmp2 = Math.Pow(-Rstar * Cstar_12 * NTU_1, i) / fac[i] * Sum_Theta_3_j(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, i);
                ans = ans + tmp2;
                i++;
            }
            return ans;
        }
         /// <summary>
         /// Combined outer series that returns both stream sums from one pass, caching each
         /// Get_Sum_Theta_13_j result per i. SolveEPSNTU3S reads the two results as hh1 and hh2.
         /// </summary>
         private static void Get_Sum_Theta_13_i(double Rstar, double Cstar_12, double Cstar_32, double Theta_3_in, double NTU_1, 
             ref double sumTheta_1_i, 
             ref double sumTheta_3_i)// sum of sum
        {
            double[] sumTheta_1_j  = new double[19];
            double[] sumTheta_3_j  = new double[19];

            double _tmp = 0;
            double _tmp2 = 0;

            for (int i = 0; i < 2; i++)
            {
                Get_Sum_Theta_13_j(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, i, ref _tmp, ref _tmp2);
                sumTheta_1_j[i] = _tmp;
                sumTheta_3_j[i] = _tmp2;
            }

            double tmp = sumTheta_1_j[0];
            int i1 = 1;
            double tmp2 = Math.Pow(-Rstar * Cstar_12 * NTU_1, i1) / fac[i1] * sumTheta_1_j[i1];

            i1 = 1;
            while (Math.Abs(tmp2) > Math.Pow(10,-10) && i1 <= IterMax && i1 <= 19)
            {
                Get_Sum_Theta_13_j(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, i1, ref _tmp, ref _tmp2);
                
                sumTheta_1_j[i1] = _tmp;
                sumTheta_3_j[i1] = _tmp2;

                tmp2 = Math.Pow(-Rstar * Cstar_12 * NTU_1, i1) / fac[i1] * sumTheta_1_j[i1];
                tmp = tmp + tmp2;
                i1++;
            }
            sumTheta_1_i = tmp;

            double tmp3 = sumTheta_3_j[0];
            int i2 = 1;
            double tmp4 = Math.Pow(-Rstar * Cstar_12 * NTU_1, i2) / fac[i2] * sumTheta_3_j[i2];
            i2 = 1;
            while (Math.Abs(tmp4) > Math.Pow(10,-10) && i2 <= IterMax && i2 <= 19)
            {
                // A zero slot marks an i the first loop did not reach because its own terms fell
                // within 1E-10 sooner.
                if (sumTheta_3_j[i2] == 0.0)
                {
                    Get_Sum_Theta_13_j(Rstar, Cstar_12, Cstar_32, Theta_3_in, NTU_1, i2, ref _tmp, ref _tmp2);
                    sumTheta_3_j[i2] = _tmp2;
                }
                tmp4 = Math.Pow(-Rstar * Cstar_12 * NTU_1, i2) / fac[i2] * sumTheta_3_j[i2];
                tmp3 = tmp3 + tmp4;
                i2++;
            }
            sumTheta_3_i = tmp3;
        }
        #endregion

        /// <summary>
        /// Empty constructor; the class's computations use only static members, so an instance
        /// holds no state.
        /// </summary>
        public HXEpsNTU3S()
        {
        }
    }
}
