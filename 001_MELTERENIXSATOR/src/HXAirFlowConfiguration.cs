/*
 * Describes how air is driven through the coil and turns that description into velocity fields.
 * The instance records the flow-rate mode, velocity distribution, flow rate, fan coefficients and
 * an optional user profile; SetAirFlowRate or SetAirFlowRateProfile fill them and getters read
 * them. Static helpers do the arithmetic. GetUpdatedVelocities builds a 1-based
 * (rows+1)×(segments+1) grid from a total flow, GetUpdatedFlow sums such a grid back into a volume
 * flow, and GetFanPower estimates electrical fan power.
 */
using System;
using System.Runtime.InteropServices;

namespace MELTEREN.IXSATOR
{
	#region Air Flow Configuration

	/// <summary>
	/// Air Flow Configuration describes the air flow rates through the heat exchanger
	/// and the distribution of velocities that the heat exchanger has
	/// </summary>
    [Serializable]
    [ClassInterface(ClassInterfaceType.AutoDual)]
	public class HXAirFlowConfiguration : ICloneable
	{
		/// <summary>
		/// Converts flow to cfm and pressure to inches of water, then applies hp =
		/// cfm·inH2O/(6356·fan efficiency) and watts = hp·746/motor efficiency. Example: 1 m3/s,
		/// 100 Pa, fan 0.5 and motor 1 give 2118.8 cfm, 0.4015 inH2O, 0.2677 hp and about 199.7 W.
		/// </summary>
		public static double GetFanPower(double totalFlowRatem3s, double pressureDropPa, double fanEfficiency, double motorEfficiency)
		{
			// Non-positive efficiencies would divide by zero or flip the sign, so the method
			// returns zero instead.
			if (fanEfficiency <= 0 || motorEfficiency <= 0)
				return 0.0;

			// convert from SI to English units
			totalFlowRatem3s = totalFlowRatem3s * 2118.8;
			pressureDropPa = pressureDropPa * 0.00401463;

			double fanPower_hp = totalFlowRatem3s * pressureDropPa/(fanEfficiency*6356);
			double fanPower_W = fanPower_hp * 746.0/motorEfficiency;
			return fanPower_W;
		}

		private AirFlowRateType mAirFlowRateType;
		private AirVelocityDistribution mAirVelocityDistribution;
		private HXUserAirVelocityProfile mUserAirVelocityProfile;
		private double mFanMotorEfficiency =1, mFanEfficiency =1;
		private double[,] mFanCoefficients;
		private double mAirFlowRate;
		private HXAirSideDimensions mAirSideDimensions;

		public HXAirFlowConfiguration()
		{

		}

		public double FanMotorEfficiency {
            get { return mFanMotorEfficiency; }
            set { mFanMotorEfficiency = value; }
        }

        public double FanEfficiency {
            get { return mFanEfficiency; }
            set { mFanEfficiency = value; }
        }
		/// <summary>
		/// Records the flow type. UseUserSpecified forces the UserSpecifiedVelocities distribution
		/// and keeps the stored rate and dimensions. UseFixedValue stores the distribution, rate
		/// and dimensions. Any other type changes only the recorded type.
		/// </summary>
		public void SetAirFlowRate(AirFlowRateType flowType, AirVelocityDistribution distribution, 
			double airFlowRate, HXAirSideDimensions airDimensions)
		{
			mAirFlowRateType = flowType;

			switch(flowType)
			{
				case AirFlowRateType.UseUserSpecified:
				mAirVelocityDistribution = AirVelocityDistribution.UserSpecifiedVelocities;
				break;

				case AirFlowRateType.UseFixedValue:
				mAirVelocityDistribution = distribution;
			mAirFlowRate = airFlowRate;
			mAirSideDimensions = airDimensions;
				break;
			}
		}


