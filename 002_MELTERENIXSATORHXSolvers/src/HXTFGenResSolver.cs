/*
 * Models a finned-tube coil whose tubes are joined through an arbitrary junction-tube table. It
 * builds the tube objects, checks the circuit in mJTA, gives tubes a flow direction and a row and
 * column, and then derives areas, bend radii, air-side heat transfer and fin efficiency from that
 * layout. SetCoilInputs fills the shared state that the other overrides read: cloned geometry, the
 * mTAir/mVAir/mRHAir inlet grids, correlations and streams. ValidateJTA sets the Row, Col and
 * Direction values that CalculateBendRadius, InitializeAirSide and SuccessiveAirSide index with.
 * UpdateInletBC and UpdateOutletBC load stream states onto the inlet and outlet tubes.
 * InitializeAirSide puts the inlet air on the segments, and SuccessiveAirSide couples downstream
 * tubes to the outlet air of the tubes ahead of them and returns a normalized change.
 */
namespace MELTEREN.IXSATOR.HXSolvers
{   
	using System;
    using System.Collections;
    using System.Collections.Generic;
	using System.Diagnostics;
    using System.Resources;
	using MELTEREN.Fluids;
	using MELTEREN.IXSATOR.Correlations;
	using MELTEREN.IXSATOR.HXSolvers;

	/// <summary>
	/// Tube-fin solver for general circuitry. Tubes, segments and air-grid rows are numbered from 1
	/// (tubes 1..NTubes, segments 1..NSegs), so the arrays built here are allocated one larger than
	/// their counts. The stream lists mInletStreams and mOutletStreams are indexed from 0 and reach
	/// their tubes through TubeNumber.
	/// </summary>
	public class HXTFGenResSolver : HXSolver
	{
        #region Block arrays and circuitry
        protected ArrayList[,] NayBur;
        protected ArrayList[,] AirNayBur;
        #endregion

        #region HXSolver data declarations
        /// <summary>
        /// Set by AssignGeometryData from the result of Clone on the input geometry, and read for
        /// spacings, lengths and configuration by most routines here. CalculateDimensions,
        /// CalculateAirHTCDP and CalcHeatConduction also read TubeODs, TubeIDs, FinDimensions and
        /// grid sizes straight from mHXData, so both sources are in use.
        /// </summary>
        protected HXTubeFinGeometryData mTFGeometryData;
        #endregion

        #region General Solver method declarations and data
		protected int mGenSolInnerLoopMax = 10;
		protected int mGenSolOuterLoopMax = 20;
        protected double mGenSolNRTolerance = 1e-4;

		protected double mGenSolDPBase1 = 10;
		protected double mGenSolDPBase2 = 20;
        #endregion

        #region Dual bank data
        private List<int> DualBank = new List<int>();
        private List<double> FracDual = new List<double>();
        private List<double> mfrDual = new List<double>();
        private List<double> vDual = new List<double>();
        #endregion

        #region Block initialization
        /// <summary>
        /// Builds one HXGTFTube for each index 1..mTotalTubes and gives it a segment input,
        /// NSegments segments, the trace switch and its header type from TubeConnections. It reads
        /// mTFGeometryData, the property objects and mCorrelations, so SetCoilInputs has to have
        /// run first. Tubes whose type is PluggedUnused are switched off here, and the circuit
        /// checks later treat them as already resolved.
        /// </summary>
        protected override void CreateHX()
		{
			// The tube list is recreated only when it is absent or when its count differs from
			// rows times columns. Otherwise the existing list is kept and its entries are replaced
			// in the loop below. A new list is sized from mTotalTubes.
			int nTubes = mHXData.TubeFinGeometryData.NRows*mHXData.TubeFinGeometryData.NColumns;
			if(mTubes == null || Tubes.Count != nTubes)
			{
				mTubes = new TubeList(mTotalTubes);
			}
			HXTubeSegmentInputData segmentInput = new HXTubeSegmentInputData();
			segmentInput.AirProperties = mDryAirProps;
			segmentInput.RefrigerantProperties = mBriterioProps;
			segmentInput.Correlations = mCorrelations;
			segmentInput.FinContactResistance = mFinData.ContactResistance;
			segmentInput.FoulingResistance = mHXData.MaterialData.FoulingResistance;
			segmentInput.TubeID = mTFGeometryData.TubeID;
			segmentInput.TubeOD = mTFGeometryData.TubeOD;
			segmentInput.TubeThermalConductivity = mHXData.MaterialData.TubeThermalConductivity;
			segmentInput.TubeLength = mTFGeometryData.TubeLength;
			segmentInput.PropertyLibraryName = (MELTEREN.Fluids.LibraryName) mHXData.ApplicationData.PropertyLibraryType;
			segmentInput.FinThermalConductivity = mHXData.MaterialData.FinThermalConductivity;
			segmentInput.Refrigerant = mTubeFluid;
			segmentInput.SecondaryFluid = mShellFluid;
			// Critical density, pressure and temperature are looked up once for the tube fluid and
			// carried in the template. Every clone made in the loop then holds them without a
			// further property call per tube.
			segmentInput.rhoCrit = mBriterioProps.rhoc(mTubeFluid);
			segmentInput.PCrit = mBriterioProps.Pc(mTubeFluid);
			segmentInput.TCrit = mBriterioProps.Tc(mTubeFluid);
			HXGTFTube tubeInstance = null;
			for (int i=1; i <= mTotalTubes; i++)
			{
				IHXTFSegmentInputData tfSegmentInput;
				// Each tube receives the object returned by Clone rather than segmentInput itself,
				// so a per-tube change to its input object is not made through a shared reference.
				tfSegmentInput = (IHXTFSegmentInputData)segmentInput.Clone();
                tubeInstance = new HXGTFTube();
				Tubes[i] = tubeInstance;
				Tubes[i].Index = i;
				Tubes[i].Initialize(mHXData.TubeFinGeometryData.NSegments, this.SegmentType);
				tubeInstance.SetTFTubeInputs(tfSegmentInput);
				tubeInstance.TraceDetails = TraceDetails;
				tubeInstance.TubeType = mHXData.TubeConnections.GetTubeType(i);
				// A plugged tube gets a fixed InScreen direction and IsActive false. ValidateJTA
				// marks it assigned before any checks, and TrackTubeDirection counts it as
				// resolved whatever its direction.
				if(tubeInstance.TubeType == HXTubeEndHeaderType.PluggedUnused)
				{
					tubeInstance.Direction = HXTubeDirection.InScreen;
					tubeInstance.IsActive = false;
				}
			}
		}

		/// <summary>
		/// Order matters: geometry must be assigned before the air-side arrays are sized from it,
		/// and library paths before correlations and streams use the property library. mInputsAssigned is false
		/// until every step succeeds, so an exception leaves the coil marked not ready.
		/// </summary>
		public override void SetCoilInputs(IHXData inputs)
		{
            mInputsAssigned = false;
			mHXData = (HXData)inputs;
			AssignGeometryData(mHXData);
			//The user passed strings for the library directories. We need to cache them
			//and attempt to configure BRITERIOProps with them. Don't do this in 
			//AssignLibrary because it needs to be done only once.
			if(AssignLibraryPaths(mHXData) == false)
				throw new System.ApplicationException("Failed to initialize BRITERIOProps with paths : " + mHXData.LibraryPaths.PropertyLibraryPath + "\n Data Path = " + mHXData.LibraryPaths.PropertyLibraryDataPath);			
						
			AssignFinData(mHXData);
			AssignAirSideData(mHXData);
			//This function checks for NaN buried deep within it. Needs to be checked for here.
			if(AssignHTCDPVFData(mHXData) == false)
			{
				throw new System.ApplicationException("Error initializing correlations." + System.Environment.NewLine + ErrorMessage);
			}
			AssignMaterialData(mHXData);
			AssignStreams(mHXData);
            mInputsAssigned = true;
		}

		/// <summary>
		/// Copies scalar geometry into fields and takes mJTA, the junction-by-tube table indexed
		/// [junction, tube]. The checks in ValidateJTA and the direction rule in TrackTubeDirection
		/// fix how its values are used. A value of -1 marks a tube that discharges into the
		/// junction, 1 marks a tube the junction feeds, and other values leave the pair
		/// unconnected.
		/// </summary>
		protected override void AssignGeometryData(HXData hxData)
		{
			mTFGeometryData = (HXTubeFinGeometryData) hxData.TubeFinGeometryData.Clone();
			mTotalTubes = hxData.TotalTubes;
			mTubeVerticalSpacing = mTFGeometryData.TubeVerticalSpacing;
			mTubeHorizontalSpacing = mTFGeometryData.TubeHorizontalSpacing;
			mJTA = hxData.JTA;
		}

		/// <summary>
		/// The three grids are (rows*columns + 1) by (NSegments + 1) so they can be indexed from 1.
		/// They are filled by the AirSideData getters. CalculateDimensions and InitializeAirSide
		/// read only rows 1..NRows of them, and treat that band as the air entering the first tube
		/// column.
		/// </summary>
		protected override void AssignAirSideData(HXData hxData)
		{
			mAirSideData = hxData.AirSideData;				//hold on to this for later
			int nTubes = mTFGeometryData.NRows*mTFGeometryData.NColumns;
			mVAir = new double[nTubes + 1, mTFGeometryData.NSegments + 1];		//2D array of air velocity
			mTAir = new double[nTubes + 1, mTFGeometryData.NSegments + 1];
			mRHAir = new double[nTubes + 1, mTFGeometryData.NSegments + 1];
			hxData.AirSideData.GetAirTemperature(mTAir);
			hxData.AirSideData.GetAirVelocity(mVAir);
			hxData.AirSideData.GetAirMoisture(mRHAir);
		}

