/*
 * Holds the results of a heat exchanger coil calculation: an error code and message, an overall
 * summary object, per-tube values kept as columns of one table, an int array of tube directions,
 * and 2D per-tube, per-segment tables. InitializeResults sizes the tables before a caller fills
 * them. The per-tube properties can also size the table themselves from the first array assigned.
 * XmlSerializer cannot handle the 2D tables, so they are marked XmlIgnore. ToXml and FromXml write
 * and read them as pipe-delimited attributes on extra elements under the root, after the normal
 * serialization pass. GetNamedField gives keyed access to the overall summary values.
 */
using System;
using System.Xml;
using System.Xml.Serialization;

namespace MELTEREN.IXSATOR
{
    /// <summary>
    /// HXtoXML wrapper class that supports serialization (to XML string).
    /// </summary>

    [Serializable()]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
    public class HXCoilResults : IHXResults
    {
        /// <summary>
        /// Number of named per-tube result kinds. The tube table gets TUBE_RESULTS_COUNT + 4 = 11
        /// columns, indices 0 to 10, which the accessors below address by fixed column number.
        /// </summary>
        public const int TUBE_RESULTS_COUNT = 7;

        /// <summary>
        /// Highest tube index: every per-tube array is mTotalTubes + 1 long, so indices 0 through
        /// mTotalTubes are all read and written. The per-tube getters need mTubeResults to exist
        /// first, created by InitializeResults or by a per-tube setter.
        /// </summary>
        private int mTotalTubes = 0;
        /// <summary>
        /// Zero means success; Success() tests only this code, never the message.
        /// </summary>
        private int mErrorCode = 0;
        private string mErrorMessage = "";
        /// <summary>
        /// Created eagerly, so OverallResults and SetError have an object to work on from
        /// construction onward.
        /// </summary>
        private HXCoilResultsOverall mOverall = new HXCoilResultsOverall();
        protected HeatExchangerType mHXType = HeatExchangerType.Unknown;

        //1D4D segment information
        private double[,] mASegmentT, mASegmentTIn, mASegmentRH, mASegmentRHIn, mASegmentWB, mASegmentMassflowRateIn;
        /// <summary>
        /// The ASegment and RSegment tables are indexed [tube, segment]. InitializeResults
        /// allocates all of them except mASegmentMassflowRateIn, which is only set through its
        /// property.
        /// </summary>
        private double[,] mRSegmentT, mRSegmentP, mRSegmentHTC, mRSegmentq, mRSegmentCondensate, mRSegmentApproachT;

        //Tube level information
        private double[,] mTubeResults;
        /// <summary>
        /// mTubeResults is a [tube, column] table whose columns are: 0 mass flow rate, 1 sensible
        /// load, 2 latent load, 3 total load, 4 HTC, 5 Re, 7 condensate, 8 air HTC, 9 approach
        /// temperature, 10 mass flux. mTubeDirections holds the caller's array reference as given.
        /// </summary>
        private int[] mTubeDirections;

        /// <summary>
        /// Leaves every table null and the type Unknown. XmlSerializer uses this constructor when
        /// FromXml rebuilds an instance.
        /// </summary>
        public HXCoilResults()
        {
        }

        /// <summary>
        /// Sets only the exchanger type; the tables are sized separately by InitializeResults.
        /// </summary>
        public void Initialize(HeatExchangerType t)
        {
            mHXType = t;
        }

        public HeatExchangerType HXType
        {
            get { return mHXType; }
            set { mHXType = value; }
        }

        /// <summary>
        /// Records an error state at construction. Unlike SetError, it does not pass the error on
        /// to the overall results object.
        /// </summary>
        public HXCoilResults(HeatExchangerType t, int errorCode, string message)
        {
            mErrorCode = errorCode;
            mErrorMessage = message;
            mHXType = t;
        }

        /// <summary>
        /// Same error recording as above, but the exchanger type stays Unknown.
        /// </summary>
        public HXCoilResults(int errorCode, string message)
        {
            mErrorCode = errorCode;
            mErrorMessage = message;
        }

