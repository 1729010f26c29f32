namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Values of the yes/no settings that the coil data keeps as integers.
    /// </summary>
    public enum HXBoolean
    {
        False = 0,
        True = 1
    }
}