		/// <summary>
		/// Gives each tube that discharges into a junction a bend radius equal to half the straight
		/// distance between its centre and the centre of the tube the junction feeds. Centres use x
		/// = (Col-1)*horizontal spacing and y = (NRows-Row)*vertical spacing, shifted for staggered
		/// layouts. Example, inline with 0.025 vertical spacing: tubes at rows 1 and 2 of the same
		/// column are 0.025 apart, so the radius is 0.0125. It needs the Row and Col values from
		/// ValidateJTA.
		/// </summary>
		protected override void CalculateBendRadius()
		{
			//these variables are for return bend calcs
			int row, col, row2, col2;
			double d = 0, D1 = 0, D2 = 0, D3 = 0;
			bool calculateDP = false;
 
			//analyze user supplied bend pressure drop multipliers. If they are all zero,
			//then the return bend pressure drop will not be calculated. 
			if(mHXData.BendDPData.RLFactor == 0.0 && mHXData.BendDPData.RTPFactor == 0.0 && 
				mHXData.BendDPData.RVFactor == 0.0)
			{
				calculateDP = false;
			}
			else
			{
				calculateDP = true;
			}
			// The same flag goes to every tube, plugged ones included. Pressure drop in the bends
			// is either on for the whole coil or off for it.
			for(int j = 1; j <= NTubes; j++)
			{
				Tubes[j].ShouldCalculateBendDP = calculateDP;  
			}
			for(int i = 1; i <= NJunctions; i++)
			{
				for(int j = 1; j <= NTubes; j++)
				{
					// If a junction has several tubes marked -1, the highest-numbered one supplies
					// D1 and D2. The radius loop below then gives all of them that same radius.
					if(mJTA[i,j] == -1)			//the junction ends here
					{
						row = Tubes[j].Row;			//current tube row position
						col = Tubes[j].Col;			//current tube column position
						//compute x-coordinate of current tube
						D1 = (col - 1)*mTubeHorizontalSpacing;
						switch(mTFGeometryData.Configuration)
						{
							case (int)TubeConfiguration.Inline :
								//compute y-coordinate of current tube
								D2 = (NRows - row)*mTubeVerticalSpacing;
								break;
							case (int)TubeConfiguration.StaggeredConvergent:
							case (int)TubeConfiguration.StaggeredConvergentAlternatingRows:
								//need to take into account the vertical stagger 
								//alternating between columns
								if(Tubes[j].Col % 2 == 0)
								{
									D2 = (NRows - row - 0.5)*mTubeVerticalSpacing;
								}
								else
								{
									D2 = (NRows - row)*mTubeVerticalSpacing;
								}
								break;
							case (int)TubeConfiguration.StaggeredDivergent :
								//need to take into account the vertical stagger 
								//alternating between columns
								if(Tubes[j].Col % 2 == 0)
								{
									D2 = (NRows - row + 0.5)*mTubeVerticalSpacing;
								}
								else
								{
									D2 = (NRows - row)*mTubeVerticalSpacing;
								}
								break;
						}
					}
					//do the same for the other tube
					if(mJTA[i,j] == 1)
					{
						// Coordinates of the tube the junction feeds, found with the same stagger
						// rules. If several tubes carry 1, the highest-numbered one is used.
						row2 = Tubes[j].Row;
						col2 = Tubes[j].Col;
						d = (col2 - 1)*mTubeHorizontalSpacing;
						switch(mTFGeometryData.Configuration)
						{
							case (int)TubeConfiguration.Inline:
								D3 = (NRows - row2)*mTubeVerticalSpacing;
								break;
							case (int)TubeConfiguration.StaggeredConvergent:
							case (int)TubeConfiguration.StaggeredConvergentAlternatingRows:
								//need to take into account the vertical stagger 
								//alternating between columns
								if(Tubes[j].Col % 2 == 0)
								{
									D3 = (NRows - row2 - 0.5)*mTubeVerticalSpacing;
								}
								else
								{
									D3 = (NRows - row2)*mTubeVerticalSpacing;
								}
								break;
							case (int)TubeConfiguration.StaggeredDivergent :
								//need to take into account the vertical stagger 
								//alternating between columns
								if(Tubes[j].Col % 2 == 0)
								{
									D3 = (NRows - row2 + 0.5)*mTubeVerticalSpacing;
								}
								else
								{
									D3 = (NRows - row2)*mTubeVerticalSpacing;
								}
								break;
						}
					}
				}
				//compute bend radius
				for(int j = 1; j <= NTubes; j++)
				{
					// Only the upstream tube of a junction stores the radius. Example: D1 = 0, d =
					// 0.02, D2 - D3 = 0.0125 gives 0.5*sqrt(0.0004 + 0.00015625) ≈ 0.0118.
					if(mJTA[i,j] == -1)			
					{
						//radius of bend
						Tubes[j].BendRadius = 0.5 * Math.Sqrt(Math.Pow(D1 - d,2) + Math.Pow(D2 - D3,2));
					}
				}
			}
			// Outlet tubes end in a header rather than a bend, so their radius is set to 0 last.
			// This overrides any value the junction loop gave them.
			for(int j = 0; j < NOutletStreams; j++)
			{
				Tubes[mOutletStreams[j].TubeNumber].BendRadius = 0;
			}
		}
		
		/// <summary>
		/// Builds one input set for the air-side correlations and stores per-segment air heat
		/// transfer coefficient and fin effectiveness, plus the coil air pressure drop in mAirADP.
		/// It reads mSecondaryHTArea, mAirHTArea, mMinFreeFlowArea, mCoilFaceArea, mAvgAirInletV
		/// and mFinHeight, which CalculateDimensions sets. It also reads segment VAir values, which
		/// InitializeAirSide assigns.
		/// </summary>
		protected override void CalculateAirHTCDP()
		{
			double density = 0;
			double conduct = 0;
			double Cp = 0;
			double visc = 0;

            MELTEREN.IXSATOR.Correlations.AirHTCDPInputs airInputs = new MELTEREN.IXSATOR.Correlations.AirHTCDPInputs();

            // Air properties come from the first inlet cell only, and that single set is passed to
            // the correlations for every segment.
            double Tdb = mTAir[1, 1];
            double pressure = mAirSideData.Pressure;
            double RH = mRHAir[1, 1];
            GetSecondaryFluid_TransTPRH(mShellFluid, Tdb, pressure, RH, ref density, ref Cp, ref conduct, ref visc);
            //Air properties are passed to the correlations to avoid multiple low level BRITERIOProps calls
            airInputs.AirConductivity = conduct;
            airInputs.AirDensity = density;
            airInputs.AirSpecificHeat = Cp;
            airInputs.AirViscosity = visc;

            airInputs.Rows = mTFGeometryData.NRows;
            airInputs.Columns = mTFGeometryData.NColumns;
            airInputs.Segments = NSegs;
            airInputs.TotalTubes = mHXData.TotalTubes;
            airInputs.TubeOD = mTFGeometryData.TubeOD;
            airInputs.TubeLength = mTFGeometryData.TubeLength;
            airInputs.TubeVerticalSpacing = mTFGeometryData.TubeVerticalSpacing;
            airInputs.TubeHorizontalSpacing = mTFGeometryData.TubeHorizontalSpacing;
            airInputs.TubeConfiguration = mTFGeometryData.Configuration;
            airInputs.FinType = mFinData.FinType;
            airInputs.FinSpacing = mFinData.FinSpacing;
            airInputs.FinThickness = mFinData.FinThickness;
            airInputs.FinPatternDepth = mFinData.FinPatternDepth;
            airInputs.FinProjectedLength = mFinData.FinProjectedLength;
            //Louvered fins
            airInputs.LouverPitch = mFinData.LouverPitch;
            airInputs.LouverHeight = mFinData.LouverHeight;
            //Slit fins
            airInputs.SlitCount = mFinData.SlitCount;
            airInputs.SlitHeight = mFinData.SlitHeight;
            airInputs.SlitWidth = mFinData.SlitWidth;
            //Wire fins
            airInputs.WireDiameter = mFinData.WireDiameter;

            airInputs.FinArea = mSecondaryHTArea;
            airInputs.FinHeight = mFinHeight;
            airInputs.TubeArea = mAirHTArea;
            airInputs.MinimumFreeFlowArea = mMinFreeFlowArea;
            airInputs.FaceArea = mCoilFaceArea;

            // Arrays sized NTubes+1 by NSegs+1 for 1-based indexing. GetAirHTC fills hairGuess,
            // and GetFinEfficiency reads it to fill Eff.
            double[,] hairGuess = new double[NTubes + 1, NSegs + 1];
            double[,] vAir = new double[NTubes + 1, NSegs + 1];
            double[,] Eff = new double[NTubes + 1, NSegs + 1];

            airInputs.AirAvgVelocity = mAvgAirInletV;
            airInputs.TubeIDs = mTFGeometryData.TubeIDs;
            airInputs.TubeODs = mTFGeometryData.TubeODs;

            // Gathers each segment's face velocity as placed by InitializeAirSide, with the
            // segment order already reversed for InScreen tubes.
            int i = 1;
            for (; i <= NTubes; i++)
            {
              for (int j = 1; j <= NSegs; j++)
              {
                vAir[i, j] = Tubes[i].Segments[j].VAir;
              }
            }
            // The coil air pressure drop is computed from the same velocity grid before the heat
            // transfer coefficients are filled.
            mAirADP = mCorrelations.GetAirDP(airInputs, vAir);

            mCorrelations.GetAirHTC(airInputs, vAir, hairGuess);
            // Only the first cell is tested for a non-positive or NaN coefficient before the array
            // goes on to the fin efficiency step.
            if((hairGuess[1,1] <= 0.0) || Double.IsNaN(hairGuess[1,1]))
				throw new System.ApplicationException(Properties.Resources.ERRMSG_ZERONAN_AIRHTC);

            #region Still dealing with fin eff via Segment
            MELTEREN.IXSATOR.Correlations.FinEfficiencyInputs finInputs = new MELTEREN.IXSATOR.Correlations.FinEfficiencyInputs();

            finInputs.FinCollarType = mFinData.CollarType;
            finInputs.FinHasHoles = mFinData.HasHoles;
            finInputs.Columns = mTFGeometryData.NColumns;
            finInputs.FinPatternDepth = mFinData.FinPatternDepth;
            finInputs.FinProjectedLength = mFinData.FinProjectedLength;
            finInputs.FinSpacing = mFinData.FinSpacing;
            finInputs.FinThickness = mFinData.FinThickness;
            finInputs.FinType = mFinData.FinType;
            finInputs.Refrigerant = (int)mTubeFluid;
            finInputs.Rows = mTFGeometryData.NRows;
            finInputs.TubeConfiguration = mTFGeometryData.Configuration;
            finInputs.TubeHorizontalSpacing = mTFGeometryData.TubeHorizontalSpacing;
            finInputs.TubeID = mTFGeometryData.TubeID;
            finInputs.TubeLength = mTFGeometryData.TubeLength;
            finInputs.TubeOD = mTFGeometryData.TubeOD;
            finInputs.TubeVerticalSpacing = mTFGeometryData.TubeVerticalSpacing;
            finInputs.HXType = 0; //This is heatexchangertype.Tubefin
            finInputs.FinThermalConductivity = mMaterialData.FinThermalConductivity;
            finInputs.TubeThermalConductivity = mMaterialData.TubeThermalConductivity;
            finInputs.TubeArea = mAirHTArea;
            finInputs.FinArea = mSecondaryHTArea;
            finInputs.Segments = NSegs;
            finInputs.FinDimensions = mHXData.TubeFinGeometryData.FinDimensions;
            finInputs.TubeODs = mHXData.TubeFinGeometryData.TubeODs;
            finInputs.TubeIDs = mHXData.TubeFinGeometryData.TubeIDs;

            //Manually call InitializefinEfficiency since this new code is called before the basefinefficiency object is built
            if (this.mCorrelations.InitializeFinEfficiency(mFinData) == false)
                throw new System.ApplicationException("Failed to initialize fin efficiency correlation");

            // The fin efficiency correlation is initialized on every call, just before this
            // lookup. Eff is then derived from the heat transfer coefficients just computed.
            mCorrelations.GetFinEfficiency(finInputs, hairGuess, Eff);

            i = 1;
            for (; i <= NTubes; i++)
            {
              for (int j = 1; j <= NSegs; j++)
              {
                // Both results are written back per segment, so later segment calculations read
                // them from the tubes rather than from these local arrays.
                Tubes[i].Segments[j].FinEffectiveness = Eff[i, j];
                Tubes[i].Segments[j].AHTC = hairGuess[i, j];
              }
            }
            #endregion
        }

