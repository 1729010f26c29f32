/*
 * Validates the chosen air-side and refrigerant-side heat-transfer correlations against the
 * current operating point, using attributes placed on the correlation methods. The validator finds
 * the method for the selected correlation code through HXTFMCCorrelations.GetHTCDPMethodInfo and
 * gathers that method's range attributes by reflection. It computes each named input from an
 * inputs object and turns each pass or fail into a Message. Range attributes keep the text of
 * their last result in their own fields, so Validate must run before ValidationMessage is read.
 * The other attributes here tag methods with an enum value or with a list of needed inputs, for
 * callers that pick methods through reflection alone.
 */
using System;
using System.Collections.Generic;
using MELTEREN.Diagnostics;

namespace MELTEREN.IXSATOR.Correlations
{
	#region Class Attributes
	/// <summary>
	/// Used to "tag" each correlation method with the corresponding enum Value from the correlation list
	/// </summary>
	/// <remarks>
	/// <para>See MethodInfo.GetCustomAttributes for more info on how to retreive attributes.</para>
	/// </remarks>
	[global::System.AttributeUsage(global::System.AttributeTargets.Method, AllowMultiple = true)]
	public class HXCorrelationEnumAttribute : Attribute
	{
		/// <summary>
		/// The enum type and its integer value are stored exactly as given; nothing here checks
		/// that the value is a member of that type.
		/// </summary>
		private Type mEnumType;
		private int mEnumValue;

		public HXCorrelationEnumAttribute(Type enumType, int value)
		{
			mEnumType = enumType;
			mEnumValue = value;

		}

		public Type EnumType
		{
			get { return mEnumType; }
		}

		public int EnumValue
		{
			get { return this.mEnumValue; }
		}

	}

	/// <summary>
	/// Used for providing input validation where the methods are retrieved through reflection alone (such as the TFMC control)
	/// </summary>
	[global::System.AttributeUsage(global::System.AttributeTargets.Method, AllowMultiple = true)]
	public class HXRCorrelationInputAttribute : Attribute
	{


		/// <summary>
		/// Each instance names one needed input. Because AllowMultiple is true, a method lists all
		/// of its needs by carrying several instances.
		/// </summary>
		private RCorrelationInputNeeds mNeeds;
		public HXRCorrelationInputAttribute(RCorrelationInputNeeds n)
		{
			this.mNeeds = n;
		}

		/// <summary>
		/// The setter lets code change which need an instance names after the instance has been
		/// retrieved.
		/// </summary>
		public RCorrelationInputNeeds CorrelationInputNeeds
		{
			get { return this.mNeeds;}
			set { this.mNeeds = value;}
		}


		/// <summary>
		/// use this when using reflection to retrieve the attributes
		/// for each instance of this attribute
		/// </summary>
		/// <param name="at">The array of all attributes </param>
		/// <param name="n">The instance you need to check</param>
		/// <returns></returns>
		public static bool NeedsInput(HXRCorrelationInputAttribute[] at, RCorrelationInputNeeds n)
		{
			// A linear scan that returns true on the first instance naming n. An empty array gives
			// false, and a null array throws when its Length is read.
			for (int i=0;i<at.Length;i++)
			{
				if (at[i].CorrelationInputNeeds == n)
				{
					return true;
				}
			}
			return false;
		}

		public static List<RCorrelationInputNeeds> GetRequiredInputs(System.Reflection.MethodInfo method)
		{
			List<RCorrelationInputNeeds> ReqInputs = new List<RCorrelationInputNeeds>();
			// Asking for HXRCorrelationInputAttribute here returns only attributes of that type,
			// so each cast in the loop below gives a non-null value.
			Attribute[]  reqAttributes = Attribute.GetCustomAttributes(method, typeof(HXRCorrelationInputAttribute));
			// A method with no such attributes gets an empty list, never null, so callers can
			// iterate the result without checking it.
			if (reqAttributes == null || reqAttributes.Length == 0) return ReqInputs;
			for(int i=0;i<reqAttributes.Length;i++)
			{
				ReqInputs.Add((reqAttributes[i] as HXRCorrelationInputAttribute).CorrelationInputNeeds);
			}
			return ReqInputs;

		}

	}

