/*
 * Signature for converting a value between two unit codes passed as ints.
 */
namespace MELTEREN.Units
{
    public delegate double UnitConverterDelegate(double inputValue,
                                                 int fromUnits,
                                                 int toUnits);
}
