/*
 * Implements the public solver surface: input setup, per-port input assembly, error state,
 * delegates and disposal. SetCoilInputs runs the assign steps in a fixed order (air side, streams,
 * geometry, property library, then correlations), throws when the library or correlations fail,
 * and only then sets mIsReadyToRun. SetPortInputsData hands every segment and port the shared
 * property and correlation objects, the critical point and the per-port areas from
 * CalculateDimensions, so it needs both setup and geometry to be complete. Run, RunIntermediate
 * and CoilResults return null at this level.
 */
using System;
using System.Diagnostics;
using MELTEREN.Fluids;
using MELTEREN.Geometry;
using MELTEREN.HX;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.HXSolvers.Properties;

namespace MELTEREN.IXSATOR.HXSolvers
{ /// <summary>
  /// Solver implementation for Microchannel
  /// </summary>
    public partial class HXUMCResSolverBase
    {
        #region IHXSolver Members

        public virtual void SetPortInputsData()
        {

            ////Critical properties are now per solver.
            double PCrit = 0, TCrit = 0, rhoCrit = 0;
            // The critical point is found once here and copied into every port's inputs below.
            GetCriticalProperties(mBRITERIOProps, mRefrigerant, ref PCrit, ref TCrit, ref rhoCrit);
            mPCrit = PCrit;
            mTCrit = TCrit;
            mrhoCrit = rhoCrit;
            for (int m = 1; m <= mHXData.TotalTubes; m++)
            {

                for (int n = 1; n <= Tubes[m].NSegments; n++)
                {
                    // Each segment gets its own input object carrying the shared property,
                    // correlation and air propagation settings.
                    HXUMCResSegmentInputData segInputs = new HXUMCResSegmentInputData();
                    segInputs.AirProperties = mAirProps;
                    segInputs.Refrigerant = mRefrigerant;
                    segInputs.SecondaryFluid = mSecondaryFluid;
                    segInputs.RefrigerantProperties = mBRITERIOProps;
                    segInputs.Correlations = mCorrelations;
                    segInputs.EnablePortAirPropagation = mHXData.SolverParameters.EnablePortAirPropagation;
                    Tubes[m].Segments[n].SetSegmentInputs(segInputs);

                    // Port inputs are built per port, because areas and edge port descriptions
                    // differ by position.
                    for (int i = 1; i < Tubes[m].Segments[n].Ports.Count; i++)
                    {

                        MCTubeInfo tubeInfo = (MCTubeInfo)mHXData.TubesInfo[m];
                        HXUMCResSegmentInputData portInputs = new HXUMCResSegmentInputData();
                        portInputs.TubeInfo = tubeInfo;
                        portInputs.AirProperties = mAirProps;
                        portInputs.Refrigerant = mRefrigerant;
                        portInputs.SecondaryFluid = mSecondaryFluid;
                        portInputs.RefrigerantProperties = mBRITERIOProps;
                        portInputs.Correlations = mCorrelations;
                        portInputs.TopAreaPrimary = mApTop[m, n, i];
                        portInputs.TopAreaSecondary = mFinAreaTop[m, n, i];
                        portInputs.TopFinRatio = mFinRatioTop[m, n, i];
                        portInputs.BottomAreaPrimary = mApBottom[m, n, i];
                        portInputs.BottomAreaSecondary = mFinAreaBottom[m, n, i];
                        portInputs.BottomFinRatio = mFinRatioBottom[m, n, i];
                        portInputs.AreaInternal = mAi[m, n, i];
                        // Port length is the coil tube length over the segment count, not this
                        // tube's own length as used in CalculateDimensions.
                        portInputs.TubeLength = mHXData.MicrochannelGeometryData.TubeLength / mHXData.NSegments;
                        portInputs.TubeThermalConductivity = mHXData.MaterialData.TubeThermalConductivity;
                        portInputs.FoulingResistance = mHXData.MaterialData.FoulingResistance;
                        portInputs.FinContactResistance = mHXData.FinData.ContactResistance;
                        portInputs.FinThermalConductivity = mHXData.MaterialData.FinThermalConductivity;
                        portInputs.TubeSurfaceRoughness = mHXData.MaterialData.TubeSurfaceRoughess;
                        //Both top and bottom fins apply the port width of this tube.
                        portInputs.SegWidth = tubeInfo.TubeWidth / tubeInfo.NPorts;
                        // Fin pitch and thickness go straight onto the port air states rather than
                        // into the inputs object.
                        Tubes[m].Segments[n].Ports[i].AirTopIn.FPI = tubeInfo.TopFin.FPI;
                        Tubes[m].Segments[n].Ports[i].AirTopIn.FinThickness = tubeInfo.TopFin.FinThickness;
                        Tubes[m].Segments[n].Ports[i].AirBottomIn.FPI = tubeInfo.BottomFin.FPI;
                        Tubes[m].Segments[n].Ports[i].AirBottomIn.FinThickness = tubeInfo.BottomFin.FinThickness;

                        portInputs.PCrit = mPCrit;
                        portInputs.TCrit = mTCrit;
                        portInputs.rhoCrit = mrhoCrit;
                        // Edge ports fall back to a clone of the intermediate port when no left or
                        // right port is defined. Intermediate ports all share the one
                        // IntermediatePort object.
                        if (i == 1)
                        {
                            portInputs.PortInfo = tubeInfo.LeftPort == null ? (MCPortInfo)tubeInfo.IntermediatePort.Clone() : tubeInfo.LeftPort;
                        }
                        else if (i == Tubes[m].Segments[n].Ports.Count - 1)
                        {
                            portInputs.PortInfo = tubeInfo.RightPort == null ? (MCPortInfo)tubeInfo.IntermediatePort.Clone() : tubeInfo.RightPort;
                        }
                        else
                        {
                            portInputs.PortInfo = tubeInfo.IntermediatePort;
                        }
                        portInputs.TubePortCrossSectionArea = portInputs.PortInfo.CalculatedPortCS;
                        portInputs.TubePortHydraulicDiameter = portInputs.PortInfo.CalculatedPortDh;
                        Tubes[m].Segments[n].Ports[i].SetPortInputs(portInputs);
                    }
                }
            }
        }