	/// <summary>
	/// Used for determining the applicability (valid operating regions and refrigerants) of the correlation methods
	/// </summary>
	[global::System.AttributeUsage(global::System.AttributeTargets.Method, AllowMultiple = true)]
	public class HXRCorrelationValidityAttribute : Attribute
	{
		/// <summary>
		/// Holds one refrigerant-side input kind. Nothing in this file reads it back except through
		/// the property.
		/// </summary>
		private RCorrelationInputs mNeeds;
		public HXRCorrelationValidityAttribute(RCorrelationInputs n)
		{
			this.mNeeds = n;
		}

		public RCorrelationInputs CorrelationInputNeeds
		{
			get { return this.mNeeds;}
			set { this.mNeeds = value;}
		}
	}

	/// <summary>
	/// Used for providing inputs validation on the refrigerant side correlations
	/// Each correlation should have a set of these for each of the required inputs for that correlation
	/// </summary>
	[AttributeUsage(AttributeTargets.Method,AllowMultiple=true)]
    public class HXRCorrelationInputRangeAttribute : Attribute
    {
        /// <summary>
        /// Error is only the field's starting value; both constructors overwrite it with the level
        /// they are given.
        /// </summary>
        private SeverityLevel mSeverity = SeverityLevel.Error;
        private string mDisplayName = "";
        private double mMinValue, mMaxValue;
        private RCorrelationInputs mRInput;
        /// <summary>
        /// mUserErrorMessage is the fixed text supplied by the caller. mReturnErrorMessage is the
        /// per-call result that Validate writes and ValidationMessage reads.
        /// </summary>
        private string mUserErrorMessage;
        private string mReturnErrorMessage;
        /// <summary>
        /// mIsInteger records which constructor ran. That decides which fields Validate uses:
        /// mMinValue and mMaxValue for the range form, or mIntegerValueEquals for the equality
        /// form.
        /// </summary>
        private bool mIsInteger = false;
        private int mIntegerValueEquals;
        public RCorrelationInputs RCorrelationInput
        {
            get { return this.mRInput; }
        }
        public SeverityLevel Severity
        {
            get { return this.mSeverity; }
        }
        /// <summary>
        /// Shows only what the most recent Validate call on this instance wrote, so read it
        /// straight after Validate, as CheckRCorrelationsInputs does.
        /// </summary>
        public string ValidationMessage {
            get { return mReturnErrorMessage; }
        }

        /// <summary>
        /// Initializes as double
        /// </summary>
        /// <param name="input"></param>
        /// <param name="displayName">Display Name in HX page</param>
        /// <param name="minValue"></param>
        /// <param name="maxValue"></param>
        /// <param name="tolerance"></param>
        /// <param name="errorLevel"></param>
        /// <param name="errorMessage">Custom error message - if SeverityLevel.Info, then it's the success message </param>
        public HXRCorrelationInputRangeAttribute(RCorrelationInputs input, string displayName,
            double minValue, double maxValue, double tolerance, SeverityLevel errorLevel, string errorMessage)
        {
            this.mRInput = input;
            this.mMinValue = minValue;
            this.mMaxValue = maxValue;
            this.mUserErrorMessage = errorMessage;
            this.mDisplayName = displayName;
            this.mSeverity = errorLevel;
            this.mIsInteger = false;
        }

        /// <summary>
        /// Initializes as Integer
        /// </summary>
        /// <param name="input"></param>
        /// <param name="displayName">Display Name in HX page</param>
        /// <param name="equalsValue"></param>
        /// <param name="errorLevel"></param>
        /// <param name="errorMessage">Custom error message - if SeverityLevel.Info, then its the success message </param>
        public HXRCorrelationInputRangeAttribute(RCorrelationInputs input, string displayName,
                int equalsValue, SeverityLevel errorLevel, string errorMessage)
        {
            this.mRInput = input;
            this.mUserErrorMessage = errorMessage;
            this.mDisplayName = displayName;
            this.mSeverity = errorLevel;
            this.mIntegerValueEquals = equalsValue;
            this.mIsInteger = true;
        }

