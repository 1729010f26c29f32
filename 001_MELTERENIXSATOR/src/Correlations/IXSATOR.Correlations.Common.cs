using System;
using System.Linq;
using MELTEREN.Common;

namespace MELTEREN.IXSATOR.Correlations
{
    public enum ACorrelationInputNeeds
    {
        AirOutletDensity
    }

    // This enumeration defines the known list of inputs for correlations. If new types are needed but this enumeration
    // must be updated.
    public enum ACorrelationInputs
    {
        FinType,
        VerticalSpacingSt,
        HorizontalSpacingSl,
        TubeOD
    }

    /// <summary>
    /// Returns nothing; the air heat transfer coefficients are written into the caller-supplied
    /// outputAirHTC array, cell by cell against inputAirVelocity.
    /// </summary>
    public delegate void AirHTCAggregateDelegate(AirHTCDPInputs airInputs, double[,] inputAirVelocity,
                                                 double[,] outputAirHTC);

    public delegate double AirHTCDPDelegate(AirHTCDPInputs refInputs, double[,] vel);

    public delegate double AirHTCDPExternalDelegate(AirHTCDPInputs refInputs);

    /// <summary>
    /// Works like AirHTCAggregateDelegate, and also fills corrCondensate for wet-coil conditions.
    /// Both output arrays are allocated by the caller.
    /// </summary>
    public delegate void AirWetHTCAggregateDelegate(AirHTCDPInputs airInputs, double[,] inputAirVelocity,
                                                    double[,] outputAirHTC, double[,] corrCondensate);

    public delegate double CoilCostDelegate(RefrigerantHTCDPInputs refInputs);

    // This enumeration defines the known phases for targetting and tuning correlations
    public enum CorrelationPhase
    {
        None = -1,
        Air = 0,
        RefrigerantLiquid = 1,
        RefrigerantTwoPhase = 2,
        RefrigerantVapor = 3,
        AirWet = 4
    }

    /// <summary>
    /// None is -1, outside the range 0 to 4 used by the real properties.
    /// </summary>
    public enum CorrelationProperty
    {
        None = -1,
        HeatTransfer = 0,
        PressureDrop = 1,
        FinEfficiency = 2,
        VoidFraction = 3,
        BendPressureDrop = 4
    }

    /// <summary>
    /// Fills outputFinEfficiency from the heat transfer coefficients in inputAirHTC. The output
    /// array is provided by the caller.
    /// </summary>
    public delegate void FinEffAggregateDelegate(FinEfficiencyInputs refInputs, double[,] inputAirHTC,
                                                 double[,] outputFinEfficiency);

    public delegate double FinEfficiencyDelegate(FinEfficiencyInputs refInputs);

    public enum FlatTFADPCorrelations
    {
        KaysLondonDP,
        AchaichiaCowellPlateLouverFinDP,
        KimYounWebbPlainWavyFinDP
    }

    public enum FlatTFAHTCCorrelations
    {
        KaysLondonHTC,
        AchaichiaCowellPlateLouverFinHTC,
        KimYounWebbPlainWavyFinHTC
    }

    // This enumeration defines the list of comparisons for a input check
    public enum HXInputRangeComparison
    {
        BetweenInclusive = 0,
        BetweenExclusive = 1,
        GreaterThan = 2,
        LessThan = 3,
        GreaterThanEqualTo = 4,
        Equals = 5
    }

    /// <summary>
    /// Correlation provider for fin-and-tube and microchannel coils. Every method returns a single
    /// value for the inputs it is given.
    /// </summary>
    public interface IHXTFMCCorrelations
    {
        // TF-MC
        double GetAHTC(AirHTCDPInputs airinputs);

        double GetADP(AirHTCDPInputs airinputs);

        double GetRLHTC(RefrigerantHTCDPInputs refrigerantInputs);

        double GetRTPHTC(RefrigerantHTCDPInputs refrigerantInputs);

        double GetRVHTC(RefrigerantHTCDPInputs refrigerantInputs);

        double GetRLDP(RefrigerantHTCDPInputs refrigerantInputs);

