using System.Runtime;
namespace MELTEREN.FenreRix.Statistics
{
    /// <summary>
    /// Data distributions
    /// </summary>
	public class Distributions
	{
		
	}
}
