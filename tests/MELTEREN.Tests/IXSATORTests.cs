/*
 * Exercises the coil model end to end: loading the sample tube-fin coil XML, writing it back,
 * rebuilding circuits, and calling heat-transfer, pressure-drop and fin-efficiency correlations
 * with hand-built input objects. Tests that need a coil reload the sample themselves, so each
 * works on its own HXData and none sees another's changes. The correlations fill 2-D result arrays
 * in place; the tests set and read cells from index 1 and leave row and column 0 unset. Files
 * written for round trips go to temporary paths and are deleted after being read back.
 */
using System;
using System.Collections;
using System.IO;
using System.Linq;
using MELTEREN.Diagnostics;
using MELTEREN.IXSATOR;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.JalveRix;
using Xunit;

namespace MELTEREN.Tests
{
    public class IXSATORTests
    {
        /// <summary>
        /// Resolved against the test binary's base directory, so the samples folder must sit beside
        /// the built assembly or every test that loads it fails.
        /// </summary>
        static readonly string Sample = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "samples", "WaterCoil.xml");

        /// <summary>
        /// Serializes a coil to text so that two HXData objects can be compared through everything
        /// the writer emits rather than field by field; the save must succeed or the test stops
        /// before the temporary file is read.
        /// </summary>
        static string SaveToText(HXData data)
        {
            string file = Path.GetTempFileName();
            Assert.True(new HXXmlWriter().Save(file, data));
            string text = File.ReadAllText(file);
            File.Delete(file);
            return text;
        }

        [Fact]
        public void CoilFileLoadSaveLoadKeepsTheCoil()
        {
            // These checks pin the sample's contents (8 tubes, a front-screen link between tubes 6
            // and 2, the first inlet at 280.15), so editing WaterCoil.xml changes what this test
            // expects.
            HXData first = HXXmlDOMReader.LoadFromFile(Sample);
            Assert.Equal(HeatExchangerType.TubeFin, HXXmlDOMReader.GetHXTypeFromFile(Sample));
            Assert.Equal(8, first.TotalTubes);
            Assert.True(first.TubeConnections.IsConnected(6, 2, TubeConnectionType.ScreenFront));
            Assert.Equal(280.15, first.InletStreams[0].StreamState.Temperature);

            string saved = Path.GetTempFileName();
            Assert.True(new HXXmlWriter().Save(saved, first));
            HXData second = HXXmlDOMReader.LoadFromFile(saved);
            File.Delete(saved);
            // Equal writer output for the original and the reloaded coil shows that a
            // load-save-load cycle keeps every value the writer emits; fields the writer leaves
            // out are not covered by this comparison.
            Assert.Equal(SaveToText(first), SaveToText(second));
            string err = "";
            // CreateJTA reports its reason through err, which is passed as the assertion message
            // so a failure shows why.
            Assert.True(second.CreateJTA(ref err), err);
        }

        [Fact]
        public void CounterFlowCircuitHasTheExpectedTubeCount()
        {
            HXData data = HXXmlDOMReader.LoadFromFile(Sample);
            string err = "";
            Assert.True(HXTFMCBuilder.ProcessTFCircuitCommand("clearall", data, ref err));
            // After regeneration the inlets must be tubes 5 and 7, in that order, and the walk
            // below starts from the first of them.
            Assert.True(HXTFMCBuilder.GenerateFullCounterFlowPattern(data, 2, 2, ref err), err);
            Assert.Equal(new[] { 5, 7 }, data.InletStreams.Cast<HXStream>().Select(s => s.TubeNumber));

            // Follow the circuit from inlet tube 5 through its connections to the outlet.
            int previous = 0, tube = 5, count = 1;
            while (!data.OutletStreams.Contains(tube))
            {
                ArrayList next = data.TubeConnections.GetConnectedTubes(tube, TubeConnectionType.ScreenFront);
                // A tube's links can lie on either screen, so both lists are merged before the
                // next tube is picked.
                next.AddRange(data.TubeConnections.GetConnectedTubes(tube, TubeConnectionType.ScreenBack));
                // ArrayList.Remove ignores a value that is not in the list, which covers the first
                // step where previous is still 0; afterwards it drops the tube just left so the
                // walk cannot turn back.
                next.Remove(previous);
                previous = tube;
                // Only the first remaining neighbour is followed, so a branching circuit would
                // trace a single branch; a tube with no onward link would throw here.
                tube = (int)next[0];
                count++;
            }
            // The path from tube 5 ends at outlet tube 1 after four tubes, both ends counted.
            Assert.Equal(1, tube);
            Assert.Equal(4, count);
            Assert.True(data.CreateJTA(ref err), err);
        }