        /// <summary>
        /// Stores the error both here and in mOverall, so either object reports the failure.
        /// </summary>
        public void SetError(int errorCode, string errorMessage)
        {
            mErrorMessage = errorMessage;
            mErrorCode = errorCode;
            mOverall.SetError(errorCode, errorMessage);
        }

        public bool Success()
        {
            return (mErrorCode == 0);
        }

        public string ErrorMessage
        {
            get { return mErrorMessage; }
            set { mErrorMessage = value; }
        }

        public int ErrorCode
        {
            get { return mErrorCode; }
            set { mErrorCode = value; }
        }

        public HXCoilResultsOverall OverallResults
        {
            get { return mOverall; }
            set { mOverall = value; }
        }

        /// <summary>
        /// Replaces destination with a fresh array of the same shape holding source's values;
        /// Array.Copy walks a multidimensional array in row-major order over all source.Length
        /// elements. When source is null or has at most one row or one column, destination is left
        /// untouched, so assigning a 1×5 array keeps the previous contents.
        /// </summary>
        private void CopyArray(double[,] source, ref double[,] destination)
        {
            if (source == null)
                return;
            if (source.GetLength(0) <= 1 || source.GetLength(1) <= 1)
                return;
            destination = new double[source.GetLength(0), source.GetLength(1)];
            Array.Copy(source, destination, source.Length);
        }

        /// <summary>
        /// Allocates every segment table as (totalTubes + 1) × (totalSegments + 1) and the tube
        /// table as (totalTubes + 1) × 11, discarding earlier data. For example, 3 tubes and 5
        /// segments give 4×6 segment tables and a 4×11 tube table.
        /// </summary>
        public void InitializeResults(int totalTubes, int totalSegments)
        {
            mTotalTubes = totalTubes;
            mASegmentT = new double[(totalTubes + 1), (totalSegments + 1)];
            mASegmentRH = new double[(totalTubes + 1), (totalSegments + 1)];
            mASegmentWB = new double[(totalTubes + 1), (totalSegments + 1)];
            mRSegmentT = new double[(totalTubes + 1), (totalSegments + 1)];

            mASegmentTIn = new double[(totalTubes + 1), (totalSegments + 1)];
            mASegmentRHIn = new double[(totalTubes + 1), (totalSegments + 1)];
            mRSegmentP = new double[(totalTubes + 1), (totalSegments + 1)];
            mRSegmentHTC = new double[(totalTubes + 1), (totalSegments + 1)];
            mRSegmentq = new double[(totalTubes + 1), (totalSegments + 1)];
            mRSegmentCondensate = new double[(totalTubes + 1), (totalSegments + 1)];
            mRSegmentApproachT = new double[(totalTubes + 1), (totalSegments + 1)];

            mTubeResults = new double[(totalTubes + 1), (TUBE_RESULTS_COUNT + 4)];
        }

        /// <summary>
        /// Creates the tube table only when none exists, taking the tube count from the incoming
        /// array: a 6-element array sets mTotalTubes to 5. When a table already exists nothing
        /// changes, so an array of another length then fails the caller's length check rather than
        /// resizing anything.
        /// </summary>
        private void ResizeTubeResults(double[] newResult)
        {
            if (mTubeResults == null)
            {
                mTotalTubes = newResult.Length - 1;
                mTubeResults = new double[(mTotalTubes + 1), TUBE_RESULTS_COUNT + 4];
                return;
            }
        }

        /// <summary>
        /// Copies column 0 into a new array, so changing the returned values does not alter the
        /// stored results.
        /// </summary>
        public double[] GetTubeMassflowRates()
        {
            double[] ret = new double[mTotalTubes + 1];
            for (int i = 0; i <= mTotalTubes; ++i)
                ret[i] = mTubeResults[i, 0];
            return ret;
        }

        /// <summary>
        /// Column 0 again. The getter duplicates GetTubeMassflowRates.
        /// </summary>
        public double[] TubeMassflowRates
        {
            get
            {
                double[] ret = new double[mTotalTubes + 1];
                for (int i = 0; i <= mTotalTubes; ++i)
                    ret[i] = mTubeResults[i, 0];
                return ret;
            }
            set
            {
                // Sizing runs before the length check, so on a fresh object (for example one
                // XmlSerializer is filling) the first array assigned defines the tube count. Any
                // mismatched length throws ArgumentException before a value is written.
                ResizeTubeResults(value);
                if (value.Length != mTotalTubes + 1)
                    throw new ArgumentException("Invalid array dimensions");
                for (int i = 0; i <= mTotalTubes; ++i)
                    mTubeResults[i, 0] = value[i];
            }
        }

