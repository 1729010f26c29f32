namespace MELTEREN.IXSATOR
{
	/// <summary>
	/// Summary description for HXMCAreas.
	/// </summary>
	internal class HXMCAreas
	{
		/// <summary>
		/// Holds no state and no members, so constructing it has no effect.
		/// </summary>
		public HXMCAreas()
		{
		}
	}
}
