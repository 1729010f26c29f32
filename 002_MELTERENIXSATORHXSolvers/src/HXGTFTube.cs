#region Using directives

using System;
using System.Diagnostics;
using MELTEREN.IXSATOR.Common;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.Fluids;


#if ! SINGLE_THREADED
#endif

#endregion

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// GTF tube.
    /// Derived from HXTFTube Class.
    /// </summary>
    public class HXGTFTube : HXTFTube
    {
        public HXGTFTube()
            : base()
        {
        }
        public override bool Initialize(int nSegments, Type segmentType)
        {
            if (!base.Initialize(nSegments, segmentType))
            {
                return false;
            }
            for (int i = 1; i <= nSegments; i++)
            {
                Segments[i] = new HXFTFSegment();
                Segments[i].Index = i;
                Segments[i].TubeIndex = Index;
            }
            return true;
        }

        public override void Energy()
        {
            base.Energy();

            if (TubeType == HXTubeEndHeaderType.PluggedUnused)
            {
                for (int r = 1; r <= NSegs; r++)
                {
                    Segments[r].hAirOut = Segments[r].hAirIn;
                    Segments[r].TAirOut = Segments[r].TAirIn;
                    Segments[r].RHAirOut = Segments[r].RHAirIn;
                    Segments[r].HRAirOut = Segments[r].HRAirIn;
                    Segments[r].HeatLoad = 0.0;
                    Segments[r].MassflowRate = 0.0;
                }
                return;
            }


            Segments[1].hIn = hIn;
            Segments[1].MassflowRate = MassflowRate;
            Segments[1].Energy();
            qIn = Segments[1].qIn;

            for (int r = 2; r <= NSegs; r++)
            {
                // Only the first segment flashes its inlet state; the others take it from the
                // segment before.
                Segments[r].hIn = Segments[r - 1].hOut;
                Segments[r].TIn = Segments[r - 1].TOut;
                Segments[r].qIn = Segments[r - 1].qOut;
                Segments[r].DensityIn = Segments[r - 1].DensityOut;
                Segments[r].MassflowRate = MassflowRate;
                Segments[r].Energy();
            }

            hOut = Segments[NSegs].hOut;

            TOut = Segments[NSegs].TOut;
            qOut = Segments[NSegs].qOut;


            double wHeatLoad=0, wSensibleHeatLoad = 0, wLatentHeatLoad = 0, wCharge = 0, wCondensate = 0, wTubeCondensate=0;

            SumSegmentProperties(ref wHeatLoad, ref wSensibleHeatLoad, ref wLatentHeatLoad, ref wCharge, ref wCondensate,ref wTubeCondensate);
            
            HeatLoad = wHeatLoad;
            SensibleHeatLoad = wSensibleHeatLoad;
            LatentHeatLoad = wLatentHeatLoad;
            Charge = wCharge;
            Condensate = wCondensate;
            TubeCondensate = wTubeCondensate;

        }


        public override void Hydraulic()
        {
            Trace.WriteLineIf(TraceDetails.TraceVerbose, "Tube : Hydraulic of Tube - " + Index.ToString());

            int elapsed = 0;
            base.Hydraulic();
            if (PIn == POut)
            {
                MassflowRate = 0.0;
                return;
            }

            elapsed = NewtonsMethod();

            if (elapsed >= GNewtonMFIterations)
            {
                GoldenSection();
            }
        }
        private double PoutResidual(double guessMFR)
        {
            double PoutGuess;
            int i;
            RefrigerantHTCDPInputs p = new RefrigerantHTCDPInputs();
            p.BendRadius = mBendRadius;
            p.TubeID = TFTubeData.TubeID;
            p.MassFlowRate = Math.Abs(guessMFR);

            if (PIn > POut)
            {
                Segments[1].PIn = PIn;
                Segments[1].MassflowRate = guessMFR;
                Segments[1].Hydraulic();
                for (i = 2; i <= NSegs; i++)
                {
                    Segments[i].PIn = Segments[i - 1].POut;
                    Segments[i].MassflowRate = guessMFR;
                    Segments[i].Hydraulic();
                }

                TOut = Segments[NSegs].TOut;
                qOut = Segments[NSegs].qOut;
                hOut = Segments[NSegs].hOut;

                p.Temperature = Segments[NSegs].TOut;
                p.Quality = Segments[NSegs].qOut;
                p.Pressure = Segments[NSegs].POut;
                p.Enthalpy = Segments[NSegs].hOut;

                mBendDP = CalculateBendDP(p);

                PoutGuess = POut - (Segments[NSegs].POut - mBendDP);
            }
            else//PIn<POut
            {
                p.Pressure = POut;
                p.Enthalpy = Segments[NSegs].hOut;
                mBendDP = CalculateBendDP(p);
                Segments[NSegs].PIn = POut - mBendDP;
                Segments[NSegs].MassflowRate = guessMFR;
                Segments[NSegs].Hydraulic();

                for (i = NSegs - 1; i >= 1; i--)
                {
                    Segments[i].PIn = Segments[i + 1].POut;
                    Segments[i].MassflowRate = guessMFR;
                    Segments[i].Hydraulic();
                }

                PoutGuess = PIn - Segments[1].POut;
            }
            return PoutGuess;
        }
        private int GoldenSection()
        {
            int count;
            double mfa, mfb, mfinter1, mfinter2, mfinter1prev, mfinter2prev, GSC;
            double resA, resB, emfinter1, emfinter2;
            double lowerbound, upperbound, dP;
            GSC = 2 - 0.5 * (Math.Sqrt(5) + 1);
            dP = Math.Abs(PIn - POut);

            lowerbound = 0.5 * MassflowRate;
            upperbound = 2.0 * MassflowRate;

            for (count = -1; ; )
            {

                count++;
                mfa = lowerbound / Math.Pow(2.0, count);
                resA = PoutResidual(mfa);
                if (resA <= 0.0) break;
            }

            for (count = -1; ; )
            {
                count++;
                mfb = upperbound * Math.Pow(2.0, count);
                resB = PoutResidual(mfb);
                if (resB >= 0.0) break;
            }


            count = 0;
            mfinter1prev = mfa + GSC * (mfb - mfa);
            emfinter1 = Math.Abs(PoutResidual(mfinter1prev));

            mfinter2prev = mfa + (1.0 - GSC) * (mfb - mfa);
            emfinter2 = Math.Abs(PoutResidual(mfinter2prev));


            do
            {
                count++;
                if (emfinter1 >= emfinter2)
                {
                    mfinter2 = mfinter1prev + (1.0 - GSC) * (mfb - mfinter1prev);
                    mfa = mfinter1prev;
                    mfinter1prev = mfinter2prev;
                    emfinter1 = emfinter2;
                    mfinter2prev = mfinter2;
                    emfinter2 = Math.Abs(PoutResidual(mfinter2));
                }
                else
                {
                    mfinter1 = mfa + GSC * (mfinter2prev - mfa);
                    mfb = mfinter2prev;
                    mfinter2prev = mfinter1prev;
                    emfinter2 = emfinter1;
                    mfinter1prev = mfinter1;
                    resB = PoutResidual(mfinter1);
                    emfinter1 = Math.Abs(resB);

                }
                resA = emfinter1 / dP;
                resB = emfinter2 / dP;


            } while ((resA > GMFTolerance) && (resB > GMFTolerance) && (count <= GMaxMFIterations));

            if (count >= GMaxMFIterations)
            {
                Trace.WriteLineIf(TraceDetails.TraceWarning, "HXGTFTube : Tube Index = " + Index + " : Iteration exceeded in GoldenSection");
            }
            if (resA <= resB)
            {
                MassflowRate = mfinter1prev;
            }
            else
            {
                MassflowRate = mfinter2prev;
            }
            if (PIn < POut)
            {
                MassflowRate = -MassflowRate;
            }
            return count;

        }
        private int NewtonsMethod()
        {
            int count = 0;
            double f, fprime, f2;
            double dP = Math.Abs(PIn - POut);

            double upperbound;
            double lastguess;
            double dX = 0.0, guess = 0.0;

            lastguess = 0.0;

            if (MassflowRate == 0)
            {
                upperbound = TubeInitMassflowRate(PIn, POut, hIn);
            }
            else
            {
                upperbound = Math.Abs(MassflowRate);
            }
            lastguess = upperbound;


            count = 0;
            f = PoutResidual(upperbound);

            while (( Math.Abs(f / dP) > GMFTolerance) && (count <= GNewtonMFIterations))
            {
                count++;
                guess = upperbound;
                dX = 0.0001 * guess;
                f2 = PoutResidual(guess + dX);
                fprime = (f2 - f) / dX;
                upperbound = guess - f / fprime;
                f = PoutResidual(upperbound);

            }
            if (count >= GNewtonMFIterations)
            {
                Trace.WriteLine(" Tube : " + Index + " : Newton Iteration exceeded");
                MassflowRate = lastguess;
                return count;
            }

            MassflowRate = upperbound;
            if (PIn < POut)
            {
                MassflowRate = -MassflowRate;
            }
            return count;
        }

        private double TubeInitMassflowRate(double rPin, double rPout, double rh)
        {

            double visto = 0;
            double dp, mfr;
            double dpf = 0, rhof = 0, mufo = 0;

            dp = Math.Abs(rPin - rPout);
            if (mRefrigerant != Refrigerant.Air)
            {
                mBRITERIOProps.PhFlash(rPin, rh, ref dpf, ref rhof, ref mufo, mRefrigerant);
                try
                {
                    visto = mBRITERIOProps.muTrho(dpf, rhof, mRefrigerant);
                }
                catch (BRITERIOPropsException)
                {
                    Trace.WriteLineIf(TraceDetails.TraceWarning, "Tube-" + Index.ToString() + "   TubeInitMassflowRate :  muTrho call failed. Attempting alternate method.");
                    if (mufo <= 0.0)
                    {
                        visto = mBRITERIOProps.muPT(rPin, dpf - 0.5, mRefrigerant);
                    }
                    else if (mufo >= 1.0)
                    {
                        visto = mBRITERIOProps.muPT(rPin, dpf + 0.5, mRefrigerant);
                    }
                    else
                    {
                        visto = 0.5*(mBRITERIOProps.mufP(rPin, mRefrigerant) + mBRITERIOProps.mugP(rPin, mRefrigerant));
                    }
                }
            }
            double mflow;
            double power = 1.0/1.75;
            mfr = Math.Pow((dp / (0.1575 * Length * Math.Pow(rhof, 0.75) * Math.Pow(visto, 0.25) * Math.Pow(TFTubeData.TubeID, (-1.25)))), power);

            mflow = (mCrossSectionArea * rhof * mfr);
            return mflow;

        }
    }
}