        /// <summary>
        /// Column 1, copied into a new array.
        /// </summary>
        public double[] GetTubeSensibleHeatLoad()
        {
            double[] ret = new double[mTotalTubes + 1];
            for (int i = 0; i <= mTotalTubes; ++i)
                ret[i] = mTubeResults[i, 1];
            return ret;
        }

        /// <summary>
        /// Column 1. Every per-tube property below works the same way: the getter copies one column
        /// out, and the setter sizes the table on first use, checks the length, then overwrites
        /// that column.
        /// </summary>
        public double[] TubeSensibleLoad
        {
            get
            {
                double[] ret = new double[mTotalTubes + 1];
                for (int i = 0; i <= mTotalTubes; ++i)
                    ret[i] = mTubeResults[i, 1];
                return ret;
            }
            set
            {
                ResizeTubeResults(value);
                if (value.Length != mTotalTubes + 1)
                    throw new ArgumentException("Invalid array dimensions");
                for (int i = 0; i <= mTotalTubes; ++i)
                    mTubeResults[i, 1] = value[i];
            }
        }

        /// <summary>
        /// Column 2, copied into a new array.
        /// </summary>
        public double[] GetTubeLatentHeatLoad()
        {
            double[] ret = new double[mTotalTubes + 1];
            for (int i = 0; i <= mTotalTubes; ++i)
                ret[i] = mTubeResults[i, 2];
            return ret;
        }

        /// <summary>
        /// Column 9, copied into a new array.
        /// </summary>
        public double[] GetTubeAvgApproachTemperature()
        {
            double[] ret = new double[mTotalTubes + 1];
            for (int i = 0; i <= mTotalTubes; ++i)
                ret[i] = mTubeResults[i, 9];
            return ret;
        }

        /// <summary>
        /// Column 10, copied into a new array.
        /// </summary>
        public double[] GetTubeAvgMassFlux()
        {
            double[] ret = new double[mTotalTubes + 1];
            for (int i = 0; i <= mTotalTubes; ++i)
                ret[i] = mTubeResults[i, 10];
            return ret;
        }
        /// <summary>
        /// Column 2; the getter matches GetTubeLatentHeatLoad.
        /// </summary>
        public double[] TubeLatentLoad
        {
            get
            {
                double[] ret = new double[mTotalTubes + 1];
                for (int i = 0; i <= mTotalTubes; ++i)
                    ret[i] = mTubeResults[i, 2];
                return ret;
            }
            set
            {
                ResizeTubeResults(value);
                if (value.Length != mTotalTubes + 1)
                    throw new ArgumentException("Invalid array dimensions");
                for (int i = 0; i <= mTotalTubes; ++i)
                    mTubeResults[i, 2] = value[i];
            }
        }

        /// <summary>
        /// Column 9.
        /// </summary>
        public double[] TubeAvgApproachTemperature
        {
            get
            {
                double[] ret = new double[mTotalTubes + 1];
                for (int i = 0; i <= mTotalTubes; ++i)
                    ret[i] = mTubeResults[i, 9];
                return ret;
            }
            set
            {
                ResizeTubeResults(value);
                if (value.Length != mTotalTubes + 1)
                    throw new ArgumentException("Invalid array dimensions");
                for (int i = 0; i <= mTotalTubes; ++i)
                    mTubeResults[i, 9] = value[i];
            }
        }
        /// <summary>
        /// Column 10.
        /// </summary>
        public double[] TubeAvgMassFlux
        {
            get
            {
                double[] ret = new double[mTotalTubes + 1];
                for (int i = 0; i <= mTotalTubes; ++i)
                    ret[i] = mTubeResults[i, 10];
                return ret;
            }
            set
            {
                ResizeTubeResults(value);
                if (value.Length != mTotalTubes + 1)
                    throw new ArgumentException("Invalid array dimensions");
                for (int i = 0; i <= mTotalTubes; ++i)
                    mTubeResults[i, 10] = value[i];
            }
        }

