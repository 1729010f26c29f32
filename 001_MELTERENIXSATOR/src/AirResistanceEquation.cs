/*
 * Holds one air-side pressure-drop entry: a text equation, its unit settings and a description. It
 * can copy itself so other air-side data can reuse it.
 */
using System;
using MELTEREN.IXSATOR;

namespace MELTEREN.IXSATOR
{
	#region Air Resistance

	/// <summary>
	/// This must exist in Common because the IDF reader needs access to the class
	/// </summary>
	public class AirResistanceEquation : ICloneable
	{
		public AirResistanceEquation()
		{
		
		}

        string mPressureDropEquation;
        MELTEREN.Units.UnitSettings mUnits;
        string mDescription;


        public string PressureDropEquation
        {
            get { return mPressureDropEquation; }
            set { mPressureDropEquation = value; }
        }
        public MELTEREN.Units.UnitSettings Units
        {
            get { return mUnits; }
            set { mUnits = value; }
        }
        public string Description
        {
            get { return mDescription; }
            set { mDescription = value; }
        }

		#region ICloneable Members

		public object Clone()
        {
			// MemberwiseClone shares the two strings, which does no harm because strings are
			// immutable. Units is then replaced with its own Clone result, so the copy never holds
			// the original's UnitSettings instance.
			AirResistanceEquation clonedResistance = (AirResistanceEquation) MemberwiseClone();
			// clone the UnitSettings
			if (Units != null)
				clonedResistance.Units = (MELTEREN.Units.UnitSettings) Units.Clone();
			return clonedResistance;
		}

		#endregion
	}
	#endregion 
}