        public bool Validate(double value)
        {
            bool valid = false;
            // In integer mode the cast truncates the value toward zero before comparing. So 2.9
            // matches an expected 2, and -0.5 matches 0.
            if (mIsInteger)
            {
                valid = ((int)value == this.mIntegerValueEquals);
                // An empty custom message means the text is generated. For example, display name
                // "Port count", value 3 and expected value 1 give "Port count ( 3 ) must be equal
                // to 1".
                if (!valid)
                    mReturnErrorMessage = (mUserErrorMessage == string.Empty ?
                        string.Format("{0} ( {1} ) must be equal to {2}",
                        this.mDisplayName, value, mIntegerValueEquals) : mUserErrorMessage);
            }
            else
            {
                // Both bounds are inclusive. With min 0 and max 1, the value 1.0 passes and
                // 1.0000001 fails. A NaN value always fails, because every comparison with NaN is
                // false.
                valid = (value <= this.mMaxValue && value >= this.mMinValue);

                // With display name "Quality", bounds 0 and 1, and value 1.2, the generated text
                // is "Quality ( 1.2 ) out of range. 0 <= Quality <= 1"; the name appears again as
                // the middle term.
                if (!valid)
                    mReturnErrorMessage = (mUserErrorMessage == string.Empty ?
                        string.Format("{0} ( {1} ) out of range. {2} <= {3} <= {4}",
                        this.mDisplayName, value, mMinValue, mDisplayName, mMaxValue) : mUserErrorMessage);
                else
                    mReturnErrorMessage = string.Format("{0} within range.", this.mDisplayName);

            }

            return valid;
        }
    }

    /// <summary>
    /// Used for providing inputs validation on the refrigerant side correlations
    /// Each correlation should have a set of these for each of the required inputs for that correlation
    /// </summary>
    [AttributeUsage(AttributeTargets.Method, AllowMultiple = true)]
    public class HXACorrelationInputRangeAttribute : Attribute
    {
        /// <summary>
        /// The air-side counterpart of the refrigerant range attribute, keyed by ACorrelationInputs
        /// rather than RCorrelationInputs.
        /// </summary>
        private SeverityLevel mErrorLevel = SeverityLevel.Error;
        private string mDisplayName = "";
        private double mMinValue, mMaxValue;
        private ACorrelationInputs mAInput;
        private string mUserErrorMessage;
        private string mReturnErrorMessage;
        private int mIntValue;
        private bool mIsInteger = false;

        /// <summary>
        /// The Severity of the error
        /// </summary>
        public SeverityLevel Severity
        {
            get { return this.mErrorLevel; }
        }

        public ACorrelationInputs ACorrelationInput
        {
            get { return this.mAInput; }
        }

        public string ValidationMessage
        {
            get { return mReturnErrorMessage; }
        }

        /// <summary>
        /// Initializes as Double parameters
        /// </summary>
        /// <param name="input"></param>
        /// <param name="displayName"></param>
        /// <param name="minValue"></param>
        /// <param name="maxValue"></param>
        /// <param name="tolerance"></param>
        /// <param name="errorLevel"></param>
        /// <param name="errorMessage"></param>
        public HXACorrelationInputRangeAttribute(ACorrelationInputs input, string displayName,
            double minValue, double maxValue, double tolerance, SeverityLevel errorLevel, string errorMessage)
        {
            this.mAInput = input;
            this.mMinValue = minValue;
            this.mMaxValue = maxValue;
            this.mUserErrorMessage = errorMessage;
            this.mDisplayName = displayName;
            this.mErrorLevel = errorLevel;
            this.mIsInteger = false;
        }