        /// <summary>
        /// Column 3, copied into a new array.
        /// </summary>
        public double[] GetTubeTotalHeatLoad()
        {
            double[] ret = new double[mTotalTubes + 1];
            for (int i = 0; i <= mTotalTubes; ++i)
                ret[i] = mTubeResults[i, 3];
            return ret;
        }

        /// <summary>
        /// Column 3.
        /// </summary>
        public double[] TubeTotalHeatLoad
        {
            get
            {
                double[] ret = new double[mTotalTubes + 1];
                for (int i = 0; i <= mTotalTubes; ++i)
                    ret[i] = mTubeResults[i, 3];
                return ret;
            }
            set
            {
                ResizeTubeResults(value);
                if (value.Length != mTotalTubes + 1)
                    throw new ArgumentException("Invalid array dimensions");
                for (int i = 0; i <= mTotalTubes; ++i)
                    mTubeResults[i, 3] = value[i];
            }
        }

        /// <summary>
        /// Column 7, copied into a new array.
        /// </summary>
        public double[] GetTubeTotalCondensate()
        {
            double[] ret = new double[mTotalTubes + 1];
            for (int i = 0; i <= mTotalTubes; ++i)
                ret[i] = mTubeResults[i, 7];
            return ret;
        }

        /// <summary>
        /// Column 7.
        /// </summary>
        public double[] TubeCondensate
        {
            get
            {
                double[] ret = new double[mTotalTubes + 1];
                for (int i = 0; i <= mTotalTubes; ++i)
                    ret[i] = mTubeResults[i, 7];
                return ret;
            }
            set
            {
                ResizeTubeResults(value);
                if (value.Length != mTotalTubes + 1)
                    throw new ArgumentException("Invalid array dimensions");
                for (int i = 0; i <= mTotalTubes; ++i)
                    mTubeResults[i, 7] = value[i];
            }
        }

        /// <summary>
        /// Column 4, copied into a new array.
        /// </summary>
        public double[] GetTubeAvgHTC()
        {
            double[] ret = new double[mTotalTubes + 1];
            for (int i = 0; i <= mTotalTubes; ++i)
                ret[i] = mTubeResults[i, 4];
            return ret;
        }

        /// <summary>
        /// Column 8, copied into a new array.
        /// </summary>
        public double[] GetTubeAvgAirHTC()
        {
            double[] ret = new double[mTotalTubes + 1];
            for (int i = 0; i <= mTotalTubes; ++i)
                ret[i] = mTubeResults[i, 8];
            return ret;
        }

        public double[] TubeAvgHTC
        {
            // Delegates to GetTubeAvgHTC, so callers receive a copy of column 4.
            get { return GetTubeAvgHTC(); }
            set
            {
                ResizeTubeResults(value);
                if (value.Length != mTotalTubes + 1)
                    throw new ArgumentException("Invalid array dimensions");
                for (int i = 0; i <= mTotalTubes; ++i)
                    mTubeResults[i, 4] = value[i];
            }
        }

        public double[] TubeAvgAirHTC
        {
            // Delegates to GetTubeAvgAirHTC, so callers receive a copy of column 8.
            get { return GetTubeAvgAirHTC(); }
            set
            {
                ResizeTubeResults(value);
                if (value.Length != mTotalTubes + 1)
                    throw new ArgumentException("Invalid array dimensions");
                for (int i = 0; i <= mTotalTubes; ++i)
                    mTubeResults[i, 8] = value[i];
            }
        }

        /// <summary>
        /// Column 5, copied into a new array.
        /// </summary>
        public double[] GetTubeAvgRe()
        {
            double[] ret = new double[mTotalTubes + 1];
            for (int i = 0; i <= mTotalTubes; ++i)
                ret[i] = mTubeResults[i, 5];
            return ret;
        }