		/// <summary>
		/// Derives coil areas, volumes, free-flow area, mean inlet air conditions and the
		/// fin-to-bare-tube area ratio from geometry averaged over all tubes. It reads the first
		/// NRows rows of mVAir, mTAir and mRHAir, so AssignAirSideData must have filled them.
		/// CalculateAirHTCDP depends on the areas and averages it leaves in fields.
		/// </summary>
		protected override void CalculateDimensions()
		{
            int i;
            int j;
            int nFins;
            double finPitch;
            double Ao_tube;
            double Aratio = 0;
            double pw;
            double Aho;
            double LookupveldATwo;
            double LookupveldAthree;
            double Aglycol2;
            double hSP = 0;
            double veltot = 0;
            double tottemp = 0;
            double totRH = 0;
            double areatot = 0;
            double rhoair;

            //Average tube outer diameter
            for (int l = 1; l <= NTubes; l++)
            {
              // Three tube averages are taken: areatot is the mean outer diameter, PiDo2 the mean
              // outer cross-section pi*OD^2/4, and eid the mean inner diameter. Each sum divides
              // every term by NTubes.
              areatot = areatot + (double)mHXData.TubeFinGeometryData.TubeODs[l] / NTubes;
            }

            double PiDo2 = 0.0;
            for (int l = 1; l <= NTubes; l++)
            {
              PiDo2 = PiDo2 + 0.25 * Math.PI * Math.Pow((double)mHXData.TubeFinGeometryData.TubeODs[l], 2) / NTubes;
            }

            double eid = 0;
            for (int l = 1; l <= NTubes; l++)
            {
              eid = eid + (double)mHXData.TubeFinGeometryData.TubeIDs[l] / NTubes;
            }

            double TubeLength = mTFGeometryData.TubeLength;
            Ao_tube = Math.PI * areatot * TubeLength;
            double finSpacing = mFinData.FinSpacing;
            double finThickness = mFinData.FinThickness;
            finPitch = finSpacing + finThickness;
            // The fin count is truncated. Example: tube length 1.0 with spacing 0.0018 and
            // thickness 0.0002 gives a pitch of 0.002 and 500 fins.
            nFins = (int)(TubeLength / finPitch);
            // Bare tube surface between the fins, over all tubes. With mean OD 0.01 and 500 fins
            // of 0.0002 the exposed length is 0.9, giving about 0.0283 per tube.
            mAirHTArea = Math.PI * areatot * (TubeLength - nFins * finThickness) * NTubes;

            // The fin block is as deep as the columns and as tall as the rows at their spacings.
            // The face area uses the same height times the tube length.
            mFinDepth = NCols * mTubeHorizontalSpacing;
            mFinHeight = NRows * mTubeVerticalSpacing;
            mCoilVolume = mFinDepth * mFinHeight * TubeLength;
            // One row's band of face split into NSegs equal pieces along the tube. Each first-row
            // cell of the air grid is given this area.
            double segmentFaceArea = mTFGeometryData.TubeVerticalSpacing * TubeLength / NSegs;
            mCoilFaceArea = TubeLength * NRows * mTFGeometryData.TubeVerticalSpacing;

            // Each tube's wall: tube length times mean-ID circumference times wall thickness.
            mTubeMatlVolume = 0;
            for (int l = 1; l <= NTubes; l++)
            {
              mTubeMatlVolume = mTubeMatlVolume + TubeLength * eid * Math.PI * 0.5 *
                (mTFGeometryData.TubeODs[l] - mTFGeometryData.TubeIDs[l]);
            }

            // The metal share of the fin pitch times the whole block volume. No volume is taken
            // out for tube holes.
            mFinMatlVolume = mFinData.FinThickness * (1.0 / (mFinData.FinThickness + mFinData.FinSpacing)) *
              mTFGeometryData.TubeLength * mFinHeight * mFinDepth;

            //Here, tubeOD is really the average that was added up above
            double tubeOD = areatot;
            double fin_height = mFinHeight;

            // Diagonal gap between staggered neighbours less the tube diameter and the fin-blocked
            // share; example: mTubeVerticalSpacing 0.025, mTubeHorizontalSpacing 0.02, tube 0.01 gives about 0.0236 - 0.01 before the
            // fin correction.
            double height = Math.Sqrt(Math.Pow(0.5 * mTubeVerticalSpacing, 2) + mTubeHorizontalSpacing * mTubeHorizontalSpacing) - tubeOD -
              (mTubeVerticalSpacing - tubeOD) * finThickness
              * nFins / TubeLength;
            // amHelix is half the vertical gap between tubes after the fin share is removed.
            // vortHeight is the smaller of twice that and twice the diagonal gap, and vortArea is
            // the full vertical gap net of fins.
            double amHelix = (mTubeVerticalSpacing - tubeOD - (mTubeVerticalSpacing - tubeOD) * finThickness * nFins / TubeLength) / 2.0;
            double vortHeight = 2 * amHelix < 2 * height ? 2 * amHelix : 2 * height;
            double vortArea = mTubeVerticalSpacing - tubeOD - (mTubeVerticalSpacing - tubeOD) * finThickness * nFins / TubeLength;

            // Inline coils use one clear gap per row, because fin_height / spacing equals NRows.
            // Staggered coils use NRows-1 gaps limited by vortHeight plus one vortArea. With NRows
            // 4 that is 3*vortHeight + vortArea, times the tube length.
            if (mTFGeometryData.Configuration == (int)TubeConfiguration.Inline)
            {
              mMinFreeFlowArea = vortArea * TubeLength * fin_height / mTubeVerticalSpacing;
            }
            else
            {
              mMinFreeFlowArea = ((fin_height / mTubeVerticalSpacing - 1) * vortHeight + vortArea) * TubeLength;
            }

            // Averages and flow rate cover only the first-row cells [1..NRows, 1..NSegs]. Example:
            // 2 rows, 2 segments, all at 2 m/s, with a cell area of 0.0125 gives a mean of 2 and a
            // flow of 4*0.0125*2 = 0.1.
            for (i = 1; i <= NRows; i++)
            {
              for (j = 1; j <= NSegs; j++)
              {
                veltot = veltot + mVAir[i, j];
                tottemp = tottemp + mTAir[i, j];
                totRH = totRH + mRHAir[i, j];
                hSP = hSP + segmentFaceArea * mVAir[i, j];
              }
            }
            double ntot = NRows * NSegs;
            mAvgAirInletV = veltot / ntot;
            mAvgAirInletTemperature = tottemp / ntot;
            mAvgAirInletRH = totRH / ntot;

            this.mAirVolumeFlowRate = hSP;
            // For humid air the volume flow is rescaled by density at the mean inlet temperature
            // and humidity at 101325 Pa, divided by the fixed 1.19409. Any other shell fluid
            // copies the actual flow unchanged.
            if (mShellFluid == MELTEREN.Fluids.Refrigerant.HumidAir)
            {
              rhoair = mDryAirProps.rho_TPRH(mAvgAirInletTemperature, 101325, mAvgAirInletRH, MELTEREN.Units.UnitSystem.SI);
              mAirStdVolumeFlowRate = mAirVolumeFlowRate * rhoair / (1.19409);
            }
            else
            {
              mAirStdVolumeFlowRate = mAirVolumeFlowRate;
            }

            double rouvelo_var;
            double tubavedia_var;
            double tubelong_var;
            double arrcnt_var;
            double arrcnt2_var;
            double numcol_wspac_var;
            double numrow_wspac_var;
            double numbervar_var;
            double numcntvar_var;
            double collarThick_var;
            double vardepth_var;
            // Plain fins only: two area figures are built from the mean OD, fin thickness, tube
            // count, spacings and fixed scale factors. arrcnt2_var equals arrcnt_var, so the
            // collar term at the end of vardepth_var is zero. Every other fin type sets both
            // figures to 0.
            if (mFinData.FinType == (int)FinType.Plain)
            {
              rouvelo_var = areatot;
              tubavedia_var = mFinData.FinThickness;
              tubelong_var = mTFGeometryData.TubeLength;
              arrcnt_var = mTFGeometryData.NColumns * mTFGeometryData.NRows;
              arrcnt2_var = arrcnt_var;
              numcol_wspac_var = mTFGeometryData.NRows * mTFGeometryData.TubeVerticalSpacing;
              numrow_wspac_var = mTFGeometryData.NColumns * mTFGeometryData.TubeHorizontalSpacing;
              numbervar_var = mFinData.FinSpacing + mFinData.FinThickness;
              numcntvar_var = mTFGeometryData.TubeLength / numbervar_var;
              // The collar allowance is chosen by collar type. Unlisted types fall back to the fin
              // thickness, which is the same value NoCollar uses.
              switch ((FinCollarType)mFinData.CollarType)
              {
                case FinCollarType.NoCollar:
                  collarThick_var = mFinData.FinThickness;
                  break;
                case FinCollarType.CollarsTouching:
                  collarThick_var = mFinData.FinSpacing;
                  break;
                case FinCollarType.CollarsNotTouching:
                  collarThick_var = mFinData.FinSpacing / 2.0;
                  break;
                default:
                  collarThick_var = tubavedia_var;
                  break;
              }
              vardepth_var = numcol_wspac_var * numrow_wspac_var * 1000000 / 500000 - arrcnt2_var * 1000000 * (
                rouvelo_var + 2*tubavedia_var) * (rouvelo_var + 2*tubavedia_var) / 636688 + (
                rouvelo_var + 2*tubavedia_var) * (arrcnt2_var - arrcnt_var) * collarThick_var * 1000000 / 318344;
              // Uses the untruncated fin count (length / pitch), unlike nFins above.
              mARI410As = numcntvar_var * vardepth_var;
              mARI410Ap = (arrcnt_var * rouvelo_var * tubelong_var * 1000000 - arrcnt_var * numcntvar_var * tubavedia_var * 1000000 * (
                rouvelo_var - 2 * collarThick_var)) / 318344;
            }
            else
            {
              mARI410Ap = 0.0;
              mARI410As = 0.0;
            }

            if (mFinData.HasHoles == 0)
            {
              // Fin types not listed leave mSecondaryHTArea, mTotalHTArea and Aratio unchanged, so Aratio stays 0 for
              // them.
              switch ((FinType)mFinData.FinType)
              {
                case FinType.Plain:
                case FinType.Slit:
                case FinType.Louver: 
                  // Two faces per fin of the block face minus the tube holes, with each hole taken
                  // as the mean outer cross-section. Example: depth 0.04, height 0.1, 8 tubes of
                  // 0.01 OD and 500 fins give 2*500*(0.004 - 8*0.0000785) ≈ 3.37.
                  mSecondaryHTArea = 2 * (double)nFins * (mFinDepth * mFinHeight - (double)NTubes * PiDo2);
                  // mFinData.FinArea: fins with no holes
                  mTotalHTArea = mAirHTArea + mSecondaryHTArea;
                  Aratio = mTotalHTArea / ((double)NTubes * Ao_tube);
                  break;
                case FinType.Wavy:
                  // Wavy fins stretch the depth along the wave: the depth divided by mxf, times
                  // the hypotenuse of mxf and mpd. This gives the developed face height Aho used
                  // in place of the flat depth.
                  LookupveldATwo = mFinDepth / mxf;
                  Aglycol2 = Math.Sqrt(mxf * mxf + mpd * mpd);
                  Aho = LookupveldATwo * Aglycol2;
                  mSecondaryHTArea = 2 * (double)nFins * (Aho * mFinHeight - (double)NTubes * PiDo2);
                  // mFinData.FinArea: fins with no holes
                  mTotalHTArea = mAirHTArea + mSecondaryHTArea;
                  Aratio = mTotalHTArea / ((double)NTubes * Ao_tube);
                  break;
              }
            }
            else if (mFinData.HasHoles == 1)
            {
              // With holes, only plain and wavy fins are handled. Other types leave
              // mSecondaryHTArea, mTotalHTArea and Aratio as they were.
              if (mFinData.FinType == (int)FinType.Plain)
              {
                LookupveldAthree = Math.Sqrt(Math.Pow((0.5 * mTubeVerticalSpacing), 2) + Math.Pow(mTubeHorizontalSpacing, 2));
                // The hole deduction per tube is half of pw, the diagonal pitch times the mean OD
                // plus the mean cross-section, in place of the full cross-section used without
                // holes.
                pw = LookupveldAthree * areatot + PiDo2;
                mSecondaryHTArea = 2 * (double)nFins * (mFinDepth * mFinHeight - 0.5 * (double)NTubes * pw);
                mTotalHTArea = mAirHTArea + mSecondaryHTArea;
                Aratio = mTotalHTArea / ((double)NTubes * Ao_tube);
              }
              else if (mFinData.FinType == (int)FinType.Wavy)
              {
                LookupveldAthree = Math.Sqrt(Math.Pow((0.5 * mTubeVerticalSpacing), 2) + Math.Pow(mTubeHorizontalSpacing, 2));
                pw = LookupveldAthree * areatot + PiDo2;
                LookupveldATwo = mFinDepth / mxf;
                Aglycol2 = Math.Sqrt(mxf * mxf + mpd * mpd);
                Aho = LookupveldATwo * Aglycol2;
                mSecondaryHTArea = 2 * (double)nFins * (Aho * mFinHeight - 0.5 * (double)NTubes * pw);
                mTotalHTArea = mAirHTArea + mSecondaryHTArea;
                Aratio = mTotalHTArea / ((double)NTubes * Ao_tube);
              }
            }
            // The same ratio of total to bare-tube area goes to every segment of every tube. It
            // stays 0 when no fin branch above set it.
            int z = 1;
            for (; z <= NTubes; z++)
            {
              for (int y = 1; y <= NSegs; y++)
              {
                Tubes[z].Segments[y].FinRatio = Aratio;
              }
            }

		}
        #endregion
		/// <summary>
		/// Checks the junction-tube table mJTA for a consistent circuit, seeds and propagates tube
		/// directions, then assigns each tube a row and column. Throws ApplicationException on any
		/// inconsistency; returns true otherwise.
		/// </summary>
		protected override bool ValidateJTA()
		{
			//define a vector of length NTubes to store whether or not the assignment of tube direction
			//and position has been done for any given tube. set all elements to false
			bool[] assigned = new bool[NTubes + 1];
			// Plugged tubes start as assigned so they are exempt from the one-in, one-out check
			// below. They are still scanned if an inlet or outlet stream names them.
			for(int i = 1; i <= NTubes; i++)
			{
				assigned[i] = false;
				if(Tubes[i].TubeType == HXTubeEndHeaderType.PluggedUnused)
				{
					assigned[i] = true;
				}
			}
            //validate the current jta for the inlet and outlet tubes
			int n;
			// An inlet tube must appear exactly once with -1 across all junctions, and an outlet
			// tube exactly once with 1. Any other count throws. The opposite mark is not counted
			// for either.
			for(int i = 1; i <= NTubes; i++)
			{
				//scan inlet streams
                for (int dd = 1; dd <= NInletStreams; dd++)
                {
                    if (i == mInletStreams[dd - 1].TubeNumber)
                    {
                        n = 0;
                        for (int j = 1; j <= NJunctions; j++)
                        {
                            if (mJTA[j, i] == -1) n += 1;
                        }
                        if (n != 1) throw new System.ApplicationException("Invalid JTA");
                        assigned[i] = true;
                    }
                }
                //scan outlet streams
                for (int dd = 1; dd <= NOutletStreams; dd++)
                {
                    if (i == mOutletStreams[dd - 1].TubeNumber)
                    {
                        n = 0;
                        for (int j = 1; j <= NJunctions; j++)
                        {
                            if (mJTA[j, i] == 1) n += 1;
                        }
                        if (n != 1) throw new System.ApplicationException("Invalid JTA. Outlet streams scan.");
                        assigned[i] = true;
                    }
                }
			}
			// Tubes that are neither plugged nor on a stream must discharge into exactly one
			// junction and be fed by exactly one. Example: a tube marked -1 in two junctions
			// throws the Second Scan error.
			for(int i = 1; i <= NTubes; i++)
			{
				if(!assigned[i])
				{
					long nIn = 0;
					long nOut = 0;
					for (int j = 1; j <= NJunctions; j++)
					{
						if(mJTA[j,i] == -1)nIn += 1;
						else if(mJTA[j,i] == 1)nOut += 1;
					}
                    if (nIn != 1 || nOut != 1) throw new System.ApplicationException("Invalid JTA. Second Scan");
					assigned[i] = true;
				}
			}
			//validate a junction
			for(int j = 1; j <= NJunctions; j++)
			{
				// Each junction needs at least one tube in and one out. More than one of either is
				// allowed, so junctions can merge or split flow.
				n = 0;
				for(int i = 1; i <= NTubes; i++)
				{
					if(mJTA[j,i] == -1) n++;
				}
				if(n < 1) throw new System.ApplicationException("Invalid JTA");
				n = 0;
				for(int i = 1; i <= NTubes; i++)
				{
					if(mJTA[j,i] == 1) n++;
				}
				if(n < 1) throw new System.ApplicationException("Invalid JTA");
			}

			// Directions are seeded from mHXData.InletStreams. Every other tube gets its direction
			// by propagation through the junctions in TrackTubeDirection.
			foreach(HXStream ss in mHXData.InletStreams)
			{
				Tubes[ss.TubeNumber].Direction = ss.Direction;
			}

			// Directions must be settled before positions are assigned, and the position rules
			// below read only indices and counts.
			TrackTubeDirection();
			//track the assignment of tube positions (MUST RUN AFTER TubeDir)
            int offset1 = (2 * NRows) - 1;
            int ijp;
            int jp1;
            // The first NRows tubes form column 1. Outside the alternating layout, numbering runs
            // column by column: with NRows 4, tube 6 gets Col (5/4)+1 = 2 and Row 6-4 = 2.
            for (int i = 1; i <= NTubes; i++)
            {
                if (i <= NRows)
                {
                    Tubes[i].Col = 1;
                    Tubes[i].Row = i;
                }
                else if (mTFGeometryData.Configuration != (int)TubeConfiguration.StaggeredConvergentAlternatingRows)
                {
                    Tubes[i].Col = ((i - 1) / NRows) + 1;
                    Tubes[i].Row = i - (NRows * (Tubes[i].Col - 1));
                }
                else
                {
                    // In the alternating layout each pair of columns holds 2*NRows-1 tubes: NRows
                    // in the odd column and NRows-1 in the even one. With NRows 4 (offset 7), tube
                    // 11 gives ijp 2 and jp1 4, so column 3, row 4. Tube 12 gives jp1 5, so column
                    // 4, row 1.
                    if(i % offset1 == 0)
                    {
                        ijp = i / offset1;
                    }
                    else
                    {
                        ijp = (i / offset1) + 1;
                    }
                    jp1 = i - (ijp - 1)*offset1;
                    if(jp1 <= NRows)
                    {
                        Tubes[i].Col = 2 * ijp - 1;
                        Tubes[i].Row = jp1;
                    }
                    else
                    {
                        Tubes[i].Col = 2 * ijp;
                        Tubes[i].Row = jp1 - NRows;
                    }
                }
            }
            // Any failure is reported by an exception above, so a return always yields true.
            return true;
        }