        double GetRTPDP(RefrigerantHTCDPInputs refrigerantInputs);

        double GetRVDP(RefrigerantHTCDPInputs refrigerantInputs);

        double GetVoidFraction(VoidFractionInputs voidFractionInputs);

        // MC Specific
        double GetRLHeaderContractionDP(RefrigerantHTCDPInputs refrigerantInputs);

        double GetRTPHeaderContractionDP(RefrigerantHTCDPInputs refrigerantInputs);

        double GetRVHeaderContractionDP(RefrigerantHTCDPInputs refrigerantInputs);

        double GetRLHeaderExpansionDP(RefrigerantHTCDPInputs refrigerantInputs);

        double GetRTPHeaderExpansionDP(RefrigerantHTCDPInputs refrigerantInputs);

        double GetRVHeaderExpansionDP(RefrigerantHTCDPInputs refrigerantInputs);

        // Entries
        double GetRLHeaderEntryExpansionDP(RefrigerantHTCDPInputs refrigerantInputs);

        double GetRTPHeaderEntryExpansionDP(RefrigerantHTCDPInputs refrigerantInputs);

        double GetRVHeaderEntryExpansionDP(RefrigerantHTCDPInputs refrigerantInputs);

        double GetRLHeaderExitContractionDP(RefrigerantHTCDPInputs refrigerantInputs);

        double GetRTPHeaderExitContractionDP(RefrigerantHTCDPInputs refrigerantInputs);

        double GetRVHeaderExitContractionDP(RefrigerantHTCDPInputs refrigerantInputs);

        // MC-Specific, Cost
        double GetCoilCost(CoilCostInputs costInputs);
    }

    // This enumeration defines the known types of Micro Channel air side pressure drop correlations
    public enum MCADPCorrelations
    {
        [FriendlyName("Kays-London")]
        KaysLondonDP,
        [FriendlyName("Louver Fin: Kim-Bullard")]
        KimBullardLouverDP,
        [FriendlyName("Louver Fin: Chang-Wang")]
        ChangWangLouverDP,
        [FriendlyName("Louver Fin: Dong et al.")]
        DongChenChenZhangZhouLouverDP, // must use Dong-Chen-Zhang-Zhou Void Fraction passed as input
        [FriendlyName("Louver Fin: Park-Jacobi")]
        ParkJacobiLouverDP,
    }

    // This enumeration defines the known types of Micro Channel air side heat transfer coefficient correlations
    public enum MCAHTCCorrelations
    {
        [FriendlyName("Kays-London")]
        KaysLondonHTC,
        [FriendlyName("Louver Fin: Kim-Bullard")]
        KimBullardLouverHTC,
        [FriendlyName("Louver Fin: Chang-Wang")]
        ChangWangLouverHTC,
        [FriendlyName("Louver Fin: Dong et al.")]
        DongChenChenZhangZhouLouverHTC,
        [FriendlyName("Louver Fin: Park-Jacobi")]
        ParkJacobiLouverHTC,
    }

    // This enuemration defines the list of Fin efficiency correlations available for Fin-and-Tube and MicroChannel heat exchangers
    public enum MCFinEfficiencyCorrelations
    {
        ClassicFinEfficiency,
        ChangWangFinEfficiency
    }

    // This enumeration defines the known types of micro channel subcooled bending pressure drop correlations 
    public enum MCRLBendDPCorrelations
    {
        Ito
    }

    public enum MCRLDPCorrelations
    {
        BlasiusType,
        Churchill,
        BhattiShahMCRLDP,
        SwameeJainMCRLDP,
    }

    public enum MCRLHCCorrelation
    {
        YinBullardHrnjak
    }

    // This enumeration defines the known types of micro channel subcooled header Entry Expansion pressure drop correlations 
    public enum MCRLHEntryExpansionDPCorrelation
    {
        [FriendlyName("Shah-Sekulic Generic Expansion")]
        ShahSekulicEntryExpansionDP
    }

    // This enumeration defines the known types of micro channel subcooled header Exit Contraction pressure drop correlations 
    public enum MCRLHExitContractionDPCorrelation
    {
        [FriendlyName("Shah-Sekulic Generic Contraction")]
        ShahSekulicExitContractionDP
    }

