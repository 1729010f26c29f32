using System;

namespace MELTEREN.Utils {
    /// <summary>
    /// DateTimeUtils
    /// </summary>
    public class DateTimeUtils {
        /// <summary>
        /// Returns the current timestamped as yyyyMMddHHmmss
        /// </summary>
        /// <returns></returns>
        public static string GetLongTimeStamp() {
            // Uses local time. Two stamps taken in the same second are identical.
            return DateTime.Now.ToString("yyyyMMddHHmmss");
        }
    }
}
