/*
 * Keeps per-instance state for a mixture property wrapper: a unit system, critical constants, the
 * last library error code and message, and fields for a native library path and module handle. A
 * static constructor numbers the slots of the bulk, two-phase, supplementary and characteristic
 * result arrays from zero upward, so callers can index results by name. Library failures pass
 * through CheckError, which records the code and message and throws BRITERIOPropsException unless
 * SuppressErrors(true) was called; after that call the caller must read ErrorCode and Message
 * instead. Units starts as US and is the unit system the CCONST overload without one passes on.
 */
namespace MELTEREN.Fluids
{
    using System;
    using System.Runtime.InteropServices;
    using MELTEREN.Common;
    using MELTEREN.Units;

    public partial class CEEEAWMIX
    {
        private string mMessage;
        private string mCurrentCall;
        /// <summary>
        /// Written by CheckError only when the library code is nonzero, so after a later success it
        /// still holds the earlier failure's code.
        /// </summary>
        private int mErrorCode;
        /// <summary>
        /// When true, CheckError stores the code and message but does not throw; set through
        /// SuppressErrors.
        /// </summary>
        private bool mSuppressErrors;
        private bool mIsInitialized;
        /// <summary>
        /// The constructor sets this and mTc, mhc and mM to zero.
        /// </summary>
        private double mPc;
        private double mTc;
        private double mhc;
        private double mM;
        private MELTEREN.Units.UnitSystem mUnits;
        private unsafe sbyte* mLibraryPath;
        private string mLibraryDataPath;
        private unsafe sbyte* mFluidPath;
        private unsafe HINSTANCE__* mAWMixHandle;
        private bool mIsLibraryPathAllocated;
        /// <summary>
        /// Bulk result slots 0 to 14, assigned in the static constructor: BulkP is 0 and BulkY is
        /// 14.
        /// </summary>
        public static int BulkP;
        public static int BulkRHO;
        public static int BulkT;
        public static int BulkH;
        public static int BulkS;
        public static int BulkZ;
        public static int BulkQ;
        public static int BulkRHOL;
        public static int BulkRHOV;
        public static int BulkHL;
        public static int BulkHV;
        public static int BulkSL;
        public static int BulkSV;
        public static int BulkX;
        public static int BulkY;
        /// <summary>
        /// Two-phase result slots 0 to 9, from TwoPhaseP to TwoPhaseSV.
        /// </summary>
        public static int TwoPhaseP;
        public static int TwoPhaseT;
        public static int TwoPhaseX;
        public static int TwoPhaseY;
        public static int TwoPhaseRHOL;
        public static int TwoPhaseRHOV;
        public static int TwoPhaseHL;
        public static int TwoPhaseHV;
        public static int TwoPhaseSL;
        public static int TwoPhaseSV;
        public static int SuppCV;
        public static int suppCP;
        public static int SuppW;
        /// <summary>
        /// Characteristic slots 0 to 7, from CharacPC to CharacM.
        /// </summary>
        public static int CharacPC;
        public static int CharacRHOC;
        public static int CharacTC;
        public static int CharacHC;
        public static int CharacSC;
        public static int CharacTTR;
        public static int CharacR;
        public static int CharacM;

        public void Bulk_Phz(double P, double h, double z, ValueType bulkT, ValueType bulkq, ValueType bulkRho, ValueType rhol, ValueType rhov, ValueType hl, ValueType hv, ValueType x, ValueType y, MELTEREN.Units.UnitSystem eUnits)
        {
            UnitConversion.Pressure(P, eUnits, UnitSystem.US);
            UnitConversion.Enthalpy(h, eUnits, UnitSystem.SI);
        }

        public void Bulk_Phz(double P, double h, double z, ValueType bulkT, ValueType bulkq, ValueType bulkRho, ValueType rhol, ValueType rhov, ValueType hl, ValueType hv, ValueType x, ValueType y)
        {
        }