		public void SetAirFlowRateProfile( AirFlowRateType flowType , AirVelocityDistribution velocityDistribution, 
			double airFlowRate,double[,] fanCoefficients, HXUserAirVelocityProfile userAirProfile )
		{
			// Fully user-specified velocities carry no total flow, so the rate is zeroed. The
			// method then returns before the fan coefficients or the profile are touched.
			if(flowType == AirFlowRateType.UseUserSpecified && velocityDistribution == AirVelocityDistribution.UserSpecifiedVelocities)
			{
				mAirFlowRate = 0;
				mAirFlowRateType = flowType;
				mAirVelocityDistribution = velocityDistribution;
				return;
			}


			if(flowType == AirFlowRateType.UseFixedValue )
			{
				mAirFlowRate = airFlowRate;
				mAirVelocityDistribution = velocityDistribution;
			}

			if( flowType == AirFlowRateType.UseFanCurves)
			{
				// The coefficients are copied, so later edits to the caller's array do not reach
				// this object; a null array here throws.
				mFanCoefficients = (double[,]) fanCoefficients.Clone();
			}

			mAirFlowRateType = flowType;
			mAirVelocityDistribution = velocityDistribution;

			if(mAirVelocityDistribution == AirVelocityDistribution.User1DTopBottomPolynomial)
			{
				mUserAirVelocityProfile = userAirProfile;
			}

		}

		public AirFlowRateType AirFlowRateType
		{
			get { return mAirFlowRateType; }
		}
	
		public AirVelocityDistribution AirVelocityDistribution
		{
			get { return mAirVelocityDistribution; }
		}

		public double[,] FanCoefficients
		{
			get { 
				if(mFanCoefficients != null)
					return (double[,]) mFanCoefficients.Clone(); 

				return null;
			}
		}

		public double AirFlowRate
		{
			get {return mAirFlowRate;}
		}