        [Fact]
        public void AlternatingRowsTubeAfterAColumnPairStartsTheNextColumn()
        {
            // 3 rows by 5 columns: columns hold 3, 2, 3, 2, 3 tubes, so tube 11 is row 1 of column 5.
            int[] rows = new int[14];
            int[] columns = new int[14];
            // The arrays are indexed by tube number: 3 + 2 + 3 + 2 + 3 = 13 tubes, so a length of
            // 14 makes index 13 valid, and index 0 is not read.
            HXData.GetTFTubeRowsNColumns(3, 5, TubeConfiguration.StaggeredConvergentAlternatingRows, rows, columns);
            Assert.Equal(5, columns[11]);
            Assert.Equal(1, rows[11]);
        }

        [Fact]
        public void SaturatedTemperatureQualityStateRecordsTemperature()
        {
            HXStreamState state = new HXStreamState();
            // Only which quantity the two-phase state records is asserted here, not the values
            // stored.
            state.SetFluidState(FluidStateParameter.SaturatedTx, 280.0, 0.3, 0.0);
            Assert.Equal(TwoPhaseStateParameter.Temperature, state.TwoPhaseStateParameter);
        }

        [Fact]
        public void ValidatorFlagsCorrelationUsedOutOfRange()
        {
            HXData data = HXXmlDOMReader.LoadFromFile(Sample);
            // The two-phase heat-transfer correlation is switched on the loaded coil so that the
            // validator checks the mass flux below against it.
            data.HTCData.RTPCorrelation = (int)TFRTPHTCCorrelations.ShahCond2009HTC;
            RefrigerantHTCDPInputs twoPhase = new RefrigerantHTCDPInputs();
            twoPhase.MassFlowRate = 0.05;
            twoPhase.TubePortCrossSectionArea = 5e-5;   // G = 1000 kg/m2s, the correlation holds for 10 to 300

            // Single requires exactly one message from that source, so a missing or duplicated
            // message also fails; the other input sets are passed as null.
            Message flagged = HXCorrelationValidator.ValidateRefrigerantSideCorrelations(data, null, twoPhase, null)
                .Single(m => m.Source == "Refrigerant-TwoPhase HTC");
            Assert.Equal(SeverityLevel.Caution, flagged.Severity);
            Assert.Contains("out of range", flagged.Text);
        }

        [Fact]
        public void TubeFinRecommendationUsesTheBuiltInTwoPhaseTable()
        {
            HXData data = HXXmlDOMReader.LoadFromFile(Sample);
            string names = "", msg = "";
            // Both recommendations share the names and msg strings by reference; only the
            // two-phase correlation type of each result is checked, for the tube-fin sample coil.
            HXHTCDPData htc = new CorrelationRecommendation().RecommendHTCCorrelations(data, ref names, ref msg);
            HXHTCDPData dp = new CorrelationRecommendation().RecommendDPCorrelations(data, ref names, ref msg);
            Assert.Equal(MELTEREN.HX.HXCorrelationTypes.BuiltIn, htc.RTPCorrelationType);
            Assert.Equal(MELTEREN.HX.HXCorrelationTypes.BuiltIn, dp.RTPCorrelationType);
        }

