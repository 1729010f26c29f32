/*
 * Enumerates sixteen void-fraction correlation choices, numbered 0 through 15 in declaration
 * order. Their labels note whether each method gives the void fraction directly or through a slip
 * ratio. A delegate type is declared alongside the enum. Any method that takes VoidFractionInputs
 * and returns a double can be held as a value of that type, which lets a chosen correlation be
 * passed around and called like any other value.
 */
using MELTEREN.Common;

namespace MELTEREN.IXSATOR.Correlations
{
    public enum TFVoidFractionCorrelations
    {
        [FriendlyName("Homogeneous")]
        Homogeneous,
        [FriendlyName("Premoli (Slip ratio)")]
        Premoli,
        [FriendlyName("Baroczy (Direct)")]
        Baroczy,
        [FriendlyName("Tandon (Direct)")]
        Tandon,
        [FriendlyName("Zivi (Slip ratio)")]
        Zivi,
        [FriendlyName("Smith (Slip ratio)")]
        Smith,
        [FriendlyName("Rigot")]
        Rigot,
        [FriendlyName("Thom")]
        Thom,
        [FriendlyName("Lockhart-Martinelli (Direct)")]
        LockhartMartinelli,
        [FriendlyName("Yashar (Direct)")]
        Yahsar,
        [FriendlyName("Hughmark (Direct)")]
        Hughmark,
        [FriendlyName("Harms (Direct)")]
        Harms,
        [FriendlyName("Rouhani-Axelsson")]
        RouhaniAxelsson,
        [FriendlyName("Ding et al., Taitel-Barnea + Premoli, R410A Evap")]
        DingEtAlTBPremoliEvap,
        [FriendlyName("Ding et al., Taitel-Barnea + Harms, R410A Cond")]
        DingEtAlTBHarmsCond,
        [FriendlyName("Jassim et al., Probabilistic Flow Map")]
        JassimNewellProbabilisticMapHXTFVF
    }

    /// <summary>
    /// Any method with this signature matches the delegate, so a void-fraction implementation can
    /// be stored or passed as a value.
    /// </summary>
    public delegate double VoidFractionDelegate(VoidFractionInputs refInputs);
}
