/*
 * Stores the air-side operating state of a heat exchanger. Per-cell temperature, velocity and
 * relative humidity live in three (rows+1)×(segments+1) arrays with data from index 1, alongside
 * pressure, a natural-convection flag, a flow configuration and resistance equations.
 * InitializeAirData allocates and fills the arrays and must run before the accessors, which index
 * them directly; Reset sets them back to null. UpdateVelocities regenerates the velocity grid from
 * the flow configuration, and Clone and Initialize rebuild a copy with cloned configuration and
 * resistances.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;

namespace MELTEREN.IXSATOR
{
    #region AirSide object definition
    //! This class holds a number of operating conditions.
    /*! Defines the operating conditions of the heat exchanger. 
     * 
     * Air Velocity array holds the air velocities in the air stream in m/s
     * 
     * Air Temperature array holds the air stream temperature in Kelvin
     * 
     * Air Relative Humidity array holds the air stream relative humidity as percentage value
     * 
     * Dimensions are row major. It will be no rows and i segments.
     * 
     * Air Flow Configuration describes the air flow supplied by the fan.  All of these values
     * are taken from IDF files.
     * */
    [Serializable]
    [ClassInterface(ClassInterfaceType.AutoDual)]
    public class HXAirSideData : ICloneable
    {
        /// <summary>
        /// These count data rows and segments; each array holds one extra row and column at index
        /// 0.
        /// </summary>
        int mNRows;
        int mNSegments;
        double mSingleVValue ;
        double mSingleRHValue ;
        double mSingleTValue;
        /// <summary>
        /// Set by InitializeAirData and the Uniform* setters, and cleared by the array overload of
        /// SetAirSideData.
        /// </summary>
        bool misSameT = false, misSameV = false, misSameRH = false;
        double[,] mTAir;
        double[,] mVAir;
        double[,] mRHAir;
        double[,] mWBTAir;
        bool mIsNaturalConvection;

        /// <summary>
        /// Created with the object, so FlowConfiguration is non-null; Initialize and Clone replace
        /// it with a clone.
        /// </summary>
        HXAirFlowConfiguration mAirFlowConfiguration=new HXAirFlowConfiguration();

        /// <summary>
        /// Readonly fixes only the list reference; Initialize clears the contents and refills them.
        /// </summary>
        public readonly List<AirResistanceEquation> AirSideResistances  = new List<AirResistanceEquation>();

        /// <summary>
        /// One standard atmosphere in pascals until set.
        /// </summary>
        double mPressure = 101325;
        
        /// <summary>
        /// Default constructor for HXAirSideData
        /// </summary>
        /// 
        public HXAirSideData()
        {
        }

        /// <summary>
        /// This is the number of data rows, one less than the array length.
        /// </summary>
        public int TubesPerRow
        {
            get { return mNRows; }
        }
        public int SegmentsPerTube
        {
            get { return mNSegments; }
        }

        public HXAirFlowConfiguration FlowConfiguration {
            get { return mAirFlowConfiguration; }
        }
        

        /// <summary>
        /// Leaves pressure, flow configuration, resistances and the uniform values untouched; the
        /// arrays must be reinitialized before use.
        /// </summary>
        public void Reset()
        {
            mNRows =0;
            mNSegments =0;
            mVAir = null;
            mTAir = null;
            mRHAir = null;
        }

        public double GetAverageVelocity()
        {
            return Calculate1BasedAverage(this.mVAir );
        }

        public double GetAverageTemperature()
        {
            return Calculate1BasedAverage(this.mTAir);
        }

        public double GetAverageRelativeHumidity()
        {
            return Calculate1BasedAverage(this.mRHAir);
        }

        /// <summary>
        /// GetUpperBound gives the last index, so index 0 is skipped and count is rows×segments: a
        /// 3×4 array holding 2 rows and 3 segments averages 6 cells. A null array yields 0, while a
        /// dimension of length 1 gives 0/0, which is NaN.
        /// </summary>
        private double Calculate1BasedAverage(double [,] inArray)
        {
            if(inArray == null)
                return 0;

            int R = inArray.GetUpperBound(0);
            int S = inArray.GetUpperBound(1);
            int count = R * S;

            double total = 0;
            for(int r =1; r <=R; r++)
            {
                for(int s =1; s <=S; s++)
                {
                    total += inArray[r,s];
                }
            }
            return total/count;

        }
        //! Initializes the air data.
        /*! This function initializes the arrays for the air data. The valid indicies are TubesPerRow in the x direction, and
                tubelength in the y direction.  The arrays are all set to initial values.
         @param TubesPerRow number of tubes per row
         @param SegmentsPerTube number of segments
        @retval bool true if init works false if it does'nt
    */
        public bool InitializeAirData(int TubesPerRow, int SegmentsPerTube )
        {
            // Invalid sizes return false before anything changes, so the earlier arrays and counts
            // survive.
            if ((TubesPerRow <= 0) || (SegmentsPerTube <= 0))
                return false;

            mNRows = TubesPerRow;
            mNSegments = SegmentsPerTube;

            mTAir = new double[mNRows + 1, mNSegments + 1];
            mVAir = new double[mNRows + 1, mNSegments + 1];
            mRHAir = new double[mNRows + 1, mNSegments + 1];

            for (int row = 0; row < (mNRows+1); row++)
            {
                for (int segment = 0; segment < (mNSegments +1); segment++)
                {
                    // Defaults of 295 K, 2.0 m/s and 50 percent fill every cell, including row 0
                    // and column 0.
                    mTAir[row, segment] = 295;
                    mVAir[row, segment] = 2.0;
                    mRHAir[row, segment] = 50;

                }

            }
            // The single values mirror the defaults, so the Uniform* getters agree with the
            // freshly filled arrays.
            this.misSameRH = true;
            this.misSameT = true;
            this.misSameV = true;

            this.mSingleRHValue = 50;
            this.mSingleTValue =295;
            this.mSingleVValue = 2.0;

            return true;
        }

        /// <summary>
        /// Writes every cell including index 0, but leaves the uniform flags and single values as
        /// they were.
        /// </summary>
        public void SetAirSideData(double newTemperature, double newVelocity, double newRH)
        {
            for (int row = 0; row < (mNRows+1); row++)
            {
                for (int segment = 0; segment < (mNSegments +1); segment++)
                {
                    mTAir[row, segment] =newTemperature;
                    mVAir[row, segment] = newVelocity;
                    mRHAir[row, segment] = newRH;
                }

            }

        }

        private bool CheckArrays( double[,] inputArray,  double[,] newArray)
        {
            // True only when both dimensions have identical lengths.
            if(inputArray.GetLength(0) == newArray.GetLength(0) &&
                inputArray.GetLength(1) == newArray.GetLength(1))
                return true;

            return false;
        }

        private bool CheckArray2DimForCopy(double[,] inputArray, double[,] newArray)
        {
            // Column counts must match, but the destination may have more rows than the source.
            if (inputArray.GetLength(1) == newArray.GetLength(1)  && 
                inputArray.GetLength(0) <= newArray.GetLength(0)  )
                return true;

            return false;
        }

        /// <summary>
        /// Copies the source into the leading rows of the destination; a 3×5 source into a 4×5
        /// destination fills rows 0..2 and leaves row 3 unchanged. When the shapes do not fit, it
        /// returns false without copying.
        /// </summary>
        private bool ArrayCopyUnequalTubes(double[,] sourceArray, double[,] destinationArray)
        {
            if (!CheckArray2DimForCopy(sourceArray, destinationArray))
                return false;

            int rows = sourceArray.GetLength(0);
            int columns = sourceArray.GetLength(1);

            for(int r =0; r < rows; r++)
            {
                for(int c =0;  c < columns; c++)
                {
                    destinationArray[r, c] = sourceArray[r, c];
                }
            }

            return true;
        }
        
        public void SetAirSideData(double[,] newTemperature, double[,] newVelocity, double[,] newRH)
        {
            // Arrays are checked and copied one at a time, so a mismatch in velocity or humidity
            // throws after the earlier arrays have already been overwritten.
            if (!ArrayCopyUnequalTubes(newTemperature, mTAir))
                throw new ArgumentException("Mismatched Temperature array dimensions in SetAirSideData");
            if (!ArrayCopyUnequalTubes(newVelocity, mVAir))
                throw new ArgumentException("Mismatched Velocity array dimensions in SetAirSideData");
            if (!ArrayCopyUnequalTubes(newRH, mRHAir))
                throw new ArgumentException("Mismatched Moisture array dimensions in SetAirSideData");

            // Arbitrary grids are no longer uniform, so all three flags are cleared.
            misSameRH =false;
            misSameV = false;
            misSameT = false;

        }

        public void GetAirSideData(double[,] newTemperature, double[,] newVelocity, double[,] newRH)
        {
            // Requires exact shape matches; Array.Copy then copies the rectangular arrays element
            // by element, in row-major order, into the caller's arrays.
            if (!CheckArrays(mTAir, newTemperature) || !CheckArrays(mVAir, newVelocity) || !CheckArrays(mRHAir, newRH))
                throw new System.ApplicationException("Array bounds mismatch.");

            Array.Copy(mTAir, newTemperature, mTAir.Length);
            Array.Copy(mVAir, newVelocity, mVAir.Length);
            Array.Copy(mRHAir, newRH, mRHAir.Length);
        }

        public double GetVelocity(int tube, int segment)
        {
            // Indices are used as given, so valid data lies at 1..rows and 1..segments, and
            // out-of-range indices throw IndexOutOfRangeException.
            return mVAir[tube, segment];
        }
        public double GetTemperature(int tube, int segment)
        {
            return mTAir[tube, segment];
        }
        public double GetMoisture(int tube, int segment)
        {
            return mRHAir[tube, segment];
        }

        /// <summary>
        /// The single-cell and single-row setters do not touch the uniform flags or single values.
        /// </summary>
        public void SetVelocity(int tube, int segment, double v)
        {
            mVAir[tube, segment] = v;
        }
        public void SetTemperature(int tube, int segment, double T)
        {
            mTAir[tube, segment] = T;
        }

        public void SetMoisture(int tube, int segment, double RH)
        {
            mRHAir[tube, segment] = RH;
        }
        public void SetVelocity(int tube, double v)
        {
            // Fills the whole row tube, column 0 included.
            SetSameValue(mVAir, tube, v);
        }

        public void SetVelocity( double velocity)
        {
            SetSameValue(mVAir, velocity);        
        }

        public void SetInletState(double T, double P, double RH)
        {
            // Velocity is left unchanged, while temperature and humidity fill every cell.
            Pressure = P;
            SetMoisture(RH);
            SetTemperature(T);
        }

        public void SetMoisture( double RH)
        {
            SetSameValue(mRHAir, RH);
        }

        public void SetVelocity( double [,] newVelocities)
        {
            // The shape must match exactly; the values are then copied element by element.
            if (!CheckArrays(mVAir, newVelocities))
                throw new ArgumentException("Invalid array bounds", "newVelocities");


            SetSameValue(mVAir, newVelocities);
        }

        public void SetTemperature( double T)
        {
             SetSameValue(mTAir, T);
         }

        public void SetTemperature(int tube, double T)
        {
            SetSameValue(mTAir, tube, T); 
        }

        public void SetTemperature(double[,] newTemperatures)
        {

            if (!CheckArrays(mTAir, newTemperatures))
                throw new ArgumentException("Invalid array bounds", "newTemperatures");


            SetSameValue(mTAir,newTemperatures);
        }
        public void SetMoisture(double[,] newRH)
        {
            if (!CheckArrays(mTAir, newRH))
                throw new ArgumentException("Invalid array bounds", "newRH");

            SetSameValue(mRHAir, newRH);
        }

        public void SetMoisture(int tube, double RH)
        {
            SetSameValue(mRHAir, tube, RH);
        }

        public bool IsNaturalConvection
        {
            get { return this.mIsNaturalConvection; }
            set { this.mIsNaturalConvection = value; }
        }

        /// <summary>
        /// Stored as given; SetInletState also writes it.
        /// </summary>
        public double Pressure
        {
            get { return mPressure; }
            set { mPressure = value; }
        }

        public double[,] Temperature
        {
            // Returns the live internal array, so a caller's edits change this object directly.
            // The setter instead copies values in and requires an identical shape.
            get { return this.mTAir; }
            set
            {

                if (!CheckArrays(this.mTAir, value))
                    throw new System.ApplicationException("Array bounds mismatch for Temperature array");

                Array.Copy(value, mTAir, this.mTAir.Length);
            }
        }

        public double[,] Velocity
        {
            get { return this.mVAir;}
            set 
            {

                if (!CheckArrays(mVAir, value))
                    throw new System.ApplicationException("Array bounds mismatch for Velocity array");

                Array.Copy(value, mVAir, this.mVAir.Length);

            }
        }

        public double[,] RelativeHumidity
        {
            get{ return mRHAir; }
            set
            {
                if (!CheckArrays(mRHAir, value))
                    throw new System.ApplicationException("Array bounds mismatch for Relative Humidity array");

                Array.Copy(value, mRHAir, this.mRHAir.Length);

            }
        }

        public double[,] GetAirVelocity()
        {
            // These return independent copies, or null before initialization or after Reset.
            if (mVAir != null)
                return (double[,]) mVAir.Clone();

            return null;
        }

        public double[,] GetAirTemperature()
        {
            if (mTAir != null)
                return (double[,]) mTAir.Clone();

            return null;
        }

        public double[,] GetAirRelativeHumidity()
        {
            if (mRHAir != null)
                return (double[,])mRHAir.Clone();

            return null;
        }

        
        public void GetAirVelocity(double[,] NewVelocity)
        {
            // An exact match is copied whole. Otherwise a destination with the same columns and
            // more rows receives the data in its leading rows, and any other shape throws.
            if (CheckArrays(mVAir, NewVelocity))
            {
                Array.Copy(mVAir, NewVelocity, mVAir.Length);
                return;
            }
            if (!ArrayCopyUnequalTubes(mVAir, NewVelocity))
                throw new System.ApplicationException("Array bounds mismatch.");


        }

        public void GetAirMoisture(double[,] newMoisture)
        {
            if (CheckArrays(mRHAir, newMoisture))
            {
                Array.Copy(mRHAir, newMoisture, mRHAir.Length);
                return;
            }

            if (!ArrayCopyUnequalTubes(mRHAir, newMoisture))
                throw new System.ApplicationException("Array bounds mismatch.");


        }

        public void GetAirTemperature(double[,] NewTemperature)
        {
            if (CheckArrays(mTAir, NewTemperature))
            {
                Array.Copy(mTAir, NewTemperature, mTAir.Length);
                return;
            }

            if (!ArrayCopyUnequalTubes(mTAir, NewTemperature))
                throw new System.ApplicationException("Array bounds mismatch.");
        }
        public double UniformTemperature
        {
            
            // Fills every cell and records the value, so the getter returns this last uniform
            // value, not an average of the current grid.
            set 
            {
                SetSameValue(mTAir, value);
                misSameT = true;
                mSingleTValue = value;
            }

            get { return mSingleTValue;}
        }

        public void UpdateVelocities(HXAirSideDimensions airDim)
        {
            double[,] newVelocities = null;
            // Only a fixed-value flow rate is turned into velocities; other flow types leave the
            // grid unchanged. GetUpdatedVelocities throws for a non-positive rate or a
            // user-specified distribution.
            if (this.FlowConfiguration.AirFlowRateType == AirFlowRateType.UseFixedValue)
            {
                HXAirFlowConfiguration.GetUpdatedVelocities(FlowConfiguration.AirFlowRate, FlowConfiguration.AirVelocityDistribution, airDim, 
                    FlowConfiguration.UserAirVelocityProfile, out newVelocities);
                // The grid built from airDim is (NRows+1)×(NSegments+1). It is copied only when
                // its column count matches and its rows fit; otherwise the false result leaves
                // mVAir as it was and nothing is raised.
                ArrayCopyUnequalTubes(newVelocities,mVAir); 
                
            }
        }
        public double UniformVelocity
        {
            set
            {
                SetSameValue(mVAir, value);
                misSameV = true;
                mSingleVValue = value;
            }

            get { return mSingleVValue;}
        }

        public double UniformHumidity
        {
            set
            {
                SetSameValue(mRHAir, value);
                misSameRH = true;
                mSingleRHValue = value;
            }

            get { return mSingleRHValue; }
        }


        /// <summary>
        /// Returns false unconditionally, as do the velocity and humidity checks below, so
        /// Initialize and Clone take the array-copy branch every time.
        /// </summary>
        public bool IsUniformTemperature()
        {
            return false;
        }

        public bool IsUniformVelocity()
        {
            return false;
        }

        public bool IsUniformHumidity()
        {
            return false;
        }

        /// <summary>
        /// Writes every cell, including row 0 and column 0.
        /// </summary>
        private void SetSameValue( double[,] inputArray, double newValue)
        {
            int Nr = inputArray.GetLength(0); // in 1 based for 0's, so N is total count (0, 1, 2, 3, 4)
            int Ns = inputArray.GetLength(1); // not 0 based for 0's 

            for(int r =0; r < Nr; r++)
            {
                for(int s =0; s < Ns; s++)
                {
                    inputArray[r,s] = newValue;
                }
            }

        }        

        /// <summary>
        /// Fills row dim1 across every segment, column 0 included.
        /// </summary>
        private void SetSameValue(double[,] inputArray, int dim1, double newValue)
        {
            int N = inputArray.GetLength(0); // in 1 based for 0's, so N is total count (0, 1, 2, 3, 4)
            int Ns = inputArray.GetLength(1); // not 0 based for 0's 
            
            for(int s =0; s < Ns; s++)
            {
                inputArray[dim1,s] = newValue;
            }

        }
        /// <summary>
        /// Reads newValues at every index of inputArray; the callers check for an identical shape
        /// first.
        /// </summary>
        private void SetSameValue(double[,] inputArray, double[,] newValues)
        {
            int Nr = inputArray.GetLength(0); // in 1 based for 0's, so N is total count (0, 1, 2, 3, 4)
            int Ns = inputArray.GetLength(1); // not 0 based for 0's 

           for(int r =0; r < Nr; r++)
            {
                for(int s =0; s < Ns; s++)
                {
                    inputArray[r,s] = newValues[r,s];
                }
            }

        }
        public void Initialize(HXAirSideData airSideData)
        {

            // The arrays are reallocated to the source's size first, because the property setters
            // below require an identical shape.
            InitializeAirData(airSideData.TubesPerRow, airSideData.SegmentsPerTube);
            this.mPressure = airSideData.Pressure;
            this.mIsNaturalConvection = airSideData.IsNaturalConvection;

            // The flow configuration is cloned, so the two objects do not share fan coefficients
            // or a profile.
            this.mAirFlowConfiguration = (HXAirFlowConfiguration) airSideData.FlowConfiguration.Clone();

            if(airSideData.IsUniformHumidity())
                this.UniformHumidity = airSideData.UniformHumidity;
            else
                this.RelativeHumidity = airSideData.RelativeHumidity;

            if(airSideData.IsUniformTemperature())
                this.UniformTemperature = airSideData.UniformTemperature;
            else
                this.Temperature = airSideData.Temperature;

            if(airSideData.IsUniformVelocity())
                this.UniformVelocity = airSideData.UniformVelocity;
            else
                this.Velocity = airSideData.Velocity;

            // Existing resistances are discarded and each source equation is cloned, so later
            // edits to either list's entries stay separate.
            this.AirSideResistances.Clear();
            for(int i =0; i < airSideData.AirSideResistances.Count; i++)
            {
                this.AirSideResistances.Add((AirResistanceEquation) airSideData.AirSideResistances[i].Clone());
            }


        }

        /// <summary>
        /// Builds a new object by the same steps as Initialize, with pressure and the convection
        /// flag copied after the arrays.
        /// </summary>
        public object Clone()
        {
            // Each resistance equation is cloned, as in Initialize.
            HXAirSideData clonedData = new HXAirSideData();

            clonedData.InitializeAirData(this.TubesPerRow, this.SegmentsPerTube);
            

            if(this.IsUniformTemperature())
                clonedData.UniformTemperature = this.UniformTemperature;
            else
                clonedData.Temperature = this.Temperature;

            if(this.IsUniformVelocity())
                clonedData.UniformVelocity = this.UniformVelocity;
            else
                clonedData.Velocity = this.Velocity;
            
          
            if(this.IsUniformHumidity())
                clonedData.UniformHumidity = this.UniformHumidity;
            else
                clonedData.RelativeHumidity = this.RelativeHumidity;

            clonedData.mAirFlowConfiguration = (HXAirFlowConfiguration) this.FlowConfiguration.Clone();

            clonedData.Pressure = this.Pressure;
            clonedData.IsNaturalConvection = this.IsNaturalConvection;
            for(int i =0; i < this.AirSideResistances.Count; i++)
            {
                clonedData.AirSideResistances.Add((AirResistanceEquation) this.AirSideResistances[i].Clone());
            }

            return clonedData;
        }

    }
    #endregion
}