        [Fact]
        public void SonParkCO2UsesLiquidLikeFormBelowPseudoCriticalTemperature()
        {
            // CO2 at 100 bar has its pseudo-critical point near 44.7 C (317.9 K); the bulk
            // temperature is in kelvin, 300 K lies below it, so the wall density must count.
            RefrigerantHTCDPInputs co2 = new RefrigerantHTCDPInputs();
            co2.Pressure = 100e5;
            co2.Temperature = 300;
            co2.TWallInner = 295;
            co2.Enthalpy = 250e3;
            co2.EnthalpyTWallInner = 240e3;
            co2.TubePortHydraulicDiameter = 0.005;
            co2.TubePortCrossSectionArea = 1.9635e-5;
            co2.MassFlowRate = 0.006;
            co2.Density = 750;
            co2.Viscosity = 6.5e-5;
            co2.SpecificHeat = 4000;
            co2.ThermalConductivity = 0.09;
            co2.SpecificHeatWallInner = 3500;
            co2.ViscosityTWallInner = 7e-5;
            co2.ThermalConductivityTWallInner = 0.095;

            // The two calls differ only in the wall density, so their ratio isolates the density
            // factor of the correlation.
            co2.DensityWallInner = 750;
            double sameDensity = RVHTCCorrelations.SonParkCO2HTC(co2);
            co2.DensityWallInner = 1500;
            double denserWall = RVHTCCorrelations.SonParkCO2HTC(co2);

            // The liquid-like form carries (rho/rhow)^-1.6, so doubling rhow gives 2^1.6.
            Assert.Equal(Math.Pow(2, 1.6), denserWall / sameDensity, 6);
        }

        [Fact]
        public void MalformedFileGivesTheReadersError()
        {
            string file = Path.GetTempFileName();
            // Removing the nrows element leaves a file the reader must reject with that exact
            // message.
            File.WriteAllText(file, File.ReadAllText(Sample).Replace("<nrows>4</nrows>", ""));
            HXXmlDOMReader reader = new HXXmlDOMReader();
            // The instance Load reports failure as false plus ErrorMessage, while the static
            // LoadFromFile on the same file returns null.
            Assert.False(reader.Load(file, new HXData()));
            Assert.Equal("Value not found for : nrows", reader.ErrorMessage);
            Assert.Null(HXXmlDOMReader.LoadFromFile(file));
            File.Delete(file);
        }

        [Fact]
        public void ChengThome2008CO2PressureDropRisesWithMassFluxAcrossRegimes()
        {
            // CO2 at 0 C in a 6 mm port at quality 0.5: 30 kg/m2s is stratified, 120 kg/m2s
            // stratified-wavy and 200 kg/m2s annular.
            double[] drops = new[] { 30.0, 120.0, 200.0 }.Select(G =>
            {
                RefrigerantHTCDPInputs co2 = new RefrigerantHTCDPInputs();
                double area = Math.PI * 0.006 * 0.006 / 4;
                co2.TubePortCrossSectionArea = area;
                co2.MassFlowRate = G * area;
                co2.Quality = 0.5;
                co2.LiquidDensity = 927;
                co2.VaporDensity = 97.6;
                co2.LiquidViscosity = 99.4e-6;
                co2.VaporViscosity = 14.3e-6;
                co2.SurfaceTension = 4.54e-3;
                co2.LatentHeat = 230.9e3;
                // Heat flux and segment length are the same for all three cases, so the drops
                // differ only through mass flux.
                co2.HeatFlux = 5000;
                co2.SegmentLength = 1;
                return MCRTPDPCorrelationsCode.ChengThomeTPCO2EvapFlowPatternMap2008MCDP(co2);
            }).ToArray();

            Assert.True(drops[0] > 0);
            // The joined drops serve as the failure message, so all three values show when the
            // ordering breaks.
            Assert.True(drops[0] < drops[1], string.Join(" ", drops));
            Assert.True(drops[1] < drops[2], string.Join(" ", drops));
        }