        /// <summary>
        /// Column 5.
        /// </summary>
        public double[] TubeAvgRe
        {
            get
            {
                double [] ret = new double[mTotalTubes + 1];
                for (int i = 0; i <= mTotalTubes; ++i)
                    ret[i] = mTubeResults[i, 5];
                return ret;
            }
            set
            {
                ResizeTubeResults(value);
                if (value.Length != mTotalTubes + 1)
                    throw new ArgumentException("Invalid array dimensions");
                for (int i = 0; i <= mTotalTubes; ++i)
                    mTubeResults[i, 5] = value[i];
            }
        }

        /// <summary>
        /// Tube directions are reached only through methods and a private field, so XmlSerializer,
        /// which works on public properties and fields, does not write them.
        /// </summary>
        public void SetTubeDirectionValues(int[] tubeDirections)
        {
            mTubeDirections = tubeDirections;
        }
        public int[] GetTubeDirections()
        {
            return mTubeDirections;
        }

        /// <summary>
        /// Returns a clone, so the caller can edit it freely. The ASegmentTemperature property
        /// getter instead hands out the stored array itself.
        /// </summary>
        public double [,] GetASegmentTemperature()
        {
            return (double [,])mASegmentT.Clone();
        }

        /// <summary>
        /// Clone of the stored table; edits by the caller stay local.
        /// </summary>
        public double [,] GetRSegmentTemperature()
        {
            return (double[,])mRSegmentT.Clone();
        }
        /// <summary>
        /// Clone of the stored table; edits by the caller stay local.
        /// </summary>
        public double[,] GetASegmentTemperatureIn()
        {
            return (double[,])mASegmentTIn.Clone();
        }

        /// <summary>
        /// Clone of the stored table; edits by the caller stay local.
        /// </summary>
        public double[,] GetRSegmentHTC()
        {
            return (double[,])mRSegmentHTC.Clone();
        }
        /// <summary>
        /// Clone of the stored table; edits by the caller stay local.
        /// </summary>
        public double[,] GetRSegmentApproachT()
        {
            return (double[,])mRSegmentApproachT.Clone();
        }

        /// <summary>
        /// This function returns the named field values from the simple HXCoilResults class.
        /// </summary>
        public static double GetNamedField(HXCoilResultsFields field, HXCoilResults results)
        {
            //Handle all of the fields defined in the simple HXCoilResults
            switch (field)
            {
                // Each supported field maps to one property of OverallResults. Any field not
                // listed falls to the default branch and throws ApplicationException.
                case HXCoilResultsFields.AvgADP: return results.OverallResults.AvgADP;
                case HXCoilResultsFields.AvgRDP: return results.OverallResults.AvgRDP;
                case HXCoilResultsFields.CoilCost: return results.OverallResults.Cost;
                case HXCoilResultsFields.CoilCostSimple: return results.OverallResults.CostSimple;
                case HXCoilResultsFields.FinMaterialVolume: return results.OverallResults.FinMatlVolume;
                case HXCoilResultsFields.HeatLoad: return results.OverallResults.HeatLoad;
                case HXCoilResultsFields.OverallOutletSatDelta: return results.OverallResults.OverallOutletSaturationDelta;
                case HXCoilResultsFields.SensibleHeatRatio: return results.OverallResults.SensibleHeatRatio;
                case HXCoilResultsFields.TubeMaterialVolume: return results.OverallResults.TubeMatlVolume;
                default: throw new ApplicationException("This field is not supported in HXCoilResults.");
            }
        }

        /// <summary>
        /// The 2D properties carry XmlIgnore because XmlSerializer cannot write multidimensional
        /// arrays; ToXml and FromXml handle them by reflection instead. Getters return the stored
        /// array by reference, while setters store a copy through CopyArray.
        /// </summary>
        [XmlIgnore]
        public double[,] ASegmentTemperature
        {
            get { return this.mASegmentT; }
            set { CopyArray(value, ref mASegmentT); }
        }

        [XmlIgnore]
        public double[,] ASegmentRH
        {
            get { return this.mASegmentRH; }
            set { CopyArray(value, ref mASegmentRH); }
        }

        [XmlIgnore]
        public double[,] ASegmentRHIn
        {
            get { return this.mASegmentRHIn; }
            set { CopyArray(value, ref mASegmentRHIn); }
        }

