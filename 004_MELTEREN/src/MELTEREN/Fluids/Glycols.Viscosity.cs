namespace MELTEREN.Fluids
{
    public partial class Glycols
    {
        /// <summary>
        /// Viscosity in Pa·s; the correlation of EthyleneGlycolProperties.mu, T in kelvin.
        /// </summary>
        public static double muEthyleneGlycolTx(double T, double x)
        {
            return EthyleneGlycolProperties.mu(x, T);
        }

        /// <summary>
        /// Viscosity in Pa·s; the correlation of PropyleneGlycolProperties.muPropyleneGlycol, T in
        /// kelvin.
        /// </summary>
        public static double muPropyleneGlycolTx(double T, double x)
        {
            return new PropyleneGlycolProperties().muPropyleneGlycol(x, T);
        }
    }
}
