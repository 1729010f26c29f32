/*
 * Gives every fluid, refrigerant, brine and oil an int code, and attaches data to some of them
 * through FieldInfo and FluidDataRequirement attributes, which code reads back by reflection. The
 * codes do not run in one sequence. Named fluids take 0 to 162, with 104 unused. User and REFPROP
 * slots sit at 801 to 811 and 901 to 912, secondary fluids at 201 and 301 to 372, oils at 601 to
 * 606 and 1201 to 1203, and further entries at 2001 and above. Many names are aliases that share
 * another member's code, so a fluid is identified by its number, not its name.
 */
using MELTEREN.Common;

namespace MELTEREN.Fluids
{
    /// <summary>
    /// Because the type is backed by int, any int casts to a Refrigerant without error, including
    /// codes no member has, such as 104. Use Enum.IsDefined to tell a named code from an unnamed
    /// one.
    /// </summary>
    public enum Refrigerant : int
    {
        Unknown = -1,

        /// <summary>
        /// Each FieldInfo pairs a key with a value, and the value's type depends on the key: GWP
        /// holds a double, Safety Group a string. Members list their keys in different orders
        /// (carbondioxide puts GWP first), so look entries up by key, not by position.
        /// </summary>
        [FieldInfo("Safety Group", "A1"),
         FieldInfo("GWP", 1300.0)]
        R134a = 0,

        /// <summary>
        /// Members without attributes, such as R22, return no metadata, so a lookup for GWP or
        /// Safety Group must handle finding nothing.
        /// </summary>
        R22 = 1,

        [FieldInfo("GWP", 1.0),
        FieldInfo("Safety Group", "A1")]
        carbondioxide = 2,

        ethane = 3,
        isobutane = 4,
        propane = 5,
        propylene = 6,
        R11 = 7,
        R12 = 8,
        R13 = 9,
        R14 = 10,
        butane = 11,
        R23 = 12,
        R32 = 13,
        R41 = 14,
        R113 = 15,
        R114 = 16,
        R115 = 17,
        R116 = 18,
        R123 = 19,
        R124 = 20,
        R125 = 21,
        ammonia = 22,
        R141b = 23,
        R142b = 24,
        R143a = 25,
        R152a = 26,
        RC318 = 27,
        R227ea = 28,
        R236fa = 29,
        R245ca = 30,
        R245fa = 31,
        R401A = 32,
        R401B = 33,
        R401C = 34,
        R402A = 35,
        R402B = 36,

        /// <summary>
        /// A Components string names the blend's members separated by slashes, then gives their
        /// fractions in the same order in parentheses. For R404A, R125 is 0.44, R143a 0.52 and
        /// R134a 0.04, which sum to 1.00. The numbers exist only inside the string, so any
        /// arithmetic on them needs parsing first.
        /// </summary>
        [FieldInfo("Safety Group", "A1"),
         FieldInfo("GWP", 3784.0),
         FieldInfo("Components", "R125/R143a/R134a (0.44/0.52/0.04)")]
        R404A = 37,

        R405A = 38,
        R406A = 39,
        R407A = 40,
        R407B = 41,

        [FieldInfo("Safety Group", "A1"),
         FieldInfo("GWP", 1653.0),
         FieldInfo("Components", "R32/R125/R134a (0.23/0.25/0.52)")]
        R407C = 42,

        R407D = 43,
        R407E = 44,
        R408A = 45,
        R409A = 46,
        R409B = 47,

        [FieldInfo("GWP", 1975.0),
         FieldInfo("Safety Group", "A1"),
         FieldInfo("Components", "R32/R125 (0.5/0.5)")]
        R410A = 48,

