using System;
using System.IO;
using MELTEREN.IXSATOR;
using MELTEREN.IXSATOR.DataReduction;
using MELTEREN.IXSATOR.HXSolvers;
using MELTEREN.IXSATOR.JalveRix;
using Xunit;

namespace MELTEREN.Tests
{
    public class DataReductionTests
    {
        /// <summary>
        /// Test points of the sample tube-fin coil at six air flow rates; each one runs the solver once to
        /// capture the air-side correlation inputs. The fitted j or f factors are set by the tests.
        /// </summary>
        static DRTResultsTubeFin[] SamplePoints()
        {
            DRTResultsTubeFin[] points = new DRTResultsTubeFin[6];
            for (int i = 0; i < points.Length; i++)
            {
                HXData data = SampleCoil();
                data.AirSideData.FlowConfiguration.SetAirFlowRate(AirFlowRateType.UseFixedValue, AirVelocityDistribution.Uniform,
                    0.05 * (i + 1), data.AirSideDimensions);
                data.AirSideData.UpdateVelocities(data.AirSideDimensions);
                points[i] = new DRTResultsTubeFin(new HXCSRawData(data, new HXCoilResults()));
            }
            return points;
        }

        static HXData SampleCoil()
        {
            HXData data = HXXmlDOMReader.LoadFromFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "samples", "WaterCoil.xml"));
            data.LibraryPaths.PropertyLibraryPath = @".\properties9\refprop.dll";
            data.LibraryPaths.PropertyLibraryDataPath = @".\properties9";
            string message = "";
            Assert.True(data.CreateJTA(ref message), message);
            return data;
        }

        [Fact]
        public void LinearFitsRecoverTheCoefficientsOfTheirOwnData()
        {
            DRTResultsTubeFin[] points = SamplePoints();
            foreach (DRTResultsTubeFin p in points)
                p.RawData.OutputData.OverallResults.AvgAirjFactor = 0.2 * Math.Pow(p.Re_OD_Core, -0.4);
            PowerLaw_jFactor powerLaw = new PowerLaw_jFactor();
            powerLaw.BasisVariable = LSFitBasisVariableEnum.Re_TubeOD_CoreVelocity;
            CurveFitter fitter = new CurveFitter(powerLaw, points);
            fitter.FitData();
            Assert.Equal(0.2, fitter.FitParameterResults[0], 6);
            Assert.Equal(-0.4, fitter.FitParameterResults[1], 6);

            // Scattered data: a least-squares polynomial leaves residuals orthogonal to each basis term.
            for (int i = 0; i < points.Length; i++)
            {
                double re = points[i].Re_OD_Core;
                points[i].RawData.OutputData.OverallResults.AvgAirfFactor = (0.02 - 2e-6 * re + 1e-10 * re * re) * (i % 2 == 0 ? 1.05 : 0.95);
            }
            fitter = new CurveFitter(new PowerSeries_fFactor { NTerms = 3 }, points);
            fitter.FitData();
            for (int k = 0; k < 3; k++)
            {
                double sum = 0, scale = 0;
                for (int i = 0; i < points.Length; i++)
                {
                    double term = Math.Pow(points[i].Re_OD_Core, k) * fitter.ObservedValues[i];
                    sum += fitter.Errors[i] * term;
                    scale += Math.Abs(term);
                }
                Assert.True(Math.Abs(sum) < 1e-9 * scale, "basis term " + k);
            }
        }

        [Fact]
        public void NonlinearFitsRecoverTheActiveCoefficients()
        {
            // Only the Reynolds number changes between the points, so the geometry exponents are held at
            // their guesses and the multiplier and the Reynolds exponent are fitted.
            DRTResultsTubeFin[] points = SamplePoints();
            INLLSDataFit[] fits = { new KimYounWebbFit(), new WangChiChang_PlainFins_jFactor() };
            double[][] known = { new[] { 0.25, -0.45 }, new[] { 0.1, 0.8 } };
            for (int n = 0; n < fits.Length; n++)
            {
                double[] truth = fits[n].DefaultGuessValues;
                Array.Copy(known[n], truth, 2);
                for (int k = 2; k < truth.Length; k++)
                    fits[n].Parameters.ParameterStates[k] = false;
                foreach (DRTResultsTubeFin p in points)
                    p.RawData.OutputData.OverallResults.AvgAirjFactor = fits[n].PredictedValue(p, truth);

                CurveFitter fitter = new CurveFitter((ILSDataFit)fits[n], points);
                fitter.FitData();
                double[] result = fitter.FitParameterResults;
                // The solver stops once the relative errors are within its 0.01 tolerance.
                Assert.InRange(result[0], known[n][0] * 0.95, known[n][0] * 1.05);
                Assert.InRange(result[1], known[n][1] - 0.02, known[n][1] + 0.02);
                Assert.Equal(truth[truth.Length - 1], result[truth.Length - 1]);
                Assert.True(fitter.RMSError < 0.01);
            }
        }

        [Fact]
        public void PlainFinjFactorUsesTheFinPitchOverTheTransverseTubePitch()
        {
            // With a unit multiplier and only the last exponent set, the plain-fin j-factor reduces to its
            // fin pitch over transverse (vertical) tube pitch term; the sample coil's pitches differ.
            DRTResultsTubeFin point = new DRTResultsTubeFin(new HXCSRawData(SampleCoil(), new HXCoilResults()));
            var air = point.CorrelationParameters;
            Assert.NotEqual(air.TubeHorizontalSpacing, air.TubeVerticalSpacing);

            double j = new WangChiChang_PlainFins_jFactor().PredictedValue(point, new double[] { 1, 0, 0, 0, 0, 1 });

            Assert.Equal((air.FinSpacing + air.FinThickness) / air.TubeVerticalSpacing, j, 12);
        }

        [Fact]
        public void AirHTCFactorIsSolvedToMatchTheMeasuredHeatLoad()
        {
            // The "measured" point is the sample coil's own run with a 10% larger air temperature change, in
            // dry air (10 % RH): the air-side load of the data reduction counts sensible heat only.
            HXData data = SampleCoil();
            data.AirSideData.SetMoisture(10.0);
            string message = "";
            HXFTFSolver solver = new HXFTFSolver();
            solver.SetCoilInputs(data);
            HXCoilResultsOverall measured = ((HXCoilResults)solver.Run()).OverallResults;

            HXStreamState inlet = data.InletStreams[0].StreamState;
            HXCorrelationsSolverDataPoint point = new HXCorrelationsSolverDataPoint();
            point.RefrigerantInletState.UpdateState(FluidStates.SinglePhase, TwoPhaseStateParameter.Pressure, inlet.Pressure, inlet.Temperature, 0);
            point.RefrigerantOutletState.UpdateState(FluidStates.SinglePhase, TwoPhaseStateParameter.Pressure, inlet.Pressure, measured.AvgROutTemperature, 0);
            point.RefrigerantInletState.MassFlowRate = point.RefrigerantOutletState.MassFlowRate = measured.RefrigerantMassflowRate;
            point.AInletT = data.AirSideData.GetAverageTemperature();
            point.AInletP = data.AirSideData.Pressure;
            point.AInletRH = data.AirSideData.GetAverageRelativeHumidity();
            point.AOutletT = point.AInletT + 1.1 * (measured.AvgAOutTemperature - point.AInletT);
            point.AirVolumeFlowRate = measured.AirVolumeFlowRate;
            point.AvgADP = measured.AvgADP;
            point.TargetHeatLoadType = HXDataReductionHeatLoad.UseAirSide;
            HXCoilResults[] results = new HXCoilResults[1];

            Assert.True(new HXCorrelationsSolver().SolveForAirHTCDPFactors(data, new[] { point }, results, 1, ref message), message);

            Assert.True(results[0].Success(), results[0].ErrorMessage);
            Assert.InRange(point.Residual, -0.001, 0.001);
            Assert.InRange(results[0].OverallResults.HeatLoad, 1.08 * measured.HeatLoad, 1.12 * measured.HeatLoad);
            Assert.True(results[0].OverallResults.AvgAHTC > measured.AvgAHTC);
            Assert.Equal(measured.AvgADP, results[0].OverallResults.AvgADP, 6);
        }

        /// <summary>
        /// Effectiveness of a crossflow exchanger with both streams unmixed (exact series, NTU and Cr on Cmin).
        /// </summary>
        static double CrossflowUnmixedEffectiveness(double ntu, double cr)
        {
            double sum = 0, termA = 1, termB = 1, partA = 0, partB = 0;
            for (int n = 0; n < 60; n++)
            {
                partA += termA;
                partB += termB;
                sum += (1 - Math.Exp(-ntu) * partA) * (1 - Math.Exp(-cr * ntu) * partB);
                termA *= ntu / (n + 1);
                termB *= cr * ntu / (n + 1);
            }
            return sum / (cr * ntu);
        }

        [Fact]
        public void ThreeStreamEpsNTUWithEqualOuterStreamsMatchesTwoStreamCrossflow()
        {
            // Two equal outer streams each take half the middle stream, so each pair is a two-stream
            // crossflow exchanger: C1 = 1, C2/2 = 0.5, UA = 0.5, that is Cr = 0.5 and NTU = 1 on Cmin.
            EPSNTU3SInputs inputs = new EPSNTU3SInputs();
            inputs.UA12 = inputs.UA32 = 0.5;
            inputs.T1 = inputs.T3 = 280.0;
            inputs.T2 = 320.0;
            inputs.MCp1 = inputs.MCp2 = inputs.MCp3 = 1.0;
            EPSNTU3SInputs outputs = new EPSNTU3SInputs();

            HXEpsNTU3S.SolveEPSNTU3S(inputs, outputs);

            double q = CrossflowUnmixedEffectiveness(1.0, 0.5) * 0.5 * (inputs.T2 - inputs.T1);
            Assert.Equal(inputs.T1 + q, outputs.T1, 3);
            Assert.Equal(outputs.T1, outputs.T3, 6);
            Assert.Equal(inputs.T2 - 2 * q, outputs.T2, 3);
        }

        [Fact]
        public void RMSErrorIsTheRootMeanSquareOfTheRelativeErrors()
        {
            // Points 5 % above and below a quadratic f-factor: the fit leaves errors near 5 %.
            DRTResultsTubeFin[] points = SamplePoints();
            for (int i = 0; i < points.Length; i++)
            {
                double re = points[i].Re_OD_Core;
                points[i].RawData.OutputData.OverallResults.AvgAirfFactor = (0.02 - 2e-6 * re + 1e-10 * re * re) * (i % 2 == 0 ? 1.05 : 0.95);
            }
            CurveFitter fitter = new CurveFitter(new PowerSeries_fFactor { NTerms = 3 }, points);
            fitter.FitData();
            double sum = 0;
            foreach (double e in fitter.Errors)
                sum += e * e;
            Assert.Equal(Math.Sqrt(sum / points.Length), fitter.RMSError, 12);
            Assert.InRange(fitter.RMSError, 0.01, 0.1);
        }
    }
}
