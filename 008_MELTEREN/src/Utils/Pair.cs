namespace MELTEREN.Utils {
    /// <summary>
    /// A generic pair of values of the same type
    /// </summary>
    public struct Pair<T> {
        /// <summary>
        /// Public mutable fields; since this is a struct, assignment copies both values.
        /// </summary>
        public T First;
        public T Second;
        /// <summary>
        /// Create a generic Pair instance
        /// </summary>
        /// <param name="first"></param>
        /// <param name="second"></param>
        public Pair(T first, T second) {
            First = first;
            Second = second;
        }
    }
}
