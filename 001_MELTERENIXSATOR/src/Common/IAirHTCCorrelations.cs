namespace MELTEREN.IXSATOR.Common.Interfaces
{
    /// <summary>
    /// An air-side heat transfer coefficient correlation that takes its inputs as one object.
    /// </summary>
    public interface IAirHTCCorrelations<T>
    {
        double GetAHTC(T inputs);
    }
}