        protected override void UpdateInletBC()
        {
            //if inlet stream is single phase fluid, we can set the tube outlet states and tube direction.
            //if inlet stream is two phase fluid, additional calculations needed to determine state.
            int k;
            double p = 0;
            double T = 0;
            double x = 0;
            double h = 0;

            // With no tube fluid set, no tube receives an inlet state.
            if (mTubeFluid == MELTEREN.Fluids.Refrigerant.None)
            {
              return;
            }

            if (MELTEREN.Fluids.BRITERIOProps.IsGlycol(mTubeFluid) || MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(mTubeFluid))
            {

              // Glycols and user refrigerants accept only per-tube inlet streams given as pressure
              // and temperature. Any other flow type or state parameter throws.
              if (mFlowData.InletTubeFlowType != HXInletTubeFlowType.IndividualTubes)
              {
                throw new System.ApplicationException("This value for InletFlowType is not supported for glycols and singlephase fluids.");
              }

              for (k = 0; k < NInletStreams; k++)
              {
                Tubes[mInletStreams[k].TubeNumber].MassflowRate = mInletStreams[k].StreamState.MassFlowRate;
                Tubes[mInletStreams[k].TubeNumber].Direction = mInletStreams[k].Direction;
                if(mInletStreams[k].StreamState.FluidStateParameter == FluidStateParameter.SinglePhasePT)
                {
                    Tubes[mInletStreams[k].TubeNumber].PIn = mInletStreams[k].StreamState.Pressure;
                    Tubes[mInletStreams[k].TubeNumber].TIn = mInletStreams[k].StreamState.Temperature;
                    // For these fluids the tube inlet is set by pressure and temperature, and hIn
                    // is set to 0 rather than computed.
                    Tubes[mInletStreams[k].TubeNumber].hIn = 0.0;
                }
                else
                {
                    throw new System.ApplicationException("Glycols must have inlet state as single phase.");
                }
              }
            }
            else
            {
              if (mFlowData.InletTubeFlowType == HXInletTubeFlowType.IndividualTubes)
              {
                for (k = 0; k < NInletStreams; k++)
                {
                  Tubes[mInletStreams[k].TubeNumber].MassflowRate = mInletStreams[k].StreamState.MassFlowRate;
                  Tubes[mInletStreams[k].TubeNumber].Direction = mInletStreams[k].Direction;
                  // The stream state is resolved to pressure, temperature, quality and enthalpy,
                  // and the resolved values are written back onto the stream so it matches what
                  // the tube receives.
                  GetInletStreamProperties(mInletStreams[k].StreamState, mBriterioProps, mTubeFluid, ref p, ref T, ref x, ref h); //Update properties to account for BC L and V states

                  Tubes[mInletStreams[k].TubeNumber].PIn = p;
                  Tubes[mInletStreams[k].TubeNumber].hIn = h;
                  Tubes[mInletStreams[k].TubeNumber].qIn = x;

                  mInletStreams[k].StreamState.Temperature = T;
                  mInletStreams[k].StreamState.Pressure = p;
                  mInletStreams[k].StreamState.Enthalpy = h;

                  // The tube outlet pressure and enthalpy start equal to its inlet values.
                  Tubes[mInletStreams[k].TubeNumber].POut = p;
                  Tubes[mInletStreams[k].TubeNumber].hOut = h;
                }
              }
              else if (mFlowData.InletTubeFlowType == HXInletTubeFlowType.UsingDistributor)
              {
                // In distributor mode every inlet tube is fed through its own connecting tube from
                // one distributor stream. The pressure drop along that tube lowers the inlet
                // pressure of each circuit.
                MELTEREN.IXSATOR.Correlations.HXTFMCCorrelations dpCor = new MELTEREN.IXSATOR.Correlations.HXTFMCCorrelations(HeatExchangerType.TubeFin);

                if (dpCor.InitializeDP(mFlowData.CapillaryDPData) == false)
                  throw new System.ApplicationException("Failed to initialize pressure drop correlations for distributor tubes.");

                // The distributor flow is split equally over the inlet streams. Example: 0.06 kg/s
                // over 3 inlet tubes gives 0.02 kg/s each.
                double massFlowRatePerTube = mFlowData.DistributorInletStream.StreamState.MassFlowRate / mInletStreams.Count;
                //Get fluid properties of the inlet stream
                GetInletStreamProperties(mFlowData.DistributorInletStream.StreamState, mBriterioProps, mTubeFluid, ref p, ref T, ref x, ref h);

                mFlowData.DistributorInletStream.StreamState.Pressure = p;
                mFlowData.DistributorInletStream.StreamState.Temperature = T;
                mFlowData.DistributorInletStream.StreamState.Quality = x;
                mFlowData.DistributorInletStream.StreamState.Enthalpy = h;

                MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs input = new RefrigerantHTCDPInputs();

                input.HXType = 0; //This is heatexchangertype.Tubefin
                input.ThermalConductivity = mMaterialData.TubeThermalConductivity;
                input.Quality = x;
                input.Refrigerant = (int)mTubeFluid;
                input.Pressure = p;
                input.Temperature = T;
                input.MassFlowRate = massFlowRatePerTube;

                RefrigerantHTCDPDelegate DPMethod = null;

                // The enthalpy is kept before the loop because h is overwritten for each tube by
                // GetInletStreamProperties. The quality then selects one pressure-drop method:
                // liquid for x <= 0, vapour for x >= 1, two-phase otherwise. That method and its
                // fluid properties, taken at the distributor state, are reused for every
                // connecting tube.
                double inletEnthalpy = h;
                if (x <= 0.0)
                {
                    HXSegment.FillSinglePhaseDPProperties(mBriterioProps, mTubeFluid, p, T, x, input);
                    DPMethod = dpCor.GetRLDP;
                }
                else if (x >= 1.0)
                {
                    HXSegment.FillSinglePhaseDPProperties(mBriterioProps, mTubeFluid, p, T, x, input);
                    DPMethod = dpCor.GetRVDP;
                }
                else
                {
                    HXSegment.FillTwoPhaseDPProperties(mBriterioProps, mTubeFluid, p, input);
                    DPMethod = dpCor.GetRTPDP;
                }

                for (k = 0; k < NInletStreams; k++)
                {
                    Tubes[mInletStreams[k].TubeNumber].MassflowRate = massFlowRatePerTube;
                    Tubes[mInletStreams[k].TubeNumber].Direction = mInletStreams[k].Direction;
                    // Only the connecting tube length and diameter change per tube. The port area
                    // is the circle of that diameter.
                    input.SegmentLength = mInletStreams[k].ConnectingTubeLength;
                    input.TubeID = mInletStreams[k].ConnectingTubeID;
                    input.TubePortHydraulicDiameter = input.TubeID;
                    input.TubePortCrossSectionArea = Math.PI * input.TubeID * input.TubeID * 0.25;
                    double DP;
                    DP = DPMethod(input);

                    if (Double.IsNaN(DP) || Double.IsInfinity(DP))
                        throw new System.ApplicationException("HXTFSolver.UpdateInletBC : NaN pressure drop encountered during calculation for connecting tubes.");

                    // The connecting tube is treated as adiabatic: its outlet keeps the
                    // distributor enthalpy at the reduced pressure, and that state becomes the
                    // tube inlet. Example: 1,500,000 Pa at the distributor less a 20,000 Pa drop
                    // gives 1,480,000 Pa with the same enthalpy.
                    double connectPressure = mFlowData.DistributorInletStream.StreamState.Pressure - DP;
                    //Set the connecting tube outlet state as the tube inlet state

                    mInletStreams[k].StreamState.SetFluidState(FluidStateParameter.PressureEnthalpy,
                                                       connectPressure, inletEnthalpy, 0.0);

                    GetInletStreamProperties(mInletStreams[k].StreamState, mBriterioProps, mTubeFluid, ref p, ref T, ref x, ref h);

                    Tubes[mInletStreams[k].TubeNumber].PIn = p;
                    Tubes[mInletStreams[k].TubeNumber].hIn = h;
                    Tubes[mInletStreams[k].TubeNumber].qIn = x;

                    mInletStreams[k].StreamState.Temperature = T;
                    mInletStreams[k].StreamState.Pressure = p;

                    Tubes[mInletStreams[k].TubeNumber].POut = p;
                    Tubes[mInletStreams[k].TubeNumber].hOut = h;
                }
              }
              else
              {
                throw new System.ApplicationException("This value for InletTubeFlowType is not supported.");
              }
            }
        }