        /// <summary>
        /// This table stays null until the setter receives an array of at least 2×2, since
        /// InitializeResults does not allocate it. While it is null, ToXml writes no element for
        /// it.
        /// </summary>
        [XmlIgnore]
        public double[,] ASegmentMassflowRateIn
        {
            get { return this.mASegmentMassflowRateIn; }
            set { CopyArray(value, ref mASegmentMassflowRateIn); }
        }

        [XmlIgnore]
        public double[,] ASegmentWetBulb
        {
            get { return this.mASegmentWB; }
            set { CopyArray(value, ref mASegmentWB); }
        }

        [XmlIgnore]
        public double[,] RSegmentTemperature
        {
            get { return this.mRSegmentT; }
            set { CopyArray(value, ref mRSegmentT); }
        }

        [XmlIgnore]
        public double[,] ASegmentTemperatureIn
        {
            get { return this.mASegmentTIn; }
            set { CopyArray(value, ref mASegmentTIn); }
        }

        [XmlIgnore]
        public double[,] RSegmentPressure
        {
            get { return this.mRSegmentP; }
            set { CopyArray(value, ref mRSegmentP); }
        }

        [XmlIgnore]
        public double[,] RSegmentQuality
        {
            get { return this.mRSegmentq; }
            set { CopyArray(value, ref mRSegmentq); }
        }

        [XmlIgnore]
        public double[,] RSegmentHTC
        {
            get { return this.mRSegmentHTC; }
            set { CopyArray(value, ref mRSegmentHTC); }
        }

        [XmlIgnore]
        public double[,] RSegmentApproachT
        {
            get { return this.mRSegmentApproachT; }
            set { CopyArray(value, ref mRSegmentApproachT); }
        }

        [XmlIgnore]
        public double[,] RSegmentCondensate
        {
            get { return this.mRSegmentCondensate; }
            set { CopyArray(value, ref mRSegmentCondensate); }
        }

        /// <summary>
        /// Encodes the row count, the column count, then every value row by row, all separated by
        /// '|'. Invariant culture keeps the decimal point the same in every locale. For example,
        /// {{1.5, 2}, {3, 4}} becomes "2|2|1.5|2|3|4"; GetUpperBound + 1 is the length for these
        /// zero-based arrays.
        /// </summary>
        private static string Double2DArrayToString(double[,] a)
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append(a.GetUpperBound(0) + 1);
            sb.Append("|");
            sb.Append(a.GetUpperBound(1) + 1);
            for (int i = 0; i < a.GetUpperBound(0) + 1; i++)
                for (int j = 0; j < a.GetUpperBound(1) + 1; j++)
                    sb.Append("|" + a[i, j].ToString(System.Globalization.CultureInfo.InvariantCulture));
            return sb.ToString();
        }

        /// <summary>
        /// Reverses Double2DArrayToString: reads the "value" attribute, takes rows and columns from
        /// the first two fields, then fills row by row from field 2. So "2|2|1.5|2|3|4" rebuilds
        /// {{1.5, 2}, {3, 4}}, and any fields beyond rows × columns are ignored.
        /// </summary>
        private static double[,] XMLNodeToDouble2DArray(System.Xml.XmlNode n)
        {
            string s = n.Attributes["value"].Value;
            string[] parts = s.Split(new char[] { '|' });
            int nr = Int32.Parse(parts[0]);
            int nc = Int32.Parse(parts[1]);
            double[,] a = new double[nr, nc];
            int k = 2;
            for (int i = 0; i < nr; i++)
                for (int j = 0; j < nc; j++)
                    a[i, j] = Double.Parse(parts[k++], System.Globalization.CultureInfo.InvariantCulture);

            return a;
        }

