using System;
using System.Collections.Generic;
using System.Text;

namespace MELTEREN.Utils {
    /// <summary>
    /// A utility class for text/string operations.
    /// </summary>
    public class TextHelper {
        public TextHelper() { }
        
        /// <summary>
        /// Tests if a base string equal to any one of the compareStrings
        /// </summary>
        /// <param name="baseString">Incoming string</param>
        /// <param name="compareType">Compare type</param>
        /// <param name="compareStrings">Variable number of test strings</param>
        /// <returns>True if any one of test strings match the baseString</returns>
        public static bool StringEqualsAny(string baseString, StringComparison compareType, params string[] compareStrings) {
            // A null or empty base string never matches, even when an empty string is among the
            // candidates.
            if (string.IsNullOrEmpty(baseString) || compareStrings == null || compareStrings.Length == 0) return false;

            foreach (string s in compareStrings) {
                if (baseString.Equals(s, compareType)) return true;
            }
            return false;
        }

        /// <summary>
        /// Splits a string based on delimiters into a dictionary
        /// </summary>
        /// <param name="s">Input string</param>
        /// <param name="separator">Delimiters</param>
        /// <returns></returns>
        public static Dictionary<string, string> SplitNameValueString(string s, char[] separator) {
            Dictionary<string, string> coll = new Dictionary<string, string>();

            // Empty segments, such as those from trailing separators, have no '=' and are skipped
            // below.
            string[] arrNameValue = s.Split(separator);

            foreach (string tuple in arrNameValue) {
                string[] tupleValue = tuple.Split(new char[] {'='});
                // Pieces with no '=' or with more than one '=' are dropped silently.
                if (tupleValue.Length != 2) {
                    continue;
                }
                // A repeated name throws ArgumentException from Dictionary.Add.
                coll.Add(tupleValue[0], tupleValue[1]);
            }

            return coll;
        }

        /// <summary>
        /// Takes a sequence of integers and compactes as a string range indicated as 1-5,9,11
        /// </summary>
        /// <param name="intList">Input sequence of integers</param>
        /// <returns></returns>
        public static string GetNumberSequenceAsRange(List<int> intList) {
            Dictionary<string, int> rangeString = new Dictionary<string, int>();
            string sKey = "";

            // Sorts the caller's list in place. An empty list throws at intList[0].
            intList.Sort();
            int nCListMin = intList[0];
            if (intList.Count == 1) return "" + intList[0];
            // The max starts at 0, which holds only while the range values are non-negative.
            int nCListMax = 0;
            int inCListCount = 1;
            bool bcontinuous = false;

            int j;
            for (j = 0; j < intList.Count - 1; j++) {
                if (intList[j + 1] - intList[j] == 1) {
                    bcontinuous = true;
                    nCListMin = Math.Min(nCListMin, intList[j]);
                    nCListMax = Math.Max(nCListMax, intList[j + 1]);
                    // When the last pair is consecutive the range is closed here, because no later
                    // gap will close it.
                    if (j == intList.Count - 2) {
                        sKey = nCListMin + "-" + nCListMax;
                        if (!rangeString.ContainsKey(sKey)) rangeString.Add(sKey, j);
                    }

                }
                else {
                    if (bcontinuous) {
                        sKey = nCListMin + "-" + nCListMax;
                        if (!rangeString.ContainsKey(sKey)) rangeString.Add(sKey, j);
                    }
                    else {
                        sKey = "" + intList[j];
                        if (!rangeString.ContainsKey(sKey)) rangeString.Add(sKey, j);
                    }

                    // A gap starts a new run at the next value. nCListMax is not reset, since
                    // Math.Max carries it over.
                    nCListMin = intList[j + 1];
                    bcontinuous = false;
                }
                inCListCount++;
                if (inCListCount == intList.Count) {
                    // The last value gets its own key only when it is neither consecutive with nor
                    // equal to the one before it; otherwise the key from the step above is added
                    // again and skipped as a duplicate.
                    if (intList[inCListCount - 1] - intList[inCListCount - 2] != 1 &&
                        intList[inCListCount - 1] - intList[inCListCount - 2] != 0)
                        sKey = "" + intList[inCListCount - 1];
                    if (!rangeString.ContainsKey(sKey)) rangeString.Add(sKey, j);
                }
            }

            // Keys are read back in insertion order; for example, 1,2,3,4,5,9,11 gives "1-5,9,11".
            StringBuilder valrange = new StringBuilder();
            foreach (KeyValuePair<string, int> p in rangeString) {
                valrange.Append(p.Key + ",");
            }
            return valrange.ToString().TrimEnd(new char[] { ',' });            
        }
    }
}