        /// <summary>
        /// Each outlet tube's exit pressure is fixed to the pressure given on its outlet stream.
        /// </summary>
        protected override void UpdateOutletBC()
        {
            //Set the user specified discharge pressure.
            for (int e = 0; e < NOutletStreams; e++)
            {
                Tubes[mOutletStreams[e].TubeNumber].POut = mOutletStreams[e].StreamState.Pressure;
            }
		}

        /// <summary>
        /// Makes the air entering each tube after column 1 equal the air leaving the tube or tubes
        /// upstream of it, and returns the summed change in inlet enthalpy. The sum is divided by
        /// the first segment's inlet enthalpy times tubes times segments. It needs the Row, Col and
        /// Direction values from ValidateJTA and the outlet air states from the last tube
        /// calculations. Unlisted configurations change nothing and return 0.
        /// </summary>
        protected double SuccessiveAirSide()
        {
          Trace.WriteLineIf(TraceDetails.TraceVerbose, "HXTFSolver.SuccessiveAirSide : Enter");
          double residual = 0;

          int tube;
          int seg;
          double hr2;
          double mass1;
          double mass2;
          double hr1;
          double h1;
          int up1;
          int up2;
          double h2;

          TubeConfiguration tubePattern = (TubeConfiguration)mTFGeometryData.Configuration;
          try
          {
            switch (tubePattern)
            {
              case TubeConfiguration.Inline:
                //residual / air side energy balance check
                tube = 1;
                for (; tube <= NTubes; tube++)
                {
                  // Tubes 1..NRows are column 1 in both numbering schemes and keep the inlet air
                  // set by InitializeAirSide.
                  if (tube > NRows)
                  {
                    seg = 1;
                    for (; seg <= NSegs; seg++)
                    {
                      // Inline: the upstream tube is the same row one column back. With NRows 4,
                      // tube 7 (column 2, row 3) gives up1 = 3 + 0 = 3.
                      up1 = Tubes[tube].Row + ((Tubes[tube].Col - 2) * NRows);
                      // Directions are +1 or -1, so a product of 1 means both tubes run the same
                      // way and segment indices line up. Otherwise segment seg faces segment
                      // NSegs-seg+1 of the upstream tube, for example 1 against 5 with five
                      // segments.
                      if(((int)Tubes[tube].Direction * (int)Tubes[up1].Direction)== 1)
                      {
                        residual = residual + Math.Abs(Tubes[tube].Segments[seg].hAirIn - Tubes[up1].Segments[seg].hAirOut);
                        /*air side coupling*/
                        Tubes[tube].Segments[seg].hAirIn = Tubes[up1].Segments[seg].hAirOut;
                        Tubes[tube].Segments[seg].HRAirIn = Tubes[up1].Segments[seg].HRAirOut;
                      }
                      else
                      {
                        residual = residual + Math.Abs(Tubes[tube].Segments[seg].hAirIn - Tubes[up1].Segments[NSegs - seg + 1].hAirOut);
                        /*air side coupling*/
                        Tubes[tube].Segments[seg].hAirIn = Tubes[up1].Segments[NSegs - seg + 1].hAirOut;
                        Tubes[tube].Segments[seg].HRAirIn = Tubes[up1].Segments[NSegs - seg + 1].HRAirOut;
                      }
                    }
                  }
                }
                break;
              case TubeConfiguration.StaggeredConvergent:
                //residual / air side energy balance check
                tube = 1;
                for (; tube <= Tubes.Count; tube++)
                {
                  if (tube > NRows)
                  {
                    seg = 1;
                    for (; seg <= NSegs; seg++)
                    {
                      // Convergent: an even-column tube takes air from its own row and the row
                      // below in the previous column, and only its own row when it is in the
                      // bottom row.
                      if (Tubes[tube].Col % 2 == 0)
                      {
                        //in this case, there are two possible upstream tubes
                        //and we can conceptually think of the inlet segments
                        //to have came from a weighted average of the outlet segments
                        //on both upstream tubes.
                        //RE-DEF upstream tube
                        if (Tubes[tube].Row < NRows)
                        {
                          up1 = Tubes[tube].Row + ((Tubes[tube].Col - 2) * NRows);
                          up2 = Tubes[tube].Row + ((Tubes[tube].Col - 2) * NRows) + 1;
                        }
                        else
                        {
                          up1 = Tubes[tube].Row + ((Tubes[tube].Col - 2) * NRows);
                          up2 = Tubes[tube].Row + ((Tubes[tube].Col - 2) * NRows);
                        }
                        
                        if(((int)Tubes[tube].Direction * (int)Tubes[up1].Direction)== 1)
                        {
                          mass1 = Tubes[up1].Segments[seg].MassflowRateAir;
                          hr1 = Tubes[up1].Segments[seg].HRAirOut;
                          h1 = Tubes[up1].Segments[seg].hAirOut;
                        }
                        else
                        {
                          mass1 = Tubes[up1].Segments[NSegs - seg + 1].MassflowRateAir;
                          hr1 = Tubes[up1].Segments[NSegs - seg + 1].HRAirOut;
                          h1 = Tubes[up1].Segments[NSegs - seg + 1].hAirOut;
                        }
                        if(((int)Tubes[tube].Direction * (int)Tubes[up2].Direction) == 1)
                        {
                          mass2 = Tubes[up2].Segments[seg].MassflowRateAir;
                          hr2 = Tubes[up2].Segments[seg].HRAirOut;
                          h2 = Tubes[up2].Segments[seg].hAirOut;
                        }
                        else
                        {
                          mass2 = Tubes[up2].Segments[NSegs - seg + 1].MassflowRateAir;
                          hr2 = Tubes[up2].Segments[NSegs - seg + 1].HRAirOut;
                          h2 = Tubes[up2].Segments[NSegs - seg + 1].hAirOut;
                        }
                      }
                      else
                      {
                        //RE-DEF upstream tube
                        if (Tubes[tube].Row > 1)
                        {
                          // Odd columns after the first take air from the row above and their own
                          // row in the previous even column, and only their own row when in the
                          // top row.
                          up1 = Tubes[tube].Row + ((Tubes[tube].Col - 2) * NRows) - 1;
                          up2 = Tubes[tube].Row + ((Tubes[tube].Col - 2) * NRows);
                        }
                        else
                        {
                          up1 = Tubes[tube].Row + ((Tubes[tube].Col - 2) * NRows);
                          up2 = Tubes[tube].Row + ((Tubes[tube].Col - 2) * NRows);
                        }
                        
                        if(((int)Tubes[tube].Direction * (int)Tubes[up1].Direction) == 1)
                        {
                          mass1 = Tubes[up1].Segments[seg].MassflowRateAir;
                          hr1 = Tubes[up1].Segments[seg].HRAirOut;
                          h1 = Tubes[up1].Segments[seg].hAirOut;
                        }
                        else
                        {
                          mass1 = Tubes[up1].Segments[NSegs - seg + 1].MassflowRateAir;
                          hr1 = Tubes[up1].Segments[NSegs - seg + 1].HRAirOut;
                          h1 = Tubes[up1].Segments[NSegs - seg + 1].hAirOut;
                        }
                        if(((int)Tubes[tube].Direction * (int)Tubes[up2].Direction) == 1)
                        {
                          mass2 = Tubes[up2].Segments[seg].MassflowRateAir;
                          hr2 = Tubes[up2].Segments[seg].HRAirOut;
                          h2 = Tubes[up2].Segments[seg].hAirOut;
                        }
                        else
                        {
                          mass2 = Tubes[up2].Segments[NSegs - seg + 1].MassflowRateAir;
                          hr2 = Tubes[up2].Segments[NSegs - seg + 1].HRAirOut;
                          h2 = Tubes[up2].Segments[NSegs - seg + 1].hAirOut;
                        }
                      }
                      // Air streams mix by mass weighting. Example: 0.01 kg/s at 40000 and 0.03
                      // kg/s at 48000 give 46000, and the segment mass flow becomes 0.02. When up1
                      // and up2 are the same tube the result is that tube's value.
                      residual = residual + Math.Abs(Tubes[tube].Segments[seg].hAirIn - (mass1 * h1 + mass2 * h2) / (mass1 + mass2));
                      Tubes[tube].Segments[seg].MassflowRateAir = 0.5*(mass1 + mass2);
                      /*air side coupling*/
                      Tubes[tube].Segments[seg].hAirIn = (mass1 * h1 + mass2 * h2) / (mass1 + mass2);
                      Tubes[tube].Segments[seg].HRAirIn = (mass1 * hr1 + mass2 * hr2) / (mass1 + mass2);
                    }
                  }
                }
                break;
              case TubeConfiguration.StaggeredDivergent:
                tube = 1;
                for (; tube <= Tubes.Count; tube++)
                {
                  if (tube > NRows)
                  {
                    seg = 1;
                    for (; seg <= NSegs; seg++)
                    {
                      // Divergent mirrors the convergent rule: even columns use the row above and
                      // their own row, and odd columns use their own row and the row below.
                      if (Tubes[tube].Col % 2 == 0)
                      {
                        //RE-DEF upstream tube
                        if (Tubes[tube].Row > 1)
                        {
                          up1 = Tubes[tube].Row + ((Tubes[tube].Col - 2) * NRows) - 1;
                          up2 = Tubes[tube].Row + ((Tubes[tube].Col - 2) * NRows);
                        }
                        else
                        {
                          up1 = Tubes[tube].Row + ((Tubes[tube].Col - 2) * NRows);
                          up2 = Tubes[tube].Row + ((Tubes[tube].Col - 2) * NRows);
                        }
                        
                        if(((int)Tubes[tube].Direction * (int)Tubes[up1].Direction)== 1)
                        {
                          mass1 = Tubes[up1].Segments[seg].MassflowRateAir;
                          hr1 = Tubes[up1].Segments[seg].HRAirOut;
                          h1 = Tubes[up1].Segments[seg].hAirOut;
                        }
                        else
                        {
                          mass1 = Tubes[up1].Segments[NSegs - seg + 1].MassflowRateAir;
                          hr1 = Tubes[up1].Segments[NSegs - seg + 1].HRAirOut;
                          h1 = Tubes[up1].Segments[NSegs - seg + 1].hAirOut;
                        }
                        if(((int)Tubes[tube].Direction * (int)Tubes[up2].Direction) == 1)
                        {
                          mass2 = Tubes[up2].Segments[seg].MassflowRateAir;
                          hr2 = Tubes[up2].Segments[seg].HRAirOut;
                          h2 = Tubes[up2].Segments[seg].hAirOut;
                        }
                        else
                        {
                          mass2 = Tubes[up2].Segments[NSegs - seg + 1].MassflowRateAir;
                          hr2 = Tubes[up2].Segments[NSegs - seg + 1].HRAirOut;
                          h2 = Tubes[up2].Segments[NSegs - seg + 1].hAirOut;
                        }
                      }
                      else
                      {
                        if (Tubes[tube].Row < NRows)
                        {
                          up1 = Tubes[tube].Row + ((Tubes[tube].Col - 2) * NRows);
                          up2 = Tubes[tube].Row + ((Tubes[tube].Col - 2) * NRows) + 1;
                        }
                        else
                        {
                          up1 = Tubes[tube].Row + ((Tubes[tube].Col - 2) * NRows);
                          up2 = Tubes[tube].Row + ((Tubes[tube].Col - 2) * NRows);
                        }
                        
                        if(((int)Tubes[tube].Direction * (int)Tubes[up1].Direction) == 1)
                        {
                          mass1 = Tubes[up1].Segments[seg].MassflowRateAir;
                          hr1 = Tubes[up1].Segments[seg].HRAirOut;
                          h1 = Tubes[up1].Segments[seg].hAirOut;
                        }
                        else
                        {
                          mass1 = Tubes[up1].Segments[NSegs - seg + 1].MassflowRateAir;
                          hr1 = Tubes[up1].Segments[NSegs - seg + 1].HRAirOut;
                          h1 = Tubes[up1].Segments[NSegs - seg + 1].hAirOut;
                        }
                        if(((int)Tubes[tube].Direction * (int)Tubes[up2].Direction)== 1)
                        {
                          mass2 = Tubes[up2].Segments[seg].MassflowRateAir;
                          hr2 = Tubes[up2].Segments[seg].HRAirOut;
                          h2 = Tubes[up2].Segments[seg].hAirOut;
                        }
                        else
                        {
                          mass2 = Tubes[up2].Segments[NSegs - seg + 1].MassflowRateAir;
                          hr2 = Tubes[up2].Segments[NSegs - seg + 1].HRAirOut;
                          h2 = Tubes[up2].Segments[NSegs - seg + 1].hAirOut;
                        }
                      }

                      residual = residual + Math.Abs(Tubes[tube].Segments[seg].hAirIn - (mass1 * h1 + mass2 * h2) / (mass1 + mass2));
                      Tubes[tube].Segments[seg].MassflowRateAir = 0.5*(mass1 + mass2);
                      /*air side coupling*/
                      Tubes[tube].Segments[seg].hAirIn = (mass1 * h1 + mass2 * h2) / (mass1 + mass2);
                      Tubes[tube].Segments[seg].HRAirIn = (mass1 * hr1 + mass2 * hr2) / (mass1 + mass2);
                    }
                  }
                }
                break;

              case TubeConfiguration.StaggeredConvergentAlternatingRows:
                //residual / air side energy balance check
                tube = 1;
                for (; tube <= Tubes.Count; tube++)
                {
                  if (tube > NRows)
                  {
                    seg = 1;
                    for (; seg <= NSegs; seg++)
                    {
                      if (Tubes[tube].Col % 2 == 0)    //if even i.e the downstream tube
                      {
                        // Alternating layout: an even column (NRows-1 tubes) is fed by the row-th
                        // and next tube of the preceding odd column. With NRows 4, column 2 row 1
                        // gets tubes 1 and 2.
                        up1 = Tubes[tube].Row + ((2 * NRows - 1) * ((Tubes[tube].Col - 2) / 2));   //upstream tube but skewed upward due to stagger pattern
                        up2 = up1 + 1; // + 1 tube below the top one
                        if(((int)Tubes[tube].Direction * (int)Tubes[up1].Direction)== 1)
                        {
                          mass1 = Tubes[up1].Segments[seg].MassflowRateAir;
                          hr1 = Tubes[up1].Segments[seg].HRAirOut;
                          h1 = Tubes[up1].Segments[seg].hAirOut;
                        }
                        else
                        {
                          mass1 = Tubes[up1].Segments[NSegs - seg + 1].MassflowRateAir;
                          hr1 = Tubes[up1].Segments[NSegs - seg + 1].HRAirOut;
                          h1 = Tubes[up1].Segments[NSegs - seg + 1].hAirOut;
                        }

                        if(((int)Tubes[tube].Direction * (int)Tubes[up2].Direction) == 1)
                        {
                          mass2 = Tubes[up2].Segments[seg].MassflowRateAir;
                          hr2 = Tubes[up2].Segments[seg].HRAirOut;
                          h2 = Tubes[up2].Segments[seg].hAirOut;
                        }
                        else
                        {
                          mass2 = Tubes[up2].Segments[NSegs - seg + 1].MassflowRateAir;
                          hr2 = Tubes[up2].Segments[NSegs - seg + 1].HRAirOut;
                          h2 = Tubes[up2].Segments[NSegs - seg + 1].hAirOut;
                        }
                      }
                      else
                      {
                        //            upstream tube
                        if (Tubes[tube].Row == 1) //the tube in the first row
                        {
                          // Odd columns after the first are fed by the preceding even column of
                          // NRows-1 tubes. With NRows 4, column 3 row 1 gets tube 5, row 4 gets
                          // tube 7, and row 2 gets tubes 5 and 6.
                          up1 = Tubes[tube].Row + ((2 * NRows - 1) * ((Tubes[tube].Col - 3) / 2)) + NRows;  //the downstream tube in the last column located in the bottom row
                          up2 = up1;
                        }
                        else if (Tubes[tube].Row == NRows)  //the tube in the last row
                        {
                          up1 = ((2 * NRows - 1) * ((Tubes[tube].Col - 1) / 2));  //located in the 1st position on the bottom row
                          up2 = up1;
                        }
                        else
                        {
                          up1 = Tubes[tube].Row + ((2 * NRows - 1) * ((Tubes[tube].Col - 3) / 2)) + (NRows - 1); //1 above bottom row
                          up2 = up1 + 1;  //1 above bottom row but on the the other side
                        }

                        if(((int)Tubes[tube].Direction * (int)Tubes[up1].Direction) == 1)
                        {
                          mass1 = Tubes[up1].Segments[seg].MassflowRateAir;
                          hr1 = Tubes[up1].Segments[seg].HRAirOut;
                          h1 = Tubes[up1].Segments[seg].hAirOut;
                        }
                        else
                        {
                          mass1 = Tubes[up1].Segments[NSegs - seg + 1].MassflowRateAir;
                          hr1 = Tubes[up1].Segments[NSegs - seg + 1].HRAirOut;
                          h1 = Tubes[up1].Segments[NSegs - seg + 1].hAirOut;
                        }
                        if(((int)Tubes[tube].Direction * (int)Tubes[up2].Direction) == 1)
                        {
                          mass2 = Tubes[up2].Segments[seg].MassflowRateAir;
                          hr2 = Tubes[up2].Segments[seg].HRAirOut;
                          h2 = Tubes[up2].Segments[seg].hAirOut;
                        }
                        else
                        {
                          mass2 = Tubes[up2].Segments[NSegs - seg + 1].MassflowRateAir;
                          hr2 = Tubes[up2].Segments[NSegs - seg + 1].HRAirOut;
                          h2 = Tubes[up2].Segments[NSegs - seg + 1].hAirOut;
                        }
                      }
                      residual = residual + Math.Abs(Tubes[tube].Segments[seg].hAirIn - (mass1 * h1 + mass2 * h2) / (mass1 + mass2));
                      Tubes[tube].Segments[seg].MassflowRateAir = 0.5*(mass1 + mass2);
                      //air side coupling
                      Tubes[tube].Segments[seg].hAirIn = (mass1 * h1 + mass2 * h2) / (mass1 + mass2);
                      Tubes[tube].Segments[seg].HRAirIn = (mass1 * hr1 + mass2 * hr2) / (mass1 + mass2);
                    }
                  }
                }
                break;
            }

            Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTFSolver.SuccessiveAirSide : Raw Residual = " + residual.ToString());

            double normvar = Tubes[1].Segments[1].hAirIn;
            // Example: raw residual 50, first inlet enthalpy 50000, 10 tubes and 5 segments give
            // 50 / (50000*50) = 2e-5.
            residual = residual / (normvar * (float)(Tubes.Count * NSegs));

            Trace.WriteLineIf(TraceDetails.TraceVerbose, "HXTFSolver.SuccessiveAirSide : Before Exit");
          }
          catch (Exception x)
          {
            throw x;
          }
          return residual;
        }