        /// <summary>
        /// One row, one column and one segment; only cell [1,1] of the velocity and result arrays
        /// is set and read, and the correlation writes its result into htc.
        /// </summary>
        static double LouverFinHTC(double faceVelocity)
        {
            AirHTCDPInputs air = new AirHTCDPInputs();
            air.Rows = 1;
            air.Columns = 1;
            air.Segments = 1;
            air.TubeVerticalSpacing = 0.01;
            air.FinSpacing = 0.0015;
            air.LouverPitch = 0.001;
            air.LouverAngle = 27.0 * Math.PI / 180.0;   // radians, as the coil reader stores it
            air.FaceArea = 1.0;
            air.MinimumFreeFlowArea = 0.8;
            air.AirDensity = 1.2;
            air.AirViscosity = 1.8e-5;
            air.AirSpecificHeat = 1006.0;
            double[,] velocity = new double[2, 2];
            velocity[1, 1] = faceVelocity;
            double[,] htc = new double[2, 2];
            FlatTFAHTCCorrelationsCode.AchaichiaCowellLouveredPlateFinsFlatTFHTC(air, velocity, htc);
            return htc[1, 1];
        }

        [Fact]
        public void LouverFinHTCBelowRe150IsPositiveAndMeetsTheMainFit()
        {
            // Face 1.81 m/s gives a louver-pitch Reynolds number just above 150; 1.79 m/s falls below
            // it into the low-Reynolds fit, which must join the main fit there.
            double main = LouverFinHTC(1.81);
            double low = LouverFinHTC(1.79);
            Assert.True(low > 0, "h = " + low);
            // The two sides of the switch must agree within 5 percent.
            Assert.InRange(low / main, 0.95, 1.05);
        }

        /// <summary>
        /// With a tube vertical spacing of 0.025 m and an outside diameter of 0.01 m, the 5/3
        /// gap-velocity factor in the tests below is 0.025 / (0.025 - 0.01).
        /// </summary>
        static double StaggeredBareTubeHTC(double faceVelocity)
        {
            AirHTCDPInputs air = new AirHTCDPInputs();
            air.FinType = (int)FinType.BareTube;
            air.TubeConfiguration = (int)TubeConfiguration.StaggeredConvergent;
            air.Columns = 1;
            air.TubeVerticalSpacing = 0.025;
            air.TubeHorizontalSpacing = 0.02;
            air.TubeOD = 0.01;
            air.AirDensity = 1.2;
            air.AirViscosity = 1.8e-5;
            air.AirSpecificHeat = 1006.0;
            air.AirConductivity = 0.026;
            double[,] velocity = new double[2, 2];
            velocity[1, 1] = faceVelocity;
            double[,] htc = new double[2, 2];
            AHTCCorrelations.ZhukauskasBareTubesAirHTC(air, velocity, htc);
            return htc[1, 1];
        }

        [Fact]
        public void StaggeredBareTubeHTCMeetsThePowerLawAtRe1000()
        {
            // The gap velocity is 5/3 of face velocity, so 0.9 m/s gives Re = 1000; just below it
            // the blend must end where the staggered power law starts.
            double blend = StaggeredBareTubeHTC(0.8999);
            double powerLaw = StaggeredBareTubeHTC(0.9001);
            // Velocities 0.0002 m/s apart straddle Re = 1000, and the results must agree within 1
            // percent.
            Assert.InRange(blend / powerLaw, 0.99, 1.01);
        }

        [Fact]
        public void StaggeredBareTubeHTCUsesTheFifthRootOfThePitchRatio()
        {
            // ST/SL = 1.25 below 2: Nu = C2 * 0.35 (ST/SL)^(1/5) Re^0.6 Pr^0.36, with one row
            // (C2 = 0.683) and gap velocity 5/3 of face velocity: 3 m/s gives Re = 3333.
            double Re = 1.2 * 3.0 * 5.0 / 3.0 * 0.01 / 1.8e-5;
            double Pr = 1.8e-5 * 1006.0 / 0.026;
            // The Nusselt number times k / D = 0.026 / 0.01 gives h, compared to six decimal
            // places.
            double expected = 0.6827714 * 0.35 * Math.Pow(1.25, 0.2) * Math.Pow(Re, 0.6) * Math.Pow(Pr, 0.36) * 0.026 / 0.01;
            Assert.Equal(expected, StaggeredBareTubeHTC(3.0), 6);
        }