        public override void SetCoilInputs(IHXData data)
        {

            // The flag stays false if any step below throws.
            mIsReadyToRun = false;

            mHXData = (HXData)data;
            // Order matters: AssignAirSideData and the correlation step read mHXData, which is set
            // just above, and AssignLibraryPaths creates the air property object that later
            // methods use.
            AssignAirSideData(mHXData);
            AssignStreams(mHXData);
            AssignGeometryData(mHXData);
            if (!AssignLibraryPaths(mHXData))
            {
                throw new ApplicationException("Failed to initialize BRITERIOProps with Paths =\n" + mHXData.LibraryPaths.PropertyLibraryPath + "\n Data Path =\n" + mHXData.LibraryPaths.PropertyLibraryDataPath);
            }
            if (!AssignHTCDPVFData(mHXData))
            {
                // ErrorMessage carries the correlation message recorded through SetError during
                // AssignHTCDPVFData.
                throw new ApplicationException("Error in initializing correlations." + Environment.NewLine + ErrorMessage);
            }

            mIsReadyToRun = true;

        }

        public override IHXResults CoilResults
        {
            get { return null; }
        }

        public override IHXData CoilInputs
        {
            get { return mHXData; }
        }

        public override object UserData
        {
            get
            {
                return mUserData;
            }
            set
            {
                mUserData = value;
            }
        }

        public override IHXResults Run()
        {
            return null;
        }


        public override HXCoilResultsOverall RunIntermediate()
        {
            return null;
        }


        public TraceSwitch TraceDetails
        {
            get
            {
                return mTraceDetails;
            }
            set
            {
                // A null value is ignored, so the field keeps its current switch.
                if (value == null)
                    return;
                mTraceDetails = value;

            }
        }

        public void SetUpdateDelegates(HXUpdateDelegate updateDel, HXCancelDelegate cancel)
        {
            mUpdateDelegate = updateDel;
            mCancelDelegate = cancel;
        }

        public Type SegmentType
        {
            get { return mSegmentType; }
            set { mSegmentType = value; }
        }

        public Type TubeType
        {
            get { return mTubeType; }
            // The setter always throws, so this type can only be read.
            set { throw new InvalidOperationException("Cannot specify user defined Tube type for this solver."); }
        }

        public void SetError(int errorCode, string errorMessage)
        {
            mErrorMessage = errorMessage;
            mErrorCode = errorCode;
        }

        public string ErrorMessage
        {
            get { return mErrorMessage; }
        }


        public int ErrorCode
        {
            get { return mErrorCode; }
        }

        #region IDisposable Members

        public void Dispose()
        {
            // Dispose(true) releases the property library; SuppressFinalize follows the standard
            // dispose pattern.
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        #endregion
        #endregion
    }

}
