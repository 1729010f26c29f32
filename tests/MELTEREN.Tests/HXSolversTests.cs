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

        // The 2-D fin conduction solvers take the per-tube tables, a coarse grid, and the tube
        // positions and fin sizes that the general-layout (GEN) variants read.
        static HXData ConductionCoil(HXData data)
        {
            HXTFConductionHelper.PrepareHXDataForConduction(data);
            HXTubeFinGeometryData g = data.TubeFinGeometryData;
            g.XGridPerSegment = g.YGridPerSegment = 6;
            g.FinDimensions = new MELTEREN.Geometry.PointD[data.TotalTubes + 1];
            for (int i = 1; i <= data.TotalTubes; i++)
            {
                int column = (i - 1) / data.NRows, row = (i - 1) % data.NRows;
                g.TubeLocations[i] = new MELTEREN.Geometry.PointD((column + 0.5) * g.TubeHorizontalSpacing, (data.NRows - row - 0.5) * g.TubeVerticalSpacing);
                g.FinDimensions[i] = new MELTEREN.Geometry.PointD(g.TubeHorizontalSpacing, g.TubeVerticalSpacing);
            }
            return data;
        }

        [Theory]
        [InlineData(typeof(HXFTFCondSolver))]
        [InlineData(typeof(HXFTFResSolver))]
        [InlineData(typeof(HXFTFGenCondSolver))]
        [InlineData(typeof(HXFTFGenResSolver))]
        public void FinConductionSolversBalanceWaterAndAirSides(Type solverType)
        {
            HXData data = ConductionCoil(Coil());
            HXCoilResultsOverall o = Run((HXSolver)Activator.CreateInstance(solverType), data);
            Assert.True(o.HeatLoad > 100, o.HeatLoad.ToString());
            Assert.InRange(o.RefrigerantMassflowRate * (o.AvgROutEnthalpy - o.AvgRInEnthalpy), 0.99 * o.HeatLoad, 1.01 * o.HeatLoad);
            Assert.InRange(o.AvgROutTemperature, 280.15, 300.15);
            Assert.InRange(o.AvgAOutTemperature, 280.15, 300.15);
        }

        // A staggered grid (type 1) of the general-layout conduction grid reads the tube positions
        // it is given and leaves them in place.
        [Fact]
        public void GeneralConductionGridKeepsStaggeredTubePositions()
        {
            HXData data = Coil();
            HXTFConductionHelper.PrepareHXDataForConduction(data);
            HXTubeFinGeometryData g = data.TubeFinGeometryData;
            for (int i = 1; i <= data.TotalTubes; i++)
                g.TubeLocations[i] = new MELTEREN.Geometry.PointD(0.01 * i, 0.02 * i);
            new ConductionGridGEN().CreateGrid(data, 1, 6, 6, 1, 0);
            Assert.Equal(0.01 * data.TotalTubes, g.TubeLocations[data.TotalTubes].X, 9);
            Assert.Equal(0.02 * data.TotalTubes, g.TubeLocations[data.TotalTubes].Y, 9);
        }

        // Tube material is each tube's wall once: length times the annulus between OD and ID.
        [Theory]
        [InlineData(typeof(HXFTFSolver))]
        [InlineData(typeof(HXFTFGenCondSolver))]
        [InlineData(typeof(HXFTFGenResSolver))]
        public void TubeFinSolversCountEachTubeWallOnce(Type solverType)
        {
            HXData data = ConductionCoil(Coil());
            HXCoilResultsOverall o = Run((HXSolver)Activator.CreateInstance(solverType), data);
            HXTubeFinGeometryData g = data.TubeFinGeometryData;
            double wall = 0;
            for (int i = 1; i <= data.TotalTubes; i++)
                wall += g.TubeLength * Math.PI / 4 * (g.TubeODs[i] * g.TubeODs[i] - g.TubeIDs[i] * g.TubeIDs[i]);
            Assert.InRange(o.TubeMatlVolume, 0.9 * wall, wall);
        }

        // Air at 300.15 K and 60% RH (dew point near 291.5 K) wets the wall of the 280.15 K water
        // coil, so the latent load is the condensate times the latent heat of water at the wall:
        // 2.50 MJ/kg at 0 C down to 2.45 MJ/kg at 20 C.
        [Theory]
        [InlineData(typeof(HXFTFResSolver))]
        [InlineData(typeof(HXFTFGenCondSolver))]
        public void FinConductionSolversTakeTheLatentHeatOfWater(Type solverType)
        {
            HXData data = Coil();
            data.AirSideData.SetAirSideData(300.15, 2.5, 60);
            HXCoilResultsOverall o = Run((HXSolver)Activator.CreateInstance(solverType), ConductionCoil(data));
            Assert.True(o.Condensate > 0, o.Condensate.ToString());
            Assert.InRange(o.LatentHeatLoad / o.Condensate, 2.45e6, 2.5e6);
        }

        // The general-layout solver with its solved tubes in reach.
        class GenCondProbe : HXFTFGenCondSolver
        {
            public TubeList AllTubes { get { return Tubes; } }
        }

        // Mean fin temperature of the first fin, tube walls at 280.15 K in 300.15 K air, with
        // the given air-side coefficient on every segment.
        static double MeanFinTemperature(HXData data, TubeList tubes, double airHTC)
        {
            for (int i = 1; i <= tubes.Count; i++)
                foreach (IHXSegment seg in new[] { tubes[i].Segments[1], tubes[i].Segments[data.NSegments] })
                {
                    seg.AHTC = airHTC; seg.TWall = 280.15; seg.TAirIn = seg.TAirOut = 300.15;
                }
            ConductionGridGEN grid = new ConductionGridGEN();
            grid.CreateGrid(data, 1, 6, 6, data.TubeFinGeometryData.Configuration, 1);
            grid.GetFinSpecs(data, tubes, 6, 6, data.NSegments);
            grid.AssignTWall(data, tubes, 1, 6, 6, data.NSegments);
            grid.ConductionSolver(data, tubes, 6, 6, 1, "", data.NSegments);
            grid.GetFinTemperature(data, tubes, 1, 6, 6, data.NSegments);
            double sum = 0;
            for (int i = 1; i <= tubes.Count; i++)
                sum += (tubes[i].Direction == HXTubeDirection.InScreen ? tubes[i].Segments[data.NSegments] : tubes[i].Segments[1]).TFinConv;
            return sum / tubes.Count;
        }

        // The fin sweep takes each segment's air-side coefficient: a stronger one draws the fin
        // towards the air, and the sweep ends.
        [Fact]
        public void GeneralConductionSolverTakesTheSegmentAirCoefficient()
        {
            HXData data = ConductionCoil(Coil());
            GenCondProbe solver = new GenCondProbe();
            Run(solver, data);
            double weak = 0, strong = 0;
            Assert.True(System.Threading.Tasks.Task.Run(() =>
            {
                weak = MeanFinTemperature(data, solver.AllTubes, 20);
                strong = MeanFinTemperature(data, solver.AllTubes, 2000);
            }).Wait(60000), "the fin sweep did not end");
            Assert.True(strong > weak + 1, weak + " " + strong);
        }

        // The single-phase conduction section takes each segment's fin area: with wider tube
        // spacing than the sample's the FTF conduction solver still agrees with the resistance one.
        [Fact]
        public void ConductionSolverTakesTheFinAreaOfTheGeometry()
        {
            double[] q = new double[2];
            Type[] solvers = { typeof(HXFTFCondSolver), typeof(HXFTFResSolver) };
            for (int n = 0; n < 2; n++)
            {
                HXData data = Coil();
                data.TubeFinGeometryData.TubeVerticalSpacing = 0.035;
                q[n] = Run((HXSolver)Activator.CreateInstance(solvers[n]), ConductionCoil(data)).HeatLoad;
            }
            Assert.InRange(q[0], 0.99 * q[1], 1.01 * q[1]);
        }

        // Wet water coil (air at 60% RH): the wall film search and the effectiveness model take
        // the water's own outlet temperature and agree on the load, and each segment's water
        // outlet temperature follows its wet load to the coil outlet.
        [Theory]
        [InlineData(typeof(HXFTFSolver))]
        [InlineData(typeof(HXMGTFSolver))]
        public void WetWaterCoilFilmAndEffectivenessModelsAgree(Type solverType)
        {
            HXCoilResults[] r = new HXCoilResults[2];
            int[] methods = { (int)DehumidificationMethod.NoWaterRetention, (int)DehumidificationMethod.EffectivenessModel };
            for (int n = 0; n < 2; n++)
            {
                HXData data = Coil();
                data.AirSideData.SetAirSideData(300.15, 2.5, 60);
                data.DehumidificationData.DehumidificationMethod = methods[n];
                HXSolver solver = (HXSolver)Activator.CreateInstance(solverType);
                solver.SetCoilInputs(data);
                r[n] = (HXCoilResults)solver.Run();
                Assert.True(r[n].Success(), r[n].ErrorMessage ?? "");
                // Outlet tubes 1 and 3 end the two like circuits.
                double[,] t = r[n].RSegmentTemperature;
                Assert.Equal(r[n].OverallResults.AvgROutTemperature, t[1, t.GetLength(1) - 1], 2);
            }
            Assert.True(r[0].OverallResults.LatentHeatLoad > 100, r[0].OverallResults.LatentHeatLoad.ToString());
            Assert.InRange(r[0].OverallResults.HeatLoad, 0.95 * r[1].OverallResults.HeatLoad, 1.05 * r[1].OverallResults.HeatLoad);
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

        // The sample coil as an R410A evaporator: two-phase inlet at 900 kPa, quality 0.2.
        static HXData Evaporator()
        {
            HXData data = Coil();
            data.FlowData.TubeSideFluid = (int)MELTEREN.Fluids.Refrigerant.R410A;
            foreach (HXStream inlet in data.InletStreams)
            {
                inlet.StreamState.Refrigerant = data.FlowData.TubeSideFluid;
                inlet.StreamState.SetFluidState(FluidStateParameter.SaturatedPx, 900000, 0.2, 0.0);
            }
            return data;
        }

        [Fact]
        public void IterativeSolverFindsTheFlowForATargetEvaporatorSuperheat()
        {
            HXData data = Evaporator();
            double mdot = HXIterativeSolver.GetMdotGuessForSatDelta(data, 5.0, 0);
            HXCoilResults r = new HXIterativeSolver().SolveSubcoolingSuperheat(new HXFTFSolver(), data, 5.0, ref mdot,
                HXNLSolver.Secant, 0.00001, null, null);
            Assert.True(r.Success(), r.ErrorMessage ?? "");
            Assert.InRange(r.OverallResults.OverallOutletSaturationDelta, 4.95, 5.05);
        }

        [Fact]
        public void TFMCIterativeSolverFindsTheFlowForATargetSuperheat()
        {
            double mdot = 0.01;
            HXTFMCIterativeSolverResults r = HXTFMCIterativeSolver.SolveForOutletSatDelta(new HXFTFSolver(), Evaporator(), 5.0, ref mdot);
            Assert.True(r.HXResults.Success(), r.HXResults.ErrorMessage ?? "");
            Assert.InRange(r.HXResults.OverallResults.OverallOutletSaturationDelta, 4.9, 5.1);
        }

        [Fact]
        public void CoilCharacteristicsComeFromADimensionsOnlyRun()
        {
            HXData data = Coil();
            var c = HXTFMCCoilCharacteristics.GetCoilCharacteristics(data);
            Assert.Equal(0.6 * 4 * 0.0254, c["Face Area (Af)"].Value, 6);
            Assert.False(data.SolverParameters.RunDimensionsOnly);
        }

        [Fact]
        public void AirSideResistanceEquationAddsToTheCoilPressureDrop()
        {
            HXData data = Coil();
            AirResistanceEquation filter = new AirResistanceEquation();
            filter.PressureDropEquation = "0.01 * CFM ^ 2 + max(0, -rho)";
            filter.Units = new MELTEREN.Units.UnitSettings();
            data.AirSideData.AirSideResistances.Add(filter);
            HXCoilResultsOverall o = Run(new HXFTFSolver(), data);
            double expected = 0.01 * Math.Pow(o.AirVolumeFlowRate * 2118.8, 2);
            Assert.InRange(o.AirSystemResistanceDP, 0.999 * expected, 1.001 * expected);
            Assert.Equal(o.AvgADP + o.AirSystemResistanceDP, o.TotalAirDP, 6);

            string msg = "";
            filter.PressureDropEquation = "0.01 * CFM ^";
            Assert.False(AirResistanceHelper.ValidateEquation(filter, ref msg));
            Assert.StartsWith("Parse Error", msg);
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

        // Zig-zag layout with 4 rows: columns hold 4, 3, 4, 3 tubes (1-4, 5-7, 8-11, 12-14), so
        // the fourth column's tubes 12-14 each pair with every tube 8-11 of the third column.
        [Fact]
        public void ZigZagFourthColumnPairsWithThirdColumnTubes()
        {
            HXData coil = new HXData();
            coil.TubeFinGeometryData.Configuration = (int)TubeConfiguration.StaggeredConvergentAlternatingRows;
            coil.TubeFinGeometryData.NRows = 4;
            coil.TubeFinGeometryData.NColumns = 4;
            var pairs = HXTFConductionHelper.GetBankwiseFinCutTubes(coil);
            var column4 = pairs.FindAll(p => p.Second >= 12);
            Assert.Equal(12, column4.Count);
            Assert.All(column4, p => { Assert.InRange(p.Second, 12, 14); Assert.InRange(p.First, 8, 11); });
        }

        // A tube configuration that the fin conduction solvers do not take is an error result.
        [Theory]
        [InlineData(typeof(HXFTFCondSolver))]
        [InlineData(typeof(HXFTFGenCondSolver))]
        [InlineData(typeof(HXFTFGenResSolver))]
        public void FinConductionSolversReportAnUnsupportedTubeConfiguration(Type solverType)
        {
            HXData data = ConductionCoil(Coil());
            data.TubeFinGeometryData.Configuration = (int)TubeConfiguration.StaggeredDivergent;
            HXSolver solver = (HXSolver)Activator.CreateInstance(solverType);
            solver.SetCoilInputs(data);
            HXCoilResults results = (HXCoilResults)solver.Run();
            Assert.NotNull(results);
            Assert.False(results.Success());
            Assert.Contains("configurations", results.ErrorMessage);
        }

        // General layout on the grid's 70 mm by 130 mm domain (0.5 mm rows): tube 3's fin sits
        // behind tubes 4, 1 and 2. The fins of 1 and 2 meet its bottom and top edges, so they are
        // not upstream of it; tube 4's fin ends 0.2 mm short of it. Tubes 5-8 are small fins at
        // the back.
        [Fact]
        public void GeneralConductionGridDropsEveryNeighbourMeetingInY()
        {
            HXData data = Coil();
            HXTFConductionHelper.PrepareHXDataForConduction(data);
            HXTubeFinGeometryData g = data.TubeFinGeometryData;
            g.FinDimensions = new MELTEREN.Geometry.PointD[data.TotalTubes + 1];
            double[] x = { 0, 0.020, 0.015, 0.045, 0.005, 0.065, 0.065, 0.065, 0.065 };
            double[] y = { 0, 0.025, 0.105, 0.065, 0.025, 0.010, 0.025, 0.100, 0.120 };
            double[] width = { 0, 0.02, 0.03, 0.03, 0.01, 0.008, 0.008, 0.008, 0.008 };
            double[] height = { 0, 0.04, 0.04, 0.04, 0.0396, 0.008, 0.008, 0.008, 0.008 };
            for (int i = 1; i <= data.TotalTubes; i++)
            {
                g.TubeLocations[i] = new MELTEREN.Geometry.PointD(x[i], y[i]);
                g.FinDimensions[i] = new MELTEREN.Geometry.PointD(width[i], height[i]);
                g.TubeODs[i] = 0.005;
            }
            ConductionGridGEN grid = new ConductionGridGEN();
            grid.CreateGrid(data, 1, 35, 65, 1, 1);
            Assert.Equal(new[] { 4 }, grid.GetAirSideNeighbors(data, null, 35, 65, data.NSegments)[3]);
            // Tube 4 shares no row with tube 3; tube 3 takes the incoming air over its whole height.
            Assert.Equal(new[] { 0.0, 1.0 }, grid.GetAirSideNeighbors_Fractions(data, null, 35, 65, data.NSegments)[3]);
        }

        // The direct fin solve with air convection: the sample's fins leave part of the grid's
        // domain outside every fin, and the fin temperatures lie between wall and air.
        [Fact]
        public void GeneralConductionMatrixSolverTakesPointsOutsideEveryFin()
        {
            HXData data = ConductionCoil(Coil());
            GenCondProbe solver = new GenCondProbe();
            Run(solver, data);
            TubeList tubes = solver.AllTubes;
            for (int i = 1; i <= tubes.Count; i++)
                foreach (IHXSegment seg in new[] { tubes[i].Segments[1], tubes[i].Segments[data.NSegments] })
                {
                    seg.AHTC = 50; seg.TWall = 280.15; seg.TAirIn = seg.TAirOut = 300.15;
                }
            ConductionGridGEN grid = new ConductionGridGEN();
            grid.CreateGrid(data, 1, 6, 6, data.TubeFinGeometryData.Configuration, 1);
            grid.GetFinSpecs(data, tubes, 6, 6, data.NSegments);
            grid.AssignTWall(data, tubes, 1, 6, 6, data.NSegments);
            grid.ConductionSolver_Matrix_TAir(data, tubes, 6, 6, 1, "", data.NSegments);
            grid.GetFinTemperature(data, tubes, 1, 6, 6, data.NSegments);
            for (int i = 1; i <= tubes.Count; i++)
                Assert.InRange((tubes[i].Direction == HXTubeDirection.InScreen ? tubes[i].Segments[data.NSegments] : tubes[i].Segments[1]).TFinConv, 280.15, 300.15);
        }
    }
}
