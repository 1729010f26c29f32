/*
 * Turns the inlet air profiles into per-port air inlet states, then computes air side heat
 * transfer coefficients, fin effectiveness and pressure drop. InitializeAirSide finds the moist
 * and dry air flow of each tube segment's top and bottom channel from velocity and psychrometric
 * state, and copies it onto the ports in flow order. CalculateAirHTC runs the HTC and fin
 * efficiency correlations separately for the top and bottom channel of every port. CalculateAirDP
 * treats each bank as one block, represented by its deepest fin. All three read state prepared
 * earlier: air arrays from AssignAirSideData, areas, banks and spacings from CalculateDimensions,
 * and the air property and correlation objects from the setup steps. Invalid louver dimensions or
 * a zero or NaN coefficient end the run with an ApplicationException.
 */
using System;
using MELTEREN.Fluids;
using MELTEREN.HX;
using MELTEREN.Units;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.HXSolvers.Properties;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Solver implementation for Microchannel
    /// </summary>
    public partial class HXUMCResSolverBase
    {
        /// <summary>
        /// Sets the inlet air state and air mass flow rates of every port.
        /// </summary>
        protected override void InitializeAirSide()
        {
            // Bounds come from list capacities, which are at least the counts, so indices up to
            // the last tube and segment fit. Tube 1 must exist, because its segment list sizes
            // every row.
            double[,] topDryMassflow = new double[Tubes.Capacity, Tubes[1].Segments.Capacity];
            double[,] topHumidityRatio = new double[Tubes.Capacity, Tubes[1].Segments.Capacity];
            double[,] topEnthalpy = new double[Tubes.Capacity, Tubes[1].Segments.Capacity];
            double[,] bottomDryMassflow = new double[Tubes.Capacity, Tubes[1].Segments.Capacity];
            double[,] bottomHumidityRatio = new double[Tubes.Capacity, Tubes[1].Segments.Capacity];
            double[,] bottomEnthalpy = new double[Tubes.Capacity, Tubes[1].Segments.Capacity];
            // With water or glycol on the shell side the humidity arrays are cleared, so every
            // psychrometric call below gets zero RH.
            if (mSecondaryFluid != Refrigerant.R114_Air)
            {
                for (int i = 0; i < Tubes.Count; i++)
                {
                    for (int j = 0; j < Tubes[1].Segments.Count; j++)
                    {
                        mTopRHAir[i, j] = 0.0;
                        mBottomRHAir[i, j] = 0.0;
                    }
                }
            }
            // Every port listed by the tube info gets the inlet pressures before any property
            // call.
            for (int i = 1; i <= mHXData.TotalTubes; i++)
            {
                for (int j = 1; j <= mHXData.NSegments; j++)
                {
                    MCTubeInfo tubeInfo = mHXData.TubesInfo[i] as MCTubeInfo;
                    // This loop takes the port count from the tube info, while the assignment loop
                    // further down uses Ports.Count - 1.
                    int nports = tubeInfo.NPorts;
                    for (int k = 1; k <= nports; k++)
                    {
                        Tubes[i].Segments[j].Ports[k].AirTopIn.P = mTopAirInletPressurePa;
                        Tubes[i].Segments[j].Ports[k].AirBottomIn.P = mBottomAirInletPressurePa;
                    }
                }
            }

            double topDewPoint = 0.0;
            double topW = 0.0;
            double topRho = 0.0;
            double topWetBulb = 0.0;
            double topH = 0.0;
            double bottomDewPoint = 0.0;
            double bottomW = 0.0;
            double bottomRho = 0.0;
            double bottomWetBulb = 0.0;
            double bottomH = 0.0;
            // Psychrometric state per tube and segment. Therm_TPRH takes temperature, pressure and
            // RH and returns dew point, humidity ratio, enthalpy, density and wet bulb through its
            // ref arguments.
            for (int i = 1; i <= NTubes; i++)
            {
                MCTubeInfo tubeInfo = mHXData.TubesInfo[i] as MCTubeInfo;
                for (int j = 1; j <= mHXData.NSegments; j++)
                {
                    mAirProps.Therm_TPRH(mTopTAir[i, j], mTopAirInletPressurePa, mTopRHAir[i, j], UnitSystem.SI, ref topDewPoint, ref topW, ref topH, ref topRho, ref topWetBulb);
                    topEnthalpy[i, j] = topH;
                    topHumidityRatio[i, j] = topW;
                    // Dry air flow through one segment of the channel is velocity × density × tube
                    // length × (fin height + half tube height) / segments, divided by (1 + W).
                    // Example: 2 m/s, 1.2 kg/m³, 0.5 m, an 8 mm fin, a 2 mm tube and 10 segments
                    // give 0.00108 kg/s moist; with W = 0.01 that is 0.00107 kg/s dry.
                    topDryMassflow[i, j] = 1.0 / (1.0 + topHumidityRatio[i, j]) * mTopVAir[i, j] * topRho * mHXData.MicrochannelGeometryData.TubeLength
                        * (tubeInfo.TopFin.FinHeight + tubeInfo.TubeHeight / 2.0) / Tubes[i].NSegments;

                    // The bottom channel repeats the calculation with the bottom fin height, so
                    // tubes with different top and bottom fins get different flows.
                    mAirProps.Therm_TPRH(mBottomTAir[i, j], mBottomAirInletPressurePa, mBottomRHAir[i, j], UnitSystem.SI, ref bottomDewPoint, ref bottomW, ref bottomH, ref bottomRho, ref bottomWetBulb);
                    bottomEnthalpy[i, j] = bottomH;
                    bottomHumidityRatio[i, j] = bottomW;
                    bottomDryMassflow[i, j] = 1.0 / (1.0 + bottomHumidityRatio[i, j]) * mBottomVAir[i, j] * bottomRho * mHXData.MicrochannelGeometryData.TubeLength
                        * (tubeInfo.BottomFin.FinHeight + tubeInfo.TubeHeight / 2.0) / Tubes[i].NSegments;
                }
            }

            for (int i = 1; i <= mHXData.TotalTubes; i++)
            {
                for (int j = 1; j <= mHXData.NSegments; j++)
                {
                    //Air data is given along the coil, segments are numbered along the flow.
                    int seg = Tubes[i].Direction == HXTubeDirection.OutScreen ? j : mHXData.NSegments - j + 1;
                    // Air columns map to segments in flow order. An OutScreen tube uses segment j
                    // for column j and any other direction reverses the order, so with 10 segments
                    // column 1 lands on segment 10. Every port of the segment gets the whole
                    // segment channel flow, matching UpdateRefrigerantIOStates, which reads inlet
                    // flow at port 1 and outlet state at the last port.
                    for (int k = 1; k <= Tubes[i].Segments[seg].Ports.Count - 1; k++)
                    {
                        var port = Tubes[i].Segments[seg].Ports[k];
                        // Moist flow is rebuilt as (1 + W) × dry flow, so it equals the
                        // velocity-based flow above.
                        port.AirTopIn.MassFlowRateAir = (1.0 + topHumidityRatio[i, j]) * topDryMassflow[i, j];
                        port.AirTopIn.MassFlowRateAirDry = topDryMassflow[i, j];
                        port.AirTopIn.HR = topHumidityRatio[i, j];
                        port.AirTopIn.h = topEnthalpy[i, j];
                        port.AirTopIn.VAir = mTopVAir[i, j];
                        port.AirTopIn.T = mTopTAir[i, j];
                        port.AirTopIn.P = mTopAirInletPressurePa;
                        port.AirTopIn.RH = mTopRHAir[i, j];
                        port.AirBottomIn.MassFlowRateAir = (1.0 + bottomHumidityRatio[i, j]) * bottomDryMassflow[i, j];
                        port.AirBottomIn.MassFlowRateAirDry = bottomDryMassflow[i, j];
                        port.AirBottomIn.HR = bottomHumidityRatio[i, j];
                        port.AirBottomIn.h = bottomEnthalpy[i, j];
                        port.AirBottomIn.VAir = mBottomVAir[i, j];
                        port.AirBottomIn.T = mBottomTAir[i, j];
                        port.AirBottomIn.P = mBottomAirInletPressurePa;
                        port.AirBottomIn.RH = mBottomRHAir[i, j];
                    }
                }
            }
        }

        /// <summary>
        /// Calculates the air side heat transfer coefficients and fin effectiveness of every port.
        /// </summary>
        protected virtual void CalculateAirHTC()
        {
            double[,] topHTC = null;
            double[,] topVelocity = null;
            double[,] topFinEfficiency = null;
            double[,] bottomHTC = null;
            double[,] bottomVelocity = null;
            double[,] bottomFinEfficiency = null;
            double topReSum = 0.0;
            double bottomReSum = 0.0;
            int portCount = 0;
            int ntubes = mHXData.TotalTubes;
            for (int tube = 1; tube <= ntubes; tube++)
            {
                MCTubeInfo tubeInfo = mHXData.TubesInfo[tube] as MCTubeInfo;
                for (int seg = 1; seg <= Tubes[tube].NSegments; seg++)
                {
                    // Loops here take Ports.Count - 1 as the number of ports in the segment.
                    for (int k = 1; k < Tubes[tube].Segments[seg].Ports.Count; k++)
                    {
                        var port = Tubes[tube].Segments[seg].Ports[k];
                        // portsInSegment, together with the factor 2, TotalTubes and the segment
                        // count, scales one port's areas up to coil-sized totals for the
                        // correlation.
                        double portsInSegment = Tubes[tube].Segments[seg].Ports.Count - 1.0;

                        AirHTCDPInputs topInputs = new AirHTCDPInputs();
                        topInputs.AirTemperature = port.AirTopIn.T;
                        topInputs.AirConductivity = mAirProps.k_T(topInputs.AirTemperature, UnitSystem.SI);
                        topInputs.AirDensity = mAirProps.rho_TPRH(topInputs.AirTemperature, port.AirTopIn.P, port.AirTopIn.RH, UnitSystem.SI);
                        topInputs.AirSpecificHeat = mAirProps.Cp_TPRH(topInputs.AirTemperature, port.AirTopIn.P, port.AirTopIn.RH, UnitSystem.SI);
                        topInputs.AirViscosity = mAirProps.mu_T(topInputs.AirTemperature, UnitSystem.SI);
                        topInputs.HXType = 1;
                        // Rows, columns and horizontal spacing come from the bank layout found in
                        // CalculateDimensions.
                        topInputs.Rows = mNtubesPerBank[tube];
                        topInputs.Columns = mNbanks;
                        topInputs.Segments = mHXData.MicrochannelGeometryData.NSegments;
                        topInputs.TubeHeight = tubeInfo.TubeHeight;
                        topInputs.TubeWidth = tubeInfo.TubeWidth;
                        topInputs.TubeLength = mHXData.MicrochannelGeometryData.TubeLength;
                        // Vertical pitch for the fin above is twice the fin height plus the tube
                        // height. The fin height sent to the correlation is doubled as well.
                        topInputs.TubeVerticalSpacing = 2.0 * tubeInfo.TopFin.FinHeight + tubeInfo.TubeHeight;
                        topInputs.BankHorizontalSpacing = mHorizontalSpacing[tube];
                        topInputs.TotalTubes = mHXData.TotalTubes;
                        topInputs.FinType = (int)tubeInfo.TopFin.FinType;
                        // Fin spacing in metres: one over fins per inch gives the pitch in inches,
                        // times 0.0254, minus the thickness. Example: 20 FPI and 0.1 mm thickness
                        // give 0.00127 - 0.0001 = 0.00117 m.
                        topInputs.FinSpacing = 1.0 / tubeInfo.TopFin.FPI * 0.0254 - tubeInfo.TopFin.FinThickness;
                        topInputs.FinThickness = tubeInfo.TopFin.FinThickness;
                        topInputs.FinHeight = tubeInfo.TopFin.FinHeight * 2.0;
                        topInputs.FinDepth = tubeInfo.TopFin.FinDepth;
                        topInputs.LouverAngle = tubeInfo.TopFin.FinData.LouverAngle;
                        topInputs.LouverHeight = tubeInfo.TopFin.FinData.LouverHeight;
                        topInputs.LouverPitch = tubeInfo.TopFin.FinData.LouverPitch;
                        topInputs.LouverLength = tubeInfo.TopFin.FinData.LouverLength;
                        topInputs.LouverSquareVFlatWidth = tubeInfo.TopFin.FinData.LouverSquareVFlatWidth;
                        topInputs.LouverCount = tubeInfo.TopFin.FinData.LouverCount;
                        topInputs.LouverSquareVHalfAngle = tubeInfo.TopFin.FinData.LouverSquareVHalfAngle;
                        topInputs.LouverSquareVInsideRadius = tubeInfo.TopFin.FinData.LouverSquareVInsideRadius;
                        topInputs.LouverSquareVUseEdges = tubeInfo.TopFin.FinData.LouverSquareVUseEdges;
                        topInputs.MCHasExtendedFins = mHXData.FinData.MCSHasExtendedFins;
                        // A louver longer than the doubled fin height throws. The FinHeight > 0
                        // term lets channels without fins through.
                        if (tubeInfo.TopFin.FinType == FinType.Louver && topInputs.LouverLength > topInputs.FinHeight && topInputs.FinHeight > 0.0)
                        {
                            throw new ApplicationException("Invalid dimensions. Louver length cannot be greater than the fin height between two tubes.");
                        }
                        // Areas are scaled as 2 × value × tubes × segments × ports. Example: 1e-5
                        // m² per port, 20 tubes, 10 segments and 8 ports give 2 × 1e-5 × 1600 =
                        // 0.032 m². The minimum flow and face areas leave out the port factor.
                        topInputs.TubeArea = 2.0 * mApTop[tube, seg, k] * mHXData.TotalTubes * Tubes[tube].NSegments * portsInSegment;
                        topInputs.FinArea = 2.0 * mFinAreaTop[tube, seg, k] * mHXData.TotalTubes * Tubes[tube].NSegments * portsInSegment;
                        topInputs.MinimumFreeFlowArea = 2.0 * mMinFlowAreaTop[tube, seg, k] * mHXData.TotalTubes * Tubes[tube].NSegments;
                        topInputs.FaceArea = 2.0 * mFaceAreaTop[tube, seg, k] * mHXData.TotalTubes * Tubes[tube].NSegments;
                        topInputs.AirAvgVelocity = port.AirTopIn.VAir;
                        // The correlation reads and writes [2, 2] arrays at index [1, 1], so fresh
                        // arrays are made for each port.
                        topHTC = new double[2, 2];
                        topVelocity = new double[2, 2];
                        topVelocity[1, 1] = port.AirTopIn.VAir;
                        // A channel with no fin height skips the correlation and takes a fixed
                        // coefficient of 20.
                        if (topInputs.FinHeight == 0.0)
                            topHTC[1, 1] = 20.0;
                        else
                            mCorrelations.GetAirHTC(topInputs, topVelocity, topHTC);
                        // A zero, negative or NaN coefficient throws before it reaches the fin
                        // efficiency call, which takes topHTC as input.
                        if (topHTC[1, 1] <= 0.0 || double.IsNaN(topHTC[1, 1]))
                        {
                            throw new ApplicationException(Properties.Resources.ERRMSG_ZERONAN_AIRHTC);
                        }
                        port.AirTopIn.AHTC = topHTC[1, 1];
                        // CalculatedRe is read back from the inputs object after the correlation
                        // and summed for the coil average.
                        port.AirTopIn.ARe = topInputs.CalculatedRe;
                        topReSum += topInputs.CalculatedRe;

                        // Bottom channel inputs mirror the top ones, using the bottom fin, the
                        // bottom air state and the bottom area arrays.
                        AirHTCDPInputs bottomInputs = new AirHTCDPInputs();
                        bottomInputs.AirTemperature = port.AirBottomIn.T;
                        bottomInputs.AirConductivity = mAirProps.k_T(bottomInputs.AirTemperature, UnitSystem.SI);
                        bottomInputs.AirDensity = mAirProps.rho_TPRH(bottomInputs.AirTemperature, port.AirBottomIn.P, port.AirBottomIn.RH, UnitSystem.SI);
                        bottomInputs.AirSpecificHeat = mAirProps.Cp_TPRH(bottomInputs.AirTemperature, port.AirBottomIn.P, port.AirBottomIn.RH, UnitSystem.SI);
                        bottomInputs.AirViscosity = mAirProps.mu_T(bottomInputs.AirTemperature, UnitSystem.SI);
                        bottomInputs.HXType = 1;
                        bottomInputs.Rows = mNtubesPerBank[tube];
                        bottomInputs.Columns = mNbanks;
                        bottomInputs.Segments = mHXData.MicrochannelGeometryData.NSegments;
                        bottomInputs.TubeHeight = tubeInfo.TubeHeight;
                        bottomInputs.TubeWidth = tubeInfo.TubeWidth;
                        bottomInputs.TubeLength = mHXData.MicrochannelGeometryData.TubeLength;
                        bottomInputs.TubeVerticalSpacing = 2.0 * tubeInfo.BottomFin.FinHeight + tubeInfo.TubeHeight;
                        bottomInputs.BankHorizontalSpacing = mHorizontalSpacing[tube];
                        bottomInputs.TotalTubes = mHXData.TotalTubes;
                        bottomInputs.FinType = (int)tubeInfo.BottomFin.FinType;
                        bottomInputs.FinSpacing = 1.0 / tubeInfo.BottomFin.FPI * 0.0254 - tubeInfo.BottomFin.FinThickness;
                        bottomInputs.FinThickness = tubeInfo.BottomFin.FinThickness;
                        bottomInputs.FinHeight = tubeInfo.BottomFin.FinHeight * 2.0;
                        bottomInputs.FinDepth = tubeInfo.BottomFin.FinDepth;
                        bottomInputs.LouverAngle = tubeInfo.BottomFin.FinData.LouverAngle;
                        bottomInputs.LouverHeight = tubeInfo.BottomFin.FinData.LouverHeight;
                        bottomInputs.LouverPitch = tubeInfo.BottomFin.FinData.LouverPitch;
                        bottomInputs.LouverLength = tubeInfo.BottomFin.FinData.LouverLength;
                        bottomInputs.LouverSquareVFlatWidth = tubeInfo.BottomFin.FinData.LouverSquareVFlatWidth;
                        bottomInputs.LouverCount = tubeInfo.BottomFin.FinData.LouverCount;
                        bottomInputs.LouverSquareVHalfAngle = tubeInfo.BottomFin.FinData.LouverSquareVHalfAngle;
                        bottomInputs.LouverSquareVInsideRadius = tubeInfo.BottomFin.FinData.LouverSquareVInsideRadius;
                        bottomInputs.LouverSquareVUseEdges = tubeInfo.BottomFin.FinData.LouverSquareVUseEdges;
                        bottomInputs.MCHasExtendedFins = mHXData.FinData.MCSHasExtendedFins;
                        if (tubeInfo.BottomFin.FinType == FinType.Louver && bottomInputs.LouverLength > bottomInputs.FinHeight && bottomInputs.FinHeight > 0.0)
                        {
                            throw new ApplicationException("Invalid dimensions. Louver length cannot be greater than the fin height between two tubes.");
                        }
                        bottomInputs.TubeArea = 2.0 * mApBottom[tube, seg, k] * mHXData.TotalTubes * Tubes[tube].NSegments * portsInSegment;
                        bottomInputs.FinArea = 2.0 * mFinAreaBottom[tube, seg, k] * mHXData.TotalTubes * Tubes[tube].NSegments * portsInSegment;
                        bottomInputs.MinimumFreeFlowArea = 2.0 * mMinFlowAreaBottom[tube, seg, k] * mHXData.TotalTubes * Tubes[tube].NSegments;
                        bottomInputs.FaceArea = 2.0 * mFaceAreaBottom[tube, seg, k] * mHXData.TotalTubes * Tubes[tube].NSegments;
                        bottomInputs.AirAvgVelocity = port.AirBottomIn.VAir;
                        bottomHTC = new double[2, 2];
                        bottomVelocity = new double[2, 2];
                        bottomVelocity[1, 1] = port.AirBottomIn.VAir;
                        if (bottomInputs.FinHeight == 0.0)
                            bottomHTC[1, 1] = 20.0;
                        else
                            mCorrelations.GetAirHTC(bottomInputs, bottomVelocity, bottomHTC);
                        if (bottomHTC[1, 1] <= 0.0 || double.IsNaN(bottomHTC[1, 1]))
                        {
                            throw new ApplicationException(Properties.Resources.ERRMSG_ZERONAN_AIRHTC);
                        }
                        port.AirBottomIn.AHTC = bottomHTC[1, 1];
                        port.AirBottomIn.ARe = bottomInputs.CalculatedRe;
                        bottomReSum += bottomInputs.CalculatedRe;

                        // Fin efficiency uses its own input set, with the fin height as given
                        // rather than doubled as in the HTC inputs.
                        FinEfficiencyInputs topFinInputs = new FinEfficiencyInputs();
                        topFinInputs.Rows = mNtubesPerBank[tube];
                        topFinInputs.Columns = mNbanks;
                        topFinInputs.Segments = mHXData.MicrochannelGeometryData.NSegments;
                        topFinInputs.TubeHeight = tubeInfo.TubeHeight;
                        topFinInputs.TubeWidth = tubeInfo.TubeWidth;
                        topFinInputs.TubeLength = mHXData.MicrochannelGeometryData.TubeLength;
                        topFinInputs.TubeArea = 2.0 * mApTop[tube, seg, k] * mHXData.TotalTubes * Tubes[tube].NSegments * portsInSegment;
                        topFinInputs.TubeVerticalSpacing = 2.0 * tubeInfo.TopFin.FinHeight + tubeInfo.TubeHeight;
                        topFinInputs.FinHeight = tubeInfo.TopFin.FinHeight;
                        topFinInputs.TubeThermalConductivity = mHXData.MaterialData.TubeThermalConductivity;
                        topFinInputs.FinSpacing = 1.0 / tubeInfo.TopFin.FPI * 0.0254 - tubeInfo.TopFin.FinThickness;
                        topFinInputs.FinThickness = tubeInfo.TopFin.FinThickness;
                        topFinInputs.FinArea = 2.0 * mFinAreaTop[tube, seg, k] * mHXData.TotalTubes * Tubes[tube].NSegments * portsInSegment;
                        topFinInputs.FinType = (int)tubeInfo.TopFin.FinType;
                        topFinInputs.FinThermalConductivity = mHXData.MaterialData.FinThermalConductivity;
                        topFinInputs.FinDepth = tubeInfo.TopFin.FinDepth;
                        topFinInputs.Refrigerant = (int)mRefrigerant;
                        topFinInputs.HXType = 1;
                        // The fin efficiency correlation is initialized with this fin's data
                        // before every call, because top and bottom fins alternate and may differ.
                        if (!mCorrelations.InitializeFinEfficiency(tubeInfo.TopFin.FinData))
                        {
                            throw new ApplicationException("Failed to initialize fin efficiency correlation");
                        }
                        topFinEfficiency = new double[2, 2];
                        // No fin height gives an efficiency of 1, so the surface is treated as
                        // fully effective.
                        if (topFinInputs.FinHeight == 0.0)
                            topFinEfficiency[1, 1] = 1.0;
                        else
                            mCorrelations.GetFinEfficiency(topFinInputs, topHTC, topFinEfficiency);
                        // The fin efficiency result is stored as the port's FinEffectiveness,
                        // which UpdateAggregateProperties averages.
                        port.AirTopIn.FinEffectiveness = topFinEfficiency[1, 1];

                        FinEfficiencyInputs bottomFinInputs = new FinEfficiencyInputs();
                        bottomFinInputs.Rows = mNtubesPerBank[tube];
                        bottomFinInputs.Columns = mNbanks;
                        bottomFinInputs.Segments = mHXData.MicrochannelGeometryData.NSegments;
                        bottomFinInputs.TubeHeight = tubeInfo.TubeHeight;
                        bottomFinInputs.TubeWidth = tubeInfo.TubeWidth;
                        bottomFinInputs.TubeLength = mHXData.MicrochannelGeometryData.TubeLength;
                        bottomFinInputs.TubeArea = 2.0 * mApBottom[tube, seg, k] * mHXData.TotalTubes * Tubes[tube].NSegments * portsInSegment;
                        bottomFinInputs.TubeVerticalSpacing = 2.0 * tubeInfo.BottomFin.FinHeight + tubeInfo.TubeHeight;
                        bottomFinInputs.FinHeight = tubeInfo.BottomFin.FinHeight;
                        bottomFinInputs.TubeThermalConductivity = mHXData.MaterialData.TubeThermalConductivity;
                        bottomFinInputs.FinSpacing = 1.0 / tubeInfo.BottomFin.FPI * 0.0254 - tubeInfo.BottomFin.FinThickness;
                        bottomFinInputs.FinThickness = tubeInfo.BottomFin.FinThickness;
                        bottomFinInputs.FinArea = 2.0 * mFinAreaBottom[tube, seg, k] * mHXData.TotalTubes * Tubes[tube].NSegments * portsInSegment;
                        bottomFinInputs.FinType = (int)tubeInfo.BottomFin.FinType;
                        bottomFinInputs.FinThermalConductivity = mHXData.MaterialData.FinThermalConductivity;
                        bottomFinInputs.FinDepth = tubeInfo.BottomFin.FinDepth;
                        bottomFinInputs.Refrigerant = (int)mRefrigerant;
                        bottomFinInputs.HXType = 1;
                        if (!mCorrelations.InitializeFinEfficiency(tubeInfo.BottomFin.FinData))
                        {
                            throw new ApplicationException("Failed to initialize fin efficiency correlation");
                        }
                        bottomFinEfficiency = new double[2, 2];
                        if (bottomFinInputs.FinHeight == 0.0)
                            bottomFinEfficiency[1, 1] = 1.0;
                        else
                            mCorrelations.GetFinEfficiency(bottomFinInputs, bottomHTC, bottomFinEfficiency);
                        port.AirBottomIn.FinEffectiveness = bottomFinEfficiency[1, 1];
                        // portCount counts each port once, while each port adds one top and one
                        // bottom Reynolds number.
                        portCount++;
                    }
                }
            }
            // Average Re over both channels. Example: 100 ports with sums of 40000 top and 36000
            // bottom give 76000 / 200 = 380. With no ports this is 0 / 0 = NaN.
            mAvgAirHTCRe = (topReSum + bottomReSum) / (2.0 * portCount);
        }

        /// <summary>
        /// Calculates the air side pressure drop as the sum over the banks, each governed by its deepest fin.
        /// </summary>
        protected virtual void CalculateAirDP()
        {
            // tubeNumber is not reset per bank; it changes only when a tube beats maxDepth. A bank
            // whose depths are all zero therefore keeps the previous bank's tube.
            int tubeNumber = 1;
            double maxDepth = 0.0;
            double bankDP = 0.0;
            double bankRe = 0.0;
            double totalDP = 0.0;
            double totalRe = 0.0;
            foreach (int bank in mBankFinDepth.Keys)
            {
                // The deepest fin of the bank picks the tube that stands for the whole bank. On
                // ties the first tube found is kept, because the test is strict.
                maxDepth = 0.0;
                foreach (int tube in mBankFinDepth[bank].Keys)
                {
                    if (mBankFinDepth[bank][tube] > maxDepth)
                    {
                        tubeNumber = tube;
                        maxDepth = mBankFinDepth[bank][tube];
                    }
                }
                MCTubeInfo tubeInfo = mHXData.TubesInfo[tubeNumber] as MCTubeInfo;

                //The deeper, then denser, then taller fin governs the pressure drop.
                bool useTop = false;
                // Example: equal depths and 18 FPI on both sides, with fin heights of 8 and 6 mm,
                // select the top fin.
                if (tubeInfo.TopFin.FinDepth > tubeInfo.BottomFin.FinDepth)
                {
                    useTop = true;
                }
                else if (tubeInfo.TopFin.FinDepth == tubeInfo.BottomFin.FinDepth)
                {
                    if (tubeInfo.TopFin.FPI > tubeInfo.BottomFin.FPI)
                        useTop = true;
                    else if (tubeInfo.TopFin.FPI == tubeInfo.BottomFin.FPI)
                        useTop = tubeInfo.TopFin.FinHeight >= tubeInfo.BottomFin.FinHeight;
                    else
                        useTop = false;
                }
                else
                {
                    useTop = false;
                }

                var fin = useTop ? tubeInfo.TopFin : tubeInfo.BottomFin;
                // The air state is taken from segment 1 of the chosen tube only.
                double airTemperature = useTop ? mTopTAir[tubeNumber, 1] : mBottomTAir[tubeNumber, 1];
                double airPressure = useTop ? mTopAirInletPressurePa : mBottomAirInletPressurePa;
                double airRH = useTop ? mTopRHAir[tubeNumber, 1] : mBottomRHAir[tubeNumber, 1];
                double airVelocity = useTop ? mTopVAir[tubeNumber, 1] : mBottomVAir[tubeNumber, 1];

                AirHTCDPInputs inputs = new AirHTCDPInputs();
                inputs.AirTemperature = airTemperature;
                inputs.AirConductivity = mAirProps.k_T(inputs.AirTemperature, UnitSystem.SI);
                inputs.AirDensity = mAirProps.rho_TPRH(inputs.AirTemperature, airPressure, airRH, UnitSystem.SI);
                inputs.AirSpecificHeat = mAirProps.Cp_TPRH(inputs.AirTemperature, airPressure, airRH, UnitSystem.SI);
                inputs.AirViscosity = mAirProps.mu_T(inputs.AirTemperature, UnitSystem.SI);
                inputs.HXType = 1;
                // Rows is the bank's tube count and Columns is 1, since each bank is evaluated on
                // its own.
                inputs.Rows = mBankFinDepth[bank].Count;
                inputs.Columns = 1;
                inputs.Segments = mHXData.MicrochannelGeometryData.NSegments;
                inputs.TubeHeight = tubeInfo.TubeHeight;
                inputs.TubeWidth = tubeInfo.TubeWidth;
                inputs.TubeLength = mHXData.MicrochannelGeometryData.TubeLength;
                inputs.TubeVerticalSpacing = 2.0 * fin.FinHeight + tubeInfo.TubeHeight;
                inputs.BankHorizontalSpacing = mHorizontalSpacing[tubeNumber];
                inputs.TotalTubes = mHXData.TotalTubes;
                inputs.FinType = (int)fin.FinType;
                inputs.FinSpacing = 1.0 / fin.FPI * 0.0254 - fin.FinThickness;
                inputs.FinThickness = fin.FinThickness;
                inputs.FinHeight = fin.FinHeight * 2.0;
                inputs.FinDepth = fin.FinDepth;
                inputs.LouverAngle = fin.FinData.LouverAngle;
                inputs.LouverHeight = fin.FinData.LouverHeight;
                inputs.LouverPitch = fin.FinData.LouverPitch;
                inputs.LouverLength = fin.FinData.LouverLength;
                inputs.LouverSquareVFlatWidth = fin.FinData.LouverSquareVFlatWidth;
                inputs.LouverCount = fin.FinData.LouverCount;
                inputs.LouverSquareVHalfAngle = fin.FinData.LouverSquareVHalfAngle;
                inputs.LouverSquareVInsideRadius = fin.FinData.LouverSquareVInsideRadius;
                inputs.LouverSquareVUseEdges = fin.FinData.LouverSquareVUseEdges;
                inputs.MCHasExtendedFins = mHXData.FinData.MCSHasExtendedFins;
                if (fin.FinType == FinType.Louver && inputs.LouverLength > inputs.FinHeight && inputs.FinHeight > 0.0)
                {
                    throw new ApplicationException("Invalid dimensions. Louver length cannot be greater than the fin height between two tubes.");
                }

                // Unlike CalculateAirHTC, the areas here are the bank's unscaled sums. Tube and
                // fin areas are summed over every port; minimum flow and face areas are taken once
                // per segment from port 1.
                double tubeArea = 0.0;
                double finArea = 0.0;
                double minFlowArea = 0.0;
                double faceArea = 0.0;
                foreach (int tube in mBankFinDepth[bank].Keys)
                {
                    for (int seg = 1; seg <= NSegs; seg++)
                    {
                        for (int k = 1; k <= Tubes[tube].Segments[seg].Ports.Count - 1; k++)
                        {
                            tubeArea += mApTop[tube, seg, k] + mApBottom[tube, seg, k];
                            finArea += mFinAreaTop[tube, seg, k] + mFinAreaBottom[tube, seg, k];
                        }
                        minFlowArea += mMinFlowAreaTop[tube, seg, 1] + mMinFlowAreaBottom[tube, seg, 1];
                        faceArea += mFaceAreaTop[tube, seg, 1] + mFaceAreaBottom[tube, seg, 1];
                    }
                }
                inputs.TubeArea = tubeArea;
                inputs.FinArea = finArea;
                inputs.MinimumFreeFlowArea = minFlowArea;
                inputs.FaceArea = faceArea;
                inputs.AirAvgVelocity = airVelocity;
                double[,] velocity = new double[2, 2];
                velocity[1, 1] = airVelocity;
                // Bank drops add in series, and Reynolds numbers are summed for an average over
                // banks.
                bankDP = mCorrelations.GetAirDP(inputs, velocity);
                bankRe = inputs.CalculatedRe;
                totalDP += bankDP;
                totalRe += bankRe;
            }
            // Divides by the bank count, so with no banks the result is 0 / 0 = NaN.
            totalRe /= mBankFinDepth.Count;
            mAirDP = totalDP;
            mAvgAirDPRe = totalRe;
        }
    }
}