        /// <summary>
        /// Initializes as Integer parameters
        /// </summary>
        /// <param name="input"></param>
        /// <param name="displayName"></param>
        /// <param name="equalValue"></param>
        /// <param name="tolerance"></param>
        /// <param name="errorLevel"></param>
        /// <param name="errorMessage"></param>
        public HXACorrelationInputRangeAttribute(ACorrelationInputs input, string displayName, int equalValue,
            double tolerance, SeverityLevel errorLevel, string errorMessage)
        {
            this.mAInput = input;
            this.mUserErrorMessage = errorMessage;
            this.mDisplayName = displayName;
            this.mIntValue = equalValue;
            this.mErrorLevel = errorLevel;
            this.mIsInteger = true;
        }

        public bool Validate(double value)
        {
            bool valid = false;
            if (mIsInteger)
            {
                // Uses the same truncating comparison as the refrigerant attribute: the double is
                // cast to int, so an integer code passed in as a double compares exactly.
                valid = ((int)value == this.mIntValue);
            }
            else
            {
                valid = (value <= this.mMaxValue && value >= this.mMinValue);
            }

            // Unlike the refrigerant attribute, a single message path serves both modes. Any
            // failure uses the range wording, and any pass produces "<display name> is valid.".
            if (!valid)
                mReturnErrorMessage = (mUserErrorMessage == string.Empty ?
                    string.Format("{0} ( {1} ) out of range. {2} <= {3} <= {4}",
                    this.mDisplayName, value, mMinValue, mDisplayName, mMaxValue) : mUserErrorMessage);
            else
                mReturnErrorMessage = string.Format("{0} is valid.", this.mDisplayName);

            return valid;
        }
    }
    /// <summary>
    /// Used for providing input validation where the methods are retrieved through reflection alone (such as the TFMC control)
    /// </summary>
	[AttributeUsage(AttributeTargets.Method, AllowMultiple =true)]
	public class HXACorrelationInputAttribute : Attribute
	{
		/// <summary>
		/// Each instance names one air-side need; a method carries one instance per need.
		/// </summary>
		private ACorrelationInputNeeds mNeeds;
		public HXACorrelationInputAttribute(ACorrelationInputNeeds n)
		{
			this.mNeeds = n;
		}

		public ACorrelationInputNeeds CorrelationInputNeeds
		{
			get { return this.mNeeds;}
			set { this.mNeeds = value;}
		}


		/// <summary>
		/// use this when using reflection to retrieve the attributes
		/// for each instance of this attribute
		/// </summary>
		/// <param name="at">The array of all attributes </param>
		/// <param name="n">The instance you need to check</param>
		/// <returns></returns>
		public static bool NeedsInput(HXACorrelationInputAttribute[] at, ACorrelationInputNeeds n)
		{
			// Same first-match scan as the refrigerant NeedsInput, over air-side needs.
			for (int i=0;i<at.Length;i++)
			{
				if (at[i].CorrelationInputNeeds == n)
				{
					return true;
				}
			}
			return false;
		}
	}
    #endregion Class Attributes

    #region HXCorrelation Validator

    /// <summary>
    /// All members are static and the class has no fields, so calls made from different places
    /// share no data.
    /// </summary>
    public class HXCorrelationValidator
    {
        #region Input definitions
        /// <summary>
        /// Maps an input kind to a number computed from the refrigerant inputs. Kinds without a
        /// case return 0, which any range that includes 0 would accept.
        /// </summary>
        private static double GetInputValue(RCorrelationInputs input, RefrigerantHTCDPInputs refInputs)
        {
            switch (input)
            {
                case RCorrelationInputs.G:
                    // Mass flux G is the mass flow rate divided by the port cross-section area. A
                    // zero area gives Infinity or NaN, and either one fails any finite range
                    // check.
                    return refInputs.MassFlowRate / refInputs.TubePortCrossSectionArea;
                case RCorrelationInputs.Quality:
                    return refInputs.Quality;
                case RCorrelationInputs.TubeID:
                    return refInputs.TubeID;
                // Example: a mass flow rate of 0.01 and an area of 2e-5 give G = 500. With Dh =
                // 0.005 and a viscosity of 2e-4, Re = 500 * 0.005 / 2e-4 = 12500.
                case RCorrelationInputs.Re:
                    // Re = G * Dh / mu, with G as above.
                    return refInputs.MassFlowRate / refInputs.TubePortCrossSectionArea * refInputs.TubePortHydraulicDiameter / refInputs.Viscosity;
                case RCorrelationInputs.Refrigerant:
                    // The refrigerant code is an int field, returned here as a double. That lets
                    // the integer-equality form of the attribute require one particular
                    // refrigerant.
                    return refInputs.Refrigerant;
            }
            return 0;
        }