        [Fact]
        public void MirthRamadhyaniHTCFollowsEachCellsVelocity()
        {
            AirHTCDPInputs air = new AirHTCDPInputs();
            air.FinType = (int)FinType.WavyHerringbone;
            air.Rows = 1;
            air.Columns = 2;
            air.AirConductivity = 0.026;
            air.AirDensity = 1.2;
            air.AirSpecificHeat = 1006.0;
            air.AirViscosity = 1.8e-5;
            air.FinSpacing = 0.0018;
            air.FinThickness = 0.0001;
            air.TubeVerticalSpacing = 0.0254;
            air.TubeHorizontalSpacing = 0.022;
            air.FinHeight = 0.0254;
            air.TubeLength = 0.6;
            air.TubeOD = 0.009525;
            air.MinimumFreeFlowArea = 0.01;
            air.AirAvgVelocity = 1.5;
            // Row 1 carries 1.0 and 2.0 m/s in its two columns, while AirAvgVelocity is set to
            // their mean of 1.5.
            double[,] velocity = { { 0, 0, 0 }, { 0, 1.0, 2.0 } };
            double[,] htc = new double[2, 3];
            AHTCCorrelations.MirthRamadhyaniWavyHerringboneHTC(air, velocity, htc);
            // The faster cell must get the larger coefficient, which would not hold if both cells
            // were computed from the single average velocity.
            Assert.True(htc[1, 1] > 0 && htc[1, 2] > htc[1, 1], htc[1, 1] + " " + htc[1, 2]);
        }

        /// <summary>
        /// Both entry points get the same geometry; only the entry point called and the meaning of
        /// the velocity passed in change.
        /// </summary>
        static double ChangWangLouverHTC(double velocity, bool inputIsUMax)
        {
            AirHTCDPInputs air = new AirHTCDPInputs();
            air.FinType = (int)FinType.Louvered;
            air.Columns = 2;
            air.LouverPitch = 0.0017;
            air.LouverHeight = 0.001;
            air.FinSpacing = 0.0018;
            air.FinThickness = 0.0001;
            air.TubeOD = 0.009525;
            air.TubeVerticalSpacing = 0.0254;
            air.TubeHorizontalSpacing = 0.022;
            air.FinHeight = 0.0508;
            air.TubeLength = 0.6;
            air.MinimumFreeFlowArea = 0.018;
            air.TubeArea = 0.1;
            air.FinArea = 1.5;
            air.AirDensity = 1.2;
            air.AirViscosity = 1.8e-5;
            air.AirSpecificHeat = 1006.0;
            air.AirConductivity = 0.026;
            double[,] v = new double[2, 2];
            v[1, 1] = velocity;
            double[,] htc = new double[2, 2];
            if (inputIsUMax)
                AHTCCorrelations.ChangWangLouverAirHTC_uMax(air, v, htc);
            else
                AHTCCorrelations.ChangWangLouverAirHTC(air, v, htc);
            return htc[1, 1];
        }

        [Fact]
        public void ChangWangLouverHTCGivesTheSameForFaceVelocityAndItsUMax()
        {
            // Face 2 m/s through 0.03048 m2 of face and 0.018 m2 of free area is UMax 3.3867 m/s.
            double fromFace = ChangWangLouverHTC(2.0, false);
            // Face area is FinHeight times TubeLength, 0.0508 * 0.6 = 0.03048 m2, which gives the
            // UMax quoted above.
            double fromUMax = ChangWangLouverHTC(2.0 * 0.0508 * 0.6 / 0.018, true);
            Assert.True(fromFace > 0, "h = " + fromFace);
            Assert.Equal(fromFace, fromUMax, 6);
        }