		public HXUserAirVelocityProfile UserAirVelocityProfile
		{
			get { return this.mUserAirVelocityProfile; }
		}
		/// <summary>
		/// Sums segment face area times velocity over the 1-based cells, skipping row 0 and column
		/// 0. Example: spacing 0.025 m, tube length 1 m and 4 segments give 0.00625 m² per cell,
		/// and 2 rows at 2 m/s give 0.1 m3/s.
		/// </summary>
		public static double GetUpdatedFlow( HXAirSideDimensions airDim, double[,] velocities)
		{
			if( velocities.GetLength(0) < airDim.NRows  || 
				velocities.GetLength(1) < airDim.NSegments)
				throw new System.ArgumentException("Mismatched Velocity array bounds");

			double tubeSegHeight = airDim.VerticalSpacing * airDim.TubeLength/airDim.NSegments;

			double totalVolFlow =0.0f;

			for(int row =1; row <=airDim.NRows; row++)
			{
				for(int segment =1; segment <= airDim.NSegments; segment++)
				{
					totalVolFlow += tubeSegHeight * velocities[row,segment];
				}
			}

			return totalVolFlow;

		}
		//! Evenly distributes the air flow rate based on the coil height.
		/*! Given a total air flow rate and a coil, this function returns an array of the velocities
			that correspond to the air flow rate. For example:  the velocities for an air flow rate that
			was distributed from the bottom to top are different from the velocities that are from the top row to bottom row.*/
		public static 
		double [] GetVelocitiesProportionaToCoilHeight(double airFlowRate, HXAirSideDimensions airDim, bool bottomTop /* if false TopBottom*/)
		{

			// Row heights are read at indices 1..nRows, matching the 1-based result, whose index 0
			// stays zero.
			double [] coilHeights = airDim.GetTubeSegmentHeight();
			int nRows = airDim.NRows;
			double volumeFlowRate = airFlowRate;

			double [] velocities = new double[nRows+1];

			// Flow density over normalized height y is zSlope + 2·zConstant·y. It falls linearly
			// from vTotal·nRows at y = 0 to vTotal at y = 1, and its integral zConstant + zSlope =
			// vTotal·(nRows+1)/2 equals the requested flow. With one row the density is uniform.
			double vTotal = 2.0 * volumeFlowRate /(nRows+1);

			double zSlope = vTotal *nRows; // dv/dy (velocity derivative with elevation slope)
			double zConstant = (vTotal-zSlope)/2;  // the constant of the velocity function


			// determine eleveations of the top of each tube elevation
			double [] elevations = new double[nRows+1];
			elevations[0] =0;
			for(int i =1; i <=nRows; i++)
			{
				elevations[i] = elevations[i-1] +coilHeights[i];
			}

			// The velocity function is a linear inverse (0 to 1) over the height of the coil
			double normalizedBot =0.0;
			double normalizedTop =0.0;
			double velocityBlock =0.00;
			double totalFlow =0.0;
			// do a piecewise computation of the volumetric flow 
			for( int i =1; i <=nRows;i++)
			{
				normalizedBot = elevations[i-1]/elevations[nRows]; // normalized bottom elevation of the coil
				normalizedTop = elevations[i]/elevations[nRows]; // normalized top elevation of the coil
				// Example: two equal rows and a flow of 0.3 give vTotal 0.2, zSlope 0.4 and
				// zConstant -0.1. Row 1 (0 to 0.5) then gets 0.175 and row 2 (0.5 to 1) gets
				// 0.125, summing to 0.3.
				velocityBlock = zConstant*(normalizedTop*normalizedTop - normalizedBot*normalizedBot) + 
					zSlope *(normalizedTop -normalizedBot);  // this is the area under the inverse-linear velocity curve

				totalFlow +=velocityBlock; // sums up the total flow, it should be the same exact volume as the method paramter
				velocities[i] = velocityBlock/(airDim.TubeLength*coilHeights[i]);

			}

			if(bottomTop)
				Array.Reverse(velocities,1,nRows);
			return velocities;
		}
		/// <summary>
		/// Fills a fresh (NRows+1)×(NSegments+1) grid. The proportional cases write only indices
		/// from 1, leaving row 0 and column 0 at zero. The uniform case fills every cell, and the
		/// polynomial case also fills column 0 of rows 1 and up.
		/// </summary>
		public static void GetUpdatedVelocities(double airFlowRate,AirVelocityDistribution vel,HXAirSideDimensions airDim,HXUserAirVelocityProfile  userProfile, out double[,] velocities)
		{

			velocities = new double[airDim.NRows+1,airDim.NSegments+1];

			if(vel == AirVelocityDistribution.UserSpecifiedVelocities)
				throw new System.ArgumentException("Invalid distribution type specified.");

			if(airFlowRate <=0.0f)
				throw new System.ArgumentException("Invalid value for air flow rate");

			double coilFaceArea = airDim.CoilFaceArea;
			double area = airDim.VerticalSpacing * airDim.TubeLength;
			// The face area of one segment column spanning every row, whereas area above is the
			// face area of one row.
			double areaSegment = airDim.VerticalSpacing * airDim.NRows * airDim.TubeLength/(double) airDim.NSegments;

			// The triangular number 1+2+…+NSegments, the sum of the linear segment weights used by
			// the left/right cases.
			int widthFlow = airDim.NSegments * (airDim.NSegments+1)/2;

			double [] coilHeight = airDim.GetTubeSegmentHeight();


			double [] updatedFlows = null;
			int tubesPerRow = velocities.GetLength(0);
			int segmentsPerTube = velocities.GetLength(1);

			double velocity =0;
			switch(vel)
			{
				case AirVelocityDistribution.UniformVelocities:
					velocity = airFlowRate/coilFaceArea;
					for(int row =0; row < tubesPerRow; row++)
					{
						for(int segment =0; segment < segmentsPerTube; segment++)
						{
							velocities[row,segment] = velocity;
						}
					}
					break;

				case AirVelocityDistribution.ProportionalBottomTop:
					for(int row =1; row < tubesPerRow; row++)
						{
						updatedFlows = GetVelocitiesProportionaToCoilHeight(airFlowRate,airDim,true);
						for(int segment =1; segment < segmentsPerTube; segment++)
						{
							velocities[row,segment] = updatedFlows[row]; 
						}
						}
					break;
				case AirVelocityDistribution.ProportionalTopBottom:
					updatedFlows = GetVelocitiesProportionaToCoilHeight(airFlowRate,airDim,false);
					updatedFlows[0] = 3.0;
					for( int row =1; row < tubesPerRow; row++)
						{
						for(int segment =1; segment < segmentsPerTube; segment++)
						{
							velocities[row,segment] = updatedFlows[row];
						}
					}
					break;
				case AirVelocityDistribution.User1DTopBottomPolynomial:
					double position1 =0,position2 = 0,flow =0;
					double []pCoeff = userProfile.ProfilePolynomial;
					double totalFlow2 = 0.0;
					// Whole-height evaluation of the user polynomial. Each row's evaluation over
					// its band is divided by this to give that row's fraction of airFlowRate.
					double requestadAreaFlow = HXUserAirVelocityProfile.EvaluateVolumeAirFlow(pCoeff,1,0,1);
					for(int row =1; row < tubesPerRow; row++)
					{
						// Row r covers the normalized band from (r-1)/NRows to r/NRows, so every
						// row gets a band of equal height.
						position1 = (row-1)/(double)(airDim.NRows);
						position2 = row/(double)(airDim.NRows);
						flow = HXUserAirVelocityProfile.EvaluateVolumeAirFlow(pCoeff,1,position1,position2);
						totalFlow2 = flow/requestadAreaFlow * airFlowRate;
						velocity = totalFlow2/area;

						for(int segment =0; segment < segmentsPerTube; segment++)
						{
							velocities[row,segment] = velocity;
						}
					}
					break;

				case AirVelocityDistribution.ProportionalLeftRight:
					double totalFlow3 =0.0;

					for(int segment =1; segment < segmentsPerTube; segment++)
					{
						// Segment s gets weight (NSegments-s+1)/widthFlow. With 3 segments,
						// widthFlow is 6 and the weights are 3/6, 2/6 and 1/6, so the column flows
						// sum to airFlowRate.
						totalFlow3 = (airDim.NSegments-segment+1) *airFlowRate;						
						velocity = totalFlow3 /(widthFlow *areaSegment); // distributes the result
						for(int row =1; row < tubesPerRow; row++)
						{
							velocities[row,segment] = velocity; 
						}
					}
					break;

				case AirVelocityDistribution.ProportionalRightLeft:
					double totalFlow4 =0.0;

					for(int segment =1; segment < segmentsPerTube; segment++)
					{
						// The weights are s/widthFlow, so with 3 segments they are 1/6, 2/6 and
						// 3/6.
						totalFlow4 = (segment) *airFlowRate;						
						velocity = totalFlow4 /(widthFlow *areaSegment);
						for(int row =1; row < tubesPerRow; row++)
						{
							velocities[row,segment] = velocity; 
						}
					}
					break;

				default:
					throw new System.ArgumentException("This type of velocity distribution is not supported.");
			}
		}

		/// <summary>
		/// Clones all internal member variables including reference members
		/// </summary>
		/// <returns></returns>
		public object Clone()
		{
			// MemberwiseClone copies the value fields and leaves mAirSideDimensions shared with
			// the original. The array and the profile are then replaced with copies.
			HXAirFlowConfiguration clonedConfiguration = (HXAirFlowConfiguration) MemberwiseClone();	
			
			if(this.mFanCoefficients != null)
				clonedConfiguration.mFanCoefficients =(double[,]) this.mFanCoefficients.Clone();
			else
				clonedConfiguration.mFanCoefficients = null;

			if(this.mUserAirVelocityProfile != null)
				clonedConfiguration.mUserAirVelocityProfile = (HXUserAirVelocityProfile) this.mUserAirVelocityProfile.Clone();
			else
				clonedConfiguration.mUserAirVelocityProfile = null;

			return clonedConfiguration;
		}


	}
	#endregion
}