        /// <summary>
        /// Only FinType is mapped; every other air-side input kind returns 0.
        /// </summary>
        private static double GetInputValue(ACorrelationInputs input, AirHTCDPInputs airInputs)
        {
            switch (input)
            {
                case ACorrelationInputs.FinType:
                    // FinType is an int code, so an air attribute that requires one fin type uses
                    // the integer form and compares after the cast in Validate.
                    return airInputs.FinType;
            }
            return 0;
        }
        #endregion
        #region Air-Side Validation
        public static List<Message> ValidateAirSideCorrelations(HXData hxData, AirHTCDPInputs airInput)
        {
            List<Message> listOfMessages = new List<Message>();

            // Any heat exchanger type other than TubeFin stops here with a single error message,
            // before the switch below is reached.
            if (hxData.HXType != HeatExchangerType.TubeFin)
            {
                Message errMethodFetch =
                         new Message(SeverityLevel.Error, "Correlation validation only " +
                         "available for Tube-Fin HX.", "AirCorrelationValidator");
                listOfMessages.Add(errMethodFetch);
                return listOfMessages;
            }
            System.Reflection.MethodInfo htcMethod = null;
            List<Message> CheckedErrors = new List<Message>();

            switch (hxData.HXType)
            {
                case HeatExchangerType.TubeFin:
                case HeatExchangerType.WireFinTube:
                    // The method is found by the selected air correlation code among
                    // TFAHTCCorrelations, with AHTCCorrelations passed as the enum type. The
                    // ranges to check come from the attributes on that method.
                    htcMethod = HXTFMCCorrelations.GetHTCDPMethodInfo(typeof(TFAHTCCorrelations), hxData.HTCData.ACorrelation, typeof(AHTCCorrelations));
                    // If the lookup returns null, validation ends with one error, so no reflection
                    // is attempted on a method that was not found.
                    if (htcMethod == null)
                    {
                        Message errMethodFetch =
                            new Message(SeverityLevel.Error, "Correlation validation information not found.", "AirHTCValidator");
                        listOfMessages.Add(errMethodFetch);
                        return listOfMessages;

                    }
                    // The per-attribute results are appended after any earlier messages; the list
                    // is not cleared between steps.
                    CheckedErrors = CheckACorrelationsInputs(airInput, htcMethod);
                    listOfMessages.AddRange(CheckedErrors);
                    break;
                case HeatExchangerType.MicroChannel:
                default:
                    {
                        listOfMessages.Add(
                            new Message(SeverityLevel.Error, "No correlations checked.", "AirCorrelationValidator"));
                        return listOfMessages;
                    }
            }


            return listOfMessages;
        }
        #endregion
        #region Refrigerant-side Validation
        public static List<Message> ValidateRefrigerantSideCorrelations(HXData hxData,
            RefrigerantHTCDPInputs refRLInput, RefrigerantHTCDPInputs refRTPInput, RefrigerantHTCDPInputs refRVInput)
        {
            List<Message> listOfMessages = new List<Message>();

            // Uses the same TubeFin-only guard as the air-side check, but the message source here
            // is "Validator".
            if (hxData.HXType != HeatExchangerType.TubeFin)
            {
                Message errMethodFetch =
                         new Message(SeverityLevel.Error, "Correlation validation only " +
                         "available for Tube-Fin HX.", "Validator");
                listOfMessages.Add(errMethodFetch);
                return listOfMessages;
            }
            System.Reflection.MethodInfo htcMethod = null;
            List<Message> CheckedErrors = new List<Message>();
            // types, refrigTypes, corrSettings, enumTypes and inputs are parallel arrays, each
            // ordered liquid, two-phase, vapor. Adding or reordering a phase means changing all
            // five arrays together.
            string[] types = new string[] {"Refrigerant-Liquid HTC", "Refrigerant-TwoPhase HTC", "Refrigerant-Vapor HTC"};
            Message errMethodFetch1 = null;

            switch (hxData.HXType)
            {
                case HeatExchangerType.TubeFin:
                case HeatExchangerType.WireFinTube:
                    Type[] refrigTypes = new Type[] { typeof(TFRLHTCCorrelations),
                        typeof(TFRTPHTCCorrelations), typeof(TFRVHTCCorrelations) };
                    int[] corrSettings = new int[] { hxData.HTCData.RLCorrelation,
                        hxData.HTCData.RTPCorrelation, hxData.HTCData.RVCorrelation };

                    Type[] enumTypes = new Type[]{typeof(RLHTCCorrelations),typeof(RTPHTCCorrelationsCode), 
                        typeof(RVHTCCorrelations)};

                    RefrigerantHTCDPInputs[] inputs = new RefrigerantHTCDPInputs[]{
                        refRLInput, refRTPInput, refRVInput};

                    // Each phase looks up its own method from its own correlation setting and is
                    // checked on its own.
                    for (int i = 0; i < refrigTypes.Length; i++)
                    {
                        htcMethod = HXTFMCCorrelations.GetHTCDPMethodInfo(refrigTypes[i], corrSettings[i],
                        enumTypes[i]);
                        // A method that was not found, or a null inputs object, records an error
                        // for that phase only and then continues. The remaining phases are still
                        // checked.
                        if (htcMethod == null || inputs[i] == null)
                        {
                            errMethodFetch1 =
                                new Message(SeverityLevel.Error, "Validation information not found", types[i] + " Correlation");
                            listOfMessages.Add(errMethodFetch1);
                            continue;
                        }
                        // The phase label becomes the source of every message for that phase, so
                        // callers can tell liquid, two-phase and vapor results apart.
                        CheckedErrors = CheckRCorrelationsInputs(inputs[i], htcMethod, types[i]);
                        listOfMessages.AddRange(CheckedErrors);
                    }
                    break;
                case HeatExchangerType.MicroChannel:
                default:
                    {
                        listOfMessages.Add(
                            new Message(SeverityLevel.Error, "No correlations checked.", "Validator"));
                        return listOfMessages;
                    }
            }

            return listOfMessages;
        }
        #endregion
        #region Validators
        /// <summary>
        /// Returns one message per range attribute on the method: Info with the pass text, or the
        /// attribute's own Severity with the failure text. A method with no range attributes gives
        /// a single Error message instead.
        /// </summary>
        private static List<Message> CheckRCorrelationsInputs(RefrigerantHTCDPInputs inputs,
            System.Reflection.MethodInfo method, string source)
        {
            List<Message> listOfMessages = new List<Message>();
            List<HXRCorrelationInputRangeAttribute> correlationValidityAttributes = GetRCorrelationInputAttributes(method);
            if (correlationValidityAttributes.Count == 0)
            {
                string nullMessage = "No applicability range available for : " + method.Name;
                Message nullAttributes =
                    new Message(SeverityLevel.Error, nullMessage, "Validator");
                listOfMessages.Add(nullAttributes);
                return listOfMessages;
            }
            foreach (HXRCorrelationInputRangeAttribute attrib in correlationValidityAttributes)
            {
                // Validate must run before ValidationMessage is read on the following lines,
                // because Validate is the call that stores the message text.
                if (attrib.Validate(GetInputValue(attrib.RCorrelationInput, inputs)))
                {
                    listOfMessages.Add(new Message(SeverityLevel.Info, attrib.ValidationMessage, source));
                }
                else
                {
                    listOfMessages.Add(new Message(attrib.Severity, attrib.ValidationMessage, source));
                }
            }

            return listOfMessages;
        }

