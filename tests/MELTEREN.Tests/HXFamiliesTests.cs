using System;
using System.IO;
using MELTEREN.Fluids;
using MELTEREN.IXSATOR;
using MELTEREN.IXSATOR.HXSolvers;
using MELTEREN.IXSATOR.JalveRix;
using Xunit;

namespace MELTEREN.Tests
{
    public class HXFamiliesTests
    {
        // The flat-tube, wire-tube and microchannel water coils in data/: water in at 280.15 K,
        // air in at 300.15 K and 2.5 m/s.
        static HXData Coil(string file)
        {
            HXData data = HXXmlDOMReader.LoadFromFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", file));
            data.LibraryPaths.PropertyLibraryPath = @".\properties9\refprop.dll";
            data.LibraryPaths.PropertyLibraryDataPath = @".\properties9";
            data.AirSideData.SetAirSideData(300.15, 2.5, 0.5);
            string err = "";
            Assert.True(data.CreateJTA(ref err), err);
            return data;
        }

        // Runs the coil and checks that the tube-side heat and the coil's heat load agree and that
        // the outlet temperatures lie between the inlet temperatures (air in at 300.15 K).
        static HXCoilResults RunBalanced(HXSolver solver, HXData data, double tubeInletTemperature)
        {
            solver.SetCoilInputs(data);
            HXCoilResults r = (HXCoilResults)solver.Run();
            Assert.True(r.Success(), r.ErrorMessage ?? "");
            HXCoilResultsOverall o = r.OverallResults;
            Assert.True(o.HeatLoad > 50, o.HeatLoad.ToString());
            Assert.InRange(Math.Abs(TubeSideHeat(o)), 0.99 * o.HeatLoad, 1.01 * o.HeatLoad);
            double low = Math.Min(tubeInletTemperature, 300.15), high = Math.Max(tubeInletTemperature, 300.15);
            Assert.InRange(o.AvgROutTemperature, low, high);
            Assert.InRange(o.AvgAOutTemperature, low, high);
            return r;
        }

        static double TubeSideHeat(HXCoilResultsOverall o)
        {
            return o.RefrigerantMassflowRate * (o.AvgROutEnthalpy - o.AvgRInEnthalpy);
        }

        // Air side: each segment's air flow times its temperature drop (the air is almost dry),
        // against the tube side.
        static void AssertAirSideBalances(HXCoilResults r)
        {
            double airSide = 0;
            for (int t = 1; t < r.ASegmentTemperature.GetLength(0); t++)
                for (int s = 1; s < r.ASegmentTemperature.GetLength(1); s++)
                    airSide += r.ASegmentMassflowRateIn[t, s] * 1006 * (r.ASegmentTemperatureIn[t, s] - r.ASegmentTemperature[t, s]);
            double tubeSide = TubeSideHeat(r.OverallResults);
            Assert.True(Math.Abs(airSide - tubeSide) < 0.01 * r.OverallResults.HeatLoad, airSide + " " + tubeSide);
        }

        [Theory]
        [InlineData(typeof(HXFFTSolver), "FlatTubeCoil.xml")]
        [InlineData(typeof(HXFWTSolver), "WireTubeCoil.xml")]
        [InlineData(typeof(HXFMCSolver), "MicrochannelCoil.xml")]
        [InlineData(typeof(HXMGMCSolver), "MicrochannelCoil.xml")]
        public void FamiliesBalanceTubeAndAirSides(Type solverType, string file)
        {
            AssertAirSideBalances(RunBalanced((HXSolver)Activator.CreateInstance(solverType), Coil(file), 280.15));
        }