        /// <summary>
        /// A libraryCode of zero means success and changes no field; any other value is stored
        /// together with the message read from libraryMessage.
        /// </summary>
        private unsafe void CheckError(int libraryCode, sbyte* libraryMessage, string functionName, string param1, double value1, string param2, double value2, string param3, double value3)
        {
            if (libraryCode != 0)
            {
                this.mErrorCode = libraryCode;
                // new string(sbyte*) copies the null-terminated native text into a managed string.
                this.mMessage = new string(libraryMessage);
                if (!this.mSuppressErrors)
                {
                    string parms = BRITERIOPropsException.GetParameterList(param1, value1, param2, value2);
                    // The exception carries the code, the fixed source name "AWMIX", the calling
                    // function's name, the message and the parameter list.
                    throw new BRITERIOPropsException(libraryCode, "AWMIX", functionName, this.mMessage, parms);
                }
            }
        }

        /// <summary>
        /// mSuppressErrors starts false, so errors throw until SuppressErrors(true) is called.
        /// </summary>
        public CEEEAWMIX()
        {
            this.mUnits = UnitSystem.US;
            this.mM = 0.0;
            this.mPc = 0.0;
            this.mTc = 0.0;
            this.mhc = 0.0;
        }

        public void Suppl(double rho, double T, double z, ValueType Cv, ValueType Cp, ValueType w, MELTEREN.Units.UnitSystem eUnits)
        {
        }

        public void Suppl(double rho, double T, double z, ValueType Cv, ValueType Cp, ValueType w)
        {
        }

        public void Bulk_PTz(double P, double T, double z, ValueType bulkh, ValueType bulkq, ValueType bulkRho, MELTEREN.Units.UnitSystem eUnits)
        {
        }

        public void Bulk_PTz(double P, double T, double z, ValueType bulkh, ValueType bulkq, ValueType bulkRho)
        {
        }

        /// <summary>
        /// Passes the current Units, so results follow whatever Units was last set.
        /// </summary>
        public void CCONST(double z, ValueType pc, ValueType rhoc, ValueType tc, ValueType hc)
        {
            this.CCONST(z, pc, rhoc, tc, hc, this.mUnits);
        }

        public double CCONST_M(double z, MELTEREN.Units.UnitSystem eUnits)
        {
            return 0.0;
        }

        public double CCONST_M(double z)
        {
            return 0.0;
        }

        /// <summary>
        /// MarshalAs U1 marshals the flag as a single byte for interop callers.
        /// </summary>
        public void SuppressErrors([MarshalAs(UnmanagedType.U1)] bool suppressTrue)
        {
            this.mSuppressErrors = suppressTrue;
        }

        public MELTEREN.Units.UnitSystem Units
        {
            get
            {
                return this.mUnits;
            }
            set
            {
                this.mUnits = value;
            }
        }

        public int ErrorCode
        {
            get
            {
                return this.mErrorCode;
            }
        }

        public string Message
        {
            get
            {
                return this.mMessage;
            }
        }

        /// <summary>
        /// Runs once before the type is first used. The index fields are public and writable, so
        /// reassigning one changes indexing for every user.
        /// </summary>
        static CEEEAWMIX()
        {
            CharacM = 7;
            CharacR = 6;
            CharacTTR = 5;
            CharacSC = 4;
            CharacHC = 3;
            CharacTC = 2;
            CharacRHOC = 1;
            CharacPC = 0;
            SuppW = 2;
            suppCP = 1;
            SuppCV = 0;
            TwoPhaseSV = 9;
            TwoPhaseSL = 8;
            TwoPhaseHV = 7;
            TwoPhaseHL = 6;
            TwoPhaseRHOV = 5;
            TwoPhaseRHOL = 4;
            TwoPhaseY = 3;
            TwoPhaseX = 2;
            TwoPhaseT = 1;
            TwoPhaseP = 0;
            BulkY = 14;
            BulkX = 13;
            BulkSV = 12;
            BulkSL = 11;
            BulkHV = 10;
            BulkHL = 9;
            BulkRHOV = 8;
            BulkRHOL = 7;
            BulkQ = 6;
            BulkZ = 5;
            BulkS = 4;
            BulkH = 3;
            BulkT = 2;
            BulkRHO = 1;
            BulkP = 0;
        }
    }
}
