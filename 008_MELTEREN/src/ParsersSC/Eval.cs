/*
 * Evaluates an expression in a single recursive-descent pass that computes values as it reads,
 * with no tree built. Execute resets the shared cursor (mText, mPos) and calls ParseSum, which
 * descends through ParseProduct, ParseUnary and ParsePrimary, so each level binds tighter than the
 * one above it. Every level consumes tokens through Accept, which skips blanks first. ParsePrimary
 * sends bare names to GetSymbol, which asks ProcessSymbol before the built-in constants, and sends
 * calls to CallFunction. Any failure throws EvalException with the cursor position. Because the
 * cursor is instance state, one Eval can evaluate only one expression at a time.
 */
using System;
using System.Collections.Generic;
using System.Globalization;

namespace MELTEREN.ParsersSC
{
    /// <summary>
    /// Evaluates an arithmetic expression such as "0.5*rho*(CFM/1000)^1.8": numbers, + - * / ^,
    /// parentheses and names. Each name is first offered to ProcessSymbol; with EnableBuiltinMath
    /// the parser also knows pi, e and the usual one- and two-argument math functions.
    /// </summary>
    public class Eval
    {
        public delegate void ProcessSymbolHandler(object sender, SymbolEventArgs e);

        /// <summary>
        /// Raised for each name in the expression that is not a function call.
        /// </summary>
        public event ProcessSymbolHandler ProcessSymbol;

        /// <summary>
        /// Lets the parser resolve pi, e and the math functions (abs, sqrt, exp, log, ln, log10,
        /// sin, cos, tan, asin, acos, atan, sinh, cosh, tanh, pow, min, max).
        /// </summary>
        public bool EnableBuiltinMath { get; set; }

        /// <summary>
        /// The text being evaluated and the index of the next unread character. Every parse method
        /// reads and advances them, and Execute resets both.
        /// </summary>
        private string mText;
        private int mPos;

        /// <summary>
        /// Evaluates the expression. Throws EvalException for a syntax error, an undefined name or
        /// function, or a function called with the wrong number of arguments.
        /// </summary>
        public double Execute(string expression)
        {
            // A null expression is read as empty. ParsePrimary then throws "Unexpected end of
            // expression" at position 0, which the message shows as position 1.
            mText = expression ?? string.Empty;
            mPos = 0;
            double result = ParseSum();
            // Anything left after the top-level sum, other than blanks, is an error. Without this
            // check "2)" or "2 3" would quietly return 2.
            SkipBlanks();
            if (mPos < mText.Length)
                throw new EvalException("Unexpected '" + mText[mPos] + "'", mPos);
            return result;
        }

        private void SkipBlanks()
        {
            while (mPos < mText.Length && char.IsWhiteSpace(mText[mPos]))
                mPos++;
        }

        /// <summary>
        /// Consumes the character only when it matches, so callers can try several operators in
        /// turn. The blank skip lets whitespace stand between any two tokens.
        /// </summary>
        private bool Accept(char c)
        {
            SkipBlanks();
            if (mPos < mText.Length && mText[mPos] == c)
            {
                mPos++;
                return true;
            }
            return false;
        }

        /// <summary>
        /// The loop makes + and - left associative: 10-4-3 is (10-4)-3 = 3, not 10-(4-3) = 9.
        /// </summary>
        private double ParseSum()
        {
            double value = ParseProduct();
            while (true)
            {
                if (Accept('+'))
                    value += ParseProduct();
                else if (Accept('-'))
                    value -= ParseProduct();
                else
                    return value;
            }
        }

        /// <summary>
        /// Also left associative: 8/4/2 = 1. Division by zero follows double arithmetic and gives
        /// infinity or NaN rather than an exception.
        /// </summary>
        private double ParseProduct()
        {
            double value = ParseUnary();
            while (true)
            {
                if (Accept('*'))
                    value *= ParseUnary();
                else if (Accept('/'))
                    value /= ParseUnary();
                else
                    return value;
            }
        }

        /// <summary>
        /// A sign recurses, so "--2" is 2. The exponent is read by ParseUnary, so 2^-1 = 0.5.
        /// </summary>
        private double ParseUnary()
        {
            if (Accept('-'))
                return -ParseUnary();
            if (Accept('+'))
                return ParseUnary();
            double value = ParsePrimary();
            // Right associative, binding tighter than a leading sign: -2^2 = -4, 2^3^2 = 512.
            if (Accept('^'))
                value = Math.Pow(value, ParseUnary());
            return value;
        }