        [Fact]
        public void MicrochannelFinEfficiencyIsOneWhereTheAirHTCIsZero()
        {
            FinEfficiencyInputs fin = new FinEfficiencyInputs();
            fin.Rows = 1;
            fin.Columns = 1;
            fin.Segments = 2;
            fin.TubeArea = 0.5;
            fin.FinArea = 2.0;
            fin.TubeVerticalSpacing = 0.01;
            fin.TubeHeight = 0.002;
            fin.FinDepth = 0.02;
            fin.FinThickness = 0.0001;
            fin.FinThermalConductivity = 200.0;
            // Two segments need a third column, since cells are used from index 1.
            double[,] htc = new double[2, 3];
            htc[1, 1] = 0.0;     // no air flow over this segment
            htc[1, 2] = 50.0;
            double[,] eff = new double[2, 3];
            MCFinEfficiencyCorrelationsCode.ChangWangMCFinEfficiency(fin, htc, eff);
            // The zero-coefficient segment must give exactly 1.0, while the segment with flow only
            // has to lie between 0.5 and 1.0.
            Assert.Equal(1.0, eff[1, 1]);
            Assert.InRange(eff[1, 2], 0.5, 1.0);
        }

        [Fact]
        public void UserVelocityProfileSurvivesSaveAndLoad()
        {
            HXData data = HXXmlDOMReader.LoadFromFile(Sample);
            HXUserAirVelocityProfile profile = new HXUserAirVelocityProfile();
            profile.VolumeFlowRate = 0.5;
            profile.BaselineHeight = 0.3;
            profile.BaselineTubeLength = 0.6;
            profile.BaselineTubesPerBank = 4;
            profile.ProfilePolynomial = new[] { 1.0, 0.5, 0.25 };
            data.AirSideData.FlowConfiguration.SetAirFlowRateProfile(AirFlowRateType.UseFixedValue, AirVelocityDistribution.User1DTopBottomPolynomial, 0.5, null, profile);

            string saved = Path.GetTempFileName();
            Assert.True(new HXXmlWriter().Save(saved, data));
            HXData second = HXXmlDOMReader.LoadFromFile(saved);
            File.Delete(saved);
            HXUserAirVelocityProfile read = second.AirSideData.FlowConfiguration.UserAirVelocityProfile;
            // Only the baseline tube length, tubes per bank and polynomial are compared after
            // reloading; the volume flow and baseline height are not asserted.
            Assert.Equal(0.6, read.BaselineTubeLength);
            Assert.Equal(4, read.BaselineTubesPerBank);
            Assert.Equal(new[] { 1.0, 0.5, 0.25 }, read.ProfilePolynomial);
        }

        [Fact]
        public void ProjectNameWithMarkupCharactersSurvivesSaveAndLoad()
        {
            HXData data = HXXmlDOMReader.LoadFromFile(Sample);
            // The angle brackets and ampersand must be escaped by the writer; otherwise the saved
            // file would not parse and LoadFromFile would return null, which the NotNull check
            // catches first.
            data.ApplicationData.ProjectName = "Coils <A & B>";

            string saved = Path.GetTempFileName();
            Assert.True(new HXXmlWriter().Save(saved, data));
            HXData second = HXXmlDOMReader.LoadFromFile(saved);
            File.Delete(saved);
            Assert.NotNull(second);
            Assert.Equal("Coils <A & B>", second.ApplicationData.ProjectName);
        }

        [Fact]
        public void CoilCloneKeepsAirResistancesAndOwnsItsMixture()
        {
            HXData data = HXXmlDOMReader.LoadFromFile(Sample);
            AirResistanceEquation filter = new AirResistanceEquation();
            filter.PressureDropEquation = "0.01 * CFM ^ 2";
            data.AirSideData.AirSideResistances.Add(filter);
            data.FlowData.FluidMixture.AddComponent(MELTEREN.Fluids.Refrigerant.R22, 1.0);

            HXData copy = (HXData)data.Clone();
            // Single also requires that the sample coil carries no other air-side resistance.
            Assert.Equal("0.01 * CFM ^ 2", copy.AirSideData.AirSideResistances.Single().PressureDropEquation);
            // Clearing the copy's mixture must leave the original's one component, so the copy
            // cannot share the original's mixture object.
            copy.FlowData.FluidMixture.ClearComponents();
            Assert.Equal(1, data.FlowData.FluidMixture.Count);
        }