    // This enumeration defines the known types of refrigerant heat transfer correlations
    public enum MCRLHTCCorrelations
    {
        DittusBoelter,
        [FriendlyName("Gnielinski")]
        Gnielinski,
        [FriendlyName("Petukhov - Popov")]
        PetukhovPopovRLHTC,
        [FriendlyName("ARI-410 Std. Smooth Tube")]
        ARI410SmoothTubeRLHTC,
        PengPetersonLaminarRLHTC,
        PengPetersonTurbulentRLHTC,
        DittusBoelterTurbulent
    }

    public enum MCRTPBendDPCorrelations
    {
        ChenWangLinR410ABendDP,
        ChenHuangWangBendDP
    }

    /// <summary>
    /// The member names keep their spelling because they are stored by name. Only the FriendlyName
    /// text controls how they are displayed.
    /// </summary>
    public enum MCRTPDPCorrelations
    {
        [FriendlyName("Homogeneous")]
        Homogenuous,
        [FriendlyName("Lockhart-Martinelli")]
        LockhartMartinelli,
        [FriendlyName("Friedel")]
        Friedel,
        [FriendlyName("Evap : Jung-Radermacher")]
        JungRadermacherDP,
        [FriendlyName("Evap : Cheng-Thome Flow Map, 2008, CO2")]
        ChengThomeTPCO2EvapFlowPatternMap2008DP,
        [FriendlyName("Chen et al., R410A")]
        ChenEtAlR410ADP,
        [FriendlyName("Evap : Park-Hrnjak")]
        ParkHrnjakBoilingDP,
        [FriendlyName("Jassim-Newell Probabilistic Flow Map, 2006")]
        JassimNewellProbabilisticFlowDP,
        [FriendlyName("Evap: Muller-Steinhagen-Heck, 2006")]
        MullerSteinhagenHeckDP,
        [FriendlyName("Mishima & Hibiki, 1996")]
        MishimaHibikiDP,
    }

    public enum MCRTPHCCorrelation
    {
        Coleman
    }

    // This enumeration defines the known types of micro channel two-phase header Entry Expansion pressure drop correlations 
    public enum MCRTPHEntryExpansionDPCorrelation
    {
        [FriendlyName("Chisolm Generic Expansion")]
        ChisolmGenericTPExpansionDP
    }

    // This enumeration defines the known types of micro channel two-phase header Exit Contraction pressure drop correlations 
    public enum MCRTPHExitContractionDPCorrelation
    {
        [FriendlyName("Schmidt-Friedel Generic Contraction")]
        SchmidtFriedelGenericTPContractionDP
    }

    // This enumeration defines the known types of micro channel two-phase heat transfer correlations 
    public enum MCRTPHTCCorrelations
    {
        Kandlikar,
        [FriendlyName("Evap: Jung-Radermacher")]
        JungRadermacherHTC,
        [FriendlyName("Evap: Shah's")]
        ShahEvap,
        [FriendlyName("Evap: Gungor-Winterton")]
        GungerWinterton,
        [FriendlyName("Cond: Dobson")]
        Dobson,
        [FriendlyName("Cond: Shah's")]
        ShahCond,
        Traviss,
        [FriendlyName("Evap: Kandlikar-Balasubramanian")]
        KandlikarBalasubramanianEvapMCRTPHTC,
        ChengThomeTPCO2EvapFlowPatternMap2008HTC,
        YunEtAlR410MCHTC
    }

    // This enumuration defines the third-party near-saturated bending pressure drop correlations
    public enum MCRVBendDPCorrelations
    {
        Ito
    }

    // This enumuration defines the third-party near-saturated pressure drop correlations
    public enum MCRVDPCorrelations
    {
        BlasiusType,
        Churchill
    }

    public enum MCRVHCCorrelation
    {
        YinBullardHrnjak
    }

