using System;
using System.IO;
using MELTEREN.HX;
using MELTEREN.IXSATOR;
using MELTEREN.IXSATOR.HXSolvers;
using MELTEREN.IXSATOR.JalveRix;
using Xunit;

namespace MELTEREN.Tests
{
    public class HXSolversTests
    {
        static readonly string Sample = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "samples", "WaterCoil.xml");

        // The sample water coil: water in at 280.15 K, air in at 300.15 K; outlet pressure fixed for
        // the pressure-driven (GTF) solver.
        static HXData Coil(double airVelocity = 2.5)
        {
            HXData data = HXXmlDOMReader.LoadFromFile(Sample);
            data.LibraryPaths.PropertyLibraryPath = @".\properties9\refprop.dll";
            data.LibraryPaths.PropertyLibraryDataPath = @".\properties9";
            data.AirSideData.SetAirSideData(300.15, airVelocity, 0.5);
            foreach (HXStream outlet in data.OutletStreams)
                outlet.StreamState.Pressure = 290000;
            string err = "";
            Assert.True(data.CreateJTA(ref err), err);
            return data;
        }

        static HXCoilResultsOverall Run(HXSolver solver, HXData data)
        {
            solver.SetCoilInputs(data);
            HXCoilResults results = (HXCoilResults)solver.Run();
            Assert.True(results.Success(), results.ErrorMessage ?? "");
            return results.OverallResults;
        }

        [Theory]
        [InlineData(typeof(HXFTFSolver))]
        [InlineData(typeof(HXGTFSolver))]
        [InlineData(typeof(HXMGTFSolver))]
        public void TubeFinSolversBalanceWaterAndAirSides(Type solverType)
        {
            HXCoilResultsOverall o = Run((HXSolver)Activator.CreateInstance(solverType), Coil());
            double waterSide = o.RefrigerantMassflowRate * (o.AvgROutEnthalpy - o.AvgRInEnthalpy);
            Assert.True(o.HeatLoad > 100, o.HeatLoad.ToString());
            Assert.InRange(waterSide, 0.99 * o.HeatLoad, 1.01 * o.HeatLoad);
            Assert.InRange(o.AvgROutTemperature, 280.15, 300.15);
            Assert.InRange(o.AvgAOutTemperature, 280.15, 300.15);
        }

        [Theory]
        [InlineData(typeof(HXFTFCondSolver))]
        [InlineData(typeof(HXFTFResSolver))]
        public void FinConductionSolversBalanceAndAgreeWithThePlainSolver(Type solverType)
        {
            HXData data = Coil();
            HXTFConductionHelper.PrepareHXDataForConduction(data);
            data.TubeFinGeometryData.XGridPerSegment = data.TubeFinGeometryData.YGridPerSegment = 6;
            HXCoilResultsOverall o = Run((HXSolver)Activator.CreateInstance(solverType), data);
            double plain = Run(new HXFTFSolver(), Coil()).HeatLoad;
            Assert.InRange(o.RefrigerantMassflowRate * (o.AvgROutEnthalpy - o.AvgRInEnthalpy), 0.99 * o.HeatLoad, 1.01 * o.HeatLoad);
            Assert.InRange(o.HeatLoad, 0.9 * plain, 1.1 * plain);
        }

        [Fact]
        public void CoilsSolvedInParallelShowMoreAirFlowGivingMoreCapacity()
        {
            HXCoilResults[] r = new HXCoilResults[2];
            CoilDesignerExecutor.ExecuteParallel(2, new[] { Coil(1.5), Coil(3.0) }, r, typeof(HXFTFSolver));
            Assert.True(r[0].Success() && r[1].Success());
            Assert.True(r[1].OverallResults.HeatLoad > 1.1 * r[0].OverallResults.HeatLoad);
        }

        [Fact]
        public void IterativeSolverFindsTheFlowForATargetOutletTemperature()
        {
            HXData data = Coil();
            HXFTFSolver solver = new HXFTFSolver();
            double mdot = HXIterativeSolver.GetMdotGuessForOutletTFor1Phase(data, 285.0);
            HXCoilResults r = new HXIterativeSolver().SolveTargetOutletTemperature(solver, data, 285.0, ref mdot,
                HXNLSolver.Secant, 0.00001, null, null);
            Assert.True(r.Success(), r.ErrorMessage ?? "");
            Assert.InRange(r.OverallResults.AvgROutTemperature, 284.9, 285.1);
        }

        [Fact]
        public void CoilWithoutTubesIsRejected()
        {
            HXData data = Coil();
            data.TubeFinGeometryData.NRows = 0;
            Assert.Equal(0, data.TotalTubes);
            ApplicationException e = Assert.Throws<ApplicationException>(() => new HXFTFSolver().SetCoilInputs(data));
            Assert.Equal("Array bounds mismatch.", e.Message);
        }
    }
}
