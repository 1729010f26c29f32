/*
 * Holds correlation and flow settings. HXHTCDPData keeps five parallel slots of correlation
 * settings, and every per-slot array uses the same index: 0 for the A and Air properties, 1 for RL
 * and Refrigerant, 2 for RTP, 3 for RV and 4 for AWet and AirWet. The named properties, SetValues
 * and the string builders all reach a slot through that index. The Get...CorrelationString methods
 * turn a slot's type, value, polynomial or class name into display text through PrepareString.
 * HXFlowData gathers a fluid mixture, stream counts, tube-side refrigerants, capillary data and a
 * distributor inlet stream, and its Clone deep-copies the mixture.
 */
using System;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR
{
	/// <summary>
	/// Each backing array has exactly five entries, so an index outside 0 to 4 throws
	/// IndexOutOfRangeException. Slots are independent: setting one slot's type, factor or value
	/// never touches another, except through SetFixedValues and SetAllFactors, which change all
	/// five.
	/// </summary>
	[Serializable]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
	public class HXHTCDPData :  ICloneable
	{
		#region Private Variables

		/// <summary>
		/// Scalar kept apart from the per-slot arrays. Only the UserParameter1 property reads or
		/// writes it, and SetValues never touches it; mTempUserParameter2 below works the same way
		/// for UserParameter2.
		/// </summary>
		private int mTempUserParameter1;
		private double mTempUserParameter2;

		/// <summary>
		/// The Get...CorrelationString methods branch on this per-slot kind. The constructor starts
		/// slots 0 to 3 at BuiltInCorrelation and slot 4 at Off.
		/// </summary>
		private MELTEREN.HX.HXCorrelationTypes[] mCorrelationType = new MELTEREN.HX.HXCorrelationTypes[5];
		private int[] mCorrelation = new int[5];
		/// <summary>
		/// Stays 0.0 until it is set. PrepareString prints it only when the slot's type is
		/// FixedValue.
		/// </summary>
		private double[] mValue = new double[5];
		/// <summary>
		/// The constructor and SetFixedValues put 1.0 here. Without them, a double array would
		/// start at 0.0.
		/// </summary>
		private double[] mFactor = new double[5];
		private string[] mCorrelationString = new string[5];
		/// <summary>
		/// Only the UserCoefficient properties and Clone touch these. SetValues leaves them as they
		/// are.
		/// </summary>
		private double[] mUserCoefficient = new double[5];
		/// <summary>
		/// Kept as the base Delegate type so one array can hold both delegate kinds. The typed
		/// properties cast on read: slots 0 and 4 hold AirHTCDPExternalDelegate, and slots 1 to 3
		/// hold RefrigerantHTCDPDelegate. A null entry casts to null without error.
		/// </summary>
		private Delegate[] mDelegates = new Delegate[5];
		/// <summary>
		/// Starts at 1 from the constructor. The short SetXValues overloads write 1 back.
		/// </summary>
		private int[] mUserParameter1 = new int[5];
		private double[] mUserParameter2 = new double[5];
		/// <summary>
		/// RefrigerantLibraryPath and RLLibraryPath both write index 1 of this array.
		/// </summary>
		private string[] mLibraryPaths = new string[5];
		private string[] mCorrelationClassName = new string[5];
		/// <summary>
		/// Entries are null until they are set. PrepareString prints an empty title for a null
		/// entry, and Clone deep-copies only the non-null ones.
		/// </summary>
		private CorrelationPolynomial[] mCorrelationPoly = new CorrelationPolynomial[5];

		#endregion

		/// <summary>
		/// Strings, paths, class names, delegates, polynomials, values and coefficients keep their
		/// language defaults of null or 0.0.
		/// </summary>
		public HXHTCDPData()
		{
			for(int i = 0; i < 5; ++i)
			{
				mFactor[i] = 1.0;
                // Slot 4 starts Off, so GetAWetCorrelationString returns an empty string until the
                // AWet type is changed. Slots 0 to 3 start on the built-in correlation.
                if (i < 4)
                {
                    mCorrelationType[i] = MELTEREN.HX.HXCorrelationTypes.BuiltInCorrelation;
                }
                else
                {
                    mCorrelationType[i] = MELTEREN.HX.HXCorrelationTypes.Off;
                }
				mCorrelation[i] = 0;
				mUserParameter1[i] = 1;
				mUserParameter2[i] = 1.0;
			}
		}
		/// <summary>
		/// Arguments are in slot order 0 to 4. All five types switch to FixedValue, including slot
		/// 4, which the constructor leaves Off. Correlation numbers, polynomials and paths stay as
		/// they were but are no longer shown. For example, SetFixedValues(10, 20, 30, 40, 50) makes
		/// GetRVCorrelationString return "Fixed Value : 40.0000".
		/// </summary>
		public void SetFixedValues(double airValue, double rlValue, double rtpValue, double rvValue, double airWetValue)
		{
			// Only the value matters for the Correlation Types, not the factors.
			for(int i = 0; i < 5; ++i)
			{
				mFactor[i] = 1.0;
                mCorrelationType[i] = MELTEREN.HX.HXCorrelationTypes.FixedValue;

			}
			mValue[0] = airValue;
			mValue[1] = rlValue;
			mValue[2] = rtpValue;
			mValue[3] = rvValue;
			mValue[4] = airWetValue;
		}

		/* 
		 * Sets all the Factors to the one constant value, 'factor'
		 */
		public void SetAllFactors(double factor)
		{
			// The loop runs to the array length, which is 5, so the AWet slot gets the factor too.
			for(int i = 0; i < mFactor.Length; ++i)
			{
				mFactor[i] = factor;
			}
		}

		#region Setting And Getting Values

		/// <summary>
		/// Each path and class-name pair shares one slot index. The ...LibraryClassName value is
		/// what the Get...CorrelationString methods print when a slot's type is BuiltInUserDefined.
		/// </summary>
		public string AirLibraryPath
		{
			set{ mLibraryPaths[0] = value;}
			get { return mLibraryPaths[0];}
		}

		public string AirLibraryClassName
		{
			set{ mCorrelationClassName[0] = value;}
			get { return mCorrelationClassName[0];}
		}



        public string AirWetLibraryPath
        {
            set { mLibraryPaths[4] = value; }
            get { return mLibraryPaths[4]; }
        }

        public string AirWetLibraryClassName
        {
            set { mCorrelationClassName[4] = value; }
            get { return mCorrelationClassName[4]; }
        }



		/// <summary>
		/// This property and RLLibraryPath are two names for index 1, so setting either one changes
		/// what both return.
		/// </summary>
		public string RefrigerantLibraryPath
		{
			set{ mLibraryPaths[1] = value;}
			get { return mLibraryPaths[1];}
		}



		public string RLLibraryPath
		{
			set{ mLibraryPaths[1] = value;}
			get { return mLibraryPaths[1];}
		}

		public string RLLibraryClassName
		{
			set{ mCorrelationClassName[1] = value;}
			get { return mCorrelationClassName[1];}
		}


		public string RTPLibraryPath
		{
			set{ mLibraryPaths[2] = value;}
			get { return mLibraryPaths[2];}
		}

		public string RTPLibraryClassName
		{
			set{ mCorrelationClassName[2] = value;}
			get { return mCorrelationClassName[2];}
		}

		public string RVLibraryPath
		{
			set{ mLibraryPaths[3] = value;}
			get { return mLibraryPaths[3];}
		}

		public string RVLibraryClassName
		{
			set{ mCorrelationClassName[3] = value;}
			get { return mCorrelationClassName[3];}
		}



		/// <summary>
		/// Every A... property below uses index 0 and every AWet... property uses index 4. Each RL,
		/// RTP and RV property uses index 1, 2 or 3 in the same pattern.
		/// </summary>
		public MELTEREN.HX.HXCorrelationTypes ACorrelationType
		{
			get{ return mCorrelationType[0];}
			set{ mCorrelationType[0] = value;}
		}

        public MELTEREN.HX.HXCorrelationTypes AWetCorrelationType
        {
            get { return mCorrelationType[4]; }
            set { mCorrelationType[4] = value; }
        }



		public int ACorrelation
		{
			get{ return mCorrelation[0];}
			set{ mCorrelation[0] = value;}
		}

        public int AWetCorrelation
        {
            get { return mCorrelation[4]; }
            set { mCorrelation[4] = value; }
        }



		public double AValue
		{
			get{ return mValue[0];}
			set{mValue[0] = value;}
		}

        public double AWetValue
        {
            get { return mValue[4]; }
            set { mValue[4] = value; }
        }



		public double AFactor
		{
			get{ return mFactor[0];}
			set{mFactor[0] = value;}
		}

        public double AWetFactor
        {
            get { return mFactor[4]; }
            set { mFactor[4] = value; }
        }



		public string ACorrelationString
		{
			get { return mCorrelationString[0];}
			set{ mCorrelationString[0] = value;}
		}

        public string AWetCorrelationString
        {
            get { return mCorrelationString[4]; }
            set { mCorrelationString[4] = value; }
        }



		public MELTEREN.HX.HXCorrelationTypes RLCorrelationType
		{
			get{ return mCorrelationType[1];}
			set{ mCorrelationType[1] = value;}
		}
		
		public int RLCorrelation
		{
			get{ return mCorrelation[1];}
			set{ mCorrelation[1] = value;}
		}

		public double RLValue
		{
			get{ return mValue[1];}
			set{mValue[1] = value;}
		}

		public double RLFactor
		{
			get{ return mFactor[1];}
			set{mFactor[1] = value;}
		}

		public string RLCorrelationString
		{
			get { return mCorrelationString[1];}
			set{ mCorrelationString[1] = value;}
		}


		public MELTEREN.HX.HXCorrelationTypes RTPCorrelationType
		{
			get{ return mCorrelationType[2];}
			set{ mCorrelationType[2] = value;}
		}
		
		public int RTPCorrelation
		{
			get{ return mCorrelation[2];}
			set{ mCorrelation[2] = value;}
		}

		public double RTPValue
		{
			get{ return mValue[2];}
			set{mValue[2] = value;}
		}

		public double RTPFactor
		{
			get{ return mFactor[2];}
			set{mFactor[2] = value;}
		}

		public string RTPCorrelationString
		{
			get { return mCorrelationString[2];}
			set{ mCorrelationString[2] = value;}
		}


		public MELTEREN.HX.HXCorrelationTypes RVCorrelationType
		{
			get{ return mCorrelationType[3];}
			set{ mCorrelationType[3] = value;}
		}
		
		public int RVCorrelation
		{
			get{ return mCorrelation[3];}
			set{ mCorrelation[3] = value;}
		}

		public double RVValue
		{
			get{ return mValue[3];}
			set{mValue[3] = value;}
		}

		public double RVFactor
		{
			get{ return mFactor[3];}
			set{mFactor[3] = value;}
		}

		/// <summary>
		/// The per-slot user parameters start at 1 and 1.0. The short SetXValues overloads reset
		/// them to those values.
		/// </summary>
		public int AUserParameter1
		{
			get{ return mUserParameter1[0];}
			set{mUserParameter1[0] = value;}
		}
		
        public int AWetUserParameter1
        {
            get { return mUserParameter1[4]; }
            set { mUserParameter1[4] = value; }
        }



		public int RLUserParameter1
		{
			get{ return mUserParameter1[1];}
			set{mUserParameter1[1] = value;}
		}

		public int RTPUserParameter1
		{
			get{ return mUserParameter1[2];}
			set{mUserParameter1[2] = value;}
		}

		public int RVUserParameter1
		{
			get{ return mUserParameter1[3];}
			set{mUserParameter1[3] = value;}
		}

		public double AUserParameter2
		{
			get{ return mUserParameter2[0];}
			set{mUserParameter2[0] = value;}
		}

        public double AWetUserParameter2
        {
            get { return mUserParameter2[4]; }
            set { mUserParameter2[4] = value; }
        }



        public double RLUserParameter2
		{
			get{ return mUserParameter2[1];}
			set{mUserParameter2[1] = value;}
		}

		public double RTPUserParameter2
		{
			get{ return mUserParameter2[2];}
			set{mUserParameter2[2] = value;}
		}

		public double RVUserParameter2
		{
			get{ return mUserParameter2[3];}
			set{mUserParameter2[3] = value;}
		}


		/// <summary>
		/// The setter stores the typed delegate in the untyped array, so the cast in the getter
		/// matches whatever was set through this property.
		/// </summary>
		public MELTEREN.IXSATOR.Correlations.AirHTCDPExternalDelegate ADelegate
		{
			get{ return (MELTEREN.IXSATOR.Correlations.AirHTCDPExternalDelegate)mDelegates[0];}
			set{mDelegates[0] = value;}
		}

        public MELTEREN.IXSATOR.Correlations.AirHTCDPExternalDelegate AWetDelegate
        {
            get { return (MELTEREN.IXSATOR.Correlations.AirHTCDPExternalDelegate)mDelegates[4]; }
            set { mDelegates[4] = value; }
        }



		public MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPDelegate RLDelegate
		{
			get{ return (MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPDelegate)mDelegates[1];}
			set{mDelegates[1] = value;}
		}
		public MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPDelegate RTPDelegate
		{
			get{ return (MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPDelegate)mDelegates[2];}
			set{mDelegates[2] = value;}
		}
		public MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPDelegate RVDelegate
		{
			get{ return (MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPDelegate)mDelegates[3];}
			set{mDelegates[3] = value;}
		}

		
		/// <summary>
		/// These read the two scalar fields, not any slot. Clone copies them separately from the
		/// per-slot arrays.
		/// </summary>
		public int UserParameter1
		{
			get {return mTempUserParameter1;}
			set { mTempUserParameter1 = value;}
		}

		public double UserParameter2
		{
			get {return mTempUserParameter2;}
			set { mTempUserParameter2 = value;}
		}

		/// <summary>
		/// The setters store the reference they are given. Changes made to that polynomial later
		/// show in this object until Clone makes its own copy.
		/// </summary>
		public CorrelationPolynomial AUserPolynomial
		{
			set {  mCorrelationPoly[0] = value; }
			get {  return mCorrelationPoly[0]; }
		}

        public CorrelationPolynomial AWetUserPolynomial
        {
            set { mCorrelationPoly[4] = value; }
            get { return mCorrelationPoly[4]; }
        }



		public CorrelationPolynomial RLUserPolynomial
		{
			set {  mCorrelationPoly[1] = value; }
			get { return mCorrelationPoly[1]; }
		}
		public CorrelationPolynomial RTPUserPolynomial
		{
			set {  mCorrelationPoly[2] = value; }
			get { return mCorrelationPoly[2]; }
		}
		public CorrelationPolynomial RVUserPolynomial
		{
			set {  mCorrelationPoly[3] = value; }
			get { return mCorrelationPoly[3]; }
		}

		public string RVCorrelationString
		{
			get { return mCorrelationString[3];}
			set{ mCorrelationString[3] = value;}
		}

		#endregion

		#region General Set Functions

		/// <summary>
		/// Writes six of the per-slot arrays at index fluidType. The correlation string,
		/// coefficient, delegate, path, class name and polynomial are left alone. An index outside
		/// 0 to 4 throws on the first write, before any array changes.
		/// </summary>
		private void SetValues(int fluidType, MELTEREN.HX.HXCorrelationTypes correlationType, int correlation, double factor, double fixedValue, int userParameter1, double userParameter2)
		{
			mCorrelationType[fluidType] = correlationType;
			mCorrelation[fluidType] = correlation;
			mFactor[fluidType] = factor;
			mValue[fluidType] = fixedValue;
			mUserParameter1[fluidType] = userParameter1;
			mUserParameter2[fluidType] = userParameter2;
		}

		public double AUserCoefficient
		{
			get{ return mUserCoefficient[0];}
			set{ mUserCoefficient[0] = value;}
		}


		public double RLUserCoefficient
		{
			get{ return mUserCoefficient[1];}
			set{ mUserCoefficient[1] = value;}
		}

		public double RTPUserCoefficient
		{
			get{ return mUserCoefficient[2];}
			set{ mUserCoefficient[2] = value;}
		}

		public double RVUserCoefficient
		{
			get{ return mUserCoefficient[3];}
			set{ mUserCoefficient[3] = value;}
		}

        public double AWetUserCoefficient
        {
            get { return mUserCoefficient[4]; }
            set { mUserCoefficient[4] = value; }
        }

        
		#endregion

		#region Refrigerant Specific Functions

		/// <summary>
		/// The short overload passes 1 and 1.0 for the user parameters, the same as the constructor
		/// defaults. So it discards any user parameters set earlier for slot 0.
		/// </summary>
		public void SetAValues(MELTEREN.HX.HXCorrelationTypes correlationType, int correlation, double factor, double fixedValue)
		{
			SetValues(0, correlationType, correlation, factor, fixedValue, 1, 1.0);
		}

		public void SetAValues(MELTEREN.HX.HXCorrelationTypes correlationType, int correlation,  double factor, double fixedValue, int userParameter1, double userParameter2)
		{
			SetValues(0, correlationType, correlation, factor, fixedValue, userParameter1, userParameter2);
		}

        /// <summary>
        /// AWet overloads write slot 4. Setting any type other than Off here makes
        /// GetAWetCorrelationString return non-empty text.
        /// </summary>
        public void SetAWetValues(MELTEREN.HX.HXCorrelationTypes correlationType, int correlation, double factor, double fixedValue)
        {
            SetValues(4, correlationType, correlation, factor, fixedValue, 1, 1.0);
        }

        public void SetAWetValues(MELTEREN.HX.HXCorrelationTypes correlationType, int correlation, double factor, double fixedValue, int userParameter1, double userParameter2)
        {
            SetValues(4, correlationType, correlation, factor, fixedValue, userParameter1, userParameter2);
        }

		
		/// <summary>
		/// RL overloads write slot 1, which is the same slot RefrigerantLibraryPath uses.
		/// </summary>
		public void SetRLValues(MELTEREN.HX.HXCorrelationTypes correlationType, int correlation, double factor, double fixedValue)
		{
			SetValues(1, correlationType, correlation, factor, fixedValue, 1, 1.0);
		}

		public void SetRLValues(MELTEREN.HX.HXCorrelationTypes correlationType, int correlation,  double factor, double fixedValue, int userParameter1, double userParameter2)
		{
			SetValues(1, correlationType, correlation, factor, fixedValue, userParameter1, userParameter2);
		}


		/// <summary>
		/// RTP overloads write slot 2.
		/// </summary>
		public void SetRTPValues(MELTEREN.HX.HXCorrelationTypes correlationType, int correlation, double factor, double fixedValue)
		{
			SetValues(2, correlationType, correlation, factor, fixedValue, 1, 1.0);
		}

		public void SetRTPValues(MELTEREN.HX.HXCorrelationTypes correlationType, int correlation,  double factor, double fixedValue, int userParameter1, double userParameter2)
		{
			SetValues(2, correlationType, correlation, factor, fixedValue, userParameter1, userParameter2);
		}


		/// <summary>
		/// RV overloads write slot 3.
		/// </summary>
		public void SetRVValues(MELTEREN.HX.HXCorrelationTypes correlationType, int correlation, double factor, double fixedValue)
		{
			SetValues(3, correlationType, correlation, factor, fixedValue, 1, 1.0);
		}

		public void SetRVValues(MELTEREN.HX.HXCorrelationTypes correlationType, int correlation,  double factor, double fixedValue, int userParameter1, double userParameter2)
		{
			SetValues(3, correlationType, correlation, factor, fixedValue, userParameter1, userParameter2);
		}

		#endregion

		
		/// <summary>
		/// Maps a correlation kind to display text. BuiltInCorrelation and External give fixed
		/// labels, FixedValue appends the formatted value, and UserPower appends the polynomial
		/// title. Every other kind, including Off, gives an empty string. BuiltInUserDefined is
		/// handled by the callers before this method is reached.
		/// </summary>
		private string PrepareString (MELTEREN.HX.HXCorrelationTypes type, int correlation, double fixedValue, CorrelationPolynomial polynomial)
		{
			string pol;
			const string fixedvalue = "Fixed Value : ";
			const string userpower = "User Power Series :";

			switch(type)
			{
				case MELTEREN.HX.HXCorrelationTypes.BuiltInCorrelation:
					return "Builtin Correlation";
				case MELTEREN.HX.HXCorrelationTypes.External:
					return "External Library";
				case MELTEREN.HX.HXCorrelationTypes.FixedValue:
					// The "##0.0000" format always shows four decimals and at least one integer
					// digit, for example 12.5 gives "Fixed Value : 12.5000" and 0.25 gives
					// "0.2500". The decimal separator follows the current culture.
					return fixedvalue+fixedValue.ToString("##0.0000");
				case MELTEREN.HX.HXCorrelationTypes.UserPower:
					// A null polynomial gives just "User Power Series :". A set one has its Title
					// appended directly after the colon, with no space.
					pol = (polynomial == null) ? "" : polynomial.Title;
					return userpower+pol;
				default:
					return "";
			}
		}
		/// <summary>
		/// BuiltInUserDefined is tested first because PrepareString has no case for it. The text
		/// uses slot 0's class name, and a null class name gives just "Builtin User: ", since
		/// concatenating null adds nothing.
		/// </summary>
		public string GetACorrelationString()
		{
            if (ACorrelationType == MELTEREN.HX.HXCorrelationTypes.BuiltInUserDefined)
            {
                return "Builtin User: " + AirLibraryClassName;
            }
            else
            {
                return PrepareString(ACorrelationType, ACorrelation, AValue, AUserPolynomial);
            }
		}

        /// <summary>
        /// Off is tested first and gives an empty string. BuiltInUserDefined then uses slot 4's
        /// class name, and every other kind goes through PrepareString.
        /// </summary>
        public string GetAWetCorrelationString()
        {
            if (AWetCorrelationType == MELTEREN.HX.HXCorrelationTypes.Off)
            {
                return "";
            }
            else if (AWetCorrelationType == MELTEREN.HX.HXCorrelationTypes.BuiltInUserDefined)
            {
                return "Builtin User: " + AirWetLibraryClassName;
            }
            else
            {
                return PrepareString(AWetCorrelationType, AWetCorrelation, AWetValue, AWetUserPolynomial);
            }
        }

        /// <summary>
        /// Same pattern for slots 1, 2 and 3 below, each using that slot's class name, type, value
        /// and polynomial.
        /// </summary>
        public string GetRLCorrelationString()
        {
            if (RLCorrelationType == MELTEREN.HX.HXCorrelationTypes.BuiltInUserDefined)
            {
                return "Builtin User: " + RLLibraryClassName;
            }
            else
            {
                return PrepareString(RLCorrelationType, RLCorrelation, RLValue, RLUserPolynomial);
            }
        }

        public string GetRTPCorrelationString()
        {
            if (RTPCorrelationType == MELTEREN.HX.HXCorrelationTypes.BuiltInUserDefined)
            {
                return "Builtin User: " + RTPLibraryClassName;
            }
            else
            {
                return PrepareString(RTPCorrelationType, RTPCorrelation, RTPValue, RTPUserPolynomial);
            }
        }
		public string GetRVCorrelationString()
		{
            if (RVCorrelationType == MELTEREN.HX.HXCorrelationTypes.BuiltInUserDefined)
            {
                return "Builtin User: " + RVLibraryClassName;
            }
            else
            {
                return PrepareString(RVCorrelationType, RVCorrelation, RVValue, RVUserPolynomial);
            }
		}

        /// <summary>
        /// Starts from a constructor-built instance, so any field not copied below keeps the
        /// constructor defaults. Strings are shared, which is harmless because they are immutable.
        /// Polynomials are cloned, and delegates are shared.
        /// </summary>
        public Object Clone()
        {
            HXHTCDPData clone = new HXHTCDPData();

            clone.AirLibraryPath = this.AirLibraryPath;
            clone.RefrigerantLibraryPath = this.RefrigerantLibraryPath;

            // The bound is 5, taken from the clone's array. Eight per-slot arrays are copied
            // element by element here. Types, strings, polynomials and delegates are copied
            // through the properties after the loop.
            for (int i = 0; i < clone.mUserParameter1.GetLength(0); ++i)
            {
                clone.mUserParameter1[i] = this.mUserParameter1[i];
                clone.mUserParameter2[i] = this.mUserParameter2[i];
                clone.mUserCoefficient[i] = this.mUserCoefficient[i];
                clone.mFactor[i] = this.mFactor[i];
                clone.mValue[i] = this.mValue[i];
                clone.mCorrelation[i] = this.mCorrelation[i];
                clone.mCorrelationClassName[i] = this.mCorrelationClassName[i];
                clone.mLibraryPaths[i] = this.mLibraryPaths[i];

            }

            clone.ACorrelation = this.ACorrelation;

            clone.ACorrelationString = this.ACorrelationString;

            clone.ACorrelationType = this.ACorrelationType;

            // When the source polynomial is null, the clone keeps the null set by its constructor.
            // Calling Clone on a null polynomial would throw, which is why each slot is checked
            // first.
            if (AUserPolynomial != null)
            {
                clone.AUserPolynomial = (CorrelationPolynomial)this.AUserPolynomial.Clone();
            }



            clone.AWetCorrelation = this.AWetCorrelation;

            clone.AWetCorrelationString = this.AWetCorrelationString;

            clone.AWetCorrelationType = this.AWetCorrelationType;

            if (AWetUserPolynomial != null)
            {
                clone.AWetUserPolynomial = (CorrelationPolynomial)this.AWetUserPolynomial.Clone();
            }


            clone.RLCorrelation = this.RLCorrelation;

            clone.RLCorrelationString = this.RLCorrelationString;

            clone.RLCorrelationType = this.RLCorrelationType;

            if (RLUserPolynomial != null)
            {
                clone.RLUserPolynomial = (CorrelationPolynomial)this.RLUserPolynomial.Clone();
            }


            clone.RTPCorrelation = this.RTPCorrelation;

            clone.RTPCorrelationString = this.RTPCorrelationString;

            clone.RTPCorrelationType = this.RTPCorrelationType;

            if (RTPUserPolynomial != null)
            {
                clone.RTPUserPolynomial = (CorrelationPolynomial)this.RTPUserPolynomial.Clone();
            }


            clone.RVCorrelation = this.RVCorrelation;

            clone.RVCorrelationString = this.RVCorrelationString;

            clone.RVCorrelationType = this.RVCorrelationType;

            if (RVUserPolynomial != null)
            {
                clone.RVUserPolynomial = (CorrelationPolynomial)this.RVUserPolynomial.Clone();
            }



            // The two scalar user parameters are not part of any slot array, so they need their
            // own copy.
            clone.UserParameter1 = this.UserParameter1;

            clone.UserParameter2 = this.UserParameter2;



            // Delegates are assigned by reference, so the clone and the source call the same
            // target methods.
            clone.ADelegate = this.ADelegate;

            clone.AWetDelegate = this.AWetDelegate;

            clone.RLDelegate = this.RLDelegate;

            clone.RTPDelegate = this.RTPDelegate;

            clone.RVDelegate = this.RVDelegate;


            return clone;
        }



	}

    /// <summary>
    /// Holds one correlation's settings rather than five slots. The protected fields let subclasses
    /// reach the values directly. Factor starts at 0.0 here, unlike the 1.0 that HXHTCDPData gives
    /// each slot. Unlike the other two classes, this one carries no Serializable attribute.
    /// </summary>
    public class HXCorrelationSpecification
    {
        protected string mCorrelationName;
        public string CorrelationName
        {
            get { return mCorrelationName; }
            set { mCorrelationName = value; }
        }

        protected string mCorrelationLibraryPath;
        public string CorrelationLibraryPath
        {
            get { return mCorrelationLibraryPath; }
            set { mCorrelationLibraryPath = value; }
        }

        protected string mCorrelationLibraryClassName;
        public string CorrelationLibraryClassName
        {
            get { return mCorrelationLibraryClassName; }
            set { mCorrelationLibraryClassName = value; }
        }

        protected double mFactor;
        public double Factor
        {
            get { return mFactor; }
            set { mFactor = value; }
        }

        protected MELTEREN.HX.HXCorrelationTypes mCorrelationType;
        public MELTEREN.HX.HXCorrelationTypes CorrelationType
        {
            get { return mCorrelationType; }
            set { mCorrelationType = value; }
        }

        protected int mCorrelation;
        public int Correlation
        {
            get { return mCorrelation; }
            set { mCorrelation = value; }
        }

        protected CorrelationPolynomial mUserPolynomial;
        public CorrelationPolynomial UserPolynomial
        {
            get { return mUserPolynomial; }
            set { mUserPolynomial = value; }
        }
    }

	#region Fluid

	/// <summary>
	/// Flow-side settings for one data set. The fluid mixture is a public field, and the other
	/// values sit behind properties with no checks on the values they accept.
	/// </summary>
	[Serializable]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
	public class HXFlowData :  ICloneable
	{
		#region Local Variables	

        /// <summary>
        /// MemberwiseClone copies the reference, so Clone gives the clone a FluidMixture of its
        /// own.
        /// </summary>
        public FluidMixture FluidMixture =  new FluidMixture();	

		/// <summary>
		/// Counts and fluid selectors are stored exactly as given. Nothing here checks their range
		/// or ties them to RefrigerantCount or to the tube refrigerant array.
		/// </summary>
		private int mNInletStreams;
		private int mNOutletStreams;
		private int mTubeSideFluid;
        private int mShellSideFluid;

        /// <summary>
        /// Both paths start as empty strings rather than null, so callers can read them without a
        /// null check until someone sets null.
        /// </summary>
        private string mUserPropertyLibraryPath = String.Empty;
        private string mUserFluidFilePath = String.Empty;

		/// <summary>
		/// Stays null until SetTubeSideFluids is called. The class only ever replaces this array
		/// whole and never writes into it.
		/// </summary>
		private Refrigerant[] mTubeRefrigerants;

		/// <summary>
		/// Clone reads this value to decide whether to deep-copy the capillary data and the
		/// distributor stream.
		/// </summary>
		protected HXInletTubeFlowType mInletTubeFlowType;

		protected HXHTCDPData mCapillaryDPData = new HXHTCDPData();
		/// <summary>
		/// Starts at 1 and is never derived from mTubeRefrigerants.
		/// </summary>
		private int mRefrigerantCount = 1;
		/// <summary>
		/// Both objects start as fresh instances, but their setters accept null. Clone checks for
		/// null before copying either one.
		/// </summary>
		private HXStream mDistributorInletStream = new HXStream();

		#endregion	

		#region Initializer

		public HXFlowData()
		{
		}

		#endregion Initializer

		#region IO

        public string UserPropertyLibraryPath
        {
            get { return mUserPropertyLibraryPath; }
            set { mUserPropertyLibraryPath = value; }
        }

		/// <summary>
		/// Array.Clone returns a new array holding the same elements. Replacing an entry in the
		/// result does not change the stored array. Returns null before any call to
		/// SetTubeSideFluids.
		/// </summary>
		public Refrigerant[] GetTubeSideFluids()
		{
			if(mTubeRefrigerants != null) return (Refrigerant[])mTubeRefrigerants.Clone();

			return null;
		}

		public void SetTubeSideFluids(Refrigerant[] refrigerant)
		{
			// Stores a copy of the array, so later changes to the caller's array do not reach this
			// object. A null argument throws NullReferenceException.
			mTubeRefrigerants = (Refrigerant[])refrigerant.Clone();
		}

        public string UserFluidFilePath
        {
            get { return mUserFluidFilePath; }
            set { mUserFluidFilePath = value; }
        }

        public int RefrigerantCount
        {
            get { return mRefrigerantCount; }
            set { mRefrigerantCount = value; }
        }


		public int NInletStreams	
		{
			get { return mNInletStreams; }	
			set { mNInletStreams = value; }	
		}	
		
		public int NOutletStreams	
		{	
			get { return mNOutletStreams; }	
			set { mNOutletStreams = value; }		
		}	
		
		public int TubeSideFluid	
		{	
			get { return mTubeSideFluid; }	
			set { mTubeSideFluid = value; }		
		}

		public HXInletTubeFlowType InletTubeFlowType
		{
			get		{ return mInletTubeFlowType;}
			set		{ mInletTubeFlowType = value;}		
		}

        public HXHTCDPData CapillaryDPData
		{
			get		{ return mCapillaryDPData;}
			set		{ mCapillaryDPData = value;}		
		}

		public HXStream DistributorInletStream
		{
			get		{ return mDistributorInletStream;}
			set		{ mDistributorInletStream = value;}		
		}

        public int ShellSideFluid
        {
            get { return mShellSideFluid; }
            set { mShellSideFluid = value; }
        }

		#endregion IO

        /// <summary>
        /// The mixture copy is taken before anything else. The clone gets a new FluidMixture of
        /// its own (MemberwiseClone copies the field's reference), which is filled with the copied
        /// components through SetComponents.
        /// </summary>
        public Object Clone()
        {
            // Copying the mixture first keeps the component data taken from the original,
            // independent of what MemberwiseClone then produces.
            MELTEREN.Fluids.FluidMixture fluidmixture = (MELTEREN.Fluids.FluidMixture)this.FluidMixture.Clone();
            
            // MemberwiseClone copies every field by value or by reference. The tube refrigerant
            // array is shared with the original, and so are the capillary data and distributor
            // stream unless they are replaced below.
            HXFlowData clone = (HXFlowData)this.MemberwiseClone();
            // A new FluidMixture is needed because the field copied by MemberwiseClone still
            // points at the original's mixture.
            clone.FluidMixture = new FluidMixture();

            //Get rid of the old components
            clone.FluidMixture.ClearComponents();
            //Add the cloned components
            clone.FluidMixture.SetComponents(fluidmixture.GetComponentFluids(), fluidmixture.GetComponentMassFractions());


            // The deep copies happen only for UsingDistributor. For any other inlet flow type, the
            // clone and the original hold the same HXHTCDPData and HXStream objects, so editing
            // one's CapillaryDPData or DistributorInletStream changes the other.
            if (clone.InletTubeFlowType== HXInletTubeFlowType.UsingDistributor)
            {
                // These null checks are needed because the setters accept null, and calling Clone
                // on a null reference would throw.
                if (this.CapillaryDPData != null)
                {
                    clone.CapillaryDPData = (HXHTCDPData)this.CapillaryDPData.Clone();
                }

                if (this.DistributorInletStream != null)
                {
                    clone.DistributorInletStream = (HXStream)this.DistributorInletStream.Clone();
                }
            }

            return clone;
        }

	}
	#endregion Fluid

}