        [Fact]
        public void ErrorResultSurvivesToXmlAndFromXml()
        {
            HXCoilResults result = new HXCoilResults();
            result.Initialize(HeatExchangerType.TubeFin);
            result.InitializeResults(2, 2);
            result.SetError(-5, "No convergence");

            HXCoilResults back = HXCoilResults.FromXml(result.ToXml());
            // Failure must survive the round trip both at the top level and in OverallResults,
            // together with the code, message and coil type.
            Assert.False(back.Success());
            Assert.Equal(-5, back.ErrorCode);
            Assert.Equal("No convergence", back.ErrorMessage);
            Assert.Equal(HeatExchangerType.TubeFin, back.HXType);
            Assert.False(back.OverallResults.Success());
        }

        [Fact]
        public void WireTubeLastBankStartsFromItsOwnRows()
        {
            // The tube-fin row count (4) differs from the wire-tube one; the expected 4 follows
            // from the wire-tube layout of 3 rows in the first of 2 banks, so the last bank starts
            // at tube 3 + 1.
            HXData wire = new HXData(HeatExchangerType.WireFinTube);
            wire.TubeFinGeometryData.NRows = 4;
            wire.WireTubeGeometryData.NRows = 3;
            wire.WireTubeGeometryData.NColumns = 2;
            Assert.Equal(4, wire.LastBankStartTube);
        }

        [Fact]
        public void RefrigerantPropertiesAreNeededWhenOnlyTheDropsAreFixed()
        {
            // The refrigerant heat transfer stays built in, while the wet air side and every
            // pressure drop are fixed values.
            HXTFMCCorrelations correlations = new HXTFMCCorrelations(HeatExchangerType.TubeFin);
            HXHTCDPData htc = new HXHTCDPData();   // built-in refrigerant heat transfer
            htc.AWetCorrelationType = MELTEREN.HX.HXCorrelationTypes.FixedValue;
            Assert.True(correlations.InitializeHTC(htc), correlations.Message);
            HXHTCDPData dp = new HXHTCDPData();
            dp.SetFixedValues(10.0, 100.0, 100.0, 100.0, 0.0);
            Assert.True(correlations.InitializeDP(dp), correlations.Message);
            Assert.True(correlations.IsHTCDPRefpropsRequired());
        }

        [Fact]
        public void MoreSegmentsKeepTheLastSegmentsAirAndNamedFieldsReadTheLayout()
        {
            HXData data = HXXmlDOMReader.LoadFromFile(Sample);   // 4 tubes per bank, 2 banks, 3 segments
            // Air temperatures are indexed [1, segment]; segment 3 is raised by 5 K before the
            // coil grows from 3 to 5 segments.
            double inlet = data.AirSideData.Temperature[1, 1];
            data.AirSideData.Temperature[1, 3] = inlet + 5.0;
            data.UpdateSegments(5);
            // Segment 3 keeps its raised value, while the new segment 4 takes the original inlet
            // value and is not a copy of segment 3.
            Assert.Equal(inlet + 5.0, data.AirSideData.Temperature[1, 3]);
            Assert.Equal(inlet, data.AirSideData.Temperature[1, 4]);
            Assert.Equal(2.0, data.GetNamedField(HXDataFields.TubeBanks, data));
            Assert.Equal(4.0, data.GetNamedField(HXDataFields.TubesPerBank, data));

            // A flat-tube coil built in memory with 2 segments checks that UpdateSegments also
            // grows a coil that was never loaded from a file.
            HXData flat = new HXData(HeatExchangerType.FlatTubeFin);
            flat.FlatTubeGeometryData.NRows = 2;
            flat.FlatTubeGeometryData.NColumns = 1;
            flat.FlatTubeGeometryData.NSegments = 2;
            flat.AirSideData.InitializeAirData(2, 2);
            flat.UpdateSegments(4);
            Assert.Equal(4, flat.NSegments);
        }
    }
}