        /// <summary>
        /// Converts the first-row inlet grid to dry-air mass flow, humidity ratio and enthalpy per
        /// cell, then puts those values on the segments of every tube according to its row.
        /// SuccessiveAirSide later replaces the inlet state of tubes beyond column 1. It runs after
        /// the base initialization, and unlisted configurations leave segment air state as the base
        /// left it apart from pressure.
        /// </summary>
        protected override void InitializeAirSide()
        {
          Trace.WriteLineIf(TraceDetails.TraceInfo, "InitializeAirSide : Enter");
          base.InitializeAirSide();
          int i;
          int j;
          double b21;
          double c21;
          double d21;
          double d22;
          double dh1;
          double dh2;
          double a2var;
          double b2var;

          double dAverageDensity = 0;   //density of air at the segment inlet state
          double bWetAirSpecificEnthalpy = 0;
          double HR = 0;
          double cpair_dummy = 0;
          double ef_var;
          double db_ave;
          double[,] massAir = new double[NRows + 1, NSegs + 1];
          double[,] hair = new double[NRows + 1, NSegs + 1];
          double[,] hgh = new double[NRows + 1, NSegs + 1];

          double CellHeight;

          // Humidity is zeroed for water so its property calls below see RH 0.
          if (mShellFluid == MELTEREN.Fluids.Refrigerant.Water)
          {
              for (i = 0; i < mRHAir.GetLength(0); i++)
              {
                  for (j = 0; j < mRHAir.GetLength(1); j++)
                  {
                      mRHAir[i, j] = 0;
                  }
              }
          }

          CellHeight = mTFGeometryData.TubeLength;

          #region Determine inlet air state of the first row
          double atm = mAirSideData.Pressure;
          for (i = 1; i <= NRows; i++)
          {
            for (j = 1; j <= NSegs; j++)
            {
              ef_var = mRHAir[i, j];
              db_ave = mTAir[i, j];
              GetSecondaryFluid_ThermTPRH(mShellFluid, db_ave, atm, ef_var, ref cpair_dummy, ref HR, ref dAverageDensity, ref bWetAirSpecificEnthalpy);

              hgh[i, j] = bWetAirSpecificEnthalpy;
              hair[i, j] = HR;
              // Dry-air mass flow per cell is (1 - HR) times velocity, density, tube length and
              // row pitch divided by NSegs. Example: 2 m/s, 1.2 kg/m³, length 1, pitch 0.025, 5
              // segments and HR 0.01 give 0.01188 kg/s.
              massAir[i, j] = (1 - HR) * mVAir[i, j] * dAverageDensity * CellHeight * mTubeVerticalSpacing / NSegs;
            }
          }

          #endregion

          #region Assign inlet air pressure
          for (i = 1; i <= NTubes; i++)
          {
            for (j = 1; j <= NSegs; j++)
            {
              // Every segment starts at the air-side pressure from the input data.
              Tubes[i].Segments[j].PAirIn = atm;
            }
          }
          #endregion

          switch (mTFGeometryData.Configuration)
          {
            case (int)TubeConfiguration.Inline:
              //now hook them onto the right segments
              i = 1;
              for (; i <= NTubes; i++)
              {
                j = 1;
                for (; j <= NSegs; j++)
                {
                  //check the direction and route using segment index accordingly
                  int segmentIndex = (Tubes[i].Direction == HXTubeDirection.InScreen) ? NSegs - j + 1 : j;
                  // Inline tubes copy their own row's cells. For an InScreen tube cell j lands on
                  // segment NSegs-j+1, so the grid stays fixed in space while segment numbering
                  // follows the flow direction.
                  Tubes[i].Segments[segmentIndex].MassflowRateAir = massAir[Tubes[i].Row, j];
                  Tubes[i].Segments[segmentIndex].HRAirIn = hair[Tubes[i].Row, j];
                  Tubes[i].Segments[segmentIndex].hAirIn = hgh[Tubes[i].Row, j];
                  Tubes[i].Segments[segmentIndex].VAir = mVAir[Tubes[i].Row, j];
                }
              }
              break;

            case (int)TubeConfiguration.StaggeredConvergent:
            case (int)TubeConfiguration.StaggeredConvergentAlternatingRows:
              //now hook them onto the right segments
              i = 1;
              for (; i <= NTubes; i++)
              {
                j = 1;
                for (; j <= NSegs; j++)
                {
                  // Even staggered columns average their own row with the row below, apart from
                  // the bottom row. The alternating layout also uses this rule.
                  if (Tubes[i].Col % 2 == 0)
                  {
                    //in this case, there are two possible upstream tubes
                    //and we can conceptually think of the inlet segments to have
                    //came from a weighted average of the outlet segments
                    //on both upstream tubes.
                    if (Tubes[i].Row < NRows)
                    {
                      c21 = massAir[Tubes[i].Row + 1, j];
                      b21 = massAir[Tubes[i].Row, j];
                      d21 = hair[Tubes[i].Row + 1, j];
                      d22 = hair[Tubes[i].Row, j];
                      dh1 = hgh[Tubes[i].Row + 1, j];
                      dh2 = hgh[Tubes[i].Row, j];
                      a2var = mVAir[Tubes[i].Row + 1, j];
                      b2var = mVAir[Tubes[i].Row, j];
                    }
                    else
                    {
                      b21 = massAir[Tubes[i].Row, j];
                      c21 = massAir[Tubes[i].Row, j];
                      d22 = hair[Tubes[i].Row, j];
                      d21 = hair[Tubes[i].Row, j];
                      dh2 = hgh[Tubes[i].Row, j];
                      dh1 = hgh[Tubes[i].Row, j];
                      b2var = mVAir[Tubes[i].Row, j];
                      a2var = mVAir[Tubes[i].Row, j];
                    }
                  }
                  else
                  {
                    b21 = massAir[Tubes[i].Row, j];
                    c21 = massAir[Tubes[i].Row, j];
                    d22 = hair[Tubes[i].Row, j];
                    d21 = hair[Tubes[i].Row, j];
                    dh2 = hgh[Tubes[i].Row, j];
                    dh1 = hgh[Tubes[i].Row, j];
                    b2var = mVAir[Tubes[i].Row, j];
                    a2var = mVAir[Tubes[i].Row, j];
                  }
                  int segmentIndex = (Tubes[i].Direction == HXTubeDirection.InScreen) ? NSegs - j + 1 : j;
                  // Mass flow and velocity are plain means of the two cells, while humidity ratio
                  // and enthalpy are mass-weighted. Identical cells give back the same values.
                  Tubes[i].Segments[segmentIndex].MassflowRateAir = 0.5 * (b21 + c21);
                  Tubes[i].Segments[segmentIndex].HRAirIn = (b21 * d22 + c21 * d21) / (b21 + c21);
                  Tubes[i].Segments[segmentIndex].hAirIn = (b21 * dh2 + c21 * dh1) / (b21 + c21);
                  Tubes[i].Segments[segmentIndex].VAir = 0.5 * (b2var + a2var);
                }
              }
              break;

            case (int)TubeConfiguration.StaggeredDivergent:
              //now hook them onto the right segments
              i = 1;
              for (; i <= NTubes; i++)
              {
                j = 1;
                for (; j <= NSegs; j++)
                {
                  if (Tubes[i].Col % 2 == 0)
                  {
                    // Divergent even columns average their own row with the row above, apart from
                    // the top row.
                    if (Tubes[i].Row > 1)
                    {
                      b21 = massAir[Tubes[i].Row - 1, j];
                      c21 = massAir[Tubes[i].Row, j];
                      d22 = hair[Tubes[i].Row - 1, j];
                      d21 = hair[Tubes[i].Row, j];
                      dh2 = hgh[Tubes[i].Row - 1, j];
                      dh1 = hgh[Tubes[i].Row, j];
                      b2var = mVAir[Tubes[i].Row - 1, j];
                      a2var = mVAir[Tubes[i].Row, j];
                    }
                    else
                    {
                      b21 = massAir[Tubes[i].Row, j];
                      c21 = massAir[Tubes[i].Row, j];
                      d22 = hair[Tubes[i].Row, j];
                      d21 = hair[Tubes[i].Row, j];
                      dh2 = hgh[Tubes[i].Row, j];
                      dh1 = hgh[Tubes[i].Row, j];
                      b2var = mVAir[Tubes[i].Row, j];
                      a2var = mVAir[Tubes[i].Row, j];
                    }
                  }
                  else
                  {
                    b21 = massAir[Tubes[i].Row, j];
                    c21 = massAir[Tubes[i].Row, j];
                    d22 = hair[Tubes[i].Row, j];
                    d21 = hair[Tubes[i].Row, j];
                    dh2 = hgh[Tubes[i].Row, j];
                    dh1 = hgh[Tubes[i].Row, j];
                    b2var = mVAir[Tubes[i].Row, j];
                    a2var = mVAir[Tubes[i].Row, j];
                  }
                  int segmentIndex = (Tubes[i].Direction == HXTubeDirection.InScreen) ? NSegs - j + 1 : j;
                  Tubes[i].Segments[segmentIndex].MassflowRateAir = 0.5 * (b21 + c21);
                  Tubes[i].Segments[segmentIndex].HRAirIn = (b21 * d22 + c21 * d21) / (b21 + c21);
                  Tubes[i].Segments[segmentIndex].hAirIn = (b21 * dh2 + c21 * dh1) / (b21 + c21);
                  Tubes[i].Segments[segmentIndex].VAir = 0.5 * (b2var + a2var);
                }
              }
              break;
          }
          Trace.WriteLineIf(TraceDetails.TraceInfo, "InitializeAirSide : Exit");
        }