        R410B = 49,
        R411A = 50,
        R411B = 51,
        R414B = 52,
        R500 = 53,
        R502 = 54,
        R503 = 55,
        R504 = 56,
        R507A = 57,
        R508A = 58,
        R508B = 59,
        R236ea = 60,
        R501 = 61,
        User1 = 62,
        User2 = 63,
        argon = 64,
        benzene = 65,
        decaflourobutane = 66,
        dodecaflouropentane = 67,
        carbonmonoxide = 68,
        cyclohexane = 69,
        cyclopropane = 70,
        deuterium = 71,
        dueteriumoxide = 72,
        decane = 73,
        difluoromethoxydifluoromethane = 74,
        ethylene = 75,
        hydrogensulfide = 76,
        helium = 77,
        heptane = 78,
        hexane = 79,
        hydrogen = 80,
        isopentane = 81,
        krypton = 82,
        methane = 83,
        methanol = 84,
        neon = 85,
        neopentane = 86,
        nitrogentrifluoride = 87,
        nitrogen = 88,
        nonane = 89,
        octane = 90,
        oxygen = 91,
        parahydrogen = 92,
        pentane = 93,
        propyne = 94,
        R218 = 95,
        R365mfc = 96,
        RE134 = 97,
        sulfurhexafluoride = 98,
        sulferdioxide = 99,
        methylbenzene = 100,
        water = 101,
        xenon = 102,
        air = 103,

        /// <summary>
        /// Codes resume at 105 after air at 103; no member has 104.
        /// </summary>
        [FieldInfo("Safety Group", "A1"),
        FieldInfo("Components", "R290/R22/R218 (0.05/0.75/0.20)")]
        R403A = 105,

        R403B = 106,
        R412A = 107,
        R413A = 108,

        [FieldInfo("Components", "R22/R218 (0.44/0.56)"),
         FieldInfo("Safety Group", "A1")]
        R509A = 109,

        [FieldInfo("Components", "R125/R134a/R600 (0.466/0.50/0.034)"),
         FieldInfo("Safety Group", "A1")]
        R417A = 110,

        [FieldInfo("Components", "R125/R134a/isobutane (0.851/0.115/0.034)")]
        R422A = 111,

        [FieldInfo("Safety Group", "A1"),
         FieldInfo("Components", "R134a/R227ea (0.525/0.475)")]
        R423A = 112,

        [FieldInfo("Components", "R125/R134a/isobutane (0.651/0.315/0.034)"),
         FieldInfo("GWP", 2623.0)]
        R422D = 113,

        AirMoist = 114,

        [FieldInfo("Components", "R134a/R124/butane (0.59/0.395/0.015)"),
         FieldInfo("Safety Group", "A1")]
        R416A = 115,

        R418A = 116,
        R419A = 117,
        R420A = 118,
        R421A = 119,
        R421B = 120,

        [FieldInfo("Components", "R125/R134a/isobutane (0.55/0.42/0.03)")]
        R422B = 121,

        [FieldInfo("Components", "R125/R134a/isobutane (0.82/0.15/0.03)")]
        R422C = 122,

        R424A = 123,
        R425A = 124,
        R414A = 125,
        ethanol = 126,
        R415A = 127,

        [FieldInfo("Components", "R22/R152a (0.25/0.75)"),
        FieldInfo("Safety Group", "A2")]
        R415B = 128,

        [FieldInfo("Components", "R125/R134a/butane/isopentane (0.051/0.93/0.0013/0.006)")]
        R426A = 129,

        [FieldInfo("Components", "R32/R125/R143a/R134a (0.15/0.25/0.10/0.50)"),
        FieldInfo("GWP", 2013.0)]
        R427A = 130,

        R428A = 131,
        Acetone = 132,
        R1234yf = 133,
        R1234ze = 134,
        R1243zf = 135,
        R1225yez = 136,
        R429A = 137,
        R430A = 138,
        R431A = 139,
        R432A = 140,
        R433A = 141,
        R433B = 142,
        R433C = 143,
        R434A = 144,
        R435A = 145,
        R436A = 146,
        R436B = 147,
        R437A = 148,
        R438A = 149,

        [FieldInfo("Components", "R290/isobutane (0.5/0.5)")]
        Care30 = 150,

        R510A = 151,
        NitrousOxide = 152,
        DimethylEther = 153,
        R407F = 154,
        R444A = 155,
        R445A = 156,
        R446A = 157,
        R447A = 158,
        R511A = 159,
        R512A = 160,

