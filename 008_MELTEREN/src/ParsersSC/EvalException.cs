using System;

namespace MELTEREN.ParsersSC
{
    /// <summary>
    /// Raised by Eval for an expression it cannot parse or evaluate.
    /// </summary>
    public class EvalException : Exception
    {
        public EvalException(string message, int position)
            : base(message + " at position " + (position + 1).ToString())
        {
            Position = position;
        }

        /// <summary>
        /// The 0-based position in the expression where the error was found.
        /// </summary>
        public int Position { get; private set; }
    }
}