        // The flat-tube coil with its inlet header on tube 1 alone, and tube 1 feeding tubes 2-4
        // through an intermediate header: a single inlet stream.
        [Fact]
        public void FlatTubeCoilWithOneInletTubeBalances()
        {
            const string all = "<tube>1</tube><tube>2</tube><tube>3</tube><tube>4</tube>";
            string file = Path.Combine(Path.GetTempPath(), "FlatTubeCoilOneInlet.xml");
            File.WriteAllText(file, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "FlatTubeCoil.xml"))
                .Replace("<downstreamtubes>" + all, "<downstreamtubes><tube>1</tube>").Replace("<upstreamtubes>" + all, "<upstreamtubes><tube>2</tube><tube>3</tube><tube>4</tube>")
                .Replace("<header headerid=\"2\">", "<header headerid=\"3\"><headerinnerdiameter>0.015</headerinnerdiameter><upstreamtubes><tube>1</tube></upstreamtubes>"
                    + "<downstreamtubes><tube>2</tube><tube>3</tube><tube>4</tube></downstreamtubes><streamproperties><streamtype>2</streamtype><headernumber>3</headernumber>"
                    + "<fluidstateparameter>4</fluidstateparameter></streamproperties></header><header headerid=\"2\">"));
            AssertAirSideBalances(RunBalanced(new HXFFTSolver(), Coil(file), 280.15));
        }

        // The speed-up is a solver option; the header march still has to solve every tube.
        [Fact]
        public void MultiGridMicrochannelSolverRunsWithSpeedUp()
        {
            HXData data = Coil("MicrochannelCoil.xml");
            data.SolverParameters.ImplementMCHXSpeedUp = true;
            AssertAirSideBalances(RunBalanced(new HXMGMCSolver(), data, 280.15));
        }

        [Fact]
        public void WireTubeCoilCondensesR410A()
        {
            HXData data = Coil("WireTubeCoil.xml");
            data.FlowData.TubeSideFluid = (int)Refrigerant.R410A;
            foreach (HXStream inlet in data.InletStreams)
                inlet.StreamState.Refrigerant = (int)Refrigerant.R410A;
            // Superheated vapour at 2.4 MPa (saturated near 312 K), the way CoilDesigner sets a coil inlet.
            data.SetFullCoilInletCondition(FluidStateParameter.SinglePhasePT, 2.4e6, 343.15, 0, 0.002);
            AssertAirSideBalances(RunBalanced(new HXFWTSolver(), data, 343.15));
        }

        // The unified solvers take the microchannel coil as an arbitrary layout: each tube with its
        // ports and fins, as a layout editor describes it (the coil file holds no such list).
        [Theory]
        [InlineData(typeof(HXUMCSolver))]
        [InlineData(typeof(HXUMCResSolver))]
        public void UnifiedMicrochannelSolversBalance(Type solverType)
        {
            HXData data = Coil("MicrochannelCoil.xml");
            HXMicrochannelGeometryData g = data.MicrochannelGeometryData;
            double finHeight = (g.TubeVerticalSpacing - g.TubeHeight) / 2, pitch = data.FinData.FinSpacing + data.FinData.FinThickness;
            data.TubesInfo.Add(null);
            for (int i = 1; i <= 4; i++)
            {
                MCTubeInfo tube = new MCTubeInfo { TubeNumber = i, TubeHeight = g.TubeHeight, TubeWidth = g.TubeWidth, TubeLength = g.TubeLength,
                    CenterLocation = new MELTEREN.Geometry.PointD(0, (i - 1) * g.TubeVerticalSpacing), IsBottomTube = i == 1, IsTopTube = i == 4,
                    PortType = (HXMicrochannelPortType)g.PortType, NPorts = g.PortsPerTube, FinThickness = data.FinData.FinThickness, FinPitch = pitch, FPI = 0.0254 / pitch,
                    IntermediatePort = new MCPortInfo { PortType = (HXMicrochannelPortType)g.PortType, PortWidth = g.PortWidth, PortHeight = g.PortHeight } };
                tube.TopWebThickness = tube.BottomWebThickness = (g.TubeHeight - g.PortHeight) / 2;
                tube.LeftWebThickness = tube.RightWebThickness = tube.InnerWebThickness = (g.TubeWidth - g.PortsPerTube * g.PortWidth) / (g.PortsPerTube + 1);
                tube.TopFin = new FinInfo(FinType.Louver, data.FinData.FinThickness, tube.FPI, finHeight, g.TubeWidth) { FinData = data.FinData };
                tube.BottomFin = new FinInfo(FinType.Louver, data.FinData.FinThickness, tube.FPI, finHeight, g.TubeWidth) { FinData = data.FinData };
                data.TubesInfo.Add(tube);
            }
            g.TubeConfiguration = HXMCTubeConfiguration.ArbitraryLayout;
            RunBalanced((HXSolver)Activator.CreateInstance(solverType), data, 280.15);
        }

        // The microchannel coil with hot water (340.15 K) through one inlet header of four tubes,
        // then through two inlet headers of two tubes each: the two hold the same volume of the
        // same water as the one.
        [Fact]
        public void MicrochannelInletHeadersHoldTheWaterTheyFeed()
        {
            const string all = "<downstreamtubes><tube>1</tube><tube>2</tube><tube>3</tube><tube>4</tube></downstreamtubes>";
            string one = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "MicrochannelCoil.xml"))
                .Replace("<temperature>280.15</temperature>", "<temperature>340.15</temperature>");
            string two = one.Replace(all, "<downstreamtubes><tube>1</tube><tube>2</tube></downstreamtubes>")
                .Replace("<massflowrate>0.05</massflowrate>", "<massflowrate>0.025</massflowrate>")
                .Replace("<header headerid=\"2\">", "<header headerid=\"3\"><headerinnerdiameter>0.015</headerinnerdiameter><upstreamtubes/>"
                    + "<downstreamtubes><tube>3</tube><tube>4</tube></downstreamtubes><streamproperties><streamtype>0</streamtype><headernumber>3</headernumber>"
                    + "<refrigerant>101</refrigerant><fluidstateparameter>4</fluidstateparameter><temperature>340.15</temperature><pressure>300000</pressure>"
                    + "<massflowrate>0.025</massflowrate></streamproperties></header><header headerid=\"2\">");
            double[] charge = new double[2];
            string[] coils = { one, two };
            for (int n = 0; n < 2; n++)
            {
                string file = Path.Combine(Path.GetTempPath(), "MicrochannelCoilInlets" + n + ".xml");
                File.WriteAllText(file, coils[n]);
                HXData data = Coil(file);
                RunBalanced(new HXFMCSolver(), data, 340.15);
                foreach (HXHeader header in data.Headers)
                    if (header.UpStreamTubes.Count == 0)
                        charge[n] += header.Charge;
            }
            Assert.True(charge[0] > 0, charge[0].ToString());
            Assert.InRange(charge[1], 0.999 * charge[0], 1.001 * charge[0]);
        }
    }
}