        /// <summary>
        /// This entry uses the key Composition and gives percentages in square brackets, 73.0 +
        /// 15.0 + 12.0 = 100. Components entries instead give fractions in parentheses that sum to
        /// 1. Code that reads one key does not see the other.
        /// </summary>
        [FieldInfo("Composition", "R32/R1234yf/R1234ze(E) [73.0/15.0/12.0]")]
        L41a = 161,

        [FieldInfo("Composition", "R32/R1234yf [40.0/60.0]")]
        D2Y60 = 162,

        /// <summary>
        /// Source order has no effect on the values, because each member has an explicit number.
        /// These slots take 801 to 805, 810 and 811 even though the 2xx and 3xx members are written
        /// after them.
        /// </summary>
        RefpropUserRefrigerant1 = 801,
        RefpropUserRefrigerant2 = 802,
        RefpropUserRefrigerant3 = 803,
        RefpropUserRefrigerant4 = 804,
        RefpropUserRefrigerant5 = 805,
        RefpropUserFluidFile = 810,
        RefpropUserMixtureFile = 811,
        AmmoniaWater = 201,
        /// <summary>
        /// Members whose names end in a number have no FluidDataRequirement; the open-ended
        /// EthyleneGlycol and PropyleneGlycol at 350 and 351 do.
        /// </summary>
        EthyleneGlycol50 = 301,
        PropyleneGlycol60 = 302,
        PropyleneGlycol35 = 303,
        PropyleneGlycol40 = 304,
        PropyleneGlycol30 = 305,
        EthyleneGlycol30 = 306,
        EthyleneGlycol35 = 307,
        EthyleneGlycol40 = 308,
        EthyleneGlycol45 = 309,

        /// <summary>
        /// FluidDataRequirement takes a key, a readable label and the number 0.5. Members 350 and
        /// 351 use the key VolumeConcentration, while 360 and 361 use MassConcentration, so code
        /// that supplies the value must use the key declared on that member.
        /// </summary>
        [FluidDataRequirement("VolumeConcentration",
         "Volume Concentration",
         0.5)]
        EthyleneGlycol = 350,

        [FluidDataRequirement("VolumeConcentration",
         "Volume Concentration",
         0.5)]
        PropyleneGlycol = 351,
        SodiumChloride15Mass = 352,
        Methanol15Mass = 353,
        Ethanol18Mass = 354,
        PropyleneGlycol25Mass = 355,
        EthyleneGlycol22Mass = 356,

        [FluidDataRequirement("MassConcentration", "Mass Concentration Fraction", 0.5)]
        PropyleneGlycolMass = 360,

