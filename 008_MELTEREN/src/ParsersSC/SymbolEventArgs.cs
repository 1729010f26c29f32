using System;

namespace MELTEREN.ParsersSC
{
    /// <summary>
    /// Passed to Eval.ProcessSymbol for each name in an expression. The handler sets Result and
    /// Status ValueAssigned, or Status ParserCanAssign to leave the name to the parser.
    /// </summary>
    public class SymbolEventArgs : EventArgs
    {
        public SymbolEventArgs(string name)
        {
            Name = name;
            Status = SymbolStatus.UndefinedSymbol;
        }

        /// <summary>
        /// The name as written in the expression.
        /// </summary>
        public string Name { get; private set; }

        /// <summary>
        /// The value of the name, when Status is ValueAssigned.
        /// </summary>
        public double Result { get; set; }

        public SymbolStatus Status { get; set; }
    }
}