        private double ParsePrimary()
        {
            SkipBlanks();
            if (mPos >= mText.Length)
                throw new EvalException("Unexpected end of expression", mPos);
            // The start is saved before Accept can consume '(', so substrings and error positions
            // refer to the token's first character.
            int start = mPos;
            char c = mText[mPos];
            if (Accept('('))
            {
                double value = ParseSum();
                if (!Accept(')'))
                    throw new EvalException("Missing ')'", mPos);
                return value;
            }
            if (char.IsDigit(c) || c == '.')
            {
                // Digits and dots are taken greedily, so "1.2.3" forms one token that TryParse
                // rejects as an invalid number.
                while (mPos < mText.Length && (char.IsDigit(mText[mPos]) || mText[mPos] == '.'))
                    mPos++;
                // The exponent is taken only when a digit follows, after an optional sign. In "2e"
                // the 'e' stays unread, and Execute then throws "Unexpected 'e'".
                if (mPos < mText.Length && (mText[mPos] == 'e' || mText[mPos] == 'E'))
                {
                    int exp = mPos + 1;
                    if (exp < mText.Length && (mText[exp] == '+' || mText[exp] == '-'))
                        exp++;
                    if (exp < mText.Length && char.IsDigit(mText[exp]))
                    {
                        mPos = exp;
                        while (mPos < mText.Length && char.IsDigit(mText[mPos]))
                            mPos++;
                    }
                }
                double number;
                // The invariant culture keeps '.' as the decimal separator whatever the machine's
                // locale.
                if (!double.TryParse(mText.Substring(start, mPos - start), NumberStyles.Float, CultureInfo.InvariantCulture, out number))
                    throw new EvalException("Invalid number '" + mText.Substring(start, mPos - start) + "'", start);
                return number;
            }
            // A name starts with a letter or '_' and goes on with letters, digits or '_'. A
            // leading digit is taken by the number branch above.
            if (char.IsLetter(c) || c == '_')
            {
                while (mPos < mText.Length && (char.IsLetterOrDigit(mText[mPos]) || mText[mPos] == '_'))
                    mPos++;
                string name = mText.Substring(start, mPos - start);
                // A name followed by '(' (blanks allowed between them) is a call. Each argument is
                // a full sum, and "f()" passes an empty list.
                if (Accept('('))
                {
                    List<double> args = new List<double>();
                    if (!Accept(')'))
                    {
                        do
                            args.Add(ParseSum());
                        while (Accept(','));
                        if (!Accept(')'))
                            throw new EvalException("Missing ')'", mPos);
                    }
                    return CallFunction(name, args, start);
                }
                return GetSymbol(name, start);
            }
            throw new EvalException("Unexpected '" + c + "'", mPos);
        }

        private double GetSymbol(string name, int position)
        {
            // Status starts as UndefinedSymbol. A handler that assigns a value wins over the
            // built-ins, so it can redefine "pi". The handler sees the name as written, while
            // built-ins match it in any case.
            SymbolEventArgs e = new SymbolEventArgs(name);
            if (ProcessSymbol != null)
                ProcessSymbol(this, e);
            if (e.Status == SymbolStatus.ValueAssigned)
                return e.Result;
            if (EnableBuiltinMath)
            {
                switch (name.ToLowerInvariant())
                {
                    case "pi":
                        return Math.PI;
                    case "e":
                        return Math.E;
                }
            }
            throw new EvalException("Undefined symbol '" + name + "'", position);
        }

        private double CallFunction(string name, List<double> args, int position)
        {
            // Status stays UndefinedFunction when built-in math is off or the name is unknown. The
            // parser has no other source of functions.
            FunctionStatus status = FunctionStatus.UndefinedFunction;
            double result = 0.0;
            if (EnableBuiltinMath)
            {
                Func<double, double> f1 = null;
                Func<double, double, double> f2 = null;
                switch (name.ToLowerInvariant())
                {
                    case "abs": f1 = Math.Abs; break;
                    case "sqrt": f1 = Math.Sqrt; break;
                    case "exp": f1 = Math.Exp; break;
                    case "log":
                    case "ln": f1 = Math.Log; break;
                    case "log10": f1 = Math.Log10; break;
                    case "sin": f1 = Math.Sin; break;
                    case "cos": f1 = Math.Cos; break;
                    case "tan": f1 = Math.Tan; break;
                    case "asin": f1 = Math.Asin; break;
                    case "acos": f1 = Math.Acos; break;
                    case "atan": f1 = Math.Atan; break;
                    case "sinh": f1 = Math.Sinh; break;
                    case "cosh": f1 = Math.Cosh; break;
                    case "tanh": f1 = Math.Tanh; break;
                    case "pow": f2 = Math.Pow; break;
                    case "min": f2 = Math.Min; break;
                    case "max": f2 = Math.Max; break;
                }
                if (f1 != null)
                {
                    // One-argument functions need exactly one argument, so "sqrt(4,9)" throws.
                    // Out-of-domain input such as sqrt(-1) gives NaN, not an error.
                    status = args.Count == 1 ? FunctionStatus.OK : FunctionStatus.WrongParameterCount;
                    if (status == FunctionStatus.OK)
                        result = f1(args[0]);
                }
                else if (f2 != null)
                {
                    // pow, min and max need exactly two arguments: "max(1,2,3)" throws a
                    // wrong-count error.
                    status = args.Count == 2 ? FunctionStatus.OK : FunctionStatus.WrongParameterCount;
                    if (status == FunctionStatus.OK)
                        result = f2(args[0], args[1]);
                }
            }
            if (status == FunctionStatus.UndefinedFunction)
                throw new EvalException("Undefined function '" + name + "'", position);
            if (status == FunctionStatus.WrongParameterCount)
                throw new EvalException("Wrong number of arguments for '" + name + "'", position);
            return result;
        }
    }
}