        [FluidDataRequirement("MassConcentration", "Mass Concentration Fraction", 0.5)]
        EthyleneGlycolMass = 361,
        EthyleneGlycol5Mass = 362,
        EthyleneGlycol10Mass = 363,
        EthyleneGlycol15Mass = 364,
        EthyleneGlycol20Mass = 365,
        EthyleneGlycol25Mass = 366,
        EthyleneGlycol30Mass = 367,
        PropyleneGlycol5Mass = 368,
        PropyleneGlycol10Mass = 369,
        PropyleneGlycol15Mass = 370,
        PropyleneGlycol20Mass = 371,
        PropyleneGlycol30Mass = 371,
        EthyleneGlycol80Mass = 372,
        UserRefrigerantSinglePhasePT = 901,
        UserRefrigerantSinglePhasePTx = 902,
        UserRefrigerant3 = 903,
        UserRefrigerant4 = 904,
        UserRefrigerant5 = 905,
        UserNamedRefrigerantSinglePhasePT = 910,
        UserNamedRefrigerantSinglePhasePTx = 911,
        UserSinglePhaseFluidPropertyString = 912,
        OilR22PlusMO = 601,
        OilR410APlusMO = 602,
        OilR410APlusPOE = 603,
        OilR134aPlusPOE = 604,
        OilR134aPlusPAG = 605,
        OilR404APlusPOE = 606,
        OilMO = 1201,
        OilPOE = 1202,
        OilPAG = 1203,
        /// <summary>
        /// Other spellings that callers use for the fluids above: each has the value of that fluid.
        /// </summary>
        None = Unknown, Invalid = Unknown, rfNone = Unknown, EC_NO_REFRIGERANT = Unknown,
        /// <summary>
        /// An alias has its target's value, so Enum.Parse on "R744" or "CO2" returns carbondioxide.
        /// ToString on that value may return any of the names that share it, so never compare
        /// ToString output with one particular spelling. A switch also cannot list two aliases of
        /// one value as separate cases, because the compiler rejects the duplicate case.
        /// </summary>
        AIR = air, Air = air, DryAir = air, Dry_Air = air,
        /// <summary>
        /// Seven aliases resolve to AirMoist (114), so the value 114 does not show which of these
        /// names a caller used.
        /// </summary>
        HumidAir = AirMoist, Humid_Air = AirMoist, Humidair = AirMoist, MoistAir = AirMoist, R114_Air = AirMoist, HeatXchangerPlaceHolder = AirMoist, SolutionLiBr = AirMoist,
        AMMONIA_WATER_MIX = AmmoniaWater, NH3H2O = AmmoniaWater, R201 = AmmoniaWater, r201 = AmmoniaWater,
        R201_IncompressibleLiquid = AmmoniaWater,
        Ammonia = ammonia, R717 = ammonia, CO2 = carbondioxide, CarbonDioxide = carbondioxide, R744 = carbondioxide,
        H2O = water, R718 = water, WATER = water, Water = water, R101_R718 = water, R103_Water = water,
        /// <summary>
        /// R134A differs from R134a only in case. Enum.Parse with ignoreCase matches either, and
        /// both give 0.
        /// </summary>
        Ethanol = ethanol, Methanol = methanol, Neon = neon, Nitrogen = nitrogen, R134A = R134a,
        R170 = ethane, R290 = propane, R600 = butane, R600a = isobutane, R83_EthyleneGlycol_50percent = EthyleneGlycol50,
        UserRefprop1 = RefpropUserRefrigerant1, UserRefprop2 = RefpropUserRefrigerant2,
        UserRefprop = RefpropUserFluidFile, RefpropUserDef = RefpropUserFluidFile,
        UserRefpropMixture = RefpropUserMixtureFile, RefpropUserMixture = RefpropUserMixtureFile,
        /// <summary>
        /// Fluids and fluid options callers name that have no counterpart above.
        /// </summary>
        Mixture = 2001, REFPROP = Mixture, RefropMixture = Mixture,
        /// <summary>
        /// These entries take codes from 2002 upward, skipping 2020 and 2024. A new fluid needs a
        /// code no other member holds, since a repeated number makes it an alias rather than a
        /// separate fluid.
        /// </summary>
        R114B2 = 2002, R123A = 2003, R123Serra = 2004, R132a = 2005, R134aSerra = 2006, R13B1 = 2007, R152 = 2008,
        R161 = 2009, R21 = 2010, R22B1 = 2011, R23R116Mixture = 2012, R40 = 2013, R502R13Mixture = 2014,
        RE143 = 2015, RE245 = 2016, RE347 = 2017, MEA = 2018, Brine = 2019, Dowtherm_A = 2021,
        DummyFluid = 2022, Vacuum = 2023, IrOilFilledSAECheck = 2025,
        rfMICROCHANNEL = 2026, usrDefined = 2027, User114 = 2028, UserRefrigerant = 2029, UserMixture = 2030,
        CustomMixture = 2031, RefpropUserFld = 2032, RefpropUserMix = 2033, Refprop7Mix = 2034, Refprop9User = 2035,
        Refprop9UserMix = 2036, UserCoolProp = 2037, UserCoolPropFile = 2038, UserCoolPropMixture = 2039,
        UserCoolPropMixtureFile = 2040, UserFluidCustom = 2041, UserFluidMATLAB = 2042, UserGasCustom = 2043,
        UserGasMATLAB = 2044, MassPropsPureFluid = 2045, MassPropsMixture = 2046, MassPropsUserFluid = 2047,
        MassPropsUserMixture = 2048, BICUBIC_LIBRARY = 2049, TABULAR_LIBRARY = 2050, USER_BICUBIC_MODEL = 2051,
        USER_TABULAR_MODEL = 2052,
    }
}
