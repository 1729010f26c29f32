/*
 * Results a function lookup reports: found, undefined, or wrong parameter count.
 */
namespace MELTEREN.ParsersSC
{
    public enum FunctionStatus
    {
        OK,
        UndefinedFunction,
        WrongParameterCount,
    }
}