        /// <summary>
        /// Maps passes and fails the same way as CheckRCorrelationsInputs. The difference is that
        /// every per-attribute message uses the fixed source "AirHTCValidator".
        /// </summary>
        private static List<Message> CheckACorrelationsInputs(AirHTCDPInputs inputs, System.Reflection.MethodInfo method)
        {
            List<Message> listOfMessages = new List<Message>();
            List<HXACorrelationInputRangeAttribute> correlationValidityAttributes = GetACorrelationInputAttributes(method);
            if (correlationValidityAttributes.Count == 0)
            {
                string nullMessage = "No applicability range available for : " + method.Name;
                Message nullAttributes =
                    new Message(SeverityLevel.Error, nullMessage, "Validator");
                listOfMessages.Add(nullAttributes);
                return listOfMessages;
            }
            foreach (HXACorrelationInputRangeAttribute attrib in correlationValidityAttributes)
            {
                if (attrib.Validate(GetInputValue(attrib.ACorrelationInput, inputs)))
                {
                    listOfMessages.Add(new Message(SeverityLevel.Info, attrib.ValidationMessage, "AirHTCValidator"));
                }
                else
                {
                    listOfMessages.Add(new Message(attrib.Severity, attrib.ValidationMessage, "AirHTCValidator"));
                }
            }

            return listOfMessages;

        }

