namespace MELTEREN.IXSATOR
{
	/// <summary>
	/// Summary description for HXTFAreas.
	/// </summary>
	internal class HXTFAreas
	{
		/// <summary>
		/// Holds no state and no members, so constructing it has no effect.
		/// </summary>
		public HXTFAreas()
		{
		}
	}
}
