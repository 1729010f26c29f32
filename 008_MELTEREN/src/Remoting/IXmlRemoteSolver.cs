/*
 * Contract for a solver that takes one XML document and returns another.
 */
namespace MELTEREN.Remoting
{
    public interface IXmlRemoteSolver
    {
        SerializableXmlDocument Solve(SerializableXmlDocument data);
    }
}
