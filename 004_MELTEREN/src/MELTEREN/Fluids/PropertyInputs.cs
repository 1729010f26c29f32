/*
 * Declares three kinds of property input pair, with fixed integer values 0–2.
 */
namespace MELTEREN.Fluids
{
    #region "Enumeration of the types of input pairs"
    public enum PropertyInputs { RefpropInputs = 0, PTInputs = 1, PTxInputs = 2 };
    #endregion
}