    // This enumeration defines the known types of micro channel near-saturated header Entry Expansion pressure drop correlations 
    public enum MCRVHEntryExpansionDPCorrelation
    {
        [FriendlyName("Shah-Sekulic Generic Expansion")]
        ShahSekulicEntryExpansionDP
    }

    // This enumeration defines the known types of micro channel near-saturated header Exit Contraction pressure drop correlations 
    public enum MCRVHExitContractionDPCorrelation
    {
        [FriendlyName("Shah-Sekulic Generic Contraction")]
        ShahSekulicExitContractionDP
    }

    // This enumeration defines the known types of micro channel refrigerant near-saturated vapor heat transfer correlations
    public enum MCRVHTCCorrelations
    {
        DittusBoelter,
        Gnielinski,
        GnielinskiSupCritCO2,
        LiaoZhaoCO2HTC,
        HuaiCO2HTC,
        DittusBoelterTurbulent
    }

    // This enumuration defines the list of Void Fraction correlations for multiport heat exchanger geometries
    public enum MCVoidFractionCorrelations
    {
        Homogeneous,
        Armand,
        AliSadatomiKawaji
    }

    // This enumeration defines the known list of inputs for correlations. If new types are needed but this enumeration
    // must be updated.
    public enum RCorrelationInputNeeds
    {
        NeedsTWallForCalculation
    }

    // This enumeration defines the known list of inputs for correlations. If new types are needed but this enumeration
    // must be updated.
    public enum RCorrelationInputs
    {
        TubeID,
        Re,
        G,
        Quality,
        TubeOD,
        Refrigerant
    }

    public delegate double RefrigerantHTCDPDelegate(RefrigerantHTCDPInputs refInputs);

    // This enumeration defines the known types of air side pressure drop correlations for fin-and-tube heat exchangers
    public enum TFADPCorrelations
    {
        [FriendlyName("Plate/Wavy Fin: Kim-Webb")]
        KimYounWebbPlainWavyFinDP,
        [FriendlyName("Louver Fin: Chang-Wang")]
        WangChangLouverFinDP,
        [FriendlyName("Plate Fin: Wang-Chi-Chang")]
        WangChiChangPlateFin,
        [FriendlyName("Slit Fin: Wang-Lee")]
        WangLeeSlitFin,
        [FriendlyName("Wavy-Herringbone: Wang-Hwang-Lin")]
        WangHwangLinWavyHerringboneFinDP,
        [FriendlyName("Wavy-Louver: Wang-Tsai-Lu")]
        WangTsaiLuWavySmoothLouveredFinDP,
        [FriendlyName("Bare Tube (No fin): Zhukauskas")]
        ZhukauskasBareTubes,
        [FriendlyName("Wavy-Herringbone: Wang-Fu-Chang")]
        WangFuChangWavyHerringbone,
        [FriendlyName("Wavy-Herringbone: Mirth-Ramadhyani")]
        MirthRamadhyaniWavyHerringbone
    }

    // This enumeration defines the known types of heat transfer coefficient (outside tube surface) correlations
    public enum
        TFAHTCCorrelations
    {
        [FriendlyName("Plate/Wavy Fin: Kim-Youn-Webb")]
        KimYounWebbPlainWavyFinHTC,
        [FriendlyName("Louver Fin: Chang-Wang")]
        ChangWangLouverFinHTC,
        [FriendlyName("Plate Fin: Wang-Chi-Chang")]
        WangChiChangPlateFinHTC, // was WangChiChangPlainLouverFinHTC
        [FriendlyName("Slit Fin: Wang-Lee")]
        WangLeeSlitFin,
        [FriendlyName("Wavy-Herringbone Fin: Wang-Hwang-Lin")]
        WangHwangLinWavyHerringboneFinHTC,
        [FriendlyName("Wavy Louver Fin: Wang-Tsai-Lu")]
        WangTsaiLuWavySmoothLouveredFinHTC,
        /// <summary>
        /// The three Granryd members, 6, 7 and 8, have no FriendlyName, so their member names
        /// themselves are what gets stored.
        /// </summary>
        GranrydPlateHTC_OneBankPerFinSheet, // do not rename this (recall it is serialized as a save file value)
        GranrydPlateHTC_TwoBankPerFinSheet, // do not rename this (recall it is serialized as a save file value)
        GranrydPlateHTC_ThreeBankPerFinSheet, // do not rename this (recall it is serialized as a save file value)
        [FriendlyName("Bare Tube (No fin): Zhukauskas")]
        ZhukauskasBareTubes,
        [FriendlyName("Louver Fin: Chang-Wang (Re based on u_max)")]
        ChangWangLouverFinHTC_uMax = 9001, // leave this aside from the others at 9001
        [FriendlyName("Wavy Herringbone Fin: Wang-Fu-Chang")]
        WangFuChangWavyHerringbone = 10,
        [FriendlyName("Wavy Herringbone Fin: Mirth-Ramadhyani")]
        MirthRamadhyaniWavyHerringbone = 11
    }

