/*
 * Solves a purely convective microchannel coil by turning coil inputs into geometry, air-side and
 * correlation state, then computing areas, air heat transfer, fin efficiency, refrigerant header
 * pressure drops and header charge. SetCoilInputs must run first, because every later calculation
 * reads the geometry, fin, material and stream data it assigns. ValidateJTA places each tube in a
 * row and column and gives it a flow direction; CalculateBendRadius, InitializeAirSide and
 * SuccessiveAirSide all read those values. The header pressure-drop methods step pressure along
 * the header one tube pitch at a time and write into the RefrigerantHTCDPInputs object they are
 * given. UpdateRefrigerantIOStates refreshes header charge and then the averaged refrigerant inlet
 * and outlet states.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using MELTEREN.Fluids;
using MELTEREN.IXSATOR.Correlations;

namespace MELTEREN.IXSATOR.HXSolvers
{
    // Pure convective microchannel HX solver
    public class HXMCSolver : HXSolver
    {
        /// <summary>
        /// Guards Dispose so the flag is set only once; the base Dispose is still called on every
        /// call.
        /// </summary>
        bool mDisposed = false;
        /// <summary>
        /// Supplies the port cross-section area and hydraulic diameter that the private
        /// CalculateContractionDP switches to when it evaluates the header-to-tube contraction
        /// loss.
        /// </summary>
        protected HXTubeSegmentInputData mTubeSegmentInputData;
        /// <summary>
        /// Solver-owned geometry taken in AssignGeometryData; it is the source of tube counts,
        /// spacings, port sizes and segment count for the rest of the solver.
        /// </summary>
        protected HXMicrochannelGeometryData mMCGeometryData;

        //Overall Parameters 
        protected Dictionary<int, double> mHeaderDP = new Dictionary<int, double>();
        protected Dictionary<int, HXStreamState> mHeaderInletState = new Dictionary<int, HXStreamState>();
        protected Dictionary<int, HXStreamState> mHeaderOutletState = new Dictionary<int, HXStreamState>();
        protected Dictionary<int, double> mHeaderFrictionDP = new Dictionary<int, double>();
        protected Dictionary<int, double> mTube_Header_ExpansionDP = new Dictionary<int, double>();
        protected Dictionary<int, double> mHeader_Tube_ContractionDP = new Dictionary<int, double>();
        protected Dictionary<int, double> mHeaderEntryExpansionDP = new Dictionary<int, double>();
        protected Dictionary<int, double> mHeaderExitContractionDP = new Dictionary<int, double>();
        protected Dictionary<int, double> mHeaderInletFrictionDP = new Dictionary<int, double>();
        protected Dictionary<int, double> mHeaderOutletFrictionDP = new Dictionary<int, double>();

        public HXMCSolver()
        {
        }

        /// <summary>
        /// Only flips the disposed flag here; all other cleanup is left to the base class, which is
        /// called whether or not this object was already disposed.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (!mDisposed)
            {
                mDisposed = true;
            }

            base.Dispose(disposing);
        }

        /// <summary>
        /// Returns zero, so the tube-to-header expansion loss adds nothing unless a derived class
        /// overrides this method.
        /// </summary>
        protected virtual double CalculateExpansionDP(int[] inHeaderData,
            RefrigerantHTCDPInputs HeaderDPInputs)
        {
            return 0.0;
        }

        /// <summary>
        /// Number of tubes stacked in one bank; a tube's Row runs from 1 to this value, and it also
        /// sets where later banks start in the 1-based tube numbering.
        /// </summary>
        protected int NTubesPerBank
        {
            get
            {
                return mMCGeometryData.NTubesPerBank;
            }
        }

        /// <summary>
        /// Number of banks (columns) the air passes through in turn; it scales tube count, fin
        /// depth and material volume.
        /// </summary>
        protected int NBanks
        {
            get
            {
                return mMCGeometryData.NBanks;
            }
        }

        /// <summary>
        /// Create the Heat Exchanger object
        /// </summary>
        protected override void CreateHX()
        {
            // No need to create microchannel geometry
        }

        /// <summary>
        /// Used to grab all of the coil data from HXDATA and call the propper sub fuctions that parse the data
        /// </summary>
        /// <param name="inputs">HXDATA</param>
        public override void SetCoilInputs(IHXData inputs)
        {
            // Cleared first so that an exception thrown partway through leaves the solver marked
            // as not having its inputs.
            mInputsAssigned = false;
            // Direct cast, so an IHXData implementation that is not an HXData throws
            // InvalidCastException here.
            mHXData = (HXData)inputs;
            // Geometry has to come before the air-side step, because AssignAirSideData sizes its
            // arrays from mMCGeometryData.
            AssignGeometryData(mHXData);
            // The property library must be loaded before correlations and streams are set up; on
            // failure the message carries both the library path and the data path.
            if (!AssignLibraryPaths(mHXData))
            {
                throw new ApplicationException("Failed to initialize BRITERIOProps with Paths =\n" +
                    mHXData.LibraryPaths.PropertyLibraryPath + "\n" + " Data Path =\n"
                    + mHXData.LibraryPaths.PropertyLibraryDataPath);
            }
            AssignFinData(mHXData);
            AssignAirSideData(mHXData);
            // A correlation setup failure is reported with the solver's ErrorMessage appended
            // after a line break.
            if (!AssignHTCDPVFData(mHXData))
            {
                throw new ApplicationException("Error in initializing correlations." + Environment.NewLine + ErrorMessage);
            }
            AssignMaterialData(mHXData);
            AssignStreams(mHXData);
            // Set only once every assignment step above has finished without throwing.
            mInputsAssigned = true;
        }

        /// <summary>
        /// Assigns coil geometry from HXData to local variables
        /// </summary>
        /// <param name="hxData">An HXData structure</param>
        protected override void AssignGeometryData(HXData hxData)
        {
            // Total tubes is tubes per bank times banks, for example 20 per bank × 2 banks = 40.
            // Vertical spacing becomes the tube spacing and bank spacing becomes the horizontal
            // spacing used for tube positions.
            mMCGeometryData = (HXMicrochannelGeometryData)hxData.MicrochannelGeometryData.Clone();
            mTotalTubes = mMCGeometryData.NTubesPerBank * mMCGeometryData.NBanks;
            mTubeVerticalSpacing = mMCGeometryData.TubeVerticalSpacing;
            mTubeHorizontalSpacing = mMCGeometryData.BankHorizontalSpacing;
            mJTA = hxData.JTA;
        }

        /// <summary>
        /// Assigns airside data from HXData to local variables 
        /// Assumes a uniform air velocity and temperature over the tube such that we can calculate local air temperature
        /// </summary>
        /// <param name="hxData">An HXData structure</param>
        protected override void AssignAirSideData(HXData hxData)
        {
            // Air arrays are sized one larger in each dimension so they can be indexed from 1 as
            // [tube, segment]; for example 40 tubes and 10 segments give 41 × 11 arrays with row
            // and column 0 unused.
            mAirSideData = hxData.AirSideData;
            int nSegs = mMCGeometryData.NTubesPerBank * mMCGeometryData.NBanks;
            mVAir = new double[nSegs + 1, mMCGeometryData.NSegments + 1];
            mTAir = new double[nSegs + 1, mMCGeometryData.NSegments + 1];
            mRHAir = new double[nSegs + 1, mMCGeometryData.NSegments + 1];
            // The air-side data object fills temperature, velocity and moisture in place;
            // InitializeAirSide later reads only the first-bank rows of these arrays.
            hxData.AirSideData.GetAirTemperature(mTAir);
            hxData.AirSideData.GetAirVelocity(mVAir);
            hxData.AirSideData.GetAirMoisture(mRHAir);
            mAirInletPressurePa = hxData.AirSideData.Pressure;
        }

        /// <summary>
        /// Calculates the bend radius to be used by the microchannel bend correlation.
        /// For microchannel, the tube segment length is assumed to be the same as the
        /// distance between to tube rows.
        /// </summary>
        protected override void CalculateBendRadius()
        {
            // With no junction-tube array there are no junctions to measure, so every bend radius
            // stays as it was.
            if (mJTA == null)
            {
                return;
            }
            int i, j, k, l;
            double f1 = 0.0;
            double f2 = 0.0;
            double f3 = 0.0;
            double f4 = 0.0;
            int n, m;
            bool nonZeroBendFactors = false;
            // Bend pressure drop is switched on for every tube only when at least one of the three
            // bend factors is non-zero.
            if ((mHXData.BendDPData.RLFactor == 0.0) &&
                (mHXData.BendDPData.RTPFactor == 0.0) &&
                (mHXData.BendDPData.RVFactor == 0.0))
            {
                nonZeroBendFactors = false;
            }
            else
            {
                nonZeroBendFactors = true;
            }
            for (n = 1; n <= NTubes; n++)
            {
                Tubes[n].ShouldCalculateBendDP = nonZeroBendFactors;
            }
            // For each junction, an entry of -1 marks a tube entering it and +1 marks a tube it
            // feeds. Each tube's position is x = (Col − 1) × horizontal spacing and y =
            // (NTubesPerBank − Row) × vertical spacing.
            for (m = 1; m <= NJunctions; m++)
            {
                for (n = 1; n <= NTubes; n++)
                {
                    // If one junction lists several tubes with the same sign, the last one scanned
                    // sets the coordinates; coordinates also carry over from the previous junction
                    // when none is found.
                    if (mJTA[m, n] == -1)
                    {
                        i = Tubes[n].Row;
                        j = Tubes[n].Col;
                        f1 = (j - 1) * mTubeHorizontalSpacing;
                        f2 = (NTubesPerBank - i) * mTubeVerticalSpacing;
                    }
                    if (mJTA[m, n] == 1)
                    {
                        k = Tubes[n].Row;
                        l = Tubes[n].Col;
                        f3 = (l - 1) * mTubeHorizontalSpacing;
                        f4 = (NTubesPerBank - k) * mTubeVerticalSpacing;
                    }
                }
                for (n = 1; n <= NTubes; n++)
                {
                    if (mJTA[m, n] == -1)
                    {
                        // The radius is half the straight distance between the two tube positions.
                        // For example, with 20 tubes per bank and 10 mm spacing, row 1 and row 2
                        // in column 1 give y = 190 and 180, so the distance is 10 and the radius
                        // 5.
                        Tubes[n].BendRadius = 0.5 * Math.Sqrt(Math.Pow((f1 - f3), 2) + Math.Pow((f2 - f4), 2));
                    }
                }
            }
            // Tubes that carry an outlet stream end at a header rather than a bend, so their
            // radius is forced to zero. mOutletStreams is indexed from 0 while Tubes is indexed by
            // tube number.
            for (n = 0; n < NOutletStreams; n++)
            {
                Tubes[mOutletStreams[n].TubeNumber].BendRadius = 0;
            }
        }

        /// <summary>
        /// Packs the material volumes and face area that CalculateDimensions computes, plus raw
        /// geometry and densities, into the cost inputs. That makes the result meaningful only
        /// after the dimensions are calculated.
        /// </summary>
        protected void CalculateUserDefinedCost()
        {
            CoilCostInputs costInputs = new CoilCostInputs();

            costInputs.UserParameters = mHXData.UserParameters;
            costInputs.CalculatedTubeMaterialVolume = mTubeMatlVolume;
            costInputs.CalculatedFinMaterialVolume = mFinMatlVolume;
            costInputs.CalculatedFaceArea = mCoilFaceArea;
            costInputs.TubeWidth = mHXData.MicrochannelGeometryData.TubeWidth;
            costInputs.HeaderCount = mHXData.Headers.Count;
            costInputs.CalculatedHXHeight = mHXData.GetCoilHeight();
            costInputs.Rows = mHXData.NRows;
            costInputs.Columns = mHXData.NColumns;
            costInputs.TubeLength = mHXData.MicrochannelGeometryData.TubeLength;
            costInputs.FinMaterialDensity = mHXData.MaterialData.FinMaterialDensity;
            costInputs.TubeMaterialDensity = mHXData.MaterialData.TubeMaterialDensity;
            costInputs.TotalTubes = mHXData.TotalTubes;
            mCost = 0.0;
            // Any exception from loading or running the cost correlation is swallowed, and the
            // cost is left at zero.
            try
            {
                mCost = mCorrelations.InitializeGetCostCorrelation(mHXData.MaterialData.CostLibraryPath,
                                                                    mHXData.MaterialData.CostCorrelationClassName,
                                                                    costInputs);
            }
            catch (Exception)
            {
                mCost = 0.0;
            }
            return;
        }

        /// <summary>
        /// Delegates to CalculateHeaderEntryExitDP, which chooses expansion or contraction from the
        /// header type, so this and the exit variant return the same value for the same header.
        /// </summary>
        protected double CalculateHeaderEntryExpansionDP(HXHeader hdr)
        {
            return CalculateHeaderEntryExitDP(hdr);
        }

        protected double CalculateHeaderExitContractionDP(HXHeader hdr)
        {
            return CalculateHeaderEntryExitDP(hdr);
        }

        /// <summary>
        /// Returns the loss where the connecting tube meets the header: an expansion for Inlet
        /// headers, a contraction for Outlet headers and zero for any other type.
        /// </summary>
        protected double CalculateHeaderEntryExitDP(HXHeader hdr)
        {
            double expDP = 0;
            double contDP = 0;
            double entryExitDP = 0;
            RefrigerantHTCDPInputs HeaderDPInputs = new RefrigerantHTCDPInputs();
            // A connecting tube ID of zero or a header diameter of zero means there is no entry or
            // exit step, and the result stays zero.
            if ((hdr.ConnectingTubeID == 0) || (hdr.HeaderDiameter == 0))
            {
                // No contribution from either of entry or exit
            }
            else
            {
                // Fluid properties come from the header's own stream pressure, enthalpy and
                // temperature, and the quality found here is passed to the correlation.
                HXSegment.FillPressureDropProperties(HeaderDPInputs, mBriterioProps, mTubeFluid,
                    hdr.StreamState.Pressure, hdr.StreamState.Enthalpy, hdr.StreamState.Temperature);
                HeaderDPInputs.MassFlowRate = hdr.StreamState.MassFlowRate;
                HeaderDPInputs.ConnectingTubeID = hdr.ConnectingTubeID;
                HeaderDPInputs.HeaderID = hdr.HeaderDiameter;
                if (hdr.HeaderType == HXTubeEndHeaderType.Inlet)
                {
                    if (hdr.ConnectingTubeID == 0)
                    {
                        expDP = 0;
                        entryExitDP = 0;
                    }
                    else
                    {
                        entryExitDP = HXTFMCCorrelations.GetHeaderEntryExpansionDP(mCorrelations, HeaderDPInputs, HeaderDPInputs.Quality);
                    }
                }
                else if (hdr.HeaderType == HXTubeEndHeaderType.Outlet)
                {
                    if (hdr.ConnectingTubeID == 0)
                    {
                        contDP = 0;
                        entryExitDP = 0;
                    }
                    else
                    {
                        entryExitDP = HXTFMCCorrelations.GetHeaderExitContractionDP(mCorrelations, HeaderDPInputs, HeaderDPInputs.Quality);
                    }
                }
                else
                {
                    expDP = 0.0;
                    contDP = 0.0;
                    entryExitDP = 0.0;
                }
            }
            // At most one of the three terms is non-zero, so the sum equals the single loss chosen
            // above.
            return expDP + contDP + entryExitDP;
        }

        /// <summary>
        /// Air properties are evaluated once, at the temperature and moisture of tube 1 segment 1
        /// and the coil air pressure, and are then used for the whole coil in the correlation
        /// inputs.
        /// </summary>
        protected override void CalculateAirHTCDP()
        {
            double rho = 0.0, cond = 0.0, mu = 0.0;
            double specHeat = 0.0;
            double[,] HTCAir; //[tube, segment]
            double[,] DPAir; //[tube, segment]
            double[,] FinEffAir; //[tube, segment]
            int i, j;
            AirHTCDPInputs correlationInputs = new AirHTCDPInputs();
            double T = mTAir[1, 1];
            double P = mAirSideData.Pressure;
            double Rh = mRHAir[1, 1];
            GetSecondaryFluid_TransTPRH(mShellFluid, T, P, Rh, ref rho, ref specHeat, ref cond, ref mu);
            correlationInputs.AirConductivity = cond;
            correlationInputs.AirDensity = rho;
            correlationInputs.AirSpecificHeat = specHeat;
            correlationInputs.AirViscosity = mu;
            correlationInputs.HXType = (int)mHXData.HXType;
            correlationInputs.Rows = mMCGeometryData.NTubesPerBank;
            correlationInputs.Columns = mMCGeometryData.NBanks;
            correlationInputs.Segments = mMCGeometryData.NSegments;
            correlationInputs.TubeHeight = mMCGeometryData.TubeHeight;
            correlationInputs.TubeWidth = mMCGeometryData.TubeWidth;
            correlationInputs.TubeLength = mMCGeometryData.TubeLength;
            correlationInputs.TubeVerticalSpacing = mMCGeometryData.TubeVerticalSpacing;
            correlationInputs.BankHorizontalSpacing = mMCGeometryData.BankHorizontalSpacing;
            correlationInputs.TotalTubes = mHXData.TotalTubes;
            correlationInputs.FinType = (int)mFinData.FinType;
            correlationInputs.FinSpacing = mFinData.FinSpacing;
            correlationInputs.FinThickness = mFinData.FinThickness;
            correlationInputs.FinHeight = mFinData.FinHeight;
            correlationInputs.FinDepth = mFinData.FinDepth;
            correlationInputs.LouverAngle = mFinData.LouverAngle;
            correlationInputs.LouverHeight = mFinData.LouverHeight;
            correlationInputs.LouverPitch = mFinData.LouverPitch;
            correlationInputs.LouverLength = mFinData.LouverLength;
            correlationInputs.LouverSquareVFlatWidth = mFinData.LouverSquareVFlatWidth;
            correlationInputs.LouverCount = mFinData.LouverCount;
            correlationInputs.LouverSquareVHalfAngle = mFinData.LouverSquareVHalfAngle;
            correlationInputs.LouverSquareVInsideRadius = mFinData.LouverSquareVInsideRadius;
            correlationInputs.LouverSquareVUseEdges = mFinData.LouverSquareVUseEdges;
            correlationInputs.MCHasExtendedFins = mFinData.MCSHasExtendedFins;
            // For multi-punch rectangle fins, the louver has to fit in the fin gap, which is
            // vertical spacing minus tube height. For example, 10 mm spacing and 2 mm tubes leave
            // 8 mm, so a 9 mm louver throws.
            if (mFinData.FinType == (int)FinType.MultiPunch_Rectangle &&
                mFinData.LouverLength > mMCGeometryData.TubeVerticalSpacing - mMCGeometryData.TubeHeight)
            {
                throw new ApplicationException("Invalid dimensions. Louver length cannot be greater than the fin height between two tubes.");
            }
            correlationInputs.UserParameters = mHXData.UserParameters;
            // These areas come from CalculateDimensions, so it has to run before this method for
            // the correlations to see real values.
            correlationInputs.TubeArea = mAirHTArea;
            correlationInputs.FinArea = mSecondaryHTArea;
            correlationInputs.MinimumFreeFlowArea = mMinFreeFlowArea;
            correlationInputs.FaceArea = mCoilFaceArea;
            // Arrays are sized NTubes + 1 by NSegs + 1 so they can be indexed from 1 in the same
            // [tube, segment] order as Tubes and Segments.
            HTCAir = new double[NTubes + 1, NSegs + 1];
            DPAir = new double[NTubes + 1, NSegs + 1];
            FinEffAir = new double[NTubes + 1, NSegs + 1];
            correlationInputs.AirAvgVelocity = mAvgAirInletV;
            // DPAir is loaded with each segment's air velocity, and that same array is passed to
            // both the air DP and air HTC correlations.
            for (i = 1; i <= NTubes; i++)
            {
                for (j = 1; j <= NSegs; j++)
                {
                    DPAir[i, j] = Tubes[i].Segments[j].VAir;
                }
            }
            mAirADP = mCorrelations.GetAirDP(correlationInputs, DPAir);
            // Reynolds number and friction factor are read right after GetAirDP, because the same
            // inputs object then goes to GetAirHTC, whose Reynolds number is read after it.
            mAvgAirDPRe = correlationInputs.CalculatedRe;
            mAvgAirfFactor = correlationInputs.CalculatedfFactor;
            mCorrelations.GetAirHTC(correlationInputs, DPAir, HTCAir);
            // Only the first tube and segment are checked: a zero, negative or NaN heat transfer
            // coefficient there stops the solve.
            if (HTCAir[1, 1] <= 0 || double.IsNaN(HTCAir[1, 1]))
            {
                throw new ApplicationException(Properties.Resources.ERRMSG_ZERONAN_AIRHTC);
            }
            mAvgAirjFactor = correlationInputs.CalculatedjFactor;
            mAvgAirHTCRe = correlationInputs.CalculatedRe;
            //  Use data above to calculate finEfficiency
            FinEfficiencyInputs finInputs = new FinEfficiencyInputs();
            finInputs.Rows = mMCGeometryData.NTubesPerBank;
            finInputs.Columns = mMCGeometryData.NBanks;
            finInputs.Segments = mMCGeometryData.NSegments;
            finInputs.TubeHeight = mMCGeometryData.TubeHeight;
            finInputs.TubeWidth = mMCGeometryData.TubeWidth;
            finInputs.TubeLength = mMCGeometryData.TubeLength;
            finInputs.TubeArea = mAirHTArea;
            finInputs.TubeVerticalSpacing = mMCGeometryData.TubeVerticalSpacing;
            finInputs.TubeThermalConductivity = mMaterialData.TubeThermalConductivity;
            finInputs.FinSpacing = mFinData.FinSpacing;
            finInputs.FinThickness = mFinData.FinThickness;
            finInputs.FinArea = mSecondaryHTArea;
            finInputs.FinType = mFinData.FinType;
            finInputs.FinThermalConductivity = mMaterialData.FinThermalConductivity;
            finInputs.FinDepth = mFinData.FinDepth;
            finInputs.Refrigerant = (int)mTubeFluid;
            finInputs.HXType = (int)HeatExchangerType.MicroChannel;
            // The fin efficiency correlation is set up from the fin data on every call, just
            // before it is used; a failed setup throws.
            if (!mCorrelations.InitializeFinEfficiency(mFinData))
            {
                throw new ApplicationException("Failed to initialize fin efficiency correlation");
            }
            mCorrelations.GetFinEfficiency(finInputs, HTCAir, FinEffAir);
            // Per-segment fin effectiveness and air heat transfer coefficient are copied onto each
            // segment for the refrigerant-side solve.
            for (i = 1; i <= NTubes; i++)
            {
                for (j = 1; j <= NSegs; j++)
                {
                    Tubes[i].Segments[j].FinEffectiveness = FinEffAir[i, j];
                    Tubes[i].Segments[j].AHTC = HTCAir[i, j];
                }
            }
        }

        /// <summary>
        /// Fin height is the gap between tubes, vertical spacing minus tube height. For louver
        /// fins, fin depth covers all banks and the gaps between them; for example 2 banks of 20 mm
        /// tubes at 25 mm spacing give 2 × 20 + 1 × 5 = 45 mm. The two other supported fin types
        /// take the depth from the fin data, and any other type throws.
        /// </summary>
        protected override void CalculateDimensions()
        {
            double tubeSpacing = mMCGeometryData.TubeVerticalSpacing;
            double bankSpacing = mMCGeometryData.BankHorizontalSpacing;
            double tubeHt = mMCGeometryData.TubeHeight;
            double tubeLength = mMCGeometryData.TubeLength;
            double tubeWdth = mMCGeometryData.TubeWidth;
            // fin height between two tubes
            double finHeight = mMCGeometryData.TubeVerticalSpacing - mMCGeometryData.TubeHeight;
            // fin depth. For individual fins this is the bank width + accommodation around the edges.
            // For continuous fins, because we have to necessarily include the fins between banks
            // we need to include the entire bank spacing. Failure to do so has been
            // seen to result in calculation errors.
            double finDepth;
            switch ((FinType)mFinData.FinType)
            {
                case FinType.Louver:
                    {
                        double bankSpace = mMCGeometryData.BankHorizontalSpacing - tubeWdth;
                        finDepth = NBanks * tubeWdth + (NBanks - 1) * bankSpace;
                        break;
                    }
                case FinType.MultiPunch_Rectangle:
                case FinType.LouverSquareV:
                    {
                        finDepth = mFinData.FinDepth;
                        break;
                    }
                default:
                    throw new ApplicationException("This type of microchannel fin type is not supported.");
            }
            double portCSArea = 0;
            double portWdth = 0;
            double portHgt = 0;
            // Port cross-section area comes from the port type: width × height for rectangular
            // ports, πd²/4 for circular ports, or the given area for ports specified by hydraulic
            // diameter and area. An unknown type throws.
            switch ((HXMicrochannelPortType)mMCGeometryData.PortType)
            {
                case HXMicrochannelPortType.RectangularPortWithDhCS:
                case HXMicrochannelPortType.RectangularPort:
                    {
                        portWdth = mMCGeometryData.PortWidth;
                        portHgt = mMCGeometryData.PortHeight;
                        portCSArea = portWdth * portHgt;
                        break;
                    }
                case HXMicrochannelPortType.CircularPort:
                    {
                        portWdth = mMCGeometryData.PortDiameter;
                        portHgt = mMCGeometryData.PortDiameter;
                        portCSArea = Math.PI * portHgt * portHgt / 4.0;
                        break;
                    }
                case HXMicrochannelPortType.DhCSSpecifiedPort:
                    {
                        portWdth = mMCGeometryData.PortHydraulicDiameter;
                        portHgt = mMCGeometryData.PortHydraulicDiameter;
                        portCSArea = mMCGeometryData.PortCrossSectionArea;
                        break;
                    }
                default:
                    throw new ApplicationException("This type of microchannel port is not supported.");
            }
            // Width and height are reset to the rectangular port values whatever the port type, so
            // only portCSArea keeps the value chosen by the switch.
            portWdth = mMCGeometryData.PortWidth;
            portHgt = mMCGeometryData.PortHeight;
            int nPorts = mMCGeometryData.PortsPerTube;
            double finInnerThickness = mFinData.FinSpacing;
            double finOuterThickness = mFinData.FinThickness;
            // Tube material volume is the solid tube envelope minus its ports, times all tubes.
            // For example, 20 × 2 × 500 mm = 20000 mm³ minus 10 ports of 1 × 1 × 500 = 5000 gives
            // 15000 mm³ per tube.
            double portVolume = portCSArea * tubeLength * nPorts;
            double tubeVolume = tubeWdth * tubeHt * tubeLength;
            mTubeMatlVolume = (tubeVolume - portVolume) * (mMCGeometryData.NBanks * mMCGeometryData.NTubesPerBank);
            // fincap is tube length / (2 × (FinSpacing + FinThickness)) × 2 × (fin height +
            // FinSpacing); fin material is that times the number of fin layers, tube width and fin
            // thickness.
            double perimeterVolume = 2 * (finHeight + finInnerThickness);
            double finVolume = 2 * (finInnerThickness + finOuterThickness);
            double volumesInSegment = tubeLength / finVolume;
            double fincap = volumesInSegment * perimeterVolume;
            double temp = 0.0;
            // Without extended fins there is one fin layer in each gap between tubes,
            // NTubesPerBank − 1 per bank. With extended fins two outer layers are added, for
            // example 38 versus 42 layers for 20 tubes × 2 banks.
            if (mFinData.MCSHasExtendedFins == (int)HXBoolean.False)
            {
                temp = (mMCGeometryData.NTubesPerBank - 1) * mMCGeometryData.NBanks;
            }
            else
            {
                temp = (mMCGeometryData.NTubesPerBank + 1) * mMCGeometryData.NBanks;
            }
            mFinMatlVolume = temp * fincap * tubeWdth * finOuterThickness;
            // area between fins.
            mFinHeight = finHeight;
            double tubewiththickness = finInnerThickness + finOuterThickness;
            // Fin count along a tube is the whole number of fin pitches (FinSpacing +
            // FinThickness) that fit in the tube length; for example 500 / 1.3 = 384.6 truncates
            // to 384.
            int finNumberInSegment = (int)(tubeLength / tubewiththickness);
            double portSpacingInTube = (tubeWdth - nPorts * portWdth) / (nPorts + 1);
            // Primary air area per tube is the two edges, 2 × height × length, plus the two broad
            // faces minus the strip covered by fin roots, times all tubes.
            mAirHTArea = (2.0 * tubeHt * tubeLength + 2.0 * tubeWdth * (tubeLength - finNumberInSegment * finOuterThickness)) * NTubes;
            // Secondary area counts both faces of every fin in each of NRows − 1 fin layers;
            // extended fins add one more layer on each outer side.
            mSecondaryHTArea = 2.0 * finNumberInSegment * finHeight * finDepth * (NRows - 1);
            if (mFinData.MCSHasExtendedFins == (int)HXBoolean.True)
            {
                mSecondaryHTArea += 2.0 * finHeight * finDepth * finNumberInSegment;     // fins on the side where we have air.
                mSecondaryHTArea += 2.0 * finHeight * finDepth * finNumberInSegment;     // fins on the side where we are calculating the area from, the vertical side.
            }
            mTotalHTArea = mAirHTArea + mSecondaryHTArea;

            // frontal area
            mCoilFaceArea = tubeLength * ((NTubesPerBank - 1) * tubeSpacing + tubeHt);
            if (mFinData.MCSHasExtendedFins == (int)HXBoolean.True)
            {
                mCoilFaceArea += tubeLength * finHeight;
                mCoilFaceArea += tubeLength * finHeight;
            }
            double bankWidth = (NBanks - 1) * bankSpacing + tubeWdth;
            mCoilVolume = mCoilFaceArea * bankWidth;
            // Calculate minimum free flow area instide fins.
            double temp1 = (tubeSpacing - tubeHt) * tubeLength - finNumberInSegment * finHeight * finOuterThickness;
            mMinFreeFlowArea = (NTubesPerBank - 1) * temp1;
            if (mFinData.MCSHasExtendedFins == (int)HXBoolean.True)
            {
                mMinFreeFlowArea += (tubeLength - finNumberInSegment * finOuterThickness) * finHeight;
                mMinFreeFlowArea += (tubeLength - finNumberInSegment * finOuterThickness) * finHeight;
            }
            // For square-V louver fins, the areas computed above are replaced by the four values
            // HXAreas returns, assigned exactly as written. Inputs that give a non-positive
            // cross-section or a negative area throw.
            if (mFinData.FinType == (int)FinType.LouverSquareV)
            {
                double louverLen = 0;
                double mOriginalMinAirCrossSectionalArea = 0;
                double mOriginalFaceArea = 0;
                double mOriginalFinArea = 0;
                HXAreas.GetMCSquareVFinLouverAreas(mHXData,
                                                    ref mOriginalMinAirCrossSectionalArea,
                                                    ref mOriginalFaceArea,
                                                    ref mOriginalFinArea,
                                                    ref louverLen);
                if (mOriginalMinAirCrossSectionalArea <= 0 || mOriginalFaceArea < 0 || mOriginalFinArea < 0)
                {
                    throw new ArgumentException("Negative surface areas for Louver Square-V fins. Check your inputs.");
                }
                mMinFreeFlowArea = louverLen;
                mCoilFaceArea = mOriginalMinAirCrossSectionalArea;
                mSecondaryHTArea = mOriginalFinArea;
                mAirHTArea = mOriginalFaceArea;
                mTotalHTArea = mSecondaryHTArea + mAirHTArea;
            }
            double refPortHydDiam = 0.0;
            double refPortAreaPerTube = 0.0;
            HXMicrochannelGeometryData mcGeom = mHXData.MicrochannelGeometryData;
            HXMicrochannelGeometryData.GetPortFlowDimensions((HXMicrochannelPortType)mcGeom.PortType,
                                                        mcGeom.PortWidth,
                                                        mcGeom.PortHeight,
                                                        mcGeom.PortDiameter,
                                                        mcGeom.PortHydraulicDiameter,
                                                        mcGeom.PortCrossSectionArea,
                                                        ref refPortHydDiam,
                                                        ref refPortAreaPerTube);
            // Refrigerant-side area is ports per tube × total tubes × tube length × the per-port
            // value GetPortFlowDimensions returns.
            mRefrigerantHTArea = mcGeom.PortsPerTube * mHXData.TotalTubes * mcGeom.TubeLength * refPortAreaPerTube;
            // Passed on to the bonding correlation
            double factor = mTotalHTArea / mAirHTArea;
            for (int i = 1; i <= NTubes; i++)
            {
                for (int j = 1; j <= NSegs; j++)
                {
                    Tubes[i].Segments[j].FinRatio = factor;
                }
            }
        }

        protected override bool ValidateJTA()
        {
            // Assign an initial setting
            int n = 0;
            int j;

            // Tube n sits in column (n − 1) / NTubesPerBank + 1 and row n − NTubesPerBank ×
            // (column − 1); for example, with 20 tubes per bank, tube 25 is column 2, row 5. Both
            // branches give the same result for the first bank.
            n = 1;
            for (; n <= NTubes; n++)
            {
                if (n <= NTubesPerBank) // First column passes inlet air
                {
                    Tubes[n].Col = 1;
                    Tubes[n].Row = n;
                }
                else
                {
                    Tubes[n].Col = (n - 1) / NTubesPerBank + 1;
                    Tubes[n].Row = n - (NTubesPerBank * (Tubes[n].Col - 1));
                }
                Tubes[n].FlowType = (MCFlowType)mMCGeometryData.FlowType;
            }
            // With no junction-tube array the positions are still set, but nothing is checked and
            // no directions are traced; false tells the caller no headers are connected.
            if (mJTA == null || mJTA.GetLength(0) == 0)
            {
                return false; // no headers connected. Nothing to check either.
            }
            if (NJunctions >= 1)
            {
                // Set flags
                bool[] foundtube = new bool[NTubes + 1];
                // Plugged, unused tubes are pre-marked as found, so they are exempt from the
                // connection checks below.
                for (n = 1; n <= NTubes; n++)
                {
                    foundtube[n] = false;
                    if (Tubes[n].TubeType == HXTubeEndHeaderType.PluggedUnused)
                    {
                        foundtube[n] = true;
                    }
                }
                long Ninlet, Noutlet, Ninout, Ninboth;
                n = 1;
                for (; n <= NTubes; n++)
                {
                    for (int k = 1; k <= NInletStreams; k++)
                    {
                        // A tube that carries an inlet stream must leave exactly one junction (one
                        // -1 entry), unless it also carries an outlet stream.
                        if (n == mInletStreams[k - 1].TubeNumber)
                        {
                            Ninlet = 0;
                            for (j = 1; j <= NJunctions; j++)
                            {
                                if (mJTA[j, n] == -1)
                                {
                                    Ninlet += 1;
                                }
                            }
                            if (Ninlet != 1 && !mOutletStreams.Contains(n))
                            {
                                throw new ApplicationException("Invalid JTA : Inlet streams scan.");
                            }
                            foundtube[n] = true;
                        }
                    }
                    for (int k = 1; k <= NOutletStreams; k++)
                    {
                        // A tube that carries an outlet stream must be fed by exactly one junction
                        // (one +1 entry), unless it also carries an inlet stream.
                        if (n == mOutletStreams[k - 1].TubeNumber)
                        {
                            Noutlet = 0;
                            for (j = 1; j <= NJunctions; j++)
                            {
                                if (mJTA[j, n] == 1)
                                {
                                    Noutlet += 1;
                                }
                            }
                            if (Noutlet != 1 && !mInletStreams.Contains(n))
                            {
                                throw new ApplicationException("Invalid JTA. Outlet streams scan.");
                            }
                            foundtube[n] = true;
                        }
                    }
                }
                n = 1;
                // Every remaining tube is an internal pass, so it must appear exactly once as a
                // junction inlet and once as a junction outlet.
                for (; n <= NTubes; n++)
                {
                    if (!foundtube[n])
                    {
                        Ninout = 0;
                        Ninboth = 0;
                        for (j = 1; j <= NJunctions; j++)
                        {
                            if (mJTA[j, n] == -1)
                            {
                                Ninout += 1;
                            }
                            if (mJTA[j, n] == 1)
                            {
                                Ninboth += 1;
                            }
                        }
                        if (Ninout != 1 || Ninboth != 1)
                        {
                            throw new ApplicationException("Invalid JTA. Second Scan");
                        }
                        foundtube[n] = true;
                    }
                }
                // Check NAssocIn and NAssocOut.
                for (j = 1; j <= NJunctions; j++)
                {
                    Ninout = 0;
                    Ninboth = 0;
                    n = 1;
                    for (; n <= NTubes; n++)
                    {
                        if (mJTA[j, n] == -1)
                        {
                            Ninout += 1;
                        }
                        if (mJTA[j, n] == 1)
                        {
                            Ninboth += 1;
                        }
                    }
                    if (Ninout < 1 || Ninboth < 1)
                    {
                        throw new ApplicationException("Invalid JTA");
                    }
                }
            }
            // Inlet-stream tubes seed the direction tracking, which then pushes directions through
            // the junctions to every connected tube.
            foreach (HXStream inlet in mHXData.InletStreams)
            {
                Tubes[inlet.TubeNumber].Direction = inlet.Direction;
            }
            TrackTubeDirection();
            return true;
        }

        /// <summary>
        /// Propagates flow direction through the junctions: each junction takes the direction of
        /// its -1 tube and gives the opposite sign to every +1 tube. Passes repeat until every tube
        /// has a non-zero direction, with plugged tubes counted as done. More than NTubes passes
        /// throws.
        /// </summary>
        protected void TrackTubeDirection()
        {
            //Variables
            int j, m, Ntotal;
            int DirPass = 0;
            if (NJunctions >= 1)
            {
                int iter = 0;
                do
                {
                    iter++;
                    // When junctions are listed in flow order, a chain is resolved in one pass.
                    // For example, inlet tube 1 at +1 gives tube 2 −1 through junction 1, then
                    // tube 3 +1 through junction 2; listed out of order, later passes pick up what
                    // earlier ones missed.
                    for (m = 1; m <= NJunctions; m++)
                    {
                        for (j = 1; j <= NTubes; j++)
                        {
                            if (mJTA[m, j] == -1) //Tube is an Inlet tube to this junction
                            {
                                DirPass = (int)Tubes[j].Direction;
                            }
                        }
                        for (j = 1; j <= NTubes; j++)
                        {
                            if (mJTA[m, j] == 1)
                            {
                                Tubes[j].Direction = (HXTubeDirection)(-DirPass);
                            }
                        }
                    }
                    Ntotal = 0;
                    for (j = 1; j <= NTubes; j++)
                    {
                        if (Tubes[j].TubeType == HXTubeEndHeaderType.PluggedUnused)
                        {
                            Ntotal += Math.Abs(1);
                        }
                        else
                        {
                            // Ntotal reaches NTubes only when every tube contributes exactly one,
                            // which relies on set directions being ±1 and an unset direction being
                            // zero.
                            Ntotal += Math.Abs((int)Tubes[j].Direction);
                        }
                    }
                } while (Ntotal < NTubes && iter <= NTubes);
                // If maximum iterations are reached while tracking air direction, throw exception!
                if (iter > NTubes)
                {
                    throw new ApplicationException("Error tracking tube direction");
                }
            }
        }

        /// <summary>
        /// Couples each bank to the one upstream: every tube after the first bank takes its inlet
        /// air enthalpy and humidity ratio from the tube in the same row of the previous column.
        /// The return value is the total absolute change in inlet enthalpy, scaled by the inlet
        /// enthalpy of tube 1 segment 1 times tube count times segments, for use as a relative
        /// convergence residual.
        /// </summary>
        protected double SuccessiveAirSide()
        {
            int ip, j;
            int jstart;
            double res;
            double sum = 0.0;
            try
            {
                for (ip = 1; ip <= NTubes; ip++)
                {
                    if (ip > NTubesPerBank)
                    {
                        for (j = 1; j <= NSegs; j++)
                        {
                            // Upstream tube index is Row + (Col − 2) × NTubesPerBank; for example,
                            // with 20 tubes per bank, tube 25 (column 2, row 5) reads from tube 5.
                            jstart = mTubes[ip].Row + (mTubes[ip].Col - 2) * NTubesPerBank;
                            // Matching directions pair segment j with segment j. Opposite
                            // directions pair j with NSegs − j + 1, for example segment 1 with
                            // segment 10 when NSegs is 10, so that the same air stream lines up.
                            if ((int)mTubes[ip].Direction * (int)mTubes[jstart].Direction == 1)
                            {
                                // Double banks together
                                sum += Math.Abs(mTubes[ip].Segments[j].hAirIn - mTubes[jstart].Segments[j].hAirOut);
                                mTubes[ip].Segments[j].hAirIn = mTubes[jstart].Segments[j].hAirOut;
                                mTubes[ip].Segments[j].HRAirIn = mTubes[jstart].Segments[j].HRAirOut;
                            }
                            else
                            {
                                // Double the banks together. Pay attention to flow arrangement. Single column tubes flowing
                                // in opposite directions require that we don't start our index j from 1.
                                sum += Math.Abs(mTubes[ip].Segments[j].hAirIn - mTubes[jstart].Segments[NSegs - j + 1].hAirOut);
                                mTubes[ip].Segments[j].hAirIn = mTubes[jstart].Segments[NSegs - j + 1].hAirOut;
                                mTubes[ip].Segments[j].HRAirIn = mTubes[jstart].Segments[NSegs - j + 1].HRAirOut;
                            }
                        }
                    }
                }
                res = mTubes[1].Segments[1].hAirIn;
                // A zero inlet enthalpy at tube 1 segment 1 makes this a division by zero, giving
                // infinity or NaN rather than an exception.
                sum /= (res * (Tubes.Count * NSegs));
                return sum;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Builds the first-bank inlet air profile per row and segment and copies it onto every
        /// tube as its starting inlet state. SuccessiveAirSide later replaces the inlet enthalpy
        /// and humidity ratio of the later banks with upstream outlet values.
        /// </summary>
        protected override void InitializeAirSide()
        {
            int i, j, k;
            double[,] mdotAir = new double[NTubesPerBank + 1, NSegs + 1];
            double[,] HRAirTube = new double[NTubesPerBank + 1, NSegs + 1];
            double[,] hAirTube = new double[NTubesPerBank + 1, NSegs + 1];
            double HRR = 0.0;
            double rho = 0.0;
            double hAir = 0.0;
            double cond = 0.0;
            double T = 0.0;
            double RH = 0.0;
            double AExtAir = 0.0;
            // When the shell fluid is not humid air, every moisture value is zeroed, so the
            // property calls below see dry conditions.
            if (mShellFluid != Refrigerant.Humid_Air)
            {
                for (int n = 0; n < mRHAir.GetLength(0); n++)
                {
                    for (int m = 0; m < mRHAir.GetLength(1); m++)
                    {
                        mRHAir[n, m] = 0;
                    }
                }
            }
            // Single bank flows
            AExtAir = mMCGeometryData.TubeLength;
            double Pair = mHXData.AirSideData.Pressure;
            for (i = 1; i <= NTubes; i++)
            {
                for (j = 1; j <= NSegs; j++)
                {
                    Tubes[i].Segments[j].PAirIn = Pair;
                }
            }
            // Per-row segment heights from the air-side dimensions weight the air mass flow; the
            // array is indexed by row starting at 1.
            double[] tubeSegmentHeight = mHXData.AirSideDimensions.GetTubeSegmentHeight();
            // Writing the correct entering conditions for air
            for (i = 1; i <= NTubesPerBank; i++)
            {
                for (j = 1; j <= NSegs; j++)
                {
                    // This loop is required because we need to convert our inlet RH to humidity ratio based on the
                    // average temperature around the tube, not air inlet temperature alone.
                    RH = mRHAir[i, j];
                    T = mTAir[i, j];
                    GetSecondaryFluid_ThermTPRH(mShellFluid, T, Pair, RH, ref cond, ref HRR, ref rho, ref hAir);
                    hAirTube[i, j] = hAir;
                    HRAirTube[i, j] = HRR;
                    // Mass flow is (1 − humidity ratio) × velocity × density × tube length × row
                    // height / NSegs. For example 0.99 × 2 m/s × 1.2 kg/m³ × 0.5 m × 0.01 m / 10 =
                    // 0.001188 kg/s.
                    mdotAir[i, j] = (1 - HRR) * mVAir[i, j] * rho * AExtAir * tubeSegmentHeight[i] / NSegs;
                }
            }
            for (i = 1; i <= NTubes; i++)
            {
                for (j = 1; j <= NSegs; j++)
                {
                    // Air arrays are in fixed segment order, while a tube's segments follow its
                    // own flow direction; OutScreen tubes keep j, and others use the reversed
                    // index NSegs − j + 1.
                    k = Tubes[i].Direction == HXTubeDirection.OutScreen ? j : NSegs - j + 1;
                    Tubes[i].Segments[k].MassflowRateAir = mdotAir[Tubes[i].Row, j];
                    Tubes[i].Segments[k].HRAirIn = HRAirTube[Tubes[i].Row, j];
                    Tubes[i].Segments[k].hAirIn = hAirTube[Tubes[i].Row, j];
                    Tubes[i].Segments[k].VAir = mVAir[Tubes[i].Row, j];
                }
            }
        }

        /// <summary>
        /// inHeaderData holds the upstream tube count at [0] and the downstream tube count at [1].
        /// No upstream tubes means an inlet header, no downstream tubes an outlet header, and both
        /// mean an intermediate header. A header ID of zero or less gives no drop.
        /// </summary>
        protected virtual double CalculateHeaderDP(int[] inHeaderData,
            RefrigerantHTCDPInputs HeaderDPInputs)
        {
            if (HeaderDPInputs.HeaderID <= 0)
            {
                return 0.0;
            }
            int Nup = inHeaderData[0];
            int Ndown = inHeaderData[1];
            // The midpoint tube is (N + 1) / 2 in integer division, for example 3 for five tubes
            // and 2 for four; pressure drop is stepped only up to or from this tube.
            int MidUpstreamTube = (Nup + 1) / 2;
            int MidDownstreamTube = (Ndown + 1) / 2;

            double inletMassflowRate = HeaderDPInputs.MassFlowRate;
            double ip = HeaderDPInputs.Pressure;
            double entryPressure = HeaderDPInputs.Pressure;
            double enthalpy = HeaderDPInputs.Enthalpy;
            double width = mMCGeometryData.PortHeight;
            double height = mMCGeometryData.PortWidth;
            double wp = 2.0 * width * height / (width + height);
            // supply the geometry similar to other tube header dP calcs
            HeaderDPInputs.TubeID = HeaderDPInputs.HeaderID;
            HeaderDPInputs.TubePortHydraulicDiameter = HeaderDPInputs.TubeID;
            HeaderDPInputs.TubePortCrossSectionArea = 0.7853981633974483 * HeaderDPInputs.TubeID * HeaderDPInputs.TubeID;
            HeaderDPInputs.SegmentLength = mMCGeometryData.TubeVerticalSpacing;
            double newMassFlowRate = HeaderDPInputs.MassFlowRate;
            double segFlowRate = newMassFlowRate / Ndown;
            if (Nup == 0)
            {
                ip -= CalculateInletHeaderDP(inHeaderData, HeaderDPInputs, MidDownstreamTube, Ndown);
            }
            else if (Ndown == 0)
            {
                ip -= CalculateOutletHeaderDP(inHeaderData, HeaderDPInputs, MidUpstreamTube, Nup);
            }
            else
            {
                ip -= CalculateIntermediateHeaderDP(inHeaderData, HeaderDPInputs, MidUpstreamTube, MidDownstreamTube, Nup, Ndown);
            }
            // The result is entry pressure minus the pressure after stepping; the inputs object is
            // left with the pressure and mass flow of the last step.
            double dP = entryPressure - ip;
            return dP;
        }

        /// <summary>
        /// Walks a distributing header from the entry toward the middle tube: each step uses the
        /// current flow, and then one tube's share is drawn off. For example, 0.04 kg/s into 4
        /// tubes steps twice, at 0.04 and 0.03 kg/s.
        /// </summary>
        private double CalculateInletHeaderDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs, int MidDownstreamTube, int Ndown)
        {
            double DP = 0.0;
            double entryPressure = HeaderDPInputs.Pressure;
            double ip = 0.0; // inlet pressure in common header
            // mass flow
            double massFlowRate = HeaderDPInputs.MassFlowRate;
            double segFlowRate = massFlowRate / Ndown;
            ip = HeaderDPInputs.Pressure;
            double enthalpy = HeaderDPInputs.Enthalpy;
            for (int i = 0; i < MidDownstreamTube; i++)
            {
                // i is the index for the segment number.
                // Calculate pressure drop using Segment dP
                HeaderDPInputs.MassFlowRate = massFlowRate;
                HeaderDPInputs.Pressure = ip;
                ip -= CalculateCommonHeaderDP(HeaderDPInputs);
                massFlowRate -= segFlowRate;
            }
            DP = entryPressure - ip;
            return DP;
        }

        /// <summary>
        /// Returns the friction drop over one header step, choosing the liquid, vapor or two-phase
        /// correlation from the quality at the step's pressure and enthalpy. Single-phase fluids
        /// that are not from the property library skip the flash, take quality −1 and keep the
        /// given temperature.
        /// </summary>
        private double CalculateCommonHeaderDP(RefrigerantHTCDPInputs headerDPInputs)
        {
            double dPSegment = 0;
            double ip = 0.0;
            double T = 0.0;
            double density = 0.0;
            double h = 0.0;
            double x = 0.0;
            ip = headerDPInputs.Pressure;
            T = headerDPInputs.Temperature;
            h = headerDPInputs.Enthalpy;
            if (HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mTubeFluid))
            {
                x = -1;
                T = headerDPInputs.Temperature;
            }
            else
            {
                double cond = 0.0;
                HXFluidPropertiesHelper.PhFlash(mBriterioProps, ip, h, ref T, ref density, ref x, ref cond, mTubeFluid);
            }
            if (x <= 0) // single phase liquid
            {
                // Glycols and non-library single-phase fluids get density and viscosity from
                // pressure and temperature; other liquids use the flash density and a viscosity
                // found from temperature and that density.
                if (MELTEREN.Fluids.BRITERIOProps.IsGlycol(mTubeFluid) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mTubeFluid))
                {
                    double ptDensity = 0.0;
                    double enth = 0.0;
                    double visc = 0.0;
                    double cond = 0.0, stens = 0.0;
                    HXFluidPropertiesHelper.CalculatePTProperties(mBriterioProps, mTubeFluid,
                        ip, T, ref x, ref ptDensity, ref enth, ref visc, ref cond, ref stens);
                    headerDPInputs.Density = ptDensity;
                    headerDPInputs.LiquidDensity = headerDPInputs.Density;
                    headerDPInputs.Viscosity = visc;
                    headerDPInputs.LiquidViscosity = headerDPInputs.Viscosity;
                }
                else
                {
                    headerDPInputs.Density = density;
                    headerDPInputs.LiquidDensity = headerDPInputs.Density;
                    headerDPInputs.Viscosity = mBriterioProps.muTrho(T, density, mTubeFluid);
                    headerDPInputs.LiquidViscosity = headerDPInputs.Viscosity;
                }
                dPSegment = mCorrelations.GetRLHeaderDP(headerDPInputs);
            }
            else if (x >= 1) // single phase vapor
            {
                headerDPInputs.Density = density;
                headerDPInputs.VaporDensity = headerDPInputs.Density;
                headerDPInputs.Viscosity = mBriterioProps.muTrho(T, density, mTubeFluid);
                headerDPInputs.VaporViscosity = headerDPInputs.Viscosity;
                dPSegment = mCorrelations.GetRVHeaderDP(headerDPInputs);
            }
            else  // 2 phase mixture
            {
                headerDPInputs.Quality = x;
                headerDPInputs.Density = density;
                double den = 0, vis = 0, qual = 0, p_sat_temp = 0;
                // Two-phase steps use saturated liquid and vapor density and viscosity at the step
                // pressure, while surface tension is taken at the flash temperature and saturated
                // liquid density.
                mBriterioProps.TransfP(ip, ref p_sat_temp, ref den, ref vis, ref qual, mTubeFluid);    // get liquid (f) states
                headerDPInputs.LiquidDensity = den;
                headerDPInputs.LiquidViscosity = vis;
                mBriterioProps.TransgP(ip, ref p_sat_temp, ref den, ref vis, ref qual, mTubeFluid);    // get vapor (g) states
                headerDPInputs.VaporDensity = den;
                headerDPInputs.VaporViscosity = vis;
                headerDPInputs.SurfaceTension = mBriterioProps.SigmaTrho(T, headerDPInputs.LiquidDensity, mTubeFluid);
                dPSegment = mCorrelations.GetRTPHeaderDP(headerDPInputs);
            }
            // Check results 
            if (Double.IsNaN(dPSegment) || double.IsInfinity(dPSegment))
            {
                throw new ApplicationException("HXMCSolver.CalculateCommonHeaderDP: " +
                "NaN or Infinity dp returned from correlation.");
            }
            return dPSegment;
        }

        /// <summary>
        /// Walks a collecting header: each step adds one tube's share, and drop is counted only
        /// from the middle tube onward. For example, 0.04 kg/s from 4 tubes gives steps at 0.02,
        /// 0.03 and 0.04 kg/s, while the 0.01 kg/s step before the middle is skipped.
        /// </summary>
        private double CalculateOutletHeaderDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs, int MidUpstreamTube, int Nup)
        {
            double DP = 0.0;
            double entryPressure = HeaderDPInputs.Pressure;
            double op = 0.0; // inlet pressure in common header
            // mass flow
            double massFlowRate = HeaderDPInputs.MassFlowRate;
            double segFlowRate = massFlowRate / Nup;
            op = HeaderDPInputs.Pressure;
            double enthalpy = HeaderDPInputs.Enthalpy;
            massFlowRate = 0.0;
            double tempMassFlowRate = HeaderDPInputs.MassFlowRate / Nup;
            for (int i = 1; i <= Nup; i++)
            {
                // i is the segment number
                massFlowRate += tempMassFlowRate;
                // If we are counting the segment after the mid upstream tube,
                // include pressure drop
                if (i >= MidUpstreamTube)
                {
                    // Calculate pressure drop using Segment dP
                    HeaderDPInputs.MassFlowRate = massFlowRate;
                    HeaderDPInputs.Pressure = op;
                    op -= CalculateCommonHeaderDP(HeaderDPInputs);
                }
            }
            DP = entryPressure - op;
            return DP;
        }

        /// <summary>
        /// Combines a collecting half over the upstream tubes, an optional crossing run and a
        /// distributing half over the downstream tubes. Pressure carries from one part to the next.
        /// </summary>
        private double CalculateIntermediateHeaderDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs, int MidUpstreamTube, int MidDownStreamTube, int Nup, int Ndown)
        {
            double DP = 0.0;

            double entryPressure = HeaderDPInputs.Pressure;
            double op = 0.0; // outlet pressure in common header
            // mass flow
            double massFlowRate = HeaderDPInputs.MassFlowRate;
            double segFlowRate = massFlowRate / Nup;
            double enthalpy = 0.0;
            op = HeaderDPInputs.Pressure;
            enthalpy = HeaderDPInputs.Enthalpy;
            op -= CalculateOutletHeaderDP(inHeaderData, HeaderDPInputs, MidUpstreamTube, Nup);
            int j = inHeaderData[2];
            int k = inHeaderData[3];
            // Entries [2] and [3] of inHeaderData give the column where flow leaves the header and
            // the column where it re-enters. When they differ, one extra step of bank spacing ×
            // their difference is added, for example one bank spacing for columns 1 and 2.
            if (j != k)
            {
                HeaderDPInputs.SegmentLength = mMCGeometryData.BankHorizontalSpacing *
                    Math.Abs(j - k);
                // This is the distance between the tube where we are leaving the header and tube
                // where we are entering back the header
                HeaderDPInputs.Pressure = op;
                op -= CalculateCommonHeaderDP(HeaderDPInputs);
            }
            // Step length is reset to the tube pitch, because the crossing step changed it and the
            // distributing half steps tube by tube.
            HeaderDPInputs.SegmentLength = mMCGeometryData.TubeVerticalSpacing;
            op -= CalculateInletHeaderDP(inHeaderData, HeaderDPInputs, MidDownStreamTube, Ndown);
            DP = entryPressure - op;
            return DP;
        }

        /// <summary>
        /// Flow into each downstream tube is the header flow split evenly; for example 0.04 kg/s
        /// over 4 tubes is 0.01 kg/s per tube, which the private overload divides again by ports
        /// per tube.
        /// </summary>
        protected virtual double CalculateContractionDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs)
        {
            int Ndown = inHeaderData[1];
            double massFlowRate = HeaderDPInputs.MassFlowRate;
            double mdotpertube = massFlowRate / Ndown;
            // Extract values out for easy code reading
            return CalculateContractionDP(inHeaderData, HeaderDPInputs, Ndown, mdotpertube);
        }

        /// <summary>
        /// Evaluates one contraction loss into a single port, using port area and hydraulic
        /// diameter and flow per port, for example 0.01 kg/s over 10 ports = 0.001 kg/s. The phase
        /// chooses the liquid, vapor or two-phase correlation.
        /// </summary>
        private double CalculateContractionDP(int[] inHeaderData, RefrigerantHTCDPInputs HeaderDPInputs, int Ndown, double mdotpertube)
        {
            double enthalpy = 0.0;
            double x = 0.0;
            double op = 0.0;
            double T = 0.0;
            double entryPressure = HeaderDPInputs.Pressure;
            double density2 = 0.0;
            op = HeaderDPInputs.Pressure;
            enthalpy = HeaderDPInputs.Enthalpy;

            HeaderDPInputs.TubePortCrossSectionArea = mTubeSegmentInputData.TubePortCrossSectionArea;
            HeaderDPInputs.TubePortHydraulicDiameter = mTubeSegmentInputData.TubePortHydraulicDiameter;
            HeaderDPInputs.MassFlowRate = mdotpertube / mMCGeometryData.PortsPerTube;
            // Glycols and non-library single-phase fluids skip the flash and take quality −1, so
            // they always use the liquid branch with properties from pressure and temperature.
            if (MELTEREN.Fluids.BRITERIOProps.IsGlycol(mTubeFluid) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mTubeFluid))
            {
                x = -1;
                T = HeaderDPInputs.Temperature;
            }
            else
            {
                double cond = 0.0;
                HXFluidPropertiesHelper.PhFlash(mBriterioProps, op, enthalpy, ref T, ref density2, ref x, ref cond, mTubeFluid);
            }
            if (x <= 0) // single phase liquid
            {
                if (MELTEREN.Fluids.BRITERIOProps.IsGlycol(mTubeFluid) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mTubeFluid))
                {
                    double density = 0.0;
                    double enth = 0.0;
                    double visc = 0.0;
                    double cond = 0.0;
                    double stens = 0.0;
                    HXFluidPropertiesHelper.CalculatePTProperties(mBriterioProps, mTubeFluid, op, T, ref x, ref density, ref enth,
                        ref visc, ref cond, ref stens);

                    HeaderDPInputs.Density = density;
                    HeaderDPInputs.LiquidDensity = HeaderDPInputs.Density;
                }
                else
                {
                    HeaderDPInputs.LiquidDensity = density2;
                    HeaderDPInputs.Density = HeaderDPInputs.LiquidDensity;
                }
                op -= mCorrelations.GetRLHeaderContractionDP(HeaderDPInputs);
            }
            else if (x >= 1)// single phase vapor
            {
                HeaderDPInputs.VaporDensity = density2;
                HeaderDPInputs.Density = HeaderDPInputs.VaporDensity;
                op -= mCorrelations.GetRVHeaderContractionDP(HeaderDPInputs);
            }
            else                // 2 phase mixture
            {
                // The two-phase contraction uses saturated liquid and vapor densities at the
                // header pressure, together with the flash quality.
                HeaderDPInputs.Quality = x;
                HeaderDPInputs.LiquidDensity = mBriterioProps.rhofP(op, mTubeFluid);
                HeaderDPInputs.VaporDensity = mBriterioProps.rhogP(op, mTubeFluid);
                op -= mCorrelations.GetRTPHeaderContractionDP(HeaderDPInputs);
            }
            double dP = entryPressure - op;
            return dP;
        }

        /// <summary>
        /// Sets Charge on every header from its volume and an averaged state. Headers of zero or
        /// negative diameter get zero charge.
        /// </summary>
        private void CalculateAllHeadersCharge()
        {
            double avgP, avgh, headerMfr, volume;
            double avgT;
            double D;
            foreach (HXHeader headr in mHXData.Headers)
            {
                headerMfr = 0;
                avgh = 0;
                avgP = 0;
                volume = 0;
                avgT = 0;
                D = headr.HeaderDiameter;
                if (D <= 0)
                {
                    headr.Charge = 0;
                    continue;
                }
                if (headr.TubeInsertionLength == 0)
                {
                    // Without tube insertion, volume is the header cross-section πD²/4 over one
                    // tube pitch per connected tube, counting upstream and downstream tubes.
                    volume = 0.7853981633974483 * D * D
                          * (headr.UpStreamTubes.Count + headr.DownStreamTubes.Count)
                          * mHXData.MicrochannelGeometryData.TubeVerticalSpacing;
                }
                else
                {
                    // Rowlines or Tube Seams along the width of the tube are neglected.
                    // Note, this will undercount volume in big bore headers with small wide flat tubes, limit insertion in that case
                    double headerRadius = D / 2.0;
                    double headerRadsq = headerRadius * headerRadius;
                    // Inserted tube area per tube is insertion length × tube width minus the small
                    // region between the flat tube end and the curved wall. For example D = 10 and
                    // W = 8 give R = 5, joinLength 3, θ = asin(0.8) ≈ 0.927, gap ≈ 40 − 23.18 − 15
                    // = 1.82. A tube wider than the header makes the square root and arcsine NaN.
                    double joinLength = Math.Sqrt(headerRadsq - (0.25 * mHXData.MicrochannelGeometryData.TubeWidth
                                                * mHXData.MicrochannelGeometryData.TubeWidth));
                    double theta = Math.Asin((0.5 * mHXData.MicrochannelGeometryData.TubeWidth) / headerRadius);
                    double circSegment = (headerRadsq * theta);
                    double joinArea = 0.5 * joinLength * D;
                    double gapArea = (headerRadius * mHXData.MicrochannelGeometryData.TubeWidth) - circSegment - joinArea;
                    double tubeArea = headr.TubeInsertionLength * mHXData.MicrochannelGeometryData.TubeWidth;
                    double insertedArea = tubeArea - gapArea;
                    double circleVolume = 0.7853981633974483 * D * D
                                          * (headr.UpStreamTubes.Count + headr.DownStreamTubes.Count)
                                          * mHXData.MicrochannelGeometryData.TubeVerticalSpacing;
                    double insertedVolume = insertedArea
                                              * (headr.UpStreamTubes.Count + headr.DownStreamTubes.Count)
                                              * mHXData.MicrochannelGeometryData.TubeHeight;
                    volume = circleVolume - insertedVolume;
                }
                // An inlet header has no upstream tubes, so its state is the plain average of its
                // downstream tubes' inlet enthalpy and temperature. Pressure is whatever
                // mAvgRefrigerantInletPressure holds; UpdateRefrigerantIOStates recomputes that
                // only after this method returns.
                if (headr.UpStreamTubes.Count == 0)
                {
                    // Only use average values of downstream tubes
                    double totH = 0.0;
                    double totT = 0.0;
                    double totMfr = 0.0;
                    for (int i = 0; i < headr.DownStreamTubes.Count; i++)
                    {
                        totH += Tubes[(int)headr.DownStreamTubes[i]].hIn;
                        totT += Tubes[(int)headr.DownStreamTubes[i]].TIn;
                        totMfr += Tubes[(int)headr.DownStreamTubes[i]].MassflowRate;
                    }
                    headerMfr = totMfr;
                    avgP = mAvgRefrigerantInletPressure;
                    avgh = totH / headr.DownStreamTubes.Count;
                    avgT = totT / headr.DownStreamTubes.Count;
                }
                else
                {
                    avgT = 0;
                    // use charge balance to get P,h from inlet headers which possess them.
                    for (int j = 0; j < headr.UpStreamTubes.Count; j++)
                    {
                        headerMfr += Tubes[(int)headr.UpStreamTubes[j]].MassflowRate;
                        avgh += Tubes[(int)headr.UpStreamTubes[j]].MassflowRate * Tubes[(int)headr.UpStreamTubes[j]].hOut;
                        avgP += Tubes[(int)headr.UpStreamTubes[j]].POut * Tubes[(int)headr.UpStreamTubes[j]].MassflowRate;
                        avgT += Tubes[(int)headr.UpStreamTubes[j]].MassflowRate * Tubes[(int)headr.UpStreamTubes[j]].TOut;
                    }
                    avgP = avgP / headerMfr;
                    avgh = avgh / headerMfr;
                    avgT /= headerMfr;
                }
                // Glycols and user refrigerants take density from the averaged pressure and
                // temperature; all other fluids go through the phase-aware charge calculation.
                if (MELTEREN.Fluids.BRITERIOProps.IsGlycol(mTubeFluid) || MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(mTubeFluid))
                {
                    double x = 0, rho = 0, enth = 0, visc = 0, cond = 0, sigma = 0;
                    HXFluidPropertiesHelper.CalculatePTProperties(mBriterioProps, mTubeFluid,
                        avgP, avgT, ref x, ref rho, ref enth, ref visc, ref cond, ref sigma);
                    headr.Charge = volume * rho;
                }
                else
                {
                    headr.Charge = CalculateHeaderCharge(avgP, avgh, headerMfr, volume, D);
                }
            }
        }

        /// <summary>
        /// Returns header charge from its mean pressure and enthalpy: density × volume in single
        /// phase, and a void-fraction split in two phase, with the header diameter used as the tube
        /// ID for the void fraction correlation.
        /// </summary>
        private double CalculateHeaderCharge(double headeravgP, double headeravgh, double headermfr, double headerVol, double headerD)
        {
            double cond = 0.0;
            double TSat = 0.0;
            double rho = 0.0;
            double Qual = 0.0;
            double headercharge = 0.0;
            if (MELTEREN.Fluids.BRITERIOProps.IsGlycol(mTubeFluid) || HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mTubeFluid))
            {
                Qual = -1;
            }
            else
            {
                HXFluidPropertiesHelper.PhFlash(mBriterioProps, headeravgP, headeravgh, ref TSat, ref rho, ref Qual, ref cond, mTubeFluid);
            }
            VoidFractionInputs vfInputs = new VoidFractionInputs();
            if (mTubeFluid == Refrigerant.DummyFluid)
            {
                headercharge = rho * headerVol;
            }
            else if (Qual >= 1 || Qual <= 0)
            {
                headercharge = rho * headerVol;
            }
            else
            {
                vfInputs.TubeID = headerD;
                vfInputs.MassFlowRate = headermfr;
                vfInputs.Quality = Qual;
                HXSegment.FillTwoPhaseVFProperties(mBriterioProps, mTubeFluid, headeravgP, vfInputs);
                // Charge is V × ((1 − α) ρl + α ρv). For example α = 0.8, ρl = 1100, ρv = 50 and V
                // = 1e-5 m³ give (220 + 40) × 1e-5 = 0.0026 kg.
                double alpha = mCorrelations.GetVoidFraction(vfInputs);
                double liquidCharge = (1 - alpha) * vfInputs.LiquidDensity * headerVol;
                double vapCharge = alpha * vfInputs.VaporDensity * headerVol;
                headercharge = liquidCharge + vapCharge;
            }
            return headercharge;
        }

        /// <summary>
        /// Sums system level data such as charge totals for convergence + results output
        /// </summary>
        protected new void SumAggregateProperties()
        {
            // Declared new rather than override, so header charge is added only when the call is
            // made through an HXMCSolver-typed reference. It adds whatever Charge each header
            // holds from the last CalculateAllHeadersCharge.
            base.SumAggregateProperties();
            double headerCharge = 0;
            foreach (HXHeader headr in mHXData.Headers)
            {
                headerCharge += headr.Charge;
            }
            mChargeSum += headerCharge;
        }

        /// <summary>
        /// Extends the inherited update method adding in all the addtional values associated 
        /// with the header, for microchannel headers.
        /// </summary>
        protected override void UpdateRefrigerantIOStates()
        {
            //Updates some system properties only, does not touch HX internals.
            base.UpdateRefrigerantIOStates();
            // Header charge is refreshed after the base update and before the early return below,
            // so it is recomputed even for an Unknown coil type.
            CalculateAllHeadersCharge();
            if (mHXData.HXType == HeatExchangerType.Unknown)
                return;
            int nLiquid = 0;
            int nVapor = 0;
            double totVpressure = 0;
            double totVEnthalpy = 0;
            double totVMfr = 0;
            double totLpressure = 0;
            double totLEnthalpy = 0;
            double totLMfr = 0;
            double totLT = 0;
            // Goal:  Calculation of refrigerant properties for possible use in correlation inputs.
            // Inlet headers are treated as vapor inlets, outlet headers as liquid outlets.
            foreach (HXHeader headr in mHXData.Headers)
            {
                if (headr.HeaderType == HXTubeEndHeaderType.Inlet) //inlet, assumed to be vapor, supply pressure,enthalpy,mass flow rate
                {
                    nVapor++;
                    totVpressure += headr.StreamState.Pressure;
                    totVEnthalpy += headr.StreamState.Enthalpy * headr.StreamState.MassFlowRate;
                    totVMfr += headr.StreamState.MassFlowRate;
                }
                else if (headr.HeaderType == HXTubeEndHeaderType.Outlet) //outlet, assumed to be liquid, supply pressure,enthalpy
                {
                    nLiquid++;
                    totLpressure += headr.StreamState.Pressure;
                    totLEnthalpy += headr.StreamState.Enthalpy * headr.StreamState.MassFlowRate;
                    totLMfr += headr.StreamState.MassFlowRate;
                    totLT += headr.StreamState.Temperature;
                }
            }
            // With no inlet headers or no outlet headers, these divisions are by zero and give
            // infinity or NaN.
            mAvgRefrigerantInletEnthalpy = totVEnthalpy / totVMfr; //         Ref Vapor Side Supply Enthalpy (J/kg)
            mAvgRefrigerantInletPressure = totVpressure / nVapor; //          Ref Vapor Side Supply Pressure (Pa)
            mAvgRefrigerantOutletPressure = totLpressure / nLiquid; //        Ref Liquid Side Supply Pressure (Pa)
            mAvgRefrigerantOutletEnthalpy = totLEnthalpy / totLMfr; //        Ref Liquid Side Supply Enthalpy (J/kg)
            // Refrigerant-side pressure drop is the average inlet pressure minus the average
            // outlet pressure.
            mRLDP = mAvgRefrigerantInletPressure - mAvgRefrigerantOutletPressure; // Ref. Side Delta dP (Pa)

            double TSat = 0, rho2 = 0, Qual = 0, cond = 0;
            // Glycols and user refrigerants take the averaged outlet temperature and quality −1
            // without a flash; other fluids get outlet temperature and quality from a flash at the
            // average outlet pressure and enthalpy.
            if (MELTEREN.Fluids.BRITERIOProps.IsGlycol(mTubeFluid) || MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(mTubeFluid))
            {
                mAvgRefrigerantOutletTemperature = totLT / nLiquid; //         Ref Outlet Temperature (C)
                mAvgRefrigerantOutletQuality = -1; //         Ref Outlet Quality
                return;
            }
            HXFluidPropertiesHelper.PhFlash(mBriterioProps, mAvgRefrigerantOutletPressure, mAvgRefrigerantOutletEnthalpy,
                ref TSat, ref rho2, ref Qual, ref cond, mTubeFluid);
            mAvgRefrigerantOutletTemperature = TSat; //         Ref Outlet Temperature (C)
            mAvgRefrigerantOutletQuality = Qual; //         Ref Outlet Quality
        }
    }   // class HXMCSolver
}  // namespace
