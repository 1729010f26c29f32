namespace MELTEREN.Diagnostics {
    /// <summary>
    /// A diagnostic message: its severity, its text and where it comes from
    /// </summary>
    public class Message {
        public Message(SeverityLevel severity, string text, string source) {
            Severity = severity;
            Text = text;
            Source = source;
        }
        public SeverityLevel Severity { get; private set; }
        public string Text { get; private set; }
        public string Source { get; private set; }
    }
}