        /// <summary>
        /// Specialized Deserializer that supports double arrays with variable dimensions.
        /// </summary>
        public static HXCoilResults FromXml(System.Xml.XmlDocument doc)
        {
            #region Deserialize using Annotations
            //First create an HXCoilResults and deserialize all fields that use standard XmlSerializer annotations
            System.Text.StringBuilder b = new System.Text.StringBuilder();
            // Writes the incoming document out to a string so XmlSerializer can read it back. The
            // serializer restores everything except XmlIgnore members, which leaves the 2D tables
            // null.
            System.IO.StringWriter swt = new System.IO.StringWriter(b);
            System.Xml.XmlWriter wr = System.Xml.XmlWriter.Create(swt);
            doc.WriteContentTo(wr);
            wr.Flush();

            System.Xml.Serialization.XmlSerializer ser = new System.Xml.Serialization.XmlSerializer(typeof(HXCoilResults));
            HXCoilResults r = (HXCoilResults)ser.Deserialize(new System.IO.StringReader(b.ToString()));
            #endregion

            #region DeSerialize multi-dimensional arrays manually
            //Now handle the multidimensional arrays by using reflection to loop through all arrays
            //and if they should be multi-dimensional, handle manually
            foreach (System.Reflection.PropertyInfo p in typeof(HXCoilResults).GetProperties())
            {
                // Only rank-2 array properties are handled here; the one-dimensional per-tube
                // arrays were already restored by XmlSerializer through their setters.
                if (p.PropertyType.IsArray)
                {
                    if (p.PropertyType.GetArrayRank() == 2)
                    {
                        // In documents from ToXml, node 0 is the XML declaration the serializer
                        // writes, and node 1 is the root element that holds the table elements. If
                        // the element for a property is missing, that table stays null.
                        System.Xml.XmlNode n = doc.ChildNodes[1][p.Name];
                        if (n == null)
                            continue;
                        double[,] array = XMLNodeToDouble2DArray(n);
                        // SetValue goes through the property setter, so CopyArray applies: the
                        // object keeps a copy, and a table with one row or one column is not kept.
                        p.SetValue(r, array, null);
                    }
                }
            }
            #endregion

            return r;
        }
        /// <summary>
        /// Similar to the C# serializer, but supports variable array dimensions for all arrays.
        /// </summary>
        public System.Xml.XmlDocument ToXml()
        {
            #region Serialize objects with annotations
            //First serialize all members that can be serialized with an XmlSerializer
            System.Text.StringBuilder b = new System.Text.StringBuilder();
            // Serializes the object normally into a string and loads it as an XmlDocument, so the
            // 2D tables can then be added as extra elements. GetType() means a derived class's own
            // public members are serialized as well.
            System.IO.StringWriter swt = new System.IO.StringWriter(b);
            System.Xml.Serialization.XmlSerializer ser = new System.Xml.Serialization.XmlSerializer(this.GetType());
            ser.Serialize(swt, this);

            System.Xml.XmlDocument doc = new System.Xml.XmlDocument();
            System.IO.StringReader swr = new System.IO.StringReader(b.ToString());
            doc.Load(swr);
            #endregion

            #region Serialize multi-dimensional arrays
            //Now serialize the multi-dimensional arrays manually.
            foreach (System.Reflection.PropertyInfo p in this.GetType().GetProperties())
            {
                if (p.PropertyType.IsArray)
                {
                    // Reflection visits every public rank-2 array property, including those a
                    // derived type adds.
                    if (p.PropertyType.GetArrayRank() == 2)
                    {
                        object vals = p.GetValue(this, null);
                        // A null table produces no element, which FromXml then skips.
                        if (vals != null)
                        {
                            System.Xml.XmlNode n = doc.CreateElement(p.Name);
                            // Records the array type name, for example "Double[,]". FromXml reads
                            // only the value attribute.
                            System.Xml.XmlAttribute t = doc.CreateAttribute("type");
                            t.Value = p.PropertyType.Name;
                            // Only double element types get a value attribute; every rank-2
                            // property in this class is double[,].
                            if (p.PropertyType.GetElementType().Equals(typeof(double)))
                            {
                                System.Xml.XmlAttribute v = doc.CreateAttribute("value");
                                v.Value = Double2DArrayToString((double[,])vals);
                                n.Attributes.Append(v);
                            }
                            n.Attributes.Append(t);
                            // Appended under the root element, where FromXml looks each one up by
                            // property name.
                            doc.ChildNodes[1].AppendChild(n);
                        }
                    }
                }
            }
            #endregion

            return doc;
        }
    }
}
