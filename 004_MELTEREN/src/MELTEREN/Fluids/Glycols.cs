/*
 * Evaluates ethylene and propylene glycol water fits as closed-form polynomials in temperature T
 * and concentration x, nested in Horner form. The ethylene fits and the propylene Cp and rho fits
 * are each a cubic in T plus a cubic in x plus a T·x cross term. The freezing points are
 * ninth-degree polynomials in x alone. GlycolProperties.EthyleneGlycol and PropyleneGlycol call
 * these only after checking T against the freezing point.
 */
namespace MELTEREN.Fluids
{
    public partial class Glycols
    {
        public static double CpEthyleneGlycolTx(double T, double x)
        {
            // With x = 0, only the T cubic remains; a nonzero x adds its own cubic and the cross
            // term, which scales with T·x.
            return ((((((6.794013220800744E-05 - (T * 9.875896211542528E-08)) * T) + 1.1873178015607411) * T) + 3768.7053200551907) + (((((x * 22.952738433712842) - 346.65047834430634) * x) - 3064.9801359894387) * x)) + (((5.5545509258505621 - (x * 0.54777976041733534)) + (T * 6.9288981806702992E-05)) * (T * x));
        }

        public static double CpPropyleneGlycolTx(double T, double x)
        {
            return ((((-991.29973300550272 - (x * 148.80785037005441)) * x) - 2343.5494716645481) * x) + ((((((T * 3.9812275639841858E-07) - 0.00045046812687121321) * T) + 1.2248445801749731) * T) + 3825.7536526985031) + ((((x * 0.0031559802287484346) + 5.5178306687391424) + (T * 0.0001211573721100717)) * (T * x));
        }

        public static double EthyleneGlycolFreezingPoint(double x)
        {
            // At x = 0 every term except the constant vanishes, giving 273.10177630659202.
            return (((((((((x * 135162.18762532812) - 538348.63300866741) * x + 879806.45221286188) * x - 764415.61620682762) * x + 383776.11495017353) * x - 113254.2144592087) * x + 18935.421003663716) * x - 1674.5635519178399) * x + 25.686042021579549) * x + 273.10177630659202;
        }

        public static double kEthyleneGlycolTx(double T, double x)
        {
            return ((((((-3.8356064094216814E-06 - (T * 3.1941186511413301E-09)) * T) + 0.0046359971744952863) * T) - 0.35156094458485729) + (((((x * 0.0095782269607556541) + 0.010611612253968621) * x) + 0.64852709933900387) * x)) + ((((x * 0.00068173097534268387) - 0.0061598437089902156) + (T * 6.8396381017312909E-06)) * (T * x));
        }

        public static double kPropyleneGlycolTx(double T, double x)
        {
            // Swaps the arguments, because PropyleneGlycolProperties takes concentration first and
            // temperature second.
            return new PropyleneGlycolProperties().kPropyleneGlycol(x, T);
        }

        public static double PropyleneGlycolFreezingPoint(double x)
        {
            // At x = 0 it returns 273.10048250354341, slightly different from the ethylene
            // constant.
            return (((((((((x * 159661.03698224161) - 635238.73270586692) * x + 1037454.7299045658) * x - 901045.59052778885) * x + 452041.09522804797) * x - 133027.3187913405) * x + 22021.278219282767) * x - 1877.111979209026) * x + 28.471491050811999) * x + 273.10048250354341;
        }

        public static double rhoEthyleneGlycolTx(double T, double x)
        {
            // The expression spans two lines; the second line is the T·x cross term.
            return ((((((T * 8.48781398552455E-09) - 0.0024406758180766829) * T) + 1.137505447074971) * T) + 871.88559404685548) + (((((x * 13.631993399731082) - 44.153463470925072) * x) + 258.25407151516353) * x) + 
                (((T * 9.1802619438126454E-08) - ((x * 0.048711549171904995) + 0.26390260446779337)) * (T * x));
        }

        public static double rhoPropyleneGlycolTx(double T, double x)
        {
            return ((((-161.13019239258682 - (x * 19.192205293800672)) * x) + 703.35985841669563) * x) + ((((((T * 2.422613297963843E-06) - 0.0061656861767990363) * T) + 2.8425892820416269) * T) + 631.9165100678352) +
                 ((((x * 0.38245838208736305) - 2.9311084212185432) + (T * 0.0032380532930800718)) * (T * x));
        }
    }
}
