/*
 * Outcomes for a symbol: has a value, is undefined, or parser-assignable.
 */
namespace MELTEREN.ParsersSC
{
    public enum SymbolStatus
    {
        ValueAssigned,
        UndefinedSymbol,
        ParserCanAssign,
    }
}
