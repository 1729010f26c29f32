using System;

namespace MELTEREN.Units {
    /// <summary>
    /// Keeps information about an individual physical quantity
    /// </summary>
    public class PhysicalQuantityInfo {
        private PhysicalQuantity mPQ;
        /// <summary>
        /// Stays null until Units is first set; the constructor sets Units to 0 so that every
        /// conversion method has a delegate to call.
        /// </summary>
        private UnitConverterDelegate mUnitConverter = null;
        /// <summary>
        /// Default format for a new instance: fixed point with four decimal places.
        /// </summary>
        private string mNumberFormat = "f4";
        private string mUnitString = "";
        private int mUnits = 0;
        /// <summary>
        /// Initializes a new instance of the MELTEREN.Units.PhysicalQuantityInfo class.
        /// </summary>
        /// <param name="pq">Input PhysicalQuantity value</param>
        public PhysicalQuantityInfo(PhysicalQuantity pq) {
            mPQ = pq;
            // Goes through the property setter rather than the field, so the unit string and
            // converter delegate are filled in for unit index 0.
            Units = 0;
        }
        /// <summary>
        /// Converts from current unit into SI unit
        /// </summary>
        /// <param name="inputvalue">Input value</param>
        /// <returns></returns>
        public double ToSIUnits(double inputvalue) {
            // Unit index 0 is used as the SI unit throughout this class, so this converts from the
            // current index to 0.
            return mUnitConverter(inputvalue, Units, 0);
        }
        /// <summary>
        /// Converts from SI unit to the current unit
        /// </summary>
        /// <param name="inputvalue">Input Value</param>
        /// <returns></returns>
        public double FromSIUnits(double inputvalue) {            
            // Reverse of ToSIUnits: converts from index 0 to the current unit index.
            return mUnitConverter(inputvalue, 0, Units);
        }
        /// <summary>
        /// Formats with the current number format, and return the formatted value as string
        /// </summary>
        /// <param name="inputvalue"></param>
        /// <returns></returns>
        public string Format(double inputvalue) {
            // Formats the value as given with no unit conversion; callers holding an SI value
            // should use FormatFromSI.
            return inputvalue.ToString(mNumberFormat);
        }
        /// <summary>
        /// Converts the input value and formats with a user defined number format
        /// </summary>
        /// <param name="siUnitValue"></param>
        /// <param name="numberFormat">User defined number format</param>
        /// <returns></returns>
        public string FormatFromSI(double siUnitValue, string numberFormat) {
            // The format passed in is used for this call only and does not replace NumberFormat.
            return mUnitConverter(siUnitValue, 0, Units).ToString(numberFormat);
        }

        /// <summary>
        /// Converts from from number in fromUnits to toUnits
        /// </summary>
        /// <param name="inputs">Input number</param>
        /// <param name="fromUnits">Current units</param>
        /// <param name="toUnits">Units to convert to</param>
        /// <returns>Converted value</returns>
        public double Convert(double inputs, int fromUnits, int toUnits) {
            // Both unit indices are explicit, so the current Units setting plays no part.
            return mUnitConverter(inputs, fromUnits, toUnits);
        }
        /// <summary>
        /// Converts from from number in fromUnits to toUnits
        /// </summary>
        /// <param name="input">Input value</param>
        /// <param name="fromUnits">Current units</param>
        /// <param name="toUnits">Units to convert to</param>
        /// <param name="numberFormat">Number format</param>
        /// <returns></returns>
        public string Convert(double input, int fromUnits, int toUnits, string numberFormat) {            
            return mUnitConverter(input, fromUnits, toUnits).ToString(numberFormat);
        }
        /// <summary>
        /// Converts from current units to the units given 
        /// </summary>
        /// <param name="inputValue">Input value</param>
        /// <param name="toUnits">the other units</param>
        /// <returns></returns>
        public double ToUnits(double inputValue, int toUnits) {
            // Converts from the current unit, not from SI; for a value held in SI use Convert with
            // fromUnits 0.
            return mUnitConverter(inputValue, Units, toUnits);
        }
        /// <summary>
        /// Converts from current units to the units given and returns the value in string form
        /// </summary>
        /// <param name="inputValue">Input value</param>
        /// <param name="toUnits">The units to convert to</param>
        /// <param name="numberFormat">Number format</param>
        /// <returns></returns>
        public string ToUnits(double inputValue, int toUnits, string numberFormat) {
            return ToUnits(inputValue, toUnits).ToString(numberFormat);
        }
        /// <summary>
        /// Converts and formats the input value with the SI units into the current units
        /// </summary>
        /// <param name="siUnitValue">Input value</param>
        /// <returns>Formatted string</returns>
        public string FormatFromSI(double siUnitValue) {
            // Converts from SI to the current unit, then applies the stored NumberFormat.
            return Format(mUnitConverter(siUnitValue, 0, Units));
        }
        /// <summary>
        /// Gets and sets the number format
        /// </summary>
        /// <remarks>
        /// <para>Any valid .NET number format can be used.</para>
        /// <para>Examples include "f2"-fixed point, 2 decimal points; </para>
        /// <para>"e3"-scientific notation, 3 decimal points; </para>
        /// <para>"f5"-fixed point and 5 decimal points</para>
        /// </remarks>
        public string NumberFormat {
            get {
                return mNumberFormat;
            }
            set {
                //test validity of the format string
                double tryvalue = 123.34;
                // The formatted result is discarded; the call exists so that an invalid format
                // string throws FormatException here and the stored format stays unchanged.
                string teststr = tryvalue.ToString(value);
                // Reached only when the test format above did not throw.
                mNumberFormat = value;
            }
        }
        /// <summary>
        /// Gets the physical quantity object
        /// </summary>
        public PhysicalQuantity PhysicalQuantity {
            get { return mPQ; }
        }
        /// <summary>
        /// Gets the unit string
        /// </summary>
        public string UnitString {
            get {
                return mUnitString;
            }
        }
        /// <summary>
        /// Gets and sets a UnitSystem enum to get the corresponding units
        /// </summary>
        public int Units {
            get {
                return mUnits;
            }
            set {
                // The unit string is looked up before mUnits is updated, so if the lookup throws,
                // the previous unit string, converter and index all stay in place.
                mUnitString = UnitConverter.GetUnitsString(mPQ, value);
                // The delegate depends only on the quantity, not the unit index, yet it is
                // reassigned on every set.
                UnitConverter.AssignDelegate(mPQ, out mUnitConverter);
                mUnits = value;
            }
        }
        /// <summary>
        /// Returns a unit string
        /// </summary>
        /// <returns></returns>
        public override string ToString() {
            return mUnitString;
        }
    }
}
