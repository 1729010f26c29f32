/*
 * Converts measured air-side pressure drops and heat transfer coefficients into the dimensionless
 * friction and j factors, evaluates Bessel-function approximations and laminar Nusselt numbers for
 * microchannel ports, and looks up built-in correlation names and values. Every member is static,
 * and no state is shared between calls. The air methods all follow the same path: they read
 * geometry and air properties from an AirHTCDPInputs, form a velocity at the minimum free-flow
 * area, multiply by density to get a mass velocity, and normalise the measured value by it. The
 * lookup methods map a heat exchanger type plus a property or phase to a correlation enum, and the
 * last three methods convert between CorrelatedProperty and its phase/property pair.
 */
using System;
using System.Linq;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    /// This class allows calculation of required variables to be consumed by many of the
    /// correlaitons. In effect it homogenizes the units/base variables to help with porting from
    /// the FORTRAN code to C#.
    /// </summary>
    public sealed class CorrelationUtilities
    {
        /// <summary>
        /// Parameterless and stores nothing; callers use the static members directly, so an
        /// instance serves no purpose in the shown code.
        /// </summary>
        public CorrelationUtilities()
        {
        }

        /// <summary>
        /// This method get the air frictional factor using the outlet
        /// air velocity given. This is a wrapper function to use when the air
        /// has a uniform top velocity. When this is the case, ou is the top velocity.
        /// This method can be used when any arbitrary velocity exist. The velocity is to be given as
        /// a matrix using [TOP, BOTTOM] as the [i, j]
        /// </summary>
        /// <param name="airInputs"></param>
        /// <param name="airFlowRate"></param>
        /// <param name="airDP"></param>
        /// <returns></returns>
        public static double GetAirfFromDP(AirHTCDPInputs airInputs, double airFlowRate, double airDP)
        {
            // Uses the flow rate directly: dividing it by the minimum free-flow area gives a
            // velocity, so the rate is treated as a volumetric flow in units consistent with those
            // areas.
            double Amin = airInputs.MinimumFreeFlowArea;
            double rhoair = airInputs.AirDensity;
            // Total heat transfer surface, tube plus fin; its ratio to Amin scales the friction
            // factor denominator.
            double Aflow = airInputs.TubeArea + airInputs.FinArea;

            // Velocity through the minimum free-flow area, so if Amin is zero the result is
            // infinite or NaN rather than an exception.
            double ou = airFlowRate / Amin;

            // Mass velocity G = rho * u; the friction factor below is fg = dP * 2 * rho / (G^2 *
            // Aflow / Amin).
            double Gair = rhoair * ou;
            //in consistency with FORTRAN, the denomenator remains in the traditional form
            double fg = airDP * 2.0 * rhoair / (Gair * Gair * Aflow/Amin);

            // Example: flow 2, Amin 0.5, rho 1.2, Aflow 10, dP 50 gives ou = 4, G = 4.8,
            // Aflow/Amin = 20, so fg = 120 / (23.04 * 20) ≈ 0.260.
            return fg;
        }

        /// <summary>
        /// Same friction factor as the flow-rate overload, but the velocity is taken from a matrix;
        /// only element [1,1] is read, so the array needs at least two rows and two columns or
        /// indexing throws IndexOutOfRangeException.
        /// </summary>
        public static double GetAirfFromDP(AirHTCDPInputs airInputs, double [,] airVelocity, double airDP)
        {
            double Amin = airInputs.MinimumFreeFlowArea;
            double rhoair = airInputs.AirDensity;
            double Aflow = airInputs.TubeArea + airInputs.FinArea;
            // Face area converts the chosen face velocity into a volumetric flow before dividing
            // by Amin.
            double Afacearea = airInputs.FaceArea;

            // Example: velocity 2 over face area 1.0 with Amin 0.5 gives ou = 4, the same value
            // the other overload gets from a flow rate of 2.
            double ou = (airVelocity[1,1] * Afacearea) /Amin;

            double Gair = rhoair * ou;
            //in consistency with FORTRAN, the denomenator remains in the traditional form
            double fg = airDP * 2.0 * rhoair / ((Gair * Gair * Aflow / Amin));
            // Returns the same quantity as the first overload; the two agree whenever
            // airVelocity[1,1] * FaceArea equals the flow rate passed there.
            return fg;
        }

        /// <summary>
        /// This method gets the airj factor using the outlet
        /// air velocity given. This is a wrapper function to use when the air
        /// has a uniform top velocity. When this is the case, ou is the top velocity.
        /// This method can be used when any arbitrary velocity exist. The velocity is to be given as
        /// a matrix using [TOP, BOTTOM] as the [i, j]
        /// </summary>
        /// <param name="airInputs"></param>
        /// <param name="airFlowRate"></param>
        /// <param name="airHTC"></param>
        /// <returns></returns>
        public static double GetAirjFromHTC(AirHTCDPInputs airInputs, double airFlowRate, double airHTC)
        {
            // Computes the Colburn-style j = h / (G * cp) * Pr^(2/3) from a measured air heat
            // transfer coefficient, forming G the same way as GetAirfFromDP.
            double Amin = airInputs.MinimumFreeFlowArea;
            double ou = airFlowRate / Amin;

            double Gair = airInputs.AirDensity * ou;
            // Prandtl number mu * cp / k built from the supplied air properties; zero conductivity
            // makes it infinite.
            double prair = airInputs.AirViscosity * airInputs.AirSpecificHeat / airInputs.AirConductivity;
            // Stanton-type ratio h / (G * cp) before the Prandtl correction.
            double ai = airHTC / (Gair * airInputs.AirSpecificHeat);
            // Example: mu 1.8e-5, cp 1006, k 0.026 give Pr ≈ 0.696 and Pr^(2/3) ≈ 0.786; with G =
            // 4.8 and h = 50, ai ≈ 0.01036 and j ≈ 0.00814.
            double airj = ai * Math.Pow(prair, 2.0 / 3.0);

            return airj;
        }

        /// <summary>
        /// Matrix-velocity counterpart of the j-factor method; like the friction overload it reads
        /// only airVelocity[1,1] and scales it by FaceArea / MinimumFreeFlowArea.
        /// </summary>
        public static double GetAirjFromHTC(AirHTCDPInputs airInputs, double[,] airVelocity, double airHTC)
        {
            double Amin = airInputs.MinimumFreeFlowArea;
            double Afacearea = airInputs.FaceArea;

            // Example: velocity 2, face area 1.0, Amin 0.5 gives ou = 4, matching a flow-rate call
            // with 2.
            double ou = (airVelocity[1,1] * Afacearea)/Amin;
            double Gair = airInputs.AirDensity * ou;
            double prair = airInputs.AirViscosity * airInputs.AirSpecificHeat / airInputs.AirConductivity;
            double ai = airHTC / (Gair * airInputs.AirSpecificHeat);
            double airj = ai * Math.Pow(prair, 2.0 / 3.0);
            return airj;
        }

        // Bessel Functions for Microchannel E707 Finned-Tube Correlation
        public static double BesselI0(double x)
        {
            // Polynomial approximation of the modified Bessel function I0, split at |x| = 3.75;
            // the function is even, so only the magnitude matters and no sign is restored.
            double ax,ans;
            double y;
            // Small-argument branch: a polynomial in (x/3.75)^2, which gives exactly 1.0 at x = 0.
            if((ax=Math.Abs(x)) <3.75){
                y=x/3.75; y*=y;
                ans=1.0+y*(3.5156229+y*(3.0899424+y*(1.2067492+y*(0.2659732+y*(0.0360768+y*0.0045813)))));
            }else{
                // Large-argument branch: exp(|x|)/sqrt(|x|) times a polynomial in 3.75/|x|, which
                // keeps the polynomial argument at or below 1.
                y=3.75/ax;
                ans=(Math.Exp(ax)/Math.Sqrt(ax))*(0.39894228+y*(0.01328592+y*(0.00225319+y*
                   (-0.00157565+y*(0.00916281+y*(-0.02057706+y*(0.02635537+y*(-0.01647633+y*0.00392377))))))));
            }
            return ans;
        }

        /// <summary>
        /// Approximation of the modified Bessel function I1 with the same 3.75 split as BesselI0;
        /// both branches work on |x| and the sign is restored at the end because I1 is odd.
        /// </summary>
        public static double BesselI1(double x)
        {
            double ax,ans;
            double y;
            if((ax=Math.Abs(x)) <3.75){
                // Small branch multiplies by |x|, so I1(0) = 0.
                y=x/3.75; y*=y;
                ans=ax*(0.5+y*(0.87890594+y*(0.51498869+y*(0.15084934+y*(0.02658733+y*(0.00301532+y*0.00032411))))));
            }else{
                y=3.75/ax;
                // The large-argument polynomial is evaluated in two stages: the tail first, then
                // nested into the leading terms before the exp/sqrt factor is applied.
                ans=0.02282967+y*(-0.02895312+y*(0.01787654-y*0.00420059));
                ans=0.39894228+y*(-0.03988024+y*(-0.00362018+y*(0.00163801+y*(-0.01031555+y*ans))));
                ans *=(Math.Exp(ax)/Math.Sqrt(ax));
            }
            // Odd symmetry: BesselI1(-x) returns -BesselI1(x).
            return x< 0.0? -ans : ans;
        }

        /// <summary>
        /// Approximation of the modified Bessel function K0 for positive x, split at x = 2; neither
        /// branch takes an absolute value, so the argument is expected to be positive.
        /// </summary>
        public static double BesselK0(double x)
        {
            double y,ans;
            // Small branch combines -ln(x/2) * I0(x) with a polynomial in x^2/4, so it depends on
            // BesselI0 and grows without bound as x approaches 0.
            if (x <= 2.0) {
                y=x*x/4.0;
                ans=(-Math.Log(x/2.0)*BesselI0(x))+(-0.57721566+y*(0.42278420+y*(0.23069756+y*
                       (0.03488590+y*(0.00262698+y*(0.00010750+y*0.00000740))))));
            } else {
                // Large branch uses exp(-x)/sqrt(x) times a polynomial in 2/x, so the result
                // decays towards zero as x grows.
                y=2.0/x;
                ans=(Math.Exp(-x)/Math.Sqrt(x))*(1.25331414+y*(-0.07832358+y*(0.02189568+
                   y*(-0.01062446+y*(0.00587872+y*(-0.00251540+y*0.00053208))))));
            }
            return ans;
        }

        /// <summary>
        /// Rational function fit evaluated in nested (Horner) form, a degree-7 numerator over a
        /// degree-7 denominator, valid only on the interval the guard enforces.
        /// </summary>
        public static double BesselInu1by3(double x)
        {
            // Accepts 0 < x <= 10 and throws ArgumentException otherwise; x = 0 itself is
            // rejected.
            if (x <= 0 || x > 10)
            {
                throw new System.ArgumentException("Argument x out of range. Must be between 0 and 10.0");
            }
            double ans = (0.09740584867069921+x*(16.308876267369726+x*(90.59234193269363+x*(-3.4148245515378264+x*(10.906872128229415+
                         x*(-0.2694330870123046+x*(0.1587376068493875+x*0.007736863456632313)))))))/
                         (1+x*(44.81388097304168+x*(90.43637326283395+x*(-33.23207290169564+x*(4.761302910542793+
                         x*(-0.3483090892932231+x*(0.013101821579602432+x*-0.0002028885256893886)))))));
            return ans;
        }

        /// <summary>
        /// Same pattern as BesselInu1by3: a range guard on (0, 10], then one rational function in
        /// Horner form, here degree 8 over degree 9.
        /// </summary>
        public static double BesselInu2by3(double x)
        {
            if (x <= 0 || x > 10)
            {
                throw new System.ArgumentException("Argument x out of range. Must be between 0 and 10.0");
            }
            double ans = (0.01076502505128372+x*(2.5309898480057664+x*(17.382050006144787+x*(7.44605955327492+x*(0.10991064784985098+
                         x*(0.8973476884021132+x*(-0.11220422655066321+x*(0.01969135955867059+x*-0.001297528926002384)))))))) /
                         (1+x*(17.49421621626238+x*(20.690706746045628+x*(-3.4625141499169225+x*(-1.0026854682933604+
                         x*(0.3451010675845001+x*(-0.04300708809991414+x*(0.0027901241283939775+x*(-9.487260899406684e-05+
                         x*1.3473539562990783e-06)))))))));
            return ans;
        }
 
        /// <summary>
        /// Like the other fitted functions it accepts only 0 &lt; x &lt;= 10, but the rational fit
        /// is written in sqrt(x), not x.
        /// </summary>
        public static double BesselInuNeg1by3(double x)
        {
            if (x <= 0 || x > 10)
            {
                throw new System.ArgumentException("Argument x out of range. Must be between 0 and 10.0");
            }
            // The parameter is overwritten with its square root, so the numerator and denominator
            // below are polynomials in sqrt(x); x = 4 evaluates them at 2.
            x = Math.Sqrt(x); 
            double ans = (20.60819916885829+x*(19.018852153226664+x*(-68.89476653530748+x*(70.93415002476523+x*(-30.46225169583931+
                         x*5.626766355187907)))))/(1+x*(45.10794821664747+x*(-51.005998403102026+
                         x*(21.582362508604184+x*(-4.079891043136717+x*0.2910638987302903)))));
            return ans;
        }

        /// <summary>
        /// Range-guarded rational fit in x, degree 8 over degree 9, with the same (0, 10] limits
        /// and exception as the other fitted functions.
        /// </summary>
        public static double BesselInuNeg2by3(double x)
        {
            if (x <= 0 || x > 10)
            {
                throw new System.ArgumentException("Argument x out of range. Must be between 0 and 10.0");
            }
            double ans = (95.19140231582122+x*(7103.080887792359+x*(43865.68068931976+x*(2574.5696006639596+x*(31221.483727597173+
                         x*(-2792.511300966914+x*(1721.082042047907+x*(-95.10361744614012+x*16.251723701499678)))))))) /
                         (1+x*(907.5517061542727+x*(29218.52918934301+x*(70391.00770212978+x*(-26871.49131796942+
                         x*(4195.3099091950135+x*(-357.1845982605069+x*(17.61517556411584+x*(-0.4779477808383727+
                         x*0.005575006563327086)))))))));
            return ans;
        }

        /// <summary>
        /// Approximation of the modified Bessel function K1 for positive x, split at x = 2 like
        /// BesselK0.
        /// </summary>
        public static double BesselK1(double x)
        {
            double y,ans;
            if (x <= 2.0) {
                y=x*x/4.0;
                // Small branch combines ln(x/2) * I1(x) with (1/x) times a polynomial in x^2/4;
                // the 1/x term dominates near zero.
                ans=(Math.Log(x/2.0)*BesselI1(x))+(1.0/x)*(1.0+y*(0.15443144+y*(-0.67278579+y*(-0.18156897+
                   y*(-0.01919402+y*(-0.00110404+y*(-0.00004686)))))));
            } else {
                y=2.0/x;
                // Large branch mirrors BesselK0: exp(-x)/sqrt(x) times a polynomial in 2/x.
                ans=(Math.Exp(-x)/Math.Sqrt(x))*(1.25331414+y*(0.23498619+y*(-0.03655620+
                   y*(0.01504268+y*(-0.00780353+y*(0.00325614+y*(-0.00068245)))))));
            }
            return ans;
        }
	
        /// <summary>
        /// Mass flow divided by the area of a circle of the given diameter. Example: 0.01 through
        /// diameter 0.01 gives area ≈ 7.854e-5 and flux ≈ 127.3.
        /// </summary>
        public static double GetMassFlux(double massFlowRate, double tubeDiameter)
        {
            double area = Math.PI * tubeDiameter * tubeDiameter / 4.0;
            double massFlux = massFlowRate / area;
            return massFlux;
        }
        /// <summary>
        /// Circular area pi * d^2 / 4, the same expression GetMassFlux uses internally.
        /// </summary>
        public static double GetCrossSectionArea(double diameter)
        {
            return Math.PI * Math.Pow(diameter, 2.0) / 4.0;
        }
        /// <summary>
        /// Chooses a laminar Nusselt number by port shape; only width and height enter the result,
        /// and the diameter, hydraulic diameter and area parameters are not read.
        /// </summary>
        public static double GetLaminarNuForMicrochannelPort(HXMicrochannelPortType portType, double portWidth, double portHeight, 
                                                             double portDiameter, double portDh, double portCSArea)
        {
            double nulam = 0.0, heightToWidthRatio = 0.0;
            switch (portType)
            {
                case HXMicrochannelPortType.RectangularPort:
                case HXMicrochannelPortType.RectangularPortWithDhCS:
                    {
                        // Height over width; a zero width gives an infinite ratio, which fails the
                        // <= 1 test and takes the constant branch.
                        heightToWidthRatio = portHeight / portWidth;
                        if (heightToWidthRatio <= 1.0)
                        {
                            // Polynomial in the aspect ratio. Example: ratio 0.5 gives 1 - 1.305 +
                            // 1.2425 - 0.6399 + 0.1689 - 0.0171 ≈ 0.4494, times 7.541 ≈ 3.39;
                            // ratio 0 gives 7.541.
                            nulam = 7.541 * (1.0 - 2.61 * heightToWidthRatio + 4.97 * heightToWidthRatio * heightToWidthRatio
                                - 5.119 * Math.Pow(heightToWidthRatio, 3.0) + 2.702 * Math.Pow(heightToWidthRatio, 4.0)
                                - 0.548 * Math.Pow(heightToWidthRatio, 5.0));
                        }
                        else
                        {
                            // Ports taller than they are wide get the same constant as circular
                            // and DhCS-specified ports rather than the polynomial.
                            nulam = 3.657;
                        }
                        break;
                    }
                // DhCS-specified and circular ports share the constant 3.657 with no geometry
                // dependence.
                case HXMicrochannelPortType.DhCSSpecifiedPort:
                    nulam = 3.657;
                    break;
                case HXMicrochannelPortType.CircularPort:
                    nulam = 3.657;
                    break;
                // Triangular ports use their own nested polynomial in height/width. Example: ratio
                // 0.5 gives an inner value ≈ 2.489, times 0.943 ≈ 2.35.
                case HXMicrochannelPortType.TriangularBaseHeightPort:
                    heightToWidthRatio = portHeight / portWidth;
                    if (heightToWidthRatio <= 1.0)
                    {
                        nulam = 0.943 * (1 + heightToWidthRatio * (4.834 + heightToWidthRatio * (-2.1738 + heightToWidthRatio * (-4.0797
                                + heightToWidthRatio * (-2.122 + heightToWidthRatio * (11.3589 + heightToWidthRatio * (-6.2052)))))));
                    }
                    else
                    {
                        // Height greater than width has no formula here, so the method throws
                        // ApplicationException instead of returning a value.
                        throw new ApplicationException("This option for traiangular port is not implemented.");
                    }

                    break;
                // Any port type not listed above throws rather than returning zero.
                default:
                    throw new ApplicationException("Invalid port type specified.");
            }
            return nulam;
        }

        #region Get Correlations
        /// <summary>
        /// Given the HeatExchangerType and CorrelatedProperty, this method returns
        /// list of correlation enum names.
        /// </summary>
        /// <param name="hxType"></param>
        /// <param name="property"></param>
        /// <returns></returns>
        public static string[] GetBuiltInCorrelationEnumNames(HeatExchangerType hxType, CorrelatedProperty property)
        {
            // Returns the member names of the enum that matches the exchanger family and property;
            // tube-fin and flat-tube-fin share one set of enums, and both microchannel types share
            // another.
            switch (hxType)
            {
                case HeatExchangerType.TubeFin:
                case HeatExchangerType.FlatTubeFin:

                    switch (property)
                    {
                        case CorrelatedProperty.AirDP:
                            // GetNames returns names ordered by enum value, the same order
                            // GetValues uses, so this array lines up index by index with
                            // GetBuiltInCorrelationEnumValues for the same enum.
                            return Enum.GetNames(typeof(TFADPCorrelations));

                        case CorrelatedProperty.AirWetDP:
                            return Enum.GetNames(typeof(TFAWetDPCorrelations));

                        case CorrelatedProperty.AirHTC:
                            return Enum.GetNames(typeof(TFAHTCCorrelations));

                        case CorrelatedProperty.AirWetHTC:
                            return Enum.GetNames(typeof(TFAWetHTCCorrelations));

                        case CorrelatedProperty.RLDP:
                            return Enum.GetNames(typeof(TFRLDPCorrelations));

                        case CorrelatedProperty.RLHTC:
                            return Enum.GetNames(typeof(TFRLHTCCorrelations));

                        case CorrelatedProperty.RTPDP:
                            return Enum.GetNames(typeof(TFRTPDPCorrelations));

                        case CorrelatedProperty.RTPHTC:
                            return Enum.GetNames(typeof(TFRTPHTCCorrelations));

                        case CorrelatedProperty.RVDP:
                            return Enum.GetNames(typeof(TFRVDPCorrelations));

                        case CorrelatedProperty.RVHTC:
                            return Enum.GetNames(typeof(TFRVHTCCorrelations));

                        case CorrelatedProperty.VoidFraction:
                            return Enum.GetNames(typeof(TFVoidFractionCorrelations));

                        default:
                            throw new ApplicationException("Property not found.");
                    }
                // Both microchannel types map to the MC-prefixed enums.
                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    switch (property)
                    {
                        case CorrelatedProperty.AirDP:
                            return Enum.GetNames(typeof(MCADPCorrelations));

                        case CorrelatedProperty.AirWetDP:
                            // The wet air properties return null for microchannel exchangers
                            // instead of an array, so callers must check for null before
                            // iterating.
                            return null;
                        case CorrelatedProperty.AirHTC:
                            return Enum.GetNames(typeof(MCAHTCCorrelations));

                        case CorrelatedProperty.AirWetHTC:
                            return null;
                        case CorrelatedProperty.RLDP:
                            return Enum.GetNames(typeof(MCRLDPCorrelations));

                        case CorrelatedProperty.RLHTC:
                            return Enum.GetNames(typeof(MCRLHTCCorrelations));

                        case CorrelatedProperty.RTPDP:
                            return Enum.GetNames(typeof(MCRTPDPCorrelations));

                        case CorrelatedProperty.RTPHTC:
                            return Enum.GetNames(typeof(MCRTPHTCCorrelations));

                        case CorrelatedProperty.RVDP:
                            return Enum.GetNames(typeof(MCRVDPCorrelations));

                        case CorrelatedProperty.RVHTC:
                            return Enum.GetNames(typeof(MCRVHTCCorrelations));

                        case CorrelatedProperty.VoidFraction:
                            return Enum.GetNames(typeof(MCVoidFractionCorrelations));

                        default:
                            throw new ApplicationException("Property not found.");
                    }
                // Types not listed, such as WireFinTube and TubeInTube, throw here even though the
                // name lookups below accept them.
                default:
                    throw new ApplicationException("Heat exchanger type not found.");
            }

        }
        /// <summary>
        /// This method returns list of correlation enums (ints) given the HeatExchangerType and the 
        /// CorrelatedProperty.
        /// </summary>
        /// <param name="hxType"></param>
        /// <param name="property"></param>
        /// <returns></returns>
        public static int[] GetBuiltInCorrelationEnumValues(HeatExchangerType hxType, CorrelatedProperty property)
        {
            // Same mapping as GetBuiltInCorrelationEnumNames, but it returns the numeric enum
            // values.
            switch (hxType)
            {
                case HeatExchangerType.TubeFin:
                case HeatExchangerType.FlatTubeFin:
                    
                    switch (property)
                    {
                        case CorrelatedProperty.AirDP:
                            // Casting the Array from GetValues to int[] succeeds only when the
                            // enum's underlying type is int; another underlying type makes the
                            // cast throw InvalidCastException.
                            return (int[])Enum.GetValues(typeof(TFADPCorrelations));

                        case CorrelatedProperty.AirWetDP:
                            return (int[])Enum.GetValues(typeof(TFAWetDPCorrelations));

                        case CorrelatedProperty.AirHTC:
                            return (int[])Enum.GetValues(typeof(TFAHTCCorrelations));

                        case CorrelatedProperty.AirWetHTC:
                            return (int[])Enum.GetValues(typeof(TFAWetHTCCorrelations));

                        case CorrelatedProperty.RLDP:
                            return (int[])Enum.GetValues(typeof(TFRLDPCorrelations));

                        case CorrelatedProperty.RLHTC:
                            return (int[])Enum.GetValues(typeof(TFRLHTCCorrelations));

                        case CorrelatedProperty.RTPDP:
                            return (int[])Enum.GetValues(typeof(TFRTPDPCorrelations));

                        case CorrelatedProperty.RTPHTC:
                            return (int[])Enum.GetValues(typeof(TFRTPHTCCorrelations));

                        case CorrelatedProperty.RVDP:
                            return (int[])Enum.GetValues(typeof(TFRVDPCorrelations));

                        case CorrelatedProperty.RVHTC:
                            return (int[])Enum.GetValues(typeof(TFRVHTCCorrelations));

                        // Properties with no case here, including VoidFraction, land in the
                        // default and throw.
                        default:
                            throw new ApplicationException("Property not found.");
                    }
                // For microchannel types only the eight refrigerant and dry air properties are
                // handled; the wet air properties and VoidFraction fall to the default and throw.
                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    switch (property)
                    {
                        case CorrelatedProperty.AirDP:
                            return (int[])Enum.GetValues(typeof(MCADPCorrelations));

                        case CorrelatedProperty.AirHTC:
                            return (int[])Enum.GetValues(typeof(MCAHTCCorrelations));

                        case CorrelatedProperty.RLDP:
                            return (int[])Enum.GetValues(typeof(MCRLDPCorrelations));

                        case CorrelatedProperty.RLHTC:
                            return (int[])Enum.GetValues(typeof(MCRLHTCCorrelations));

                        case CorrelatedProperty.RTPDP:
                            return (int[])Enum.GetValues(typeof(MCRTPDPCorrelations));

                        case CorrelatedProperty.RTPHTC:
                            return (int[])Enum.GetValues(typeof(MCRTPHTCCorrelations));

                        case CorrelatedProperty.RVDP:
                            return (int[])Enum.GetValues(typeof(MCRVDPCorrelations));

                        case CorrelatedProperty.RVHTC:
                            return (int[])Enum.GetValues(typeof(MCRVHTCCorrelations));

                        default:
                            throw new ApplicationException("Property not found.");
                    }
                default:
                    throw new ApplicationException("Heat exchanger type not found.");
            }
        }

        /// <summary>
        /// This method gets the name of the correlation from the enum given the HeatExchangerType,
        /// CorrelationPhase and the enum.
        /// </summary>
        /// <param name="hxType"></param>
        /// <param name="phase"></param>
        /// <param name="correlation"></param>
        /// <returns></returns>
        public static string GetBuiltinDPCorrelationName(HeatExchangerType hxType, CorrelationPhase phase, int correlation)
        {
            // Turns a stored integer back into a pressure-drop correlation name by casting it to
            // the enum chosen from type and phase, then calling ToString.
            switch (hxType)
            {
                case HeatExchangerType.TubeFin:
                case HeatExchangerType.FlatTubeFin:
                // TubeInTube reuses the tube-fin enums for every phase.
                case HeatExchangerType.TubeInTube:
                    switch (phase)
                    {
                        case CorrelationPhase.Air:
                            // Casting an int that is not a defined member still succeeds; ToString
                            // then returns the number as text, for example "42", rather than "Name
                            // not found".
                            return ((TFADPCorrelations)correlation).ToString();

                        case CorrelationPhase.AirWet:
                            return ((TFAWetDPCorrelations)correlation).ToString();

                        case CorrelationPhase.RefrigerantLiquid:
                            return ((TFRLDPCorrelations)correlation).ToString();

                        case CorrelationPhase.RefrigerantTwoPhase:
                            return ((TFRTPDPCorrelations)correlation).ToString();

                        case CorrelationPhase.RefrigerantVapor:
                            return ((TFRVDPCorrelations)correlation).ToString();
                    }
                    // An unmatched phase leaves the inner switch and reaches the final fallback
                    // string.
                    break;
                // Wire-fin tubes have refrigerant-side pressure drop names only, taken from the
                // tube-fin enums; the Air phase falls through to "Name not found".
                case HeatExchangerType.WireFinTube:
                    switch (phase)
                    {
                        case CorrelationPhase.RefrigerantLiquid:
                            return ((TFRLDPCorrelations)correlation).ToString();

                        case CorrelationPhase.RefrigerantTwoPhase:
                            return ((TFRTPDPCorrelations)correlation).ToString();

                        case CorrelationPhase.RefrigerantVapor:
                            return ((TFRVDPCorrelations)correlation).ToString();
                    }
                    break;
                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    switch (phase)
                    {
                        case CorrelationPhase.Air:
                            return ((MCADPCorrelations)correlation).ToString();

                        case CorrelationPhase.RefrigerantLiquid:
                            return ((MCRLDPCorrelations)correlation).ToString();

                        case CorrelationPhase.RefrigerantTwoPhase:
                            return ((MCRTPDPCorrelations)correlation).ToString();

                        case CorrelationPhase.RefrigerantVapor:
                            return ((MCRVDPCorrelations)correlation).ToString();
                    }
                    break;
            }
            // Any type or phase combination not covered returns this sentinel instead of throwing,
            // unlike the enum-list methods above.
            return "Name not found";
        }
        /// <summary>
        /// Void fraction names exist only for the two-phase refrigerant; every other phase returns
        /// the "Name not found" sentinel.
        /// </summary>
        public static string GetBuiltinVFCorrelationName(HeatExchangerType hxType, CorrelationPhase phase, int correlation)
        {
            switch (hxType)
            {
                case HeatExchangerType.TubeFin:
                case HeatExchangerType.WireFinTube:
                case HeatExchangerType.FlatTubeFin:
                case HeatExchangerType.TubeInTube:
                    switch (phase)
                    {
                        case CorrelationPhase.RefrigerantTwoPhase:
                            return ((TFVoidFractionCorrelations)correlation).ToString();
                    }
                    break;
                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    switch (phase)
                    {
                        case CorrelationPhase.RefrigerantTwoPhase:
                            return ((MCVoidFractionCorrelations)correlation).ToString();
                    }
                    break;
            }
            return "Name not found";
        }
        /// <summary>
        /// Heat transfer counterpart of GetBuiltinDPCorrelationName, using the same
        /// cast-then-ToString approach and the same fallback string.
        /// </summary>
        public static string GetBuiltinHTCCorrelationName(HeatExchangerType hxType, CorrelationPhase phase, int correlation)
        {
            switch (hxType)
            {
                case HeatExchangerType.TubeFin:
                case HeatExchangerType.FlatTubeFin:
                case HeatExchangerType.TubeInTube:
                    switch (phase)
                    {
                        case CorrelationPhase.Air:
                            return ((TFAHTCCorrelations)correlation).ToString();

                        case CorrelationPhase.AirWet:
                            return ((TFAWetHTCCorrelations)correlation).ToString();

                        case CorrelationPhase.RefrigerantLiquid:
                            return ((TFRLHTCCorrelations)correlation).ToString();

                        case CorrelationPhase.RefrigerantTwoPhase:
                            return ((TFRTPHTCCorrelations)correlation).ToString();

                        case CorrelationPhase.RefrigerantVapor:
                            return ((TFRVHTCCorrelations)correlation).ToString();
                    }
                    break;
                case HeatExchangerType.WireFinTube:
                    switch (phase)
                    {
                        // Wire-fin tubes have their own air-side enum, but they reuse the tube-fin
                        // enums for all three refrigerant phases.
                        case CorrelationPhase.Air:
                            return ((WTAHTCCorrelations)correlation).ToString();

                        case CorrelationPhase.RefrigerantLiquid:
                            return ((TFRLHTCCorrelations)correlation).ToString();

                        case CorrelationPhase.RefrigerantTwoPhase:
                            return ((TFRTPHTCCorrelations)correlation).ToString();

                        case CorrelationPhase.RefrigerantVapor:
                            return ((TFRVHTCCorrelations)correlation).ToString();
                    }
                    break;
                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    switch (phase)
                    {
                        case CorrelationPhase.Air:
                            return ((MCAHTCCorrelations)correlation).ToString();

                        case CorrelationPhase.RefrigerantLiquid:
                            return ((MCRLHTCCorrelations)correlation).ToString();

                        case CorrelationPhase.RefrigerantTwoPhase:
                            return ((MCRTPHTCCorrelations)correlation).ToString();

                        case CorrelationPhase.RefrigerantVapor:
                            return ((MCRVHTCCorrelations)correlation).ToString();
                    }
                    break;
            }
            return "Name not found";
        }
        /// <summary>
        /// Given the correlation property, this method returns the correlation phase.
        /// </summary>
        /// <param name="property"></param>
        /// <returns></returns>
        public static CorrelationPhase GetCorrelationPhase(CorrelatedProperty property)
        {
            // Groups each DP/HTC pair under a phase; VoidFraction, FinEfficiency and the bend
            // pressure drops have no case and throw.
            switch (property)
            {
                case CorrelatedProperty.AirDP:
                case CorrelatedProperty.AirHTC:
                    return CorrelationPhase.Air;

                case CorrelatedProperty.AirWetDP:
                case CorrelatedProperty.AirWetHTC:
                    return CorrelationPhase.AirWet;

                case CorrelatedProperty.RLDP:
                case CorrelatedProperty.RLHTC:
                    return CorrelationPhase.RefrigerantLiquid;

                case CorrelatedProperty.RTPDP:
                case CorrelatedProperty.RTPHTC:
                    return CorrelationPhase.RefrigerantTwoPhase;

                case CorrelatedProperty.RVDP:
                case CorrelatedProperty.RVHTC:
                    return CorrelationPhase.RefrigerantVapor;
                // Throwing here means a caller cannot get a phase for VoidFraction, even though
                // GetCorrelatedProperty maps the two-phase phase and VoidFraction back to it.
                default:
                    throw new ApplicationException("Correlated property not found.");
            }
        }
        /// <summary>
        /// This method gets the property category of CorrelatedPropety.
        /// </summary>
        /// <param name="corr"></param>
        /// <returns></returns>
        public static CorrelationProperty GetCorrelationProperty(CorrelatedProperty corr)
        {
            // Inverse grouping by kind of quantity. For the ten DP/HTC values,
            // GetCorrelatedProperty(GetCorrelationPhase(p), GetCorrelationProperty(p)) returns p;
            // for example AirWetDP becomes AirWet plus PressureDrop, which maps back to AirWetDP.
            switch (corr)
            {
                case CorrelatedProperty.AirDP:
                case CorrelatedProperty.RLDP:
                case CorrelatedProperty.RTPDP:
                case CorrelatedProperty.RVDP:
                case CorrelatedProperty.AirWetDP:
                    return CorrelationProperty.PressureDrop;

                case CorrelatedProperty.AirHTC:
                case CorrelatedProperty.RLHTC:
                case CorrelatedProperty.RTPHTC:
                case CorrelatedProperty.RVHTC:
                case CorrelatedProperty.AirWetHTC:
                    return CorrelationProperty.HeatTransfer;

                case CorrelatedProperty.FinEfficiency:
                    return CorrelationProperty.FinEfficiency;

                case CorrelatedProperty.RLBendDP:
                case CorrelatedProperty.RTPBendDP:
                case CorrelatedProperty.RVBendDP:
                    return CorrelationProperty.BendPressureDrop;

                case CorrelatedProperty.VoidFraction:
                    return CorrelationProperty.VoidFraction;

                // Values with no case return None instead of throwing, so this method never raises
                // an exception.
                default:
                    return CorrelationProperty.None;
            }
        }
        /// <summary>
        /// This method combines CorrelationPhase and CorrelationProperty to give CorrelatedProperty.
        /// </summary>
        /// <param name="phase"></param>
        /// <param name="property"></param>
        /// <returns></returns>
        public static CorrelatedProperty GetCorrelatedProperty(CorrelationPhase phase, CorrelationProperty property)
        {
            // Combines a phase and a quantity into one CorrelatedProperty; bend pressure drop
            // exists only for the three refrigerant phases and VoidFraction only for the two-phase
            // refrigerant.
            switch (phase)
            {
                case CorrelationPhase.Air:
                    switch (property)
                    {
                        case CorrelationProperty.HeatTransfer:
                            return CorrelatedProperty.AirHTC;
                        case CorrelationProperty.PressureDrop:
                            return CorrelatedProperty.AirDP;
                        default:
                            return CorrelatedProperty.Unknown;
                    }
                case CorrelationPhase.AirWet:
                    switch (property)
                    {
                        case CorrelationProperty.HeatTransfer:
                            return CorrelatedProperty.AirWetHTC;
                        case CorrelationProperty.PressureDrop:
                            return CorrelatedProperty.AirWetDP;
                        default:
                            return CorrelatedProperty.Unknown;
                    }
                case CorrelationPhase.RefrigerantLiquid:
                    switch (property)
                    {
                        case CorrelationProperty.HeatTransfer:
                            return CorrelatedProperty.RLHTC;
                        case CorrelationProperty.PressureDrop:
                            return CorrelatedProperty.RLDP;
                        case CorrelationProperty.BendPressureDrop:
                            return CorrelatedProperty.RLBendDP;
                        default:
                            return CorrelatedProperty.Unknown;
                    }
                case CorrelationPhase.RefrigerantTwoPhase:
                    switch (property)
                    {
                        case CorrelationProperty.HeatTransfer:
                            return CorrelatedProperty.RTPHTC;
                        case CorrelationProperty.PressureDrop:
                            return CorrelatedProperty.RTPDP;
                        case CorrelationProperty.BendPressureDrop:
                            return CorrelatedProperty.RTPBendDP;
                        case CorrelationProperty.VoidFraction:
                            return CorrelatedProperty.VoidFraction;
                        default:
                            return CorrelatedProperty.Unknown;
                    }
                case CorrelationPhase.RefrigerantVapor:
                    switch (property)
                    {
                        case CorrelationProperty.HeatTransfer:
                            return CorrelatedProperty.RVHTC;
                        case CorrelationProperty.PressureDrop:
                            return CorrelatedProperty.RVDP;
                        case CorrelationProperty.BendPressureDrop:
                            return CorrelatedProperty.RVBendDP;
                        default:
                            return CorrelatedProperty.Unknown;
                    }
                // An unknown phase, like any unmatched pair above, yields Unknown rather than
                // throwing, so callers must test for it.
                default:
                    return CorrelatedProperty.Unknown;

            }
        }
        #endregion
    }
}