        /// <summary>
        /// Reads the HXRCorrelationInputRangeAttribute instances on the method, including inherited
        /// ones since inherit is true. They are returned in the order reflection gives them, and a
        /// method with none gets an empty list, never null.
        /// </summary>
        public static List<HXRCorrelationInputRangeAttribute> GetRCorrelationInputAttributes(System.Reflection.MethodInfo m)
        {

            List<HXRCorrelationInputRangeAttribute> mCorrelationValidityAttributes = new List<HXRCorrelationInputRangeAttribute>();
            object[] parameterAttributes = m.GetCustomAttributes(typeof(HXRCorrelationInputRangeAttribute), true);
            if (parameterAttributes == null || parameterAttributes.Length == 0) return mCorrelationValidityAttributes;
            for (int i = 0; i < parameterAttributes.Length; i++)
            {
                // The type test keeps the list strongly typed even though GetCustomAttributes
                // returns plain objects.
                if (parameterAttributes[i] is HXRCorrelationInputRangeAttribute)
                {
                    mCorrelationValidityAttributes.Add(parameterAttributes[i] as HXRCorrelationInputRangeAttribute);
                }
            }
            return mCorrelationValidityAttributes;
        }

        /// <summary>
        /// Does the same for HXACorrelationInputRangeAttribute. CheckACorrelationsInputs relies on
        /// this to decide whether any air-side ranges exist.
        /// </summary>
        public static List<HXACorrelationInputRangeAttribute> GetACorrelationInputAttributes(System.Reflection.MethodInfo m)
        {

            List<HXACorrelationInputRangeAttribute> mCorrelationValidityAttributes = new List<HXACorrelationInputRangeAttribute>();
            object[] parameterAttributes = m.GetCustomAttributes(typeof(HXACorrelationInputRangeAttribute), true);
            if (parameterAttributes == null || parameterAttributes.Length == 0) return mCorrelationValidityAttributes;
            for (int i = 0; i < parameterAttributes.Length; i++)
            {
                if (parameterAttributes[i] is HXACorrelationInputRangeAttribute)
                {
                    mCorrelationValidityAttributes.Add(parameterAttributes[i] as HXACorrelationInputRangeAttribute);
                }
            }
            return mCorrelationValidityAttributes;
        }

        #endregion
    }
    #endregion
}