    // This enumeration defines the known types of wet air side pressure drop correlations for fin-and-tube heat exchangers
    public enum TFAWetDPCorrelations
    {
        [FriendlyName("Louver Fin: Wang-Lin-Lee")]
        WetWangLinLeeLouverADP,
        [FriendlyName("Plain Fin: Wang-Lin-Lee")]
        WetWangLinLeePlainADP,
        [FriendlyName("Wavy-Herringbone Fin: Ling-Hwang-Wang")]
        WetLinHwangWangHerringboneWavyADP
    }

    // This enumeration defines the known types of heat transfer coefficient (outside tube surface) correlations
    public enum TFAWetHTCCorrelations
    {
        WetWangLinLeeLouverAHTC,
        WetWangLinLeePlainAHTC,
        WetLinHwangWangHerringboneWavyAHTC
    }

    /// <summary>
    /// Fin efficiency choices for fin-and-tube coils. Microchannel coils use
    /// MCFinEfficiencyCorrelations instead.
    /// </summary>
    public enum TFFinEfficiencyCorrelations
    {
        SchmidtFinEfficiency,
        ARI410FinEfficiency
    }

    // This enumeration defines the known types of subcooled return bendpressure drop correlations for fin-and-tube heat exchangers
    public enum TFRLBendDPCorrelations
    {
        Ito
    }

    // This enumeration defines the known types of refrigerant side pressure drop correlations for fin-and-tube heat exchangers
    public enum TFRLDPCorrelations
    {
        [FriendlyName("Blasius")]
        BlasiusTypeRLDP,
        [FriendlyName("Churchill")]
        ChurchillRLDP,
        [FriendlyName("Bhatti-Shah")]
        BhattiShahTFRLDP,
        [FriendlyName("Swami-Jain")]
        SwameeJainTFRLDP,
        [FriendlyName("Schlager-Bergles Microfin")]
        SchalgerBerglesMicrofinTFRLDP,
        [FriendlyName("Goto et al., Herringbone Microfin, R410A")]
        GotoEtAlHerringbone2001RLDP,
        [FriendlyName("Carnavos Microfin")]
        CarnavosMicrofinRLDP
    }

    // This enumeration defines the known types of refrigerant side heat transfer coefficient (inside tube surface) correlations
    public enum TFRLHTCCorrelations
    {
        [FriendlyName("Dittus-Boelter")]
        DittusBoelterRLHTC,
        [FriendlyName("Gnielinski")]
        GnielinskiRLHTC,
        [FriendlyName("Pteukhov-Popov")]
        PetukhovPopovRLHTC,
        [FriendlyName("Schalger-Bergles Microfin")]
        SchalgerBerglesMicrofinTFRLHTC,
        [FriendlyName("ARI-410 Std. Smooth Tube")]
        ARI410SmoothTubeRLHTC,
        [FriendlyName("Dittus-Boelter Turbulent")]
        DittusBoelterTurbulentRLHTC,
        [FriendlyName("Carnavos Microfin")]
        CarnavosMicrofinRLHTC
    }

    // This enumeration defines the known types of two-phase subcooled return bendpressure drop correlations for fin-and-tube heat exchangers
    public enum TFRTPBendDPCorrelations
    {
        Geary,
        ChenWangLinR410A
    }
}
