/*
 * Air-side heat transfer coefficient correlations for tube-fin coils, one static method per
 * correlation. Each method first checks inputs.FinType against the fin type it supports and throws
 * ArgumentException on a mismatch. It then walks a two-dimensional grid of air velocities,
 * starting each index at 1 so row and column 0 are never read or written. For each cell it derives
 * a mass flux and Reynolds number from the air properties in AirHTCDPInputs and writes a
 * coefficient into the matching cell of the output array. Most methods turn a Colburn j-factor
 * into h as j / Pr^(2/3) · G · cp; the Granryd methods instead hand each velocity to a GranrydZr
 * object through inputs.AirAvgVelocity, and the two Chang Wang entry points forward to one shared
 * overload.
 */
using MELTEREN.Diagnostics;

namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>Correlations for air heat transfer coefficients</summary>
    public class AHTCCorrelations
    {
        /// <summary>
        /// The constructor is private, so no instance can be created outside the class; every
        /// member is static and is called on the class.
        /// </summary>
        private AHTCCorrelations()
        {
        }

        /// <summary>Zhukauskas Tube Flow Correlation for Bare Tubes</summary>
        /// <param name="inputs">Heat Exchanger and Air Inputs</param>
        /// <param name="inputVAir">Array of air velocities to be iterated through</param>
        /// <param name="outputHTC">Array of output values</param>
        /// <returns>None</returns>
        public static void ZhukauskasBareTubesAirHTC(AirHTCDPInputs inputs, double[,] inputVAir,
            double[,] outputHTC)
        {
            // FinType is stored as an int and compared with the enum value. Any other fin type
            // throws before a single output cell is written, so outputHTC keeps whatever it held
            // before.
            if (inputs.FinType != (int)FinType.BareTube)
            {
                throw new System.ArgumentException("Invalid inputs for Air HTC correlation.");
            }

            double Re;

            // Nl is taken from Columns and is used only for the row correction C2. It is held as a
            // double so that Math.Log can take it directly.
            double Nl = inputs.Columns;
            double ST = inputs.TubeVerticalSpacing;
            double SL = inputs.TubeHorizontalSpacing;
            double OD = inputs.TubeOD;
            // SD is the diagonal pitch, sqrt(SL² + (ST/2)²): the distance from a tube to its
            // nearest neighbour in the next column of a staggered bank. For example, ST = 25 and
            // SL = 10 give sqrt(100 + 156.25) ≈ 16.01.
            double SD = System.Math.Pow(SL * SL + ST * ST / 4, 0.5);
            double Phi = 0;
            double AirViscosity = inputs.AirViscosity;
            double AirDensity = inputs.AirDensity;
            double G;
            double Umax;
            double Uface;
            double A;

            long FinNumber = inputs.TotalTubes;
            int GridSegments = (int)inputs.Segments;

            double F2;
            double C2;
            double AirConductivity = inputs.AirConductivity;
            double AirCp = inputs.AirSpecificHeat;
            // AirPr is the Prandtl number μ·cp/k. For example, μ = 1.8e-5, cp = 1006 and k = 0.026
            // give about 0.697.
            double AirPr = AirViscosity * AirCp / AirConductivity;


            //Calc Phi
            double Do = inputs.TubeOD;
            var inputTubeConfiguration = (TubeConfiguration)inputs.TubeConfiguration;
            // Phi is the ratio of the face velocity to the velocity in the narrowest gap. It
            // depends only on geometry, so it is computed once, before the loops.
            switch (inputTubeConfiguration)
            {
                case TubeConfiguration.Inline:
                    // In an inline bank the narrowest passage is the transverse gap ST − Do. For
                    // example, ST = 25 and Do = 10 give Phi = 25/15 ≈ 1.667.
                    Phi = ST / (ST - Do);
                    break;
                default:
                    // Staggered tube bank
                    if (SD < (ST + Do) / 2.0)
                    {
                        Phi = 0.5 * ST / (SD - Do);
                    }
                    else
                    {
                        // Otherwise the transverse gap is the narrower one, and the inline formula
                        // is used.
                        Phi = ST / (ST - Do);
                    }
                    break;
            }

            // The loop bounds come from inputVAir, and index 0 in each dimension is skipped.
            // outputHTC must be at least as large as inputVAir, or the write at the end of the
            // loop throws IndexOutOfRangeException.
            int imax = inputVAir.GetLength(0) - 1;
            int jmax = inputVAir.GetLength(1) - 1;
            for (int i = 1; i <= imax; i++)
            {
                for (int j = 1; j <= jmax; j++)
                {
                    Uface = inputVAir[i, j];
                    // The face velocity is raised to the gap velocity by Phi. G and a Reynolds
                    // number based on the bare tube OD follow from it.
                    Umax = Uface * Phi;

                    G = AirDensity * Umax;
                    Re = G * OD / AirViscosity;
                    double HTC = 0;
                    switch (inputTubeConfiguration)
                    {
                        case TubeConfiguration.Inline:
                            // There are three fitted Reynolds ranges (below 100, above 1000 up to
                            // 200000, and above 200000). The range from 100 to 1000 falls to the
                            // final else, which interpolates between the two neighbouring fits.
                            if (Re < 100)
                            {
                                // Assumes: Flow over a bank of 10 Rows: Table 7.7 from Incropera&Dewitt 3rd Edition
                                A = 0.8;
                                F2 = 0.4;
                                C2 = GetC2Inline(Nl);
                                // The branch works out a Nusselt number C2·A·Re^F2·Pr^0.36 and
                                // multiplies it by k/OD to give h.
                                HTC = C2 * A * System.Math.Pow(Re, F2) * System.Math.Pow(AirPr, 0.36) * AirConductivity / OD;
                            }
                            else if (Re > 1000 && Re <= 200000)
                            {
                                // Assumes: Flow over a bank of 10 Rows: Table 7.7 from Incropera&Dewitt 3rd Edition
                                A = 0.27;
                                F2 = 0.63;
                                C2 = GetC2Inline(Nl);
                                HTC = C2 * A * System.Math.Pow(Re, F2) * System.Math.Pow(AirPr, 0.36) * AirConductivity / OD;
                            }
                            else if (Re > 200000)
                            {
                                // Assumes: Flow over a bank of 10 Rows: Table 7.7 from Incropera&Dewitt 3rd Edition
                                A = 0.021;
                                F2 = 0.84;
                                C2 = GetC2Inline(Nl);
                                HTC = C2 * A * System.Math.Pow(Re, F2) * System.Math.Pow(AirPr, 0.36) * AirConductivity / OD;
                            }
                            else
                            {
                                // Assumes: Flow over a bank of 10 Rows: Table 7.7 from Incropera&Dewitt 3rd Edition
                                double outputHTC1 = 0.8 * System.Math.Pow(100.0, 0.4) * System.Math.Pow(AirPr, 0.36) * GetC2Inline(Nl) * AirConductivity / OD;
                                double outputHTC2 = 0.27 * System.Math.Pow(1000.0, 0.63) * System.Math.Pow(AirPr, 0.36) * GetC2Inline(Nl) * AirConductivity / OD;
                                // The interpolation is linear in Re between the low-range value at
                                // Re = 100 and the mid-range value at Re = 1000. For example, Re =
                                // 550 gives (550 − 100)/900 = 0.5, exactly halfway between
                                // outputHTC1 and outputHTC2.
                                HTC = outputHTC1 + (Re - 100) * (outputHTC2 - outputHTC1) / (1000 - 100);
                            }
                            break;
                        default:
                            // The staggered branches follow the inline structure but use their own
                            // constants and GetC2Stag for the row correction.
                            if (Re < 100)
                            {
                                // Assumes: Flow over a bank of 10 Rows: Table 7.7 from Incropera&Dewitt 3rd Edition
                                A = 0.9;
                                F2 = 0.4;
                                C2 = GetC2Stag(Nl);
                                HTC = C2 * A * System.Math.Pow(Re, F2) * System.Math.Pow(AirPr, 0.36) * AirConductivity / OD;
                            }
                            else if (Re > 1000 && Re <= 200000)
                            {
                                // The staggered constant depends on pitch ratio: for ST/SL below 2
                                // it is 0.35 * (ST/SL)^(1/5), otherwise a fixed 0.4.
                                if (ST / SL < 2)
                                {
                                    // Assumes: Flow over a bank of 10 Rows: Table 7.7 from Incropera&Dewitt 3rd Edition
                                    A = 0.35 * System.Math.Pow(ST / SL, 1.0 / 5.0);
                                    // For example, ST/SL = 1.5 gives A = 0.35 · 1.5^0.2 ≈ 0.35 ·
                                    // 1.0845 ≈ 0.380.
                                    F2 = 0.6;
                                    C2 = GetC2Stag(Nl);
                                    HTC = C2 * A * System.Math.Pow(Re, F2) * System.Math.Pow(AirPr, 0.36) * AirConductivity / OD;
                                }
                                else
                                {
                                    // Assumes: Flow over a bank of 10 Rows: Table 7.7 from Incropera&Dewitt 3rd Edition
                                    A = 0.4;
                                    F2 = 0.6;
                                    C2 = GetC2Stag(Nl);
                                    HTC = C2 * A * System.Math.Pow(Re, F2) * System.Math.Pow(AirPr, 0.36) * AirConductivity / OD;
                                }
                            }
                            else if (Re > 200000)
                            {
                                // Assumes: Flow over a bank of 10 Rows: Table 7.7 from Incropera&Dewitt 3rd Edition
                                A = 0.022;
                                F2 = 0.84;
                                C2 = GetC2Stag(Nl);
                                HTC = C2 * A * System.Math.Pow(Re, F2) * System.Math.Pow(AirPr, 0.36) * AirConductivity / OD;
                            }
                            else
                            {
                                // Assumes: Flow over a bank of 10 Rows: Table 7.7 from Incropera&Dewitt 3rd Edition
                                double outputHTC1 = 0.9 * System.Math.Pow(100.0, 0.4) * System.Math.Pow(AirPr, 0.36) * GetC2Stag(Nl) * AirConductivity / OD;
                                // The endpoint at Re = 1000 is built from the 0.35·(ST/SL)^(1/5)
                                // constant with exponent 0.6, and the endpoint at Re = 100 from
                                // 0.9 with exponent 0.4.
                                double outputHTC2 = 0.35 * System.Math.Pow(ST / SL, 1.0 / 5.0) * System.Math.Pow(1000.0, 0.6) * System.Math.Pow(AirPr, 0.36) * GetC2Stag(Nl) * AirConductivity / OD;
                                HTC = outputHTC1 + (Re - 100) * (outputHTC2 - outputHTC1) / (1000 - 100);
                            }
                            break;
                    }
                    // HTC starts at 0, but every branch of both switches assigns it, so each
                    // visited cell receives a computed value.
                    outputHTC[i, j] = HTC;
                }
            }
            return;
        }

        private static double GetC2Stag(double Nl)
        {
            // The staggered row correction is logarithmic in the number of columns: Nl = 1 gives
            // 0.683 and Nl = 10 gives about 0.970. Nl must be positive, since Math.Log(0) is
            // negative infinity.
            return 0.1248864 * System.Math.Log(Nl) + 0.6827714;
        }

        private static double GetC2Inline(double Nl)
        {
            // The inline row correction works the same way: Nl = 1 gives 0.732 and Nl = 10 gives
            // about 0.969.
            return 0.1030557 * System.Math.Log(Nl) + 0.7320806;
        }

        /// <summary>Granryd Flat Plate Air HTC Correlation for Corrugated Fin</summary>
        /// <param name="inputs">Structure containing all input values.</param>
        /// <param name="inputVAir">Array of air velocities to be iterated through</param>
        /// <param name="outputHTC">Output array of air heat transfer coefficients</param>
        /// <returns>None</returns>
        public static void GranrydPlateHTC_OneBankPerFinSheet(
            AirHTCDPInputs inputs,
            double[,] inputVAir,
            double[,] outputHTC)
        {
            // Only Plain fins are accepted; other fin types throw.
            if (inputs.FinType != (int)FinType.Plain)
            {
                throw new System.ArgumentException("Invalid fin type for Air HTC correlation.");
            }

            // Unlike most methods here, this loop is bounded by Segments and TotalTubes from
            // inputs rather than by the array sizes. Both arrays must therefore be at least
            // [TotalTubes + 1, Segments + 1].
            int GridSegments = (int)inputs.Segments;
            int FinNumber = inputs.TotalTubes;
            // Initialize the air HTC and pressure drop calc
            var gf = new GranrydZr1();

            // One GranrydZr1 object is created per call and reused for every cell.
            for (int i = 1; i <= FinNumber; i++)
            {
                for (int j = 1; j <= GridSegments; j++)
                {
                    // GetAHTC receives only inputs, so the cell's velocity has to be written into
                    // inputs.AirAvgVelocity before each call.
                    inputs.AirAvgVelocity = inputVAir[i, j];
                    outputHTC[i, j] = gf.GetAHTC(inputs);
                }
            }

            return;
        }

        /// <summary>Granryd Flat Plate Air HTC Correlation for Corrugated Fin</summary>
        /// <param name="inputs">Structure containing all input values.</param>
        /// <param name="inputVAir">Array of air velocities to be iterated through</param>
        /// <param name="outputHTC">Output array of air heat transfer coefficients</param>
        /// <returns>None</returns>
        public static void GranrydPlateHTC_TwoBankPerFinSheet(
            AirHTCDPInputs inputs,
            double[,] inputVAir,
            double[,] outputHTC)
        {
            // The two-bank variant has the same plain-fin check, loop bounds and per-cell flow as
            // the one-bank method, but uses GranrydZr2.
            if (inputs.FinType != (int)FinType.Plain)
            {
                throw new System.ArgumentException("Invalid fin type for Air HTC correlation.");
            }

            // The bounds again come from Segments and TotalTubes, so the arrays must cover
            // [TotalTubes + 1, Segments + 1].
            int GridSegments = (int)inputs.Segments;
            int FinNumber = inputs.TotalTubes;

            // Initialize the air HTC and pressure drop calc
            var gf = new GranrydZr2();

            for (int i = 1; i <= FinNumber; i++)
            {
                for (int j = 1; j <= GridSegments; j++)
                {
                    // The velocity is set on inputs immediately before GetAHTC reads it.
                    inputs.AirAvgVelocity = inputVAir[i, j];
                    outputHTC[i, j] = gf.GetAHTC(inputs);
                }
            }

            return;
        }

        /// <summary>Granryd Flat Plate Air HTC Correlation</summary>
        /// <param name="inputs">Structure containing all input values.</param>
        /// <param name="inputVAir">Array of air velocities to be iterated through</param>
        /// <param name="outputHTC">Output array of air heat transfer coefficients</param>
        /// <returns>None</returns>
        public static void GranrydPlateHTC_ThreeBankPerFinSheet(
            AirHTCDPInputs inputs,
            double[,] inputVAir,
            double[,] outputHTC)
        {
            // The three-bank variant has the same structure and uses GranrydZr3.
            if (inputs.FinType != (int)FinType.Plain)
            {
                throw new System.ArgumentException("Invalid fin type for Air HTC correlation.");
            }

            // Like the other Granryd methods, it is bounded by Segments and TotalTubes rather than
            // by the array dimensions.
            int GridSegments = (int)inputs.Segments;
            int FinNumber = inputs.TotalTubes;
            // Initialize the air HTC and pressure drop calc
            var gf = new GranrydZr3();

            for (int i = 1; i <= FinNumber; i++)
            {
                for (int j = 1; j <= GridSegments; j++)
                {
                    // The same ordering applies: AirAvgVelocity is set first, then GetAHTC is
                    // called.
                    inputs.AirAvgVelocity = inputVAir[i, j];
                    outputHTC[i, j] = gf.GetAHTC(inputs);
                }
            }

            return;
        }

        /// <summary>Wang Tsai Lu Wavy Smooth Louvered Fin Air HTC Correlation</summary>
        /// <param name="inputs">Structure containing all input values.</param>
        /// <param name="inputVAir">Array of air velocities to be iterated through</param>
        /// <param name="outputHTC">Output array of air heat transfer coefficients</param>
        /// <returns>None</returns>
        public static void WangTsaiLuWavySmoothLouveredHTC(
            AirHTCDPInputs inputs,
            double[,] inputVAir,
            double[,] outputHTC)
        {
            // Only WavySmoothLouvered fins are accepted.
            if (inputs.FinType != (int)FinType.WavySmoothLouvered)
            {
                throw new System.ArgumentException("Invalid fin type for Air HTC correlation.");
            }

            double Re;
            double Umax;
            double Nt;

            // Heat transfer constants
            double Prty;
            double Fp;
            double Aw;

            // Input values
            double OD_t = inputs.TubeOD;
            double Bt = inputs.TubeLength;
            int Rw = inputs.Rows;
            int NTx = inputs.Columns;
            double VT = inputs.TubeVerticalSpacing;
            double HT = inputs.TubeHorizontalSpacing;
            int FinConfig = inputs.TubeConfiguration;
            int FinStyle = inputs.FinType;
            int GridSegments = (int)inputs.Segments;
            int FinNumber = inputs.TotalTubes;
            double Fs = inputs.FinSpacing;
            double Ft = inputs.FinThickness;
            // Sd is the fin pitch: fin spacing plus fin thickness.
            double Sd = Fs + Ft;
            double h = inputs.FinHeight;
            double a = inputs.FinArea;
            double Wp = inputs.FinPatternDepth;
            double Lp = inputs.FinProjectedLength;
            double HD = Wp / Lp;
            // OD_f is the collar diameter, the tube OD plus two fin thicknesses. It is the length
            // scale of the Reynolds number below.
            double OD_f = OD_t + 2 * Ft;
            // FpNum is the whole number of fins along the tube, truncated by the int cast. For
            // example, Bt = 0.5 and Sd = 0.0021 give 238.
            double FpNum = (int)(Bt / Sd);
            double Ap_t = System.Math.PI * OD_t * Bt;
            double FrontalArea = h * Bt;
            double Ac;
            double fs1;
            double fs2;
            double Afr;
            // Ac is the minimum free flow area. For an inline bank it is the transverse gap area
            // of all rows minus the area blocked by fin thickness.
            switch ((TubeConfiguration)FinConfig)
            {
                case TubeConfiguration.Inline:
                    Afr = Rw * Bt * (VT - OD_t);
                    fs1 = Afr - Rw * FpNum * Ft * (VT - OD_t);
                    Ac = fs1;
                    break;
                default:
                    // For a staggered bank both the transverse gaps (fs1) and the two diagonal
                    // gaps per row (fs2) are evaluated, each net of fin blockage, and the smaller
                    // one is used.
                    double Ac1 = Rw * Bt * (VT - OD_t);
                    fs1 = Ac1 - Rw * FpNum * Ft * (VT - OD_t);
                    double Ac2 = 2 * Rw * Bt * (System.Math.Sqrt(VT * VT / 4 + HT * HT) - OD_t);
                    fs2 = Ac2 - 2 * Rw * FpNum * Ft * (System.Math.Sqrt(VT * VT / 4 + HT * HT) - OD_t);

                    // Minimum free flow area
                    Ac = System.Math.Min(fs1, fs2);
                    Afr = System.Math.Min(Ac1, Ac2);
                    break;
            }

            // Pra holds the air density and Pr holds the air specific heat; the Prandtl number is
            // formed separately as Prty.
            double ky = inputs.AirConductivity;
            double Pra = inputs.AirDensity;
            double Pr = inputs.AirSpecificHeat;
            double Mu = inputs.AirViscosity;
            // The loop bounds come from inputVAir, starting at 1, so outputHTC must be at least as
            // large.
            int imax = inputVAir.GetLength(0) - 1;
            int jmax = inputVAir.GetLength(1) - 1;
            for (int i = 1; i <= imax; i++)
            {
                for (int j = 1; j <= jmax; j++)
                {
                    // Input Values
                    Umax = inputVAir[i, j];

                    // Auxiliary Values
                    Nt = FrontalArea * Umax / Ac;
                    double DH = 4 * Ac * NTx * HT / (inputs.TubeArea + inputs.FinArea);
                    // Nt is the input velocity scaled by FrontalArea/Ac up to the speed through
                    // the minimum free flow area. Re is based on that speed and the collar
                    // diameter.
                    Re = Pra * Nt * OD_f / Mu;

                    // Heat Transfer Parameters
                    Prty = Pr * Mu / ky;
                    // Aw is the mass flux ρ·Nt through the minimum area.
                    Aw = Pra * Nt;

                    // j-factor fit: its Re exponent itself depends on the fin pitch ratio. For
                    // example, Sd/OD_f = 0.2 gives an exponent of −1.02·0.2 − 0.256 = −0.460. The
                    // area ratio (tube + fin)/tube and the column count NTx also enter as powers.
                    Fp = 16.06 * System.Math.Pow(Re, -1.02 * Sd / OD_f - .256) *
                        System.Math.Pow((inputs.TubeArea + inputs.FinArea) / inputs.TubeArea, -.601) *
                        System.Math.Pow(NTx, -.069) * System.Math.Pow(Sd / OD_f, .84);

                    // h = j / Prty^(2/3) · G · cp. For example, j = 0.01, Prty = 0.7 (0.7^(2/3) ≈
                    // 0.788), G = 3 and cp = 1006 give about 38.3.
                    double _k2 = Fp / System.Math.Pow(Prty, 2d / 3d);

                    // Heat Transfer Coefficient
                    double _outputHTC = _k2 * Aw * Pr;

                    // Each visited cell is overwritten.
                    outputHTC[i, j] = _outputHTC;
                }
            }

            return;
        }

        /// <summary>Wang Hwang Lin Wavy Herringbone Fin Air HTC Correlation</summary>
        /// <param name="inputs">Structure containing all input values.</param>
        /// <param name="inputVAir">Array of air velocities to be iterated through</param>
        /// <param name="outputHTC">Output array of air heat transfer coefficients</param>
        /// <returns>None</returns>
        public static void WangHwangLinWavyHerringboneHTC(
            AirHTCDPInputs inputs,
            double[,] inputVAir,
            double[,] outputHTC)
        {
            // Only WavyHerringbone fins are accepted.
            if (inputs.FinType != (int)FinType.WavyHerringbone)
            {
                throw new System.ArgumentException(
                        "Invalid fin type for Air HTC correlation. Correlation supports Wavy-Herringbone fin only.");
            }

            double Re;
            double Umax;
            double Nt;
            double C1;
            double ETA;
            double e;
            double m;
            double Prty;
            double Aw;

            // Input values
            double OD_t = inputs.TubeOD;
            double Bt = inputs.TubeLength;
            int Rw = inputs.Rows;
            int NTx = inputs.Columns;
            double VT = inputs.TubeVerticalSpacing;
            double HT = inputs.TubeHorizontalSpacing;
            int FinConfig = inputs.TubeConfiguration;
            int FinStyle = inputs.FinType;
            int GridSegments = (int)inputs.Segments;
            int FinNumber = inputs.TotalTubes;
            double Fs = inputs.FinSpacing;
            double Ft = inputs.FinThickness;
            double Sd = Fs + Ft;
            double FH = inputs.FinHeight;
            double Fa = inputs.FinArea;
            double Wp = inputs.FinPatternDepth;
            double Lp = inputs.FinProjectedLength;
            // HD is the ratio of pattern depth to projected length. It appears in several
            // exponents below; Math.Log(NTx * HD) needs NTx·HD > 0 to stay finite.
            double HD = Wp / Lp;
            double OD_f = OD_t + 2 * Ft;
            double FpNum = (int)(Bt / Sd);
            double Ap_t = System.Math.PI * OD_t * Bt;
            double FrontalArea = FH * Bt;
            double Afr;
            double fs1;
            double fs2;
            double Ac;
            switch ((TubeConfiguration)FinConfig)
            {
                case TubeConfiguration.Inline:
                    Afr = Rw * Bt * (VT - OD_t);
                    fs1 = Afr - Rw * FpNum * Ft * (VT - OD_t);
                    Ac = fs1;
                    break;
                default:
                    double Ac1 = Rw * Bt * (VT - OD_t);

                    fs1 = Ac1 - Rw * FpNum * Ft * (VT - OD_t);
                    double Ac2 = 2 * Rw * Bt * (System.Math.Sqrt(VT * VT / 4 + HT * HT) - OD_t);

                    fs2 = Ac2 - 2 * Rw * FpNum * Ft * (System.Math.Sqrt(VT * VT / 4 + HT * HT) - OD_t);
                    // As in the other staggered cases, the smaller of the transverse and diagonal
                    // net gap areas is the minimum free flow area.
                    Ac = System.Math.Min(fs1, fs2);
                    Afr = System.Math.Min(Ac1, Ac2);
                    break;
            }

            double ky = inputs.AirConductivity;
            double Pra = inputs.AirDensity;
            double Pr = inputs.AirSpecificHeat;
            double Mu = inputs.AirViscosity;
            int imax = inputVAir.GetLength(0) - 1;
            int jmax = inputVAir.GetLength(1) - 1;
            for (int i = 1; i <= imax; i++)
            {
                for (int j = 1; j <= jmax; j++)
                {
                    Umax = inputVAir[i, j];
                    Nt = FrontalArea * Umax / Ac;
                    // DH is a hydraulic diameter: 4 · Ac · flow depth (NTx · HT) divided by the
                    // total tube plus fin area.
                    double DH = 4 * Ac * NTx * HT / (inputs.TubeArea + inputs.FinArea);
                    Re = Pra * Nt * OD_f / Mu;

                    // Heat transfer parameters
                    Prty = Pr * Mu / ky;

                    // Mass flux
                    Aw = Pra * Nt;
                    // There are two separate fits with the switch at Re = 1000. Each builds an
                    // exponent ETA for Re and then the j-factor C1.
                    if (Re < 1000)
                    {
                        // The low-Re exponent mixes a constant 0.0045 with a product of geometric
                        // ratios. Its Re and HT/VT sub-exponents scale with ln(NTx·HD).
                        ETA = 0.0045 - 0.491 * System.Math.Pow(Re, -.0316 - 0.0171 * System.Math.Log(NTx * HD)) *
                                System.Math.Pow(HT / VT, -.109 * System.Math.Log(NTx * HD)) *
                                System.Math.Pow(OD_f / DH, .542 + .0471 * NTx) *
                                System.Math.Pow(Fs / OD_f, .984) *
                                System.Math.Pow(Fs / VT, -.349);

                        // m and e are linear in HD. For example, HD = 0.5 gives m = 0.70 and e =
                        // 1.33.
                        m = -2.72 + 6.84 * HD;
                        e = 2.66 * HD;
                        C1 = 0.882 * System.Math.Pow(Re, ETA) *
                            System.Math.Pow(OD_f / DH, m) *
                            System.Math.Pow(Fs / VT, e) *
                            System.Math.Pow(Fs / OD_f, -1.58) * System.Math.Pow(HD, -.2);
                        double _k2 = C1 / System.Math.Pow(Prty, 2d / 3d);
                        double _outputHTC = _k2 * Aw * Pr;

                        outputHTC[i, j] = _outputHTC;
                    }
                    else
                    {
                        // The high-Re exponent ETA depends on geometry only (NTx, HD and pitch
                        // ratios), not on Re.
                        ETA = -0.0545 - 0.0538 * HD - 0.302 * System.Math.Pow(NTx, -.24) *
                            System.Math.Pow(Fs / HT, -1.3) *
                            System.Math.Pow(HT / VT, .379) *
                            System.Math.Pow(HT / DH, -1.35) *
                            System.Math.Pow(HD, -.256);

                        // When NTx = 2, ln(0.5·NTx) is 0, so the Fs/VT factor in m becomes 1.
                        m = -1.29 * System.Math.Pow(HT / VT, 1.77 - 9.43 * HD) *
                            System.Math.Pow(OD_f / DH, .229 - 1.43 * HD) *
                            System.Math.Pow(NTx, -.166 - 1.08 * HD) *
                            System.Math.Pow(Fs / VT, -.174 * System.Math.Log(.5 * NTx));
                        // C1 here is a fixed 0.0646 scaled by Re^ETA and geometric powers; NTx
                        // enters both through ETA and through NTx^(−0.737).
                        C1 = .0646 * System.Math.Pow(Re, ETA) *
                            System.Math.Pow(OD_f / DH, m) *
                            System.Math.Pow(Fs / VT, -1.03) *
                            System.Math.Pow(HT / OD_f, .432) *
                            System.Math.Pow(HD, -.692) *
                            System.Math.Pow(NTx, -.737);

                        double _k2 = C1 / System.Math.Pow(Prty, 2d / 3d);
                        double _outputHTC = _k2 * Aw * Pr;

                        outputHTC[i, j] = _outputHTC;
                    }
                }
            }

            return;
        }


        /// <summary>This is Kim and Webb (1999) Air HTC Correlation for Wavy
        /// and Plane Fin</summary>
        /// <param name="inputs">Heat Exchanger and Air Inputs</param>
        /// <param name="inputVAir">Array of air velocities to be iterated through</param>
        /// <param name="outputHTC">Array of output values</param>
        /// <returns>None</returns>
        [HXCorrelationEnum(typeof(TFAHTCCorrelations), (int)TFAHTCCorrelations.KimYounWebbPlainWavyFinHTC)]
        public static void KimWebbPlainWavyHTC(
            AirHTCDPInputs inputs,
            double[,] inputVAir,
            double[,] outputHTC)
        {
            // Two fin types pass this check; the switch below picks the fit for each.
            if (inputs.FinType != (int)FinType.WavyHerringbone && inputs.FinType != (int)FinType.Plain)
            {
                throw new System.ArgumentException("Invalid inputs for Air HTC correlation.");
            }

            double Re;
            double Umax;

            // Heat transfer constants
            double Prty;
            double Fp;
            double Aw;

            // Input values
            double OD_t = inputs.TubeOD;
            double Bt = inputs.TubeLength;
            int nRows = inputs.Rows;
            int nCols = inputs.Columns;
            double VT = inputs.TubeVerticalSpacing;
            double HT = inputs.TubeHorizontalSpacing;
            int FinConfig = inputs.TubeConfiguration;
            int FinStyle = inputs.FinType;
            int GridSegments = (int)inputs.Segments;
            int FinNumber = inputs.TotalTubes;
            double Fs = inputs.FinSpacing;
            double Ft = inputs.FinThickness;
            double Sd = Fs + Ft;
            double h = inputs.FinHeight;
            double a = inputs.FinArea;
            double Wp = inputs.FinPatternDepth;
            double Lp = inputs.FinProjectedLength;
            double FpNum = (int)(Bt / Sd);
            double Ap_t = System.Math.PI * OD_t * Bt;
            double FrontalArea = h * Bt;
            double Afr;
            double fs1;
            double fs2;
            double Ac;
            switch ((TubeConfiguration)FinConfig)
            {
                case TubeConfiguration.Inline:
                    Afr = nRows * Bt * (VT - OD_t);
                    fs1 = Afr - nRows * FpNum * Ft * (VT - OD_t);
                    Ac = fs1;
                    break;
                default:
                    double Ac1 = nRows * Bt * (VT - OD_t);
                    fs1 = Ac1 - nRows * FpNum * Ft * (VT - OD_t);
                    double Ac2 = 2 * nRows * Bt * (System.Math.Sqrt(VT * VT / 4 + HT * HT) - OD_t);
                    fs2 = Ac2 - 2 * nRows * FpNum * Ft * (System.Math.Sqrt(VT * VT / 4 + HT * HT) - OD_t);

                    // Minimum free flow area
                    Ac = System.Math.Min(fs1, fs2);
                    Afr = System.Math.Min(Ac1, Ac2);
                    break;
            }

            double ky = inputs.AirConductivity;
            double Pra = inputs.AirDensity;
            double Pr = inputs.AirSpecificHeat;
            double Mu = inputs.AirViscosity;

            // Heat transfer parameters
            double _k2 = 0;

            // The loop bounds come from inputVAir, starting at 1.
            int imax = inputVAir.GetLength(0) - 1;
            int jmax = inputVAir.GetLength(1) - 1;
            var inputFinType = (FinType)FinStyle;
            // The fin-type switch sits outside the loops. Plain fins use one fit for any tube
            // arrangement, and WavyHerringbone splits further by inline versus staggered.
            switch (inputFinType)
            {
                case FinType.Plain:
                    for (int i = 1; i <= imax; i++)
                    {
                        for (int j = 1; j <= jmax; j++)
                        {
                            Umax = inputVAir[i, j];

                            double Nt = FrontalArea * Umax / Ac;
                            // Unlike most other methods here, the Reynolds number in this method
                            // uses the bare tube OD rather than a collar diameter.
                            Re = Pra * Nt * OD_t / Mu;

                            // This is the base j-factor fit for plain fins, in Re and the pitch
                            // ratios VT/HT, Fs/OD_t and VT/OD_t.
                            Fp = .163 * System.Math.Pow(Re, -.369) * System.Math.Pow(VT / HT, .106) *
                                System.Math.Pow(Fs / OD_t, .0138) * System.Math.Pow(VT / OD_t, .13);

                            // heat transfer parameters
                            Prty = Mu * Pr / ky;

                            // Mass flux
                            Aw = Pra * Nt;

                            _k2 = Fp / System.Math.Pow(Prty, 2d / 3d);

                            // Heat transfer coefficient
                            double _outputHTC = _k2 * Aw * Pr;

                            // For two columns or fewer, a row correction raised to the power 3 −
                            // nCols is applied: squared for one column and to the first power for
                            // two. It is multiplied onto Fp, and the coefficient is recomputed.
                            if (nCols <= 2)
                            {
                                double HTC = 1.043 *
                                    System.Math.Pow(
                                        System.Math.Pow(Re, -.14) *
                                        System.Math.Pow(VT / HT, -.564) *
                                        System.Math.Pow(Fs / OD_t, -.123) *
                                        System.Math.Pow(VT / OD_t, 1.17), 3 - nCols);
                                // The corrected j is Fp times the row factor; it replaces the base
                                // value computed above.
                                _k2 = Fp * HTC / System.Math.Pow(Prty, 2d / 3d);

                                // heat transfer coefficient
                                _outputHTC = _k2 * Aw * Pr;
                            }

                            var inputTubeConfiguration = (TubeConfiguration)inputs.TubeConfiguration;
                            // Inline banks are scaled by 0.7 after any row correction; staggered
                            // banks are left unchanged.
                            switch (inputTubeConfiguration)
                            {
                                case TubeConfiguration.Inline:
                                    _outputHTC *= .7;
                                    break;
                            }


                            outputHTC[i, j] = _outputHTC;
                        }
                    }

                    break;
                case FinType.WavyHerringbone:
                    switch ((TubeConfiguration)inputs.TubeConfiguration)
                    {
                        case TubeConfiguration.Inline:
                            for (int i = 1; i <= imax; i++)
                            {
                                for (int j = 1; j <= jmax; j++)
                                {
                                    Umax = inputVAir[i, j];

                                    double Nt = FrontalArea * Umax / Ac;
                                    Re = Pra * Nt * OD_t / Mu;

                                    // Heat transfer parameters
                                    Prty = Mu * Pr / ky;

                                    // Mass flux
                                    Aw = Pra * Nt;

                                    // At Re ≥ 2000, inline wavy fins use a single fit with no
                                    // column correction.
                                    if (Re >= 2000)
                                    {
                                        Fp = .037 * System.Math.Pow(Re, -.186) * System.Math.Pow(Fs / OD_t, -.045);

                                        _k2 = Fp / System.Math.Pow(Prty, 2d / 3d);

                                        // Heat transfer coefficient
                                        double _outputHTC = _k2 * Aw * Pr;

                                        outputHTC[i, j] = _outputHTC;
                                    }
                                    else
                                    {
                                        // Below Re 2000 a different Re exponent (−0.528) and a
                                        // stronger Fs/OD_t dependence apply.
                                        Fp = .238 * System.Math.Pow(Re, -.528) * System.Math.Pow(Fs / OD_t, -.635);

                                        _k2 = Fp / System.Math.Pow(Prty, 2d / 3d);

                                        // Heat transfer coefficient
                                        double _outputHTC2 = _k2 * Aw * Pr;

                                        // For three columns or fewer the j-factor is scaled by
                                        // 1.35 − 0.097·nCols. For example, one column gives 1.253
                                        // and three columns give 1.059.
                                        if (nCols <= 3)
                                        {
                                            double HTC;
                                            HTC = Fp * (1.35 - .097 * nCols);
                                            _k2 = HTC / System.Math.Pow(Prty, 2d / 3d);

                                            // Heat transfer coefficient
                                            _outputHTC2 = _k2 * Aw * Pr;
                                        }

                                        outputHTC[i, j] = _outputHTC2;
                                    }
                                }
                            }

                            break;
                        default:
                            for (int i = 1; i <= imax; i++)
                            {
                                for (int j = 1; j <= jmax; j++)
                                {
                                    Umax = inputVAir[i, j];

                                    double Nt = FrontalArea * Umax / Ac;
                                    Re = Pra * Nt * OD_t / Mu;

                                    // The staggered wavy fit adds the pattern ratios Lp/Wp and
                                    // Wp/Fs to the pitch ratios.
                                    Fp = .394 * System.Math.Pow(Re, -.357) * System.Math.Pow(VT / HT, -.272) *
                                        System.Math.Pow(Fs / OD_t, -.205) * System.Math.Pow(Lp / Wp, -.558) *
                                        System.Math.Pow(Wp / Fs, -.133);

                                    // Heat transfer parameters
                                    Prty = Mu * Pr / ky;

                                    // Mass flux
                                    Aw = Pra * Nt;

                                    _k2 = Fp / System.Math.Pow(Prty, 2d / 3d);

                                    // Heat transfer coefficient
                                    double _outputHTC = _k2 * Aw * Pr;

                                    // For two columns or fewer the multiplier depends on Re: at Re
                                    // ≥ 1000 it is 0.978 − 0.01·nCols (0.968 for one column), and
                                    // below that it is 1.35 − 0.162·nCols (1.188 for one column,
                                    // 1.026 for two).
                                    if (nCols <= 2)
                                    {
                                        if (Re >= 1000)
                                        {
                                            var HTC = Fp * (.978 - .01 * nCols);
                                            _k2 = HTC / System.Math.Pow(Prty, 2d / 3d);

                                            // Heat transfer coefficient
                                            _outputHTC = _k2 * Aw * Pr;
                                        }
                                        else
                                        {
                                            var HTC = Fp * (1.35 - .162 * nCols);
                                            _k2 = HTC / System.Math.Pow(Prty, 2d / 3d);

                                            // Heat transfer coefficient
                                            _outputHTC = _k2 * Aw * Pr;
                                        }
                                    }

                                    outputHTC[i, j] = _outputHTC;
                                }
                            }

                            break;
                    }

                    break;
                default:
                    // The default case throws ApplicationException rather than the
                    // ArgumentException used by the entry check.
                    throw new System.ApplicationException(
                        "Invalid fin type specified for  KimWebbPlainWavyHTC air HTC correlation");
            }

            return;
        }

        /// <summary>Mirth and Ramadhyani Wavy Herringbone Fin Air HTC Correlation</summary>
        /// <param name="airinputs">Heat Exchanger and Air Inputs</param>
        /// <param name="inputVAir">Array of air velocities to be iterated through</param>
        /// <param name="outputHTC">Array of output values</param>
        /// <returns>None</returns>
        [HXCorrelationEnum(typeof(TFAHTCCorrelations), (int)TFAHTCCorrelations.MirthRamadhyaniWavyHerringbone)]
        public static void MirthRamadhyaniWavyHerringboneHTC(
            AirHTCDPInputs airinputs,
            double[,] inputVAir,
            double[,] outputHTC)
        {
            // Only WavyHerringbone fins are accepted.
            if (airinputs.FinType != (int)FinType.WavyHerringbone)
            {
                throw new System.ArgumentException(
                    "Invalid fin type for Air HTC correlation. Correlation supports Wavy-Herringbone fin only.");
            }

            double Re;
            double Umax = 0;
            double Nt;

            // Heat transfer constants
            double Prty;
            double Aw;

            // Heat exchanger air variables.
            double ky, Pra, Pr, Mu;

            // Information on fins
            double Fs, Ft, Sd, FH, Fa;

            // Information on tubes and air flow
            double TubeOD, Dia, TubeLength, SL, ST, Rows;
            double FFA;

            // Info for correlations
            double FpNum, DH;

            // Get other Air info
            ky = airinputs.AirConductivity;
            Pra = airinputs.AirDensity;
            Pr = airinputs.AirSpecificHeat;
            Mu = airinputs.AirViscosity;
            Fs = airinputs.FinSpacing;
            Ft = airinputs.FinThickness;
            Sd = Fs + Ft;
            ST = airinputs.TubeVerticalSpacing;
            SL = airinputs.TubeHorizontalSpacing;
            FH = airinputs.FinHeight;
            TubeLength = airinputs.TubeLength;
            // Fa is the frontal area FH · TubeLength; FFA is the minimum free flow area taken
            // directly from inputs.
            Fa = FH * TubeLength;
            TubeOD = airinputs.TubeOD;
            // Dia is the collar diameter, the tube OD plus two fin thicknesses, and is the
            // Reynolds length scale.
            Dia = TubeOD + 2 * Ft;
            Rows = airinputs.Rows;
            FpNum = TubeLength / Sd;
            FFA = airinputs.MinimumFreeFlowArea;
            // The loop bounds come from inputVAir, starting at 1.
            int imax = inputVAir.GetLength(0) - 1;
            int jmax = inputVAir.GetLength(1) - 1;
            for (int i = 1; i <= imax; i++)
            {
                for (int j = 1; j <= jmax; j++)
                {
                    Umax = inputVAir[i, j];

                    // Heat transfer parameters
                    Nt = Umax * Fa / FFA;
                    // Nt is the velocity scaled by Fa/FFA to the minimum-area speed, and Aw is the
                    // mass flux it gives.
                    Aw = Pra * Nt;
                    Re = Pra * Nt * Dia / Mu;
                    Prty = Pr * Mu / ky;
                    // DH here is the coil depth: Columns times the horizontal tube spacing.
                    DH = (double)airinputs.Columns * airinputs.TubeHorizontalSpacing;
                    // E1 is a Nusselt-type group. It combines Re^0.94, the half-gap ratio (ST −
                    // Dia)/2/Fs, the entrance term 1 + 111900/(Re·DH/2/Fs)^1.2, and Prty^(1/3).
                    double E1 = .0197 * System.Math.Pow(Re, 0.94) *
                                System.Math.Pow((ST - Dia) / 2 / Fs, -.3) *
                                (1 + 111900 / System.Math.Pow(Re * DH / 2 / Fs, 1.2)) * System.Math.Pow(Prty, 1d / 3d);
                    // F1 and G1 divide out Re·Prty^(1/3) and then Prty^(2/3), so the product
                    // G1·Aw·Pr reduces to E1 · ky / Dia.
                    double F1 = E1 / (Re * System.Math.Pow(Prty, 1d / 3d));
                    double G1 = F1 / System.Math.Pow(Prty, 2d / 3d);

                    // heat transfer coefficient
                    double _outputHTC = G1 * Aw * Pr;

                    // Each visited cell is overwritten with that value.
                    outputHTC[i, j] = _outputHTC;
                }
            }

            return;
        }

        /// <summary>Wang Fu Chang Wavy Herringbone Fin Air HTC Correlation</summary>
        /// <param name="inputs">Heat Exchanger and Air Inputs</param>
        /// <param name="inputVAir">Array of air velocities to be iterated through</param>
        /// <param name="outputHTC">Array of output values</param>
        /// <returns>None</returns>
        [HXCorrelationEnum(typeof(TFAHTCCorrelations), (int)TFAHTCCorrelations.WangFuChangWavyHerringbone)]
        public static void WangFuChangWavyHerringboneHTC(
            AirHTCDPInputs inputs,
            double[,] inputVAir,
            double[,] outputHTC)
        {
            // Only WavyHerringbone fins are accepted.
            if (inputs.FinType != (int)FinType.WavyHerringbone)
            {
                throw new System.ArgumentException(
                    "Invalid fin type for Air HTC correlation. Correlation supports Wavy-Herringbone fin only.");
            }

            double Re;
            double Umax = 0;
            double Nt;

            // Heat transfer constants
            double Prty;
            double Aw;

            // Input values
            double OD_t = inputs.TubeOD;
            double Bt = inputs.TubeLength;
            int Rw = inputs.Rows;
            int NTx = inputs.Columns;
            double VT = inputs.TubeVerticalSpacing;
            double HT = inputs.TubeHorizontalSpacing;
            int FinConfig = inputs.TubeConfiguration;
            int FinStyle = inputs.FinType;
            int GridSegments = (int)inputs.Segments;
            int FinNumber = inputs.TotalTubes;
            double Fs = inputs.FinSpacing;
            double Ft = inputs.FinThickness;
            double Sd = Fs + Ft;

            // Fin Height
            double H = inputs.FinHeight;
            double a = inputs.FinArea;
            double Wp = inputs.FinPatternDepth;
            double Lp = inputs.FinProjectedLength;
            double HD = Wp / Lp;
            double OD_f = OD_t + 2 * Ft;

            // Areas
            double FpNum = (int)(Bt / Sd);

            // Heat exchanger areas
            double St = inputs.FaceArea;
            double At = inputs.TubeArea;
            double Af = inputs.FinArea;
            double Ao = inputs.MinimumFreeFlowArea;
            double AFA = inputs.TubeArea;

            // Air heat transfer constants
            double ky = inputs.AirConductivity;
            double Pra = inputs.AirDensity;
            double Pr = inputs.AirSpecificHeat;
            double Mu = inputs.AirViscosity;

            double SigmaC = 0;

            int imax = inputVAir.GetLength(0) - 1;
            int jmax = inputVAir.GetLength(1) - 1;
            // SigmaC is the ratio of minimum free flow area to face area. It is computed once
            // because it depends only on inputs.
            SigmaC = Ao / St;
            for (int i = 1; i <= imax; i++)
            {
                for (int j = 1; j <= jmax; j++)
                {
                    Umax = inputVAir[i, j];

                    // Nt scales the input velocity by face area over free flow area.
                    Nt = St * Umax / Ao;
                    double DH = 4 * Ao * NTx * HT / (inputs.TubeArea + inputs.FinArea);
                    Re = Pra * Nt * OD_f / Mu;

                    // Heat transfer parameters
                    Prty = Pr * Mu / ky;

                    // Mass flux
                    Aw = Pra * Nt;
                    // Math.Log(Re^SigmaC) equals SigmaC·ln Re, so Re must exceed 1 for a positive
                    // base. For example, SigmaC = 0.5 and Re = 1000 give ln = 3.454, a denominator
                    // of about 37.3, and E1 ≈ 0.032.
                    double E1 = 1.2010 / System.Math.Pow(System.Math.Log(System.Math.Pow(Re, SigmaC)), 2.9210);
                    double F1 = E1 / System.Math.Pow(Prty, 2d / 3d);
                    // G1 is the coefficient, E1 / Prty^(2/3) · ρV · cp, and it is stored directly.
                    double G1 = F1 * Aw * Pr;

                    // Heat transfer Coefficient
                    outputHTC[i, j] = G1;
                }
            }

            return;
        }


        /// <summary>Chang Wang Louver Air Heat Transfer Coefficient correlation</summary>
        /// <param name="inputs">Heat Exchanger and Air Inputs</param>
        /// <param name="inputVAir">Array of air velocities to be iterated through</param>
        /// <param name="outputHTC">Output array of air heat transfer coefficients</param>
        [HXACorrelationInputRange(ACorrelationInputs.FinType, "Fin Type", 3, 0d, SeverityLevel.Error, "Invalid fin type for this correlation.")]
        [HXCorrelationEnum(typeof(TFAHTCCorrelations), (int)TFAHTCCorrelations.ChangWangLouverFinHTC)]
        public static void ChangWangLouverAirHTC(
            AirHTCDPInputs inputs,
            double[,] inputVAir,
            double[,] outputHTC)
        {
            // This entry point treats the velocities as face velocities, so the shared overload
            // scales each one to Umax.
            ChangWangLouverAirHTC(inputs, inputVAir, outputHTC, false);
        }

        /// <summary>Chang Wang Louver Air Heat Transfer Coefficient correlation - with air inputs as U-Max (not multiplied by Beta)</summary>
        /// <param name="inputs">Heat Exchanger and Air Inputs</param>
        /// <param name="inputVAir">Array of air velocities to be iterated through - note these are assumed to be U-Max values, not multiplied with beta</param>
        /// <param name="outputHTC">Output array of air heat transfer coefficients</param>
        [HXACorrelationInputRange(ACorrelationInputs.FinType, "Fin Type", 3, 0d, SeverityLevel.Error, "Invalid fin type for this correlation.")]
        [HXCorrelationEnum(typeof(TFAHTCCorrelations), (int)TFAHTCCorrelations.ChangWangLouverFinHTC_uMax)]
        public static void ChangWangLouverAirHTC_uMax(
            AirHTCDPInputs inputs,
            double[,] inputVAir,
            double[,] outputHTC)
        {
            // This entry point treats the velocities as Umax values, so the shared overload uses
            // them unscaled.
            ChangWangLouverAirHTC(inputs, inputVAir, outputHTC, true);
        }

        /// <summary>Chang Wang Louver Air Heat Transfer Coefficient correlation</summary>
        /// <param name="inputs">Heat Exchanger and Air Inputs</param>
        /// <param name="inputVAir">Array of air velocities to be iterated through</param>
        /// <param name="outputHTC">Output array of air heat transfer coefficients</param>
        /// <param name="useUMax">When true, air velocity inputs are assumed represent UMax values and are not corrected with beta in calculation.</param>
        public static void ChangWangLouverAirHTC(
            AirHTCDPInputs inputs,
            double[,] inputVAir,
            double[,] outputHTC,
            bool useUMax)
        {
            // Only Louver fins are accepted; both wrapper entry points are checked here.
            if (inputs.FinType != (int)FinType.Louver)
            {
                throw new System.ArgumentException("Invalid inputs for Air HTC correlation.");
            }

            double ReDc, Umax, LC;
            double jFactor;

            // Heat transfer constants
            double Prty;
            double ky = inputs.AirConductivity;
            double Pr = inputs.AirSpecificHeat;

            // Input Values
            double Lh = inputs.LouverPitch * 1000;
            // Lengths are multiplied by 1000 so that the correlation's ratios and Dh use the same
            // scaled length unit. ReDc multiplies OD by 0.001 to undo that scaling.
            double Lp = inputs.LouverHeight * 1000;

            double Fp = (inputs.FinSpacing + inputs.FinThickness) * 1000;
            int FinNumber = inputs.TotalTubes;
            int GridSegments = (int)inputs.Segments;
            double Dh;
            double Nl = inputs.Columns;

            // Info for correlations
            double OD = (2 * inputs.FinThickness + inputs.TubeOD) * 1000;

            // Heat exchanger dimensions
            double St = inputs.TubeHorizontalSpacing * 1000;
            double Sp = inputs.TubeVerticalSpacing * 1000;
            // ST here is the coil depth (horizontal spacing times Columns), left unscaled; Dh
            // multiplies it by 1000 to match the other scaled lengths.
            double ST = inputs.TubeHorizontalSpacing * inputs.Columns;
            double Fa = inputs.FinHeight * inputs.TubeLength;
            double FFA = inputs.MinimumFreeFlowArea;
            double AFA = inputs.TubeArea + inputs.FinArea;
            double Pra = inputs.AirDensity;
            double Phia = inputs.AirViscosity;
            // inputVAir[1, 1] is read before the loop, so both array dimensions must have length
            // of at least 2 or this line throws. Ac and G below are overwritten for every cell.
            double F22 = inputVAir[1, 1];

            //Preprocess Values
            Dh = 4 * ST * 1000 * FFA / AFA;

            double Ac = Fa * F22 / FFA;
            double G = Pra * Ac;

            // Exponents for low Reynolds numbers
            double c1 = -0.991 - 0.1055 * System.Math.Pow(St / Sp, 3.1) * System.Math.Log(Lp / Lh);
            // c1 above, and c3 and c4 below, depend only on geometry and are computed once. c2
            // depends on ReDc, so it is only declared here and set inside the loop.
            double c2;
            double c3 = 0.08485 * System.Math.Pow(St / Sp, -4.4) * System.Math.Pow(Nl, -0.68);
            double c4 = -0.1741 * System.Math.Log(Nl);

            // Exponents for high Reynolds numbers
            double c5 = -0.6027 + 0.02593 * System.Math.Pow(St / Dh, 0.52) * System.Math.Pow(Nl, -0.5) * System.Math.Log(Lp / Lh);
            // c5 and c7 are likewise fixed per call; c6 and c8 depend on ln ReDc and are set in
            // the high-Re branch.
            double c6;
            double c7 = -0.58655 * System.Math.Pow(Fp / Dh, 2.3) * System.Math.Pow(St / Sp, -1.6) * System.Math.Pow(Nl, -0.65);
            double c8;

            int imax = inputVAir.GetLength(0) - 1;
            int jmax = inputVAir.GetLength(1) - 1;
            for (int i = 1; i <= imax; i++)
            {
                for (int j = 1; j <= jmax; j++)
                {
                    F22 = inputVAir[i, j];
                    // Face velocity is scaled by frontal over free area to Umax; UMax inputs are
                    // taken as they are. Umax feeds both G and ReDc.
                    Umax = useUMax ? F22 : Fa * F22 / FFA;
                    G = Pra * Umax;

                    // ReDc uses the scaled collar diameter multiplied by 0.001, the density and
                    // the viscosity Phia.
                    ReDc = Pra * Umax * OD * 0.001 / Phia;

                    LC = System.Math.Log(ReDc);
                    // Below ReDc 1000 the low-Re fit is used. Its c2 divides by LC − 3.2, which is
                    // near zero when ReDc is close to e^3.2 ≈ 24.5, where the exponent grows very
                    // large.
                    if (ReDc < 1000)
                    {
                        c2 = -0.7344 + 2.1059 * System.Math.Pow(Nl, 0.55) / (LC - 3.2);
                        jFactor = 14.3117 * System.Math.Pow(ReDc, c1) *
                            System.Math.Pow(Fp / OD, c2) *
                            System.Math.Pow(Lp / Lh, c3) *
                            System.Math.Pow(Fp / St, c4) *
                            System.Math.Pow(St / Sp, -1.724);
                    }
                    else
                    {
                        // In this branch LC ≥ ln 1000 ≈ 6.91, so the c6 denominator LC − 4.4 is at
                        // least about 2.5.
                        c6 = -0.4776 + 0.40774 * System.Math.Pow(Nl, 0.7) / (LC - 4.4);
                        c8 = 0.0814 * (LC - 3);
                        jFactor = 1.1373 * System.Math.Pow(ReDc, c5) *
                            System.Math.Pow(Fp / St, c6) *
                            System.Math.Pow(Lp / Lh, c7) *
                            System.Math.Pow(St / Sp, c8) *
                            System.Math.Pow(Nl, 0.3545);
                    }

                    // Heat transfer coefficient
                    Prty = Pr * Phia / ky;
                    // h = j / Prandtl^(2/3) · G · cp, with G taken from this cell's Umax.
                    double _k2 = jFactor / System.Math.Pow(Prty, 2d / 3d);
                    outputHTC[i, j] = _k2 * G * Pr;
                }
            }

            return;
        }

        /// <summary>This is the method used in the Wang Chi Chang correlation for THIN FINS (NO PRESSURE DROP)</summary>
        /// <param name="inputs">Heat Exchanger and Air Inputs</param>
        /// <param name="inVAir">Array of air velocities to be iterated through</param>
        /// <param name="outHTC">Array of output values</param>
        [HXACorrelationInputRange(ACorrelationInputs.FinType, "Fin Type", 0, 0d, SeverityLevel.Error, "Invalid fin type for this correlation.")]
        [HXCorrelationEnum(typeof(TFAHTCCorrelations), (int)TFAHTCCorrelations.WangChiChangPlateFinHTC)]
        public static void WangChiChangTFPlainHTC(
            AirHTCDPInputs inputs,
            double[,] inVAir,
            double[,] outHTC)
        {
            // Only Plain fins are accepted.
            if (inputs.FinType != (int)FinType.Plain)
            {
                throw new System.ArgumentException("Invalid fin type for Air HTC correlation.");
            }

            double C1;
            double C2;
            double Fp;
            double DH;
            double Re;
            double Nl;

            //k constants
            double k1 = 0.108;
            // k1–k4 and k8–k11 serve the single-column fit; k5 is used only by the multi-column
            // fit.
            double k2 = -0.29;
            double k3 = -1.084;
            double k4 = -0.786;
            double k5 = -0.93;
            double k8 = -0.236;
            double k9 = 0.126;
            double k10 = 1.9;
            double k11 = -0.23;


            Nl = inputs.Columns;
            int nRows = inputs.Rows;
            long FinNumber = inputs.TotalTubes;
            int GridSegments = (int)inputs.Segments;
            double ST = inputs.TubeHorizontalSpacing;
            double SL = inputs.TubeVerticalSpacing;
            double Fs = inputs.FinSpacing;
            double Ft = inputs.FinThickness;
            double Sd = Fs + Ft;
            double Do = inputs.TubeOD;
            double Ft1 = inputs.FinThickness;
            double OD_f = Do + 2 * Ft1;
            double OD_efd = OD_f;
            double AFA = inputs.MinimumFreeFlowArea;
            double Af1 = inputs.TubeArea + inputs.FinArea;
            // DH is a hydraulic diameter: 4 · free flow area · depth (Nl · ST) divided by total
            // tube plus fin area. ST here is the horizontal spacing.
            DH = 4 * AFA * Nl * ST / Af1;
            // Af holds the air density, Ma the viscosity and Pra the specific heat.
            double Af = inputs.AirDensity;
            double Ma = inputs.AirViscosity;
            double Pra = inputs.AirSpecificHeat;
            double ky = inputs.AirConductivity;
            // Umax, FS and G are set from AirAvgVelocity here, but each loop assigns them again
            // from the cell velocity before use.
            double Umax = inputs.AirAvgVelocity;
            double Pt = inputs.FinHeight * inputs.TubeLength;
            double FS = Pt * Umax / AFA;
            double G = Af * FS;
            double HTCTemp = 0;
            double K1;
            double K2;
            double K3;
            double K4;
            int imax = inVAir.GetLength(0) - 1;
            int jmax = inVAir.GetLength(1) - 1;
            // One column uses the single-row fit; any other column count uses the multi-row fit.
            if (Nl == 1)
            {
                for (int i = 1; i <= imax; i++)
                {
                    for (int j = 1; j <= jmax; j++)
                    {
                        Umax = inVAir[i, j];
                        FS = Pt * Umax / AFA;
                        // FS is the cell velocity scaled by frontal area Pt over free flow area,
                        // and Re is based on the collar diameter.
                        Re = Af * FS * OD_efd / Ma;
                        G = Af * FS;
                        // The single-row exponents K1 and K2 are linear in ln Re and apply to the
                        // SL/ST and Sd/SL factors.
                        K1 = k10 + k11 * System.Math.Log(Re);
                        K2 = k8 + k9 * System.Math.Log(Re);
                        C1 = k1 * System.Math.Pow(Re, k2);
                        C1 = C1 * System.Math.Pow((SL / ST), K1);
                        C1 = C1 * System.Math.Pow((Sd / OD_f), k3);
                        C1 = C1 * System.Math.Pow((Sd / DH), k4);
                        C1 = C1 * System.Math.Pow((Sd / SL), K2);
                        // Fp is reused here to hold the Prandtl number, so C2 is j / Pr^(2/3).
                        Fp = Ma * Pra / ky;
                        C2 = C1 / System.Math.Pow(Fp, 2d / 3d);
                        HTCTemp = C2 * G * Pra;
                        outHTC[i, j] = HTCTemp;
                    }
                }
            }
            else
            {
                for (int i = 1; i <= imax; i++)
                {
                    for (int j = 1; j <= jmax; j++)
                    {
                        Umax = inVAir[i, j];
                        FS = Pt * Umax / AFA;
                        Re = Af * FS * OD_efd / Ma;
                        G = Af * FS;
                        // The multi-row exponents divide by ln Re, so Re = 1 makes them infinite.
                        // Nl also enters both as a power and inside the logarithms.
                        K1 = -0.361 - 0.042 * Nl / System.Math.Log(Re) + 0.158 * System.Math.Log(Nl * System.Math.Pow(Sd / OD_f, 0.41));
                        K2 = -1.224 - 0.076 * System.Math.Pow((ST / DH), 1.42) / System.Math.Log(Re);
                        K3 = -0.083 + 0.058 * Nl / System.Math.Log(Re);
                        // K4 grows with ln(Re/Nl) and sets the power of Sd/DH.
                        K4 = -5.735 + 1.21 * System.Math.Log(Re / Nl);
                        C1 = 0.086 * System.Math.Pow(Re, K1);
                        C1 = C1 * System.Math.Pow(Nl, K2);
                        C1 = C1 * System.Math.Pow(Sd / OD_f, K3);
                        C1 = C1 * System.Math.Pow(Sd / DH, K4);
                        C1 = C1 * System.Math.Pow(Sd / SL, k5);
                        Fp = Ma * Pra / ky;
                        C2 = C1 / System.Math.Pow(Fp, 2d / 3d);
                        HTCTemp = C2 * G * Pra;
                        outHTC[i, j] = HTCTemp;
                    }
                }
            }

            return;
        }


        /// <summary>This is the method used in the Wang Chi Chang correlation for THIN FINS (NO PRESSURE DROP)</summary>
        /// <param name="inputs">Heat Exchanger and Air Inputs</param>
        /// <param name="inVAir">Array of air velocities to be iterated through</param>
        /// <param name="outHTC">Array of output values</param>
        public static void WangChiChangTFPlainHTC_WRONG(
            AirHTCDPInputs inputs,
            double[,] inVAir,
            double[,] outHTC)
        {
            // Only Plain fins are accepted.
            if (inputs.FinType != (int)FinType.Plain)
            {
                throw new System.ArgumentException("Invalid fin type for Air HTC correlation.");
            }

            double C1;
            double C2;
            double Fp;
            double DH;
            double Re;
            double Nl;

            const double k1 = 0.108,
                k2 = -0.29,
                k3 = -1.084,
                k4 = -.786,
                k5 = -.93;
            const double k8 = -.236,
                k9 = .126,
                k10 = 1.9,
                k11 = -.23;


            Nl = inputs.Columns;
            int nRows = inputs.Rows;
            long FinNumber = inputs.TotalTubes;
            int GridSegments = (int)inputs.Segments;
            double ST = inputs.TubeHorizontalSpacing;
            double SL = inputs.TubeVerticalSpacing;
            double Fs = inputs.FinSpacing;
            double Ft = inputs.FinThickness;
            double Sd = Fs + Ft;
            double Do = inputs.TubeOD;
            double Ft1 = inputs.FinThickness;
            double OD_f = Do + 2 * Ft1;
            double OD_efd = OD_f;
            double AFA = inputs.MinimumFreeFlowArea;
            double Af1 = inputs.TubeArea + inputs.FinArea;
            DH = 4 * AFA * Nl * ST / Af1;
            double Af = inputs.AirDensity;
            double Ma = inputs.AirViscosity;
            double Pra = inputs.AirSpecificHeat;
            double ky = inputs.AirConductivity;
            double Umax = inputs.AirAvgVelocity;
            double Pt = inputs.FinHeight * inputs.TubeLength;
            // G is computed once here from inputs.AirAvgVelocity and is not reassigned in the
            // loops, so every cell uses this mass flux while Re changes with inVAir.
            double FS = Pt * Umax / AFA;
            double G = Af * FS;

            double HTCTemp = 0;
            double K1;
            double K2;
            double K3;
            double K4;

            if (Nl == 1)
            {
                // These loops use long indices bounded by TotalTubes and Segments, so inVAir and
                // outHTC must be at least [TotalTubes + 1, Segments + 1].
                for (long i = 1; i <= FinNumber; i++)
                {
                    for (long j = 1; j <= GridSegments; j++)
                    {
                        Umax = inVAir[i, j];
                        // Re takes the cell velocity directly, with no frontal-to-free-area
                        // scaling.
                        Re = Af * Umax * OD_efd / Ma;

                        K1 = k10 + k11 * System.Math.Log(Re);
                        K2 = k8 + k9 * System.Math.Log(Re);

                        C1 = k1 * System.Math.Pow(Re, k2);
                        // This method forms the ratios ST/SL and Sd/ST, with ST taken from the
                        // horizontal spacing.
                        C1 *= System.Math.Pow(ST / SL, K1);
                        C1 *= System.Math.Pow(Sd / OD_f, k3);
                        C1 *= System.Math.Pow(Sd / DH, k4);
                        C1 *= System.Math.Pow(Sd / ST, K2);

                        Fp = Ma * Pra / ky;
                        C2 = C1 / System.Math.Pow(Fp, 2d / 3d);
                        HTCTemp = C2 * G * Pra;
                        outHTC[i, j] = HTCTemp;
                    }
                }
            }
            else
            {
                for (long i = 1; i <= FinNumber; i++)
                {
                    for (long j = 1; j <= GridSegments; j++)
                    {
                        Umax = inVAir[i, j];
                        Re = Af * Umax * OD_efd / Ma;

                        K1 = -.361 - .042 * Nl / System.Math.Log(Re) + .158 *
                            System.Math.Log(Nl * System.Math.Pow(Sd / OD_f, .41));

                        // The multi-row K2 uses SL/DH, and the last factor of C1 uses Sd/ST.
                        K2 = -1.224 - .076 * System.Math.Pow(SL / DH, 1.42) / System.Math.Log(Re);
                        K3 = -.083 + .058 * Nl / System.Math.Log(Re);
                        K4 = -5.735 + 1.21 * System.Math.Log(Re / Nl);

                        C1 = .086 * System.Math.Pow(Re, K1);
                        C1 *= System.Math.Pow(Nl, K2);
                        C1 *= System.Math.Pow(Sd / OD_f, K3);
                        C1 *= System.Math.Pow(Sd / DH, K4);
                        C1 *= System.Math.Pow(Sd / ST, k5);

                        Fp = Ma * Pra / ky;
                        C2 = 1 * C1 / System.Math.Pow(Fp, 2d / 3d);
                        HTCTemp = C2 * G * Pra;
                        outHTC[i, j] = HTCTemp;
                    }
                }
            }

            return;
        }


        /// <summary>Wang Slit Fin Tube Air HTC Correlation</summary>
        /// <param name="inputs">Structure containing all input values.</param>
        /// <param name="inputVAir">Array of air velocities to be iterated through</param>
        /// <param name="outputHTC">Output array of air heat transfer coefficients</param>
        /// <returns>None</returns>
        public static void WangLeeSlitFinAirHTC(
            AirHTCDPInputs inputs,
            double[,] inputVAir,
            double[,] outputHTC)
        {
            // Only Slit fins are accepted.
            if (inputs.FinType != (int)FinType.Slit)
            {
                throw new System.ArgumentException("Invalid inputs for Air HTC correlation.");
            }

            double A1, A2, A3, A4, A5;

            // Input values
            double Fs = inputs.FinSpacing;
            // FS is the collar diameter, the tube OD plus two fin thicknesses; it is the Reynolds
            // length and the reference for Fs/FS.
            double FS = 2 * inputs.FinThickness + inputs.TubeOD;
            double SH = inputs.SlitWidth;
            double LS = inputs.SlitHeight;
            double ST = inputs.TubeVerticalSpacing;
            double SL = inputs.TubeHorizontalSpacing;
            double Nl = inputs.Columns;
            long FinNumber = inputs.TotalTubes;
            int GridSegments = (int)inputs.Segments;

            // Areas
            double St = inputs.FaceArea;
            double AFA = inputs.MinimumFreeFlowArea;

            // Internal Values
            double Ma = inputs.AirDensity;
            double Pr = inputs.AirSpecificHeat;
            double phia = inputs.AirViscosity;
            double ky = inputs.AirConductivity;
            // FFA holds the Prandtl number phia·cp/k, not an area; it is used only for the j-to-h
            // conversion.
            double FFA = phia * Pr / ky;

            // Calculations
            long ii;
            long jj;
            double St1;
            double Ac;
            double _G;
            double ReAcc;
            double _k1;
            double _k2;
            double _k3;

            // ALPHA is SlitWidth over SlitHeight. A5 takes its logarithm, so ALPHA must be
            // positive.
            double ALPHA = SH / LS;

            //Calc Ac & GF
            A3 = -0.2555 - .0312 / (Fs / FS) - .0487 * Nl;
            // A3, A4 and A5 depend only on geometry and are computed once before the loops.
            A4 = -.535 + .017 * (ST / SL) - .0107 * Nl;
            A5 = .2646 + 1.0491 * ALPHA * System.Math.Log(ALPHA) - .216 * System.Math.Pow(ALPHA, 3);

            // The loop bounds come from inputVAir, starting at 1.
            int imax = inputVAir.GetLength(0) - 1;
            int jmax = inputVAir.GetLength(1) - 1;
            for (ii = 1; ii <= imax; ii++)
            {
                for (jj = 1; jj <= jmax; jj++)
                {
                    // Umax
                    St1 = inputVAir[ii, jj];
                    // Ac is the cell velocity scaled by face area over minimum free flow area, and
                    // _G is the mass flux it gives.
                    Ac = St * St1 / AFA;
                    _G = Ma * Ac;

                    // Reynolds Check
                    ReAcc = _G * FS / phia;
                    // The low-Re fit is used only when there are more than two columns and ReAcc <
                    // 700; with two columns or fewer, the high-Re fit applies at any Reynolds
                    // number.
                    if (Nl > 2 && ReAcc < 700)
                    {
                        // Low ReAcc
                        A1 = .9703 - .0455 * System.Math.Sqrt(ReAcc) - .4986 * System.Math.Pow(System.Math.Log(ST / SL), 2);
                        // A2 falls linearly with ReAcc and rises with the fin spacing ratio.
                        A2 = .2405 - .003 * ReAcc + 5.5349 * (Fs / FS);

                        _k1 = .9047 * System.Math.Pow(ReAcc, A3) * System.Math.Pow(Fs / FS, A1) * System.Math.Pow(ST / SL, A2) * System.Math.Pow(ALPHA, -.0305) *
                              System.Math.Pow(Nl, .0782);
                    }
                    else
                    {
                        // High ReAcc
                        A1 = .4115 + 5.5756 * System.Math.Sqrt(Nl / ReAcc) * System.Math.Log(Nl / ReAcc) + 24.2028 * System.Math.Sqrt(Nl / ReAcc);
                        // Both exponents vary with ReAcc: A1 through Nl/ReAcc, and A2 through
                        // √ReAcc·ln ReAcc.
                        A2 = .3749 + .0046 * System.Math.Sqrt(ReAcc) * System.Math.Log(ReAcc) - .0433 * System.Math.Sqrt(ReAcc);

                        _k1 = 1.0691 * System.Math.Pow(ReAcc, A4) * System.Math.Pow(Fs / FS, A1) * System.Math.Pow(ALPHA, A5) * System.Math.Pow(Nl, A2);
                    }

                    // _k2 is j / Pr^(2/3), and _k3 multiplies it by the mass flux and specific
                    // heat to give h.
                    _k2 = _k1 / System.Math.Pow(FFA, 2d / 3d);
                    _k3 = _k2 * _G * Pr;
                    outputHTC[ii, jj] = _k3;
                }
            }

            return;
        }
    }
}
