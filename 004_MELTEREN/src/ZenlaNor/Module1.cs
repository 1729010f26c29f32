/*
 * Evaluates a set of fixed rational functions of one double argument, each a numerator polynomial
 * divided by a denominator polynomial, both written in Horner form so that every step multiplies
 * the running sum by the argument and adds the next coefficient. The methods share no state and
 * call each other only where bfg, bfi, bfs and bfu return bfh, bfj, bft and bfv for the same
 * argument, forwarding the CXProperties pointer unchanged. Every denominator chain ends by adding
 * 1, so at argument zero each direct method returns its numerator's last added constant. bfj and
 * bfk differ in first transforming the argument with Math.Log or Math.Sqrt. No input is checked,
 * and double arithmetic yields infinities or NaN instead of throwing.
 */
using System;

namespace ZenlaNor
{
    internal partial class Module1
    {

        /// <summary>
        /// Returns a rational function of Pdew whose numerator has degree 9 and denominator degree
        /// 10; the unsafe modifier is needed because the first parameter is a pointer type.
        /// Example: Pdew = 0 collapses every Horner step to its added constant, giving
        /// 192.223671070854 / 1 = 192.223671070854.
        /// </summary>
        unsafe static internal double bex(CXProperties* a, double Pdew)
        {
            double returnValue;
            // Evaluation starts from the highest-order coefficient; the next four lines continue
            // the same Horner chain, so splitting it across statements leaves the value unchanged.
            returnValue = ((((2.657497958227705e-56 * Pdew - 2.32769664053339e-48) * Pdew + 4.432168009762188e-41) * Pdew - 1.76992554605062e-35) * Pdew - 4.696135500612545e-27) * Pdew + 1.631845718673291e-20;
            returnValue = Pdew * returnValue + 8.634688130703563e-14;
            returnValue = Pdew * returnValue + 6.313379943156703e-8;
            returnValue = Pdew * returnValue + 0.009505387743427534;
            returnValue = Pdew * returnValue + 192.223671070854;
            // The denominator chain starts at its own highest-order coefficient, written as a
            // constant minus Pdew times a coefficient, which is the same as a negative leading
            // term.
            double num2 = (((((9.261853301238915e-59 - Pdew * 5.40289534843718e-67) * Pdew - 5.474937662680871e-51) * Pdew + 7.886158788468706e-44) * Pdew + 4.72914402936663e-37) * Pdew - 1.413860052728092e-29) * Pdew + 3.279775598211253e-23;
            num2 = (((Pdew * num2 + 2.747003321001546e-16) * Pdew + 2.369967552241637e-10) * Pdew + 4.124868162057547e-05) * Pdew + 1;
            // If num2 evaluates to exactly zero, double division gives positive or negative
            // infinity, or NaN when the numerator is also zero, and that value is returned as is.
            returnValue /= num2;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Pbubble in the same Horner pattern as bex; at Pbubble = 0 the
        /// denominator is 1 and the result is -803.930559238904.
        /// </summary>
        unsafe static internal double bey(CXProperties* a, double Pbubble)
        {
            double returnValue;
            returnValue = ((((1.013597757058698e-53 * Pbubble + 2.793845306979699e-47) * Pbubble - 1.424573530102077e-38) * Pbubble + 2.842893358300913e-31) * Pbubble - 1.604948096335578e-24) * Pbubble - 3.584150994750605e-18;
            // Four more multiply-and-add steps finish the numerator, ending at the constant
            // -803.930559238904.
            returnValue = ((((returnValue * Pbubble + 3.774359868341739e-11) * Pbubble + 3.926555123533269e-5) * Pbubble + 5.267638610397283) * Pbubble - 803.930559238904);
            double num = ((5.949002006144386e-52 - Pbubble * 2.740890986192361e-60) * Pbubble - 2.110520654116393e-44) * Pbubble + 2.489385988405927e-37;
            // The final step multiplies by Pbubble before adding 1, so 2.929008175952586e-05 is
            // the linear coefficient and 1 the constant term.
            num = (((((((num * Pbubble - 2.353733536274878e-31) * Pbubble - 1.285132183724708e-23) * Pbubble + 4.68870655135083e-17) * Pbubble + 1.03732247354317e-10)
                            * Pbubble + 2.929008175952586e-05) * Pbubble) + 1);
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Tbubble; at Tbubble = 0 it returns -1.237047164994042E6 divided by
        /// 1, that is -1237047.164994042.
        /// </summary>
        unsafe static internal double bez(CXProperties* a, double Tbubble)
        {
            double returnValue = ((((Tbubble * 4.323357505620976e-17 - 1.293888394554734e-13) * Tbubble + 1.692365105671946e-10) * Tbubble - 1.268175439352327e-7) * Tbubble + 5.995095490484228e-5) * Tbubble - 0.01854454019680026;
            returnValue = ((((Tbubble * returnValue + 3.761686679830481) * Tbubble - 485.2260686654748) * Tbubble + 36495.32539917497) * Tbubble - 1.237047164994042E6);
            // Denominator begins with a negative leading term written as constant minus Tbubble
            // times coefficient.
            double num = ((7.60831624046788e-23 - Tbubble * 2.137440324645179e-26) * Tbubble - 1.107547769825932E-19) * Tbubble + 8.469920408115546e-17;
            num = (((((((num * Tbubble - 3.483077757387108e-14) * Tbubble + 5.623784468060234e-12) * Tbubble + 1.315935401984164e-9) * Tbubble - 8.747676342690772e-7) * Tbubble + 0.000193541703728238) * Tbubble - 0.0212014485107335) * Tbubble + 1);
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Pdew; at Pdew = 0 it returns 1482547.437730913, the last constant
        /// added in the numerator chain.
        /// </summary>
        unsafe static internal double bfa(CXProperties* a, double Pdew)
        {
            double returnValue;
            returnValue = ((4.431751017248576e-45 - Pdew * 6.560535785410937e-53) * Pdew - 1.092640822553809e-37) * Pdew + 1.120145376664142e-30;
            returnValue = ((((returnValue * Pdew - 2.269176797100553e-24) * Pdew - 3.408416246008539e-17) * Pdew + 1.393806303471393e-10) * Pdew + 0.0002309560658353594) * Pdew + 53.15148746932674;
            returnValue = returnValue * Pdew + 1.482547437730913E6;
            // Denominator is built over three statements and its final step, multiply by Pdew then
            // add 1, makes 3.414130910429652e-5 its linear coefficient.
            double num = (2.237077845209606e-51 - Pdew * 3.089206921230359e-59) * Pdew - 5.78468203523396e-44;
            num = ((((num * Pdew + 6.123685959794948e-37) * Pdew - 1.223766536528499e-30) * Pdew - 2.012614987529383e-23) * Pdew + 8.253666961513208e-17) * Pdew + 1.426647568854467e-10;
            num = (((num * Pdew + 3.414130910429652e-5) * Pdew) + 1);
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Tdew; at Tdew = 0 the result is 1118739.691126665.
        /// </summary>
        unsafe static internal double bfb(CXProperties* a, double Tdew)
        {
            double returnValue;
            returnValue = ((4.073391589191994e-14 - Tdew * 1.714768693437134e-17) * Tdew - 4.106331572117318e-11) * Tdew + 2.330013029007951e-8;
            returnValue = ((((returnValue * Tdew - 8.588689425998988e-06) * Tdew + 0.002397779321564415) * Tdew - 0.58616020672369) * Tdew + 121.0390004057457) * Tdew - 16912.7751626363;
            returnValue = returnValue * Tdew + 1.118739691126665E6;
            double num = (1.682589491502465e-20 - Tdew * 7.016760334325865e-24) * Tdew - 1.75887911126334e-17;
            // The last two multiplications by Tdew carry the linear coefficient
            // -0.01631112950786186 and then add the constant 1.
            num = (((((((((num * Tdew + 1.102475455856746e-14) * Tdew - 5.00122503244345e-12) * Tdew + 1.860066357220568e-9) * Tdew - 5.617307803068003e-7) * Tdew + 0.0001221408215716641) * Tdew) - 0.01631112950786186) * Tdew) + 1);
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Pbubble; at Pbubble = 0 the value is 734.2769627088621 / 1.
        /// </summary>
        unsafe static internal double bfc(CXProperties* a, double Pbubble)
        {
            double returnValue;
            returnValue = (1.935932275246706e-63 * Pbubble - 1.333141890417295e-55) * Pbubble + 3.409716138031825e-48;
            returnValue = (((((returnValue * Pbubble - 3.693267176221239e-41) * Pbubble + 6.311417384263518e-35) * Pbubble + 2.022837610161916e-27) * Pbubble - 1.496324218713088e-20) * Pbubble + 1.925665035136338e-14) * Pbubble + 7.083338581510948e-08;
            returnValue = (returnValue * Pbubble + 0.02093952808427178) * Pbubble + 734.2769627088621;
            // The denominator starts from a positive leading coefficient near 1.9e-66 and finishes
            // on the next two lines with the linear term 3.046695731370182e-05 and constant 1.
            double num = (1.947357189611518e-66 * Pbubble - 1.834437433968008e-58) * Pbubble + 5.817658612965993e-51;
            num = ((((((num * Pbubble - 7.95621545878937e-44) * Pbubble + 3.611068447197476e-37) * Pbubble + 2.030331138656734e-30) * Pbubble - 2.396482883369756e-23) * Pbubble + 4.181188042677925e-17) * Pbubble + 1.123250752782095e-10) * Pbubble + 3.046695731370182e-05;
            num = (num * Pbubble + 1);
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Tbubble; at Tbubble = 0 the value is 991.4825662604532.
        /// </summary>
        unsafe static internal double bfd(CXProperties* a, double Tbubble)
        {
            double returnValue;
            returnValue = (6.63825814328165e-18 * Tbubble - 1.881887006068503e-14) * Tbubble + 2.296456909452189e-11;
            returnValue = (((((returnValue * Tbubble - 1.571693613690884e-8) * Tbubble + 6.582088924445468e-06) * Tbubble - 0.001724096126395091) * Tbubble + 0.2760409378569185) * Tbubble - 24.89104507830391) * Tbubble + 991.4825662604532;
            double num = (7.703933232896272e-24 * Tbubble - 1.655787088040522e-20) * Tbubble + 1.105387077776404e-17;
            // The step after adding 1.506673382250265e-15 multiplies by Tbubble with no added
            // coefficient, so that power of Tbubble has a zero coefficient in the denominator.
            num = (((((((num * Tbubble + 1.506673382250265e-15) * Tbubble) - 6.333080017258496e-12) * Tbubble + 4.028929248625203e-9) * Tbubble - 1.302452052322795e-6) * Tbubble + 0.0002373601023636676) * Tbubble - 0.02340175958482828) * Tbubble + 1;
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Pdew; at Pdew = 0 it returns 0.01109165407447608, a much smaller
        /// constant than the neighbouring methods produce.
        /// </summary>
        unsafe static internal double bfe(CXProperties* a, double Pdew)
        {
            double returnValue;
            returnValue = (1.869563392297977e-57 - Pdew * 2.662522964712895e-65) * Pdew - 4.39035095149305e-50;
            returnValue = ((((returnValue * Pdew + 3.405110391754471e-43) * Pdew + 1.448408943182644e-36) * Pdew - 3.038351322385621e-29) * Pdew + 6.795013378096038e-23) * Pdew + 2.812372721862176e-16;
            returnValue = (returnValue * Pdew + 1.31782131942551e-10) * Pdew + 9.75161376772938e-06;
            // Last numerator step; its constant 0.01109165407447608 is the value at Pdew = 0.
            returnValue = returnValue * Pdew + 0.01109165407447608;
            double num = (6.853288796773337e-68 * Pdew - 1.096893421574278e-59) * Pdew + 4.902401845156391e-52;
            num = ((((num * Pdew - 8.985902798131508e-45) * Pdew + 5.658410769659382e-38) * Pdew + 2.840116064335321e-31) * Pdew - 4.757241125367886e-24) * Pdew + 9.83640158095528e-18;
            num = (((num * Pdew + 3.729235620295508e-11) * Pdew + 1.567428564775275e-05) * Pdew + 1);
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Tdew; at Tdew = 0 the result is -43.20494612579105.
        /// </summary>
        unsafe static internal double bff(CXProperties* a, double Tdew)
        {
            double returnValue;
            returnValue = (5.043655520223726e-20 - Tdew * 1.719249368372965e-23) * Tdew - 6.558394784603903e-17;
            returnValue = ((((returnValue * Tdew + 4.977907439603972e-14) * Tdew - 2.442934322389382e-11) * Tdew + 8.103607556130686e-9) * Tdew - 1.841444286033766e-6) * Tdew + 0.0002833152419231817;
            returnValue = ((returnValue * Tdew - 0.02827647154014988) * Tdew + 1.655177317698656) * Tdew - 43.20494612579105;
            double num = (1.383733460575864e-25 * Tdew - 4.488864438197285e-22) * Tdew + 6.535509374472798e-19;
            num = ((((num * Tdew - 5.639244730306766e-16) * Tdew + 3.198177157833625e-13) * Tdew - 1.244111585340379e-10) * Tdew + 3.343232406805529e-8) * Tdew - 6.055381869497627e-06;
            // Multiplying by Tdew before adding 1 makes -0.04315875944948777 the linear
            // denominator coefficient.
            num = (((num * Tdew + 0.0006920215731016782) * Tdew - 0.04315875944948777) * Tdew) + 1;
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Returns bfh for the same value, so bfg and bfh give identical results for equal inputs,
        /// e.g. both yield -7969.506577817662 at zero.
        /// </summary>
        unsafe static internal double bfg(CXProperties* a, double Tbubble)
        {
            return bfh(a, Tbubble);
        }

        /// <summary>
        /// Rational function of Tdew; at Tdew = 0 it returns -7969.506577817662. Also reached
        /// through bfg.
        /// </summary>
        unsafe static internal double bfh(CXProperties* a, double Tdew)
        {
            double returnValue;
            returnValue = (7.446794021695241e-16 - Tdew * 2.535872866897649e-19) * Tdew - 8.976967725274474e-13;
            returnValue = ((((returnValue * Tdew + 5.693162581559932e-10) * Tdew - 1.992559367853284e-7) * Tdew + 3.416809485748402e-5) * Tdew - 0.0002791108064458458) * Tdew - 0.9489234679521494;
            returnValue = ((returnValue * Tdew + 152.6350866702809) * Tdew - 7969.506577817662);
            double num = ((1.954073946537258e-28 * Tdew - 1.095776555743288e-24) * Tdew + 2.784689992790501e-21) * Tdew - 4.226863434533516e-18;
            // As elsewhere the chain multiplies by Tdew before the final linear coefficient, here
            // -0.01555215487465632, then adds 1.
            num = (((((((num * Tdew + 4.248322285775886e-15) * Tdew - 2.958576842852394e-12) * Tdew + 1.448640766820507e-9) * Tdew - 4.937069205147287e-7) * Tdew + 0.0001124770698997132) * Tdew) - 0.01555215487465632) * Tdew + 1;
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Returns bfj for the same value, so Pbubble is subject to the logarithm in bfj and must
        /// be positive for a finite result.
        /// </summary>
        unsafe static internal double bfi(CXProperties* a, double Pbubble)
        {
            return bfj(a, Pbubble);
        }

        /// <summary>
        /// Rational function of the natural logarithm of Pdew rather than of Pdew itself; both
        /// polynomials have degree 5 in that logarithm. Example: Pdew = 1 gives Log = 0 and the
        /// result 208.1747156617292 / 1.
        /// </summary>
        unsafe static internal double bfj(CXProperties* a, double Pdew)
        {
            // Math.Log returns negative infinity for 0 and NaN for negative input. At 0 both
            // Horner chains grow to infinities, so the ratio becomes NaN; a negative Pdew
            // propagates NaN directly.
            double num = Math.Log(Pdew);
            double returnValue;
            // The coefficients here are far larger than in the direct polynomials because the
            // logarithm keeps the variable small.
            returnValue = (0.001571693590194262 - num * 6.4348323705797e-6) * num - 0.098178883424049;
            returnValue = (((returnValue * num + 2.775321253110582) * num - 38.21248497205232) * num + 208.1747156617292);
            // Denominator in the same logarithm variable, ending with constant 1, so it equals 1
            // at Pdew = 1.
            double num2 = (2.239995692303464e-5 - num * 2.273902838851483e-7) * num - 0.0009214458272718965;
            num2 = (((num2 * num + 0.01976096538468668) * num - 0.2194843530400153) * num + 1);
            returnValue /= num2;
            return returnValue;
        }

        /// <summary>
        /// Rational function of the square root of Pbubble. Example: Pbubble = 0 gives num = 0 and
        /// the result -116304.6126193613.
        /// </summary>
        unsafe static internal double bfk(CXProperties* a, double Pbubble)
        {
            // Math.Sqrt returns NaN for a negative Pbubble, and that NaN carries through both
            // chains to the result.
            double num = Math.Sqrt(Pbubble);
            double returnValue;
            returnValue = (num * 1.236042111765256e-10 - 6.717296766626551e-7) * num - 0.002855183375769907;
            returnValue = ((((returnValue * num + 14.49029575249619) * num + 4691.785616169963) * num) - 116304.6126193613);
            // Denominator in the square-root variable; its constant 1 makes it equal 1 at Pbubble
            // = 0.
            double num2 = (num * 3.727832291560709e-18 + 5.457792079882063e-13) * num - 5.307313837451576e-9;
            num2 = (((num2 * num + 9.291935061935677e-06) * num + 0.01500512990614288) * num + 1);
            returnValue /= num2;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Tbubble; at Tbubble = 0 the value is -1215899.848828316.
        /// </summary>
        unsafe static internal double bfl(CXProperties* a, double Tbubble)
        {

            double returnValue;
            returnValue = ((1.412929417477952e-18 * Tbubble - 6.532400133591177e-15) * Tbubble + 1.301172435936713e-11) * Tbubble - 1.465286882989275e-8;
            returnValue = (((((returnValue * Tbubble + 1.028106884409931e-5) * Tbubble - 0.00466435942323012) * Tbubble + 1.370941669228724) * Tbubble - 252.5214673096951) * Tbubble + 26541.07086699543) * Tbubble - 1215899.848828316;
            // Denominator's leading term is negative, written as constant minus Tbubble times
            // coefficient, and the chain continues over two more statements.
            double num = ((7.847119851761381e-25 - Tbubble * 1.371468759409815e-28) * Tbubble - 1.563644838874128e-21) * Tbubble + 1.128505545512786e-18;
            num = ((((num * Tbubble + 4.792479717566556e-16) * Tbubble - 1.501830391276405e-12) * Tbubble + 1.2263779559073e-9) * Tbubble - 5.308212796985781e-7) * Tbubble + 0.0001314635159811659;
            num = (((num * Tbubble - 0.01765345274152421) * Tbubble) + 1);
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Pdew; at Pdew = 0 the result is 2503127.226998698.
        /// </summary>
        unsafe static internal double bfm(CXProperties* a, double Pdew)
        {
            double returnValue;
            returnValue = (4.207692617039393e-45 - Pdew * 3.025208194602554e-53) * Pdew - 2.209013871394408e-37;
            returnValue = ((((returnValue * Pdew + 5.334648156932455e-30) * Pdew - 5.204748682728242e-23) * Pdew - 3.479748952637983e-17) * Pdew + 2.520310945183343e-9) * Pdew + 0.002744529425553987;
            returnValue = ((returnValue * Pdew + 354.7360723690289) * Pdew + 2.503127226998698E6);
            double num = (1.225582434609183e-51 - Pdew * 8.09010274001123e-60) * Pdew - 6.813376604891598e-44;
            num = ((((num * Pdew + 1.713669905493848e-36) * Pdew - 1.718322373036316e-29) * Pdew - 1.366065654986583e-23) * Pdew + 8.860409110368428e-16) * Pdew + 1.002252270155016e-9;
            // Multiply by Pdew, then add 1, so 0.0001349122952385613 is the linear denominator
            // coefficient.
            num = (((num * Pdew + 0.0001349122952385613) * Pdew) + 1);
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Tdew; at Tdew = 0 it returns 1931574.508556165.
        /// </summary>
        unsafe static internal double bfn(CXProperties* a, double Tdew)
        {
            double returnValue;
            returnValue = ((5.740310844971941e-19 * Tdew - 2.058022859776486e-15) * Tdew + 2.928766219616441e-12) * Tdew - 1.943822160422781e-9;
            returnValue = ((((returnValue * Tdew + 3.261278671778968e-7) * Tdew + 0.0004136191087709004) * Tdew - 0.3415884385767416) * Tdew + 123.4872378458511) * Tdew - 23469.9218219208;
            returnValue = returnValue * Tdew + 1.931574508556165E6;
            // Denominator starts from a positive leading coefficient near 2.46e-26 and finishes
            // with linear coefficient -0.01347330391996949 and constant 1.
            double num = (2.461857100596339e-26 * Tdew + 3.613095929451848e-23) * Tdew - 4.100896087383977e-19;
            num = ((((num * Tdew + 9.071007005454279e-16) * Tdew - 1.02113028630212e-12) * Tdew + 6.935412305988451e-10) * Tdew - 3.005105149313031e-7) * Tdew + 8.282721816947933e-05;
            num = (((num * Tdew - 0.01347330391996949) * Tdew) + 1);
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Pbubble; at Pbubble = 0 the value is 999.9511504176021.
        /// </summary>
        unsafe static internal double bfo(CXProperties* a, double Pbubble)
        {
            double returnValue;
            returnValue = (4.502435177509739e-44 - Pbubble * 2.475934804689295e-52) * Pbubble - 2.616230479916363e-36;
            returnValue = ((((returnValue * Pbubble + 6.456765832656548e-29) * Pbubble - 5.961249363289954e-22) * Pbubble - 1.153758807840272e-15) * Pbubble + 3.419738965430611e-8) * Pbubble + 0.024290249341337;
            returnValue = (returnValue * Pbubble + 999.9511504176021);
            double num = (8.112892819652922e-56 * Pbubble + 2.246403101958731e-47) * Pbubble - 2.295795011143771e-39;
            // After 3.929764592758851e-11 the chain multiplies by Pbubble with no added
            // coefficient, so that power has a zero coefficient, then ends with linear term
            // 2.540513665101813e-05 and constant 1.
            num = ((((((num * Pbubble + 7.297174576361912e-32) * Pbubble - 8.462439402309517e-25) * Pbubble + 2.268525727926784e-19) * Pbubble + 3.929764592758851e-11) * Pbubble) + 2.540513665101813e-05) * Pbubble + 1;
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Tbubble; at Tbubble = 0 the result is 1158.758996424354.
        /// </summary>
        unsafe static internal double bfp(CXProperties* a, double Tbubble)
        {
            double returnValue;
            returnValue = (5.47987155230116e-18 - Tbubble * 1.317052037884171e-21) * Tbubble - 9.944090410137756e-15;
            returnValue = ((((returnValue * Tbubble + 1.04111561890571e-11) * Tbubble - 7.015818281362606e-9) * Tbubble + 3.199797793007065e-6) * Tbubble - 0.0009951787889262997) * Tbubble + 0.201664476924266;
            returnValue = (returnValue * Tbubble - 23.47167186125801) * Tbubble + 1158.758996424354;
            double num = (4.324689003569547e-21 - Tbubble * 9.896615122493016e-25) * Tbubble - 8.16412060922274e-18;
            // This statement stops at the linear coefficient -0.02041793015225789; the next line
            // multiplies by Tbubble and adds 1.
            num = ((((((num * Tbubble + 8.806850813648388e-15) * Tbubble - 6.054208585411906e-12) * Tbubble + 2.79025066125528e-9) * Tbubble - 8.705175145026985e-7) * Tbubble + 0.0001761874106743204) * Tbubble) - 0.02041793015225789;
            num = (num * Tbubble + 1);
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Pdew; at Pdew = 0 it returns 0.004910743992266017.
        /// </summary>
        unsafe static internal double bfq(CXProperties* a, double Pdew)
        {
            double returnValue;
            returnValue = ((2.250781624151828e-54 * Pdew - 2.308957396125272e-46) * Pdew + 7.293246743890006e-39) * Pdew - 4.323109553011574e-32;
            returnValue = ((((returnValue * Pdew - 1.42434843175639e-24) * Pdew + 1.547915072540924e-17) * Pdew + 3.516927115389974e-11) * Pdew + 6.350598871616559e-06) * Pdew + 0.004910743992266017;
            double num = ((1.389907826206993e-48 - Pdew * 6.657994078106454e-57) * Pdew - 8.855314162308636e-41) * Pdew + 2.163444529867065e-33;
            // Two steps here multiply by Pdew with no added coefficient before the next one, so
            // those powers are absent from the denominator.
            num = ((((((num * Pdew - 9.707951581803126e-27) * Pdew - 3.512492444917455e-19) * Pdew + 3.417449480525442e-12) * Pdew) + 6.737287191827632e-06) * Pdew) + 1;
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Tdew; at Tdew = 0 the value is 0.2845256470309979.
        /// </summary>
        unsafe static internal double bfr(CXProperties* a, double Tdew)
        {
            double returnValue;
            returnValue = (7.284314101148235e-21 - Tdew * 2.009709191761577e-24) * Tdew - 1.147108470264498e-17;
            returnValue = ((((returnValue * Tdew + 1.031526177920728e-14) * Tdew - 5.84854535976567e-12) * Tdew + 2.172593373118802e-9) * Tdew - 5.296765965946473e-7) * Tdew + 8.184031298934628e-05;
            returnValue = (returnValue * Tdew - 0.007281136509665084) * Tdew + 0.2845256470309979;
            double num = ((3.518905977153498e-28 * Tdew - 1.902227785262158e-24) * Tdew + 4.651105759233191e-21) * Tdew - 6.773910000729014e-18;
            num = ((((num * Tdew + 6.508548372668508e-15) * Tdew - 4.31271305463355e-12) * Tdew + 1.997532529085723e-9) * Tdew - 6.393828711000252e-7) * Tdew + 0.0001355755268410836;
            // Linear coefficient -0.01723204497330455, then the constant 1.
            num = (((num * Tdew - 0.01723204497330455) * Tdew) + 1);
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Returns bft for the same value, so bfs and bft agree for equal inputs, e.g.
        /// 169.4402110614515 at zero.
        /// </summary>
        unsafe static internal double bfs(CXProperties* a, double Pbubble)
        {
            return bft(a, Pbubble);
        }

        /// <summary>
        /// Rational function of Pdew; at Pdew = 0 it returns 169.4402110614515. Also reached
        /// through bfs.
        /// </summary>
        unsafe static internal double bft(CXProperties* a, double Pdew)
        {
            double returnValue;
            returnValue = ((4.474145199386104e-44 * Pdew - 9.747256307728075e-37) * Pdew + 4.011323580719229e-30) * Pdew + 3.70111282543139e-23;
            returnValue = ((returnValue * Pdew - 2.969401833404068e-16) * Pdew + 3.35397154662036e-10) * Pdew + 0.001054098207632927;
            returnValue = returnValue * Pdew + 169.4402110614515;
            // Denominator in Horner form ending with linear coefficient 4.822277676688618e-06 and
            // constant 1 on the next line.
            double num = ((1.36026619156942e-46 - Pdew * 6.654543339564227e-55) * Pdew - 2.330681312051838e-39) * Pdew - 1.531128854385028e-34;
            num = ((((((num * Pdew + 2.030083554230248e-25) * Pdew - 1.123553396648256e-18) * Pdew + 6.882982758770922e-13) * Pdew) + 4.822277676688618e-06) * Pdew) + 1;
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Returns bfv for the same value, so bfu and bfv give identical results for equal inputs.
        /// </summary>
        unsafe static internal double bfu(CXProperties* a, double Tbubble)
        {
            return bfv(a, Tbubble);
        }

        /// <summary>
        /// Rational function of Tdew; at Tdew = 0 the result is 936128.278786721. Also reached
        /// through bfu.
        /// </summary>
        unsafe static internal double bfv(CXProperties* a, double Tdew)
        {
            double returnValue;
            returnValue = (6.464152070451273e-13 - Tdew * 2.847850408212515e-16) * Tdew - 6.482650278844403e-10;
            returnValue = (((((returnValue * Tdew + 3.769039080200502e-7) * Tdew - 0.0001399736940610592) * Tdew + 0.0344284764161039) * Tdew - 5.607895202552633) * Tdew + 583.3078103394192) * Tdew - 35161.69422942379;
            returnValue = returnValue * Tdew + 936128.278786721;
            double num = (2.233155414023092e-25 * Tdew - 6.463636283837846e-22) * Tdew + 8.443092213325302e-19;
            num = ((((((num * Tdew - 6.555297704066629e-16) * Tdew + 3.349531510052758e-13) * Tdew - 1.176351326782716e-10) * Tdew) + 2.873440864729548e-08) * Tdew) - 4.815249906795786e-06;
            // Finishes the denominator; the last multiplication by Tdew follows the linear
            // coefficient -0.03436490572367682, then 1 is added.
            num = (((num * Tdew + 0.0005290887401763) * Tdew - 0.03436490572367682) * Tdew) + 1;
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Pbubble; at Pbubble = 0 the value is -16161.85026412761.
        /// </summary>
        unsafe static internal double bfw(CXProperties* a, double Pbubble)
        {
            double returnValue;
            returnValue = (1.119943391491929e-53 - Pbubble * 3.215635251221318e-61) * Pbubble - 1.444651530813534e-46;
            returnValue = (((((returnValue * Pbubble + 6.676678240477937e-40) * Pbubble + 2.513850589761821e-33) * Pbubble - 4.466353728276628e-26) * Pbubble + 2.172841231605848e-19) * Pbubble - 4.686489049117637e-13) * Pbubble + 2.584574454056455e-07;
            returnValue = (returnValue * Pbubble + 0.4527230121722164) * Pbubble - 16161.85026412761;
            double num = (2.965426654848767e-60 - Pbubble * 3.733421318186066e-67) * Pbubble + 2.348598235179141e-52;
            // Contains a multiply by Pbubble with no added coefficient, giving one zero power in
            // the denominator, before the trailing terms.
            num = (((((((num * Pbubble - 5.961747065996985e-45) * Pbubble + 6.32192310784074e-38) * Pbubble - 3.550647523632292e-31) * Pbubble + 1.028924117837552e-24) * Pbubble - 9.33941464616851e-19) * Pbubble) - 2.356197974863056e-12) * Pbubble + 5.127471783496166e-06;
            num = (num * Pbubble + 1);
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Tbubble; at Tbubble = 0 it returns -419553.7239634708.
        /// </summary>
        unsafe static internal double bfx(CXProperties* a, double Tbubble)
        {
            double returnValue;
            returnValue = (2.168126564400543e-17 * Tbubble - 6.204082675297669e-14) * Tbubble + 7.731427342025712e-11;
            returnValue = (((((returnValue * Tbubble - 5.526910146185499e-8) * Tbubble + 2.503749478529904e-05) * Tbubble - 0.007466117429538813) * Tbubble + 1.467156090721231) * Tbubble - 183.3357941587003) * Tbubble + 13224.29753398411;
            returnValue = returnValue * Tbubble - 419553.7239634708;
            double num = (3.378151367446747e-23 * Tbubble - 7.12261269804654e-20) * Tbubble + 5.901822411530928e-17;
            // The denominator chain has steps that multiply by Tbubble without adding a
            // coefficient, so those powers drop out, and it ends with linear coefficient
            // -0.02384456925320407 and constant 1.
            num = ((((((((num * Tbubble - 2.134023852969368e-14) * Tbubble + 7.927205879315699e-14) * Tbubble + 2.960328991066643e-9) * Tbubble - 1.207868884870278e-6) * Tbubble) + 0.000236138974101998) * Tbubble) - 0.02384456925320407) * Tbubble + 1;
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Pdew; at Pdew = 0 the result is 408380.0991380786.
        /// </summary>
        unsafe static internal double bfy(CXProperties* a, double Pdew)
        {
            double returnValue;
            returnValue = (7.243387684284002e-47 - Pdew * 1.09534135973357e-54) * Pdew - 1.59522237885949e-39;
            returnValue = ((((returnValue * Pdew + 1.587803106402433e-32) * Pdew - 7.10337351668783e-26) * Pdew + 7.400323517631353e-20) * Pdew + 3.93820083749574e-13) * Pdew - 1.126364940120231e-06;
            returnValue = returnValue * Pdew + 1.176411652001876;
            returnValue = returnValue * Pdew + 408380.0991380786;
            double num = (3.834453547992729e-68 * Pdew - 2.935982314985399e-60) * Pdew + 1.471437304227009e-52;
            num = ((((((num * Pdew - 3.178136321336781e-45) * Pdew + 3.18521381096492e-38) * Pdew - 1.412414369078238e-31) * Pdew + 1.166193369334953e-25) * Pdew) + 9.626276662829196e-19) * Pdew - 2.575294468240026e-12;
            // Linear coefficient 2.606122709053946e-06, then the constant 1.
            num = (num * Pdew + 2.606122709053946e-06) * Pdew + 1;
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Tdew; at Tdew = 0 it returns 305276.3789411402.
        /// </summary>
        unsafe static internal double bfz(CXProperties* a, double Tdew)
        {
            double returnValue;
            returnValue = (5.264947483998945e-14 - Tdew * 1.984298113955581e-17) * Tdew - 6.184615536006651e-11;
            returnValue = (((((returnValue * Tdew + 4.224191618633489e-8) * Tdew - 1.849900964788795e-5) * Tdew + 0.00538980037640391) * Tdew - 1.045338828155426) * Tdew + 130.2085457658424) * Tdew - 9456.840369879255;
            returnValue = returnValue * Tdew + 305276.3789411402;
            double num = (1.299513222667165e-25 * Tdew - 4.005420390787971e-22) * Tdew + 5.570127266809188e-19;
            num = ((((((num * Tdew - 4.594071913555869e-16) * Tdew + 2.485521091261336e-13) * Tdew - 9.209828635350829e-11) * Tdew + 2.365932598761118e-08) * Tdew) - 4.160079362370032e-06) * Tdew + 0.0004791695180998056;
            // Linear coefficient -0.03265346304522561 and constant 1 close the denominator.
            num = (((num * Tdew - 0.03265346304522561) * Tdew) + 1);
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Pbubble; at Pbubble = 0 the value is 1334.444205474268.
        /// </summary>
        unsafe static internal double bga(CXProperties* a, double Pbubble)
        {
            double returnValue;
            returnValue = (5.905717861831918e-64 * Pbubble - 3.394584146143839e-56) * Pbubble + 7.792510614154533e-49;
            returnValue = (((((returnValue * Pbubble - 9.334476397941688e-42) * Pbubble + 6.206303707307956e-35) * Pbubble - 2.106297710699608e-28) * Pbubble + 1.524795781917938e-22) * Pbubble + 1.308635459287867e-15) * Pbubble - 4.229064835095244e-09;
            returnValue = (returnValue * Pbubble + 0.003923272941403293) * Pbubble + 1334.444205474268;
            double num = (1.792797101139922e-67 * Pbubble - 1.82102209320908e-59) * Pbubble + 5.407222494482134e-52;
            num = (((((((num * Pbubble - 7.629405353399667e-45) * Pbubble + 5.813475185418022e-38) * Pbubble - 2.351226062096942e-31) * Pbubble + 3.668677687443314e-25) * Pbubble) + 6.211731651450339e-19) * Pbubble) - 3.202096972569966e-12;
            // Ends the denominator with linear coefficient 3.486613735740569e-06 and constant 1.
            num = (num * Pbubble + 3.486613735740569e-06) * Pbubble + 1;
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Tbubble; at Tbubble = 0 the result is 1821.756730675127.
        /// </summary>
        unsafe static internal double bgb(CXProperties* a, double Tbubble)
        {
            double returnValue;
            returnValue = (1.111029456420524e-22 * Tbubble - 4.355347408325325e-19) * Tbubble + 7.130539463411686e-16;
            returnValue = (((((returnValue * Tbubble - 6.600469010778314e-13) * Tbubble + 3.880518771524145e-10) * Tbubble - 1.526695469344134e-07) * Tbubble + 4.092027534327281e-05) * Tbubble - 0.007404216747489226) * Tbubble + 0.8676834252397394;
            returnValue = (returnValue * Tbubble - 59.57032042563648) * Tbubble + 1821.756730675127;
            double num = (3.688463203669766e-23 - Tbubble * 4.214360931290354e-26) * Tbubble + 6.485860439209272e-20;
            num = (((((((num * Tbubble - 1.37969097486027e-16) * Tbubble + 1.143786011295913e-13) * Tbubble - 5.502268243294169e-11) * Tbubble + 1.688727823267385e-08) * Tbubble) - 3.373134516202126e-06) * Tbubble) + 0.0004265110658172181;
            // Linear coefficient -0.03111292469971645, then the constant 1.
            num = (num * Tbubble - 0.03111292469971645) * Tbubble + 1;
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Pdew; at Pdew = 0 it returns 0.3144035201681015.
        /// </summary>
        unsafe static internal double bgc(CXProperties* a, double Pdew)
        {
            double returnValue;
            returnValue = (1.266949485284466e-58 * Pdew - 3.381430639254615e-51) * Pdew + 2.313981463500185e-44;
            returnValue = ((((returnValue * Pdew + 1.168541858793159e-37) * Pdew - 2.233852648085214e-30) * Pdew + 1.051183028378339e-23) * Pdew - 1.987107316839747e-17) * Pdew + 1.031870430433077e-11;
            returnValue = (returnValue * Pdew + 2.757880533730432e-05) * Pdew + 0.3144035201681015;
            double num = (1.627232151603011e-53 - Pdew * 3.170923105057418e-61) * Pdew - 2.79845834528252e-46;
            num = ((((((num * Pdew + 1.681624662986076e-39) * Pdew + 4.454356026300822e-33) * Pdew - 1.037665565097182e-25) * Pdew + 4.876951401944891e-19) * Pdew) - 9.489507145690307e-13) * Pdew + 5.87986601052995e-07;
            // The preceding statement ends at linear coefficient 5.87986601052995e-07; this step
            // multiplies by Pdew and adds 1.
            num = (num * Pdew + 1);
            returnValue /= num;
            return returnValue;
        }

        /// <summary>
        /// Rational function of Tdew of lower degree than most here. Example: Tdew = 0 gives
        /// 10.62533210531202 / 1.
        /// </summary>
        unsafe static internal double bgd(CXProperties* a, double Tdew)
        {
            double returnValue;
            returnValue = (1.743924880693579e-08 - Tdew * 1.401941462865557e-11) * Tdew - 8.49574715878531e-6;
            returnValue = (((returnValue * Tdew + 0.002020839968795312) * Tdew - 0.2343546209651565) * Tdew + 10.62533210531202);
            double num = (9.963205198057289e-16 * Tdew - 1.79898897673784e-12) * Tdew + 1.378498583131475e-9;
            // Extra parentheses do not change evaluation order; the chain still multiplies by Tdew
            // before adding the linear coefficient -0.01801943079165318, then multiplies again and
            // adds 1.
            num = ((((((num * Tdew - 5.751189204460425e-07) * Tdew + 0.0001379269724554359) * Tdew) - 0.01801943079165318) * Tdew + 1));
            returnValue /= num;
            return returnValue;
        }
    }
}
