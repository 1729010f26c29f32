/*
 * Declares an internal class with no members, visible only inside its assembly.
 */
namespace MELTEREN.IXSATOR.HXSolvers
{
    internal class HXEpsNTUMethods
    {
    }
}
