/*
 * Holds the dehumidification method code and a mass-transfer coefficient factor, with a shallow
 * copy for cloning.
 */
using System;
using System.Runtime.InteropServices;

namespace MELTEREN.IXSATOR
{
    #region Dehumidification Method
    /// <summary>
    /// Defines the methods and parameters to use during dehumidifications
    /// </summary>
    [Serializable]
    [ClassInterface(ClassInterfaceType.AutoDual)]
    public class HXDehumidificationData : ICloneable
	{
        private int mDehumidificationMethod;
		/// <summary>
		/// Starts at 1, not the zero a double field would otherwise get.
		/// </summary>
		private double mMassTransferCoefficientFactor =1;

		public HXDehumidificationData()
		{
			
		}

		public int DehumidificationMethod
		{
			get { return mDehumidificationMethod; }
			set { mDehumidificationMethod = value; }
		}
		public double MassTransferCoefficientFactor
		{
			get { return mMassTransferCoefficientFactor; }
			set { mMassTransferCoefficientFactor = value; }
		}
		#region ICloneable Members

        public object Clone()
        {
            // Both fields are value types, so a memberwise copy is fully independent.
            return this.MemberwiseClone();
        }
		#endregion

	}
	#endregion

}
