/*
 * Declares an empty public EthyleneGlycol class with no members.
 */
namespace MELTEREN.Fluids
{
    using System.Runtime.CompilerServices;

    public class EthyleneGlycol
    {
    }
}
