namespace MELTEREN.Diagnostics {
    /// <summary>
    /// Defines severity levels for diagnostic messages
    /// </summary>
    public enum SeverityLevel {
        /// <summary>
        /// The message is informational
        /// </summary>
        Information,
        /// <summary>
        /// The message is a warning
        /// </summary>
        Warning,
        /// <summary>
        /// The message is an error - probably requiring user attention
        /// </summary>
        Error,
        /// <summary>
        /// Other names callers use: Info is Information, Caution is Warning
        /// </summary>
        Info = Information,
        Caution = Warning
    }
}