        /// <summary>
        /// Solves heat conduction across fin FinNum on the given grid. The wall temperatures are
        /// assigned from the current tube states first, then the solver runs with the same
        /// per-segment grid counts, the str_Temp argument and Cuts_Array.
        /// </summary>
        protected void CalcHeatConduction(ConductionGridGEN grid, int FinNum, string str_Temp, string str_flux, double[,,] Cuts_Array)
        {
            // Sets the outer wall boundary conditions.
            {
              int vXTLFin = FinNum;
              grid.AssignTWall(mHXData, this.mTubes, vXTLFin,mHXData.TubeFinGeometryData.XGridPerSegment,
                mHXData.TubeFinGeometryData.YGridPerSegment, NSegs);
              //Once the wall temperatures are assigned call the conduction solver
              grid.ConductionSolver_JAGGED_CUT(mHXData,this.mTubes,mHXData.TubeFinGeometryData.XGridPerSegment,
                mHXData.TubeFinGeometryData.YGridPerSegment, vXTLFin, str_Temp, NSegs, Cuts_Array);
            }
		}

		/// <summary>
		/// Propagates directions from the seeded inlet tubes through the junctions, each pass
		/// giving fed tubes the opposite of their source. Passes repeat until every tube has a
		/// nonzero direction, and plugged tubes count as resolved. Example: tubes 1, 2 and 3
		/// chained, with junction 1 joining 2 to 3 and junction 2 joining 1 to 2: the first pass
		/// sets tube 2, the second sets tube 3.
		/// </summary>
		protected virtual void TrackTubeDirection()
		{
            int i, j;
            int ProdV = 0;
            int vNewNTubes;
            int count = 0;

            do
            {
              count++;
              //for each junction, the tubes marked 1 take the opposite direction
              //of the tube marked -1.
              for (j = 1; j <= NJunctions; j++)
              {
                // If several tubes are marked -1 in one junction, the highest-numbered one
                // supplies the direction.
                for (i = 1; i <= NTubes; i++)
                {
                  if (mJTA[j, i] == -1)
                  {
                    ProdV = (int)Tubes[i].Direction;
                  }
                }
                for (i = 1; i <= NTubes; i++)
                {
                  if (mJTA[j, i] == 1)
                  {
                    Tubes[i].Direction = (HXTubeDirection)(-ProdV);
                  }
                }
              }
              //determine if there are any ambiguous tube assignments, and stop if there are none
              vNewNTubes = 0;
              // The sum reaches NTubes only when every unplugged tube has a direction of magnitude
              // 1, so any unresolved tube keeps the loop going.
              for (i = 1; i <= NTubes; i++)
              {
                if (Tubes[i].TubeType == HXTubeEndHeaderType.PluggedUnused)
                {
                  //always force 1-> - 1-> transitions for return bends
                  vNewNTubes += Math.Abs(1);
                }
                else
                {
                  vNewNTubes += Math.Abs((int)Tubes[i].Direction);
                }
              }
            } while (vNewNTubes < NTubes && (count <= NTubes));
            // More than NTubes passes means some tube could not be reached from a seeded inlet, so
            // the circuit is reported as untraceable.
            if (count > NTubes)
            {
              throw new System.ApplicationException("Error tracking tube direction");
            }
		}
    }

}
