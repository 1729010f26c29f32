/*
 * Defines, as int-backed enums, the units each physical quantity can be expressed in, together
 * with PhysicalQuantity, which names the quantity, and UnitSystem, which names a whole system.
 * Codes restart at 0 in every enum, so the bare int 1 means Feet in LengthUnits, Psi in
 * PressureUnits and Btu in EnergyUnits. Code that passes codes as plain ints, as
 * UnitConverterDelegate does, must track which quantity each code belongs to. Most enums put the
 * SI unit at 0; SIPrefixesUnits does not, and has BaseUnit at 10.
 */
namespace MELTEREN.Units
{
    public enum AccelerationUnits : int
    {
        MeterPers2 = 0,
        Ftpers2 = 1,
        Mpers2 = 2,
        Inchpers2 = 3,
    }

    public enum AngleUnits : int
    {
        Radian = 0,
        Degree = 1,
        Minute = 2,
        Second = 3,
        Grad = 4,
    }

    public enum AreaUnits : int
    {
        Meter2 = 0,
        Feet2 = 1,
        Cm2 = 2,
        Mm2 = 3,
        In2 = 4,
        Km2 = 5,
        Acre = 6,
        Mile2 = 7,
        Hectare = 8,
        Yards2 = 9,
    }

    public enum CapacitanceUnits : int
    {
        Farad = 0,
        MilliFarad = 1,
        MicroFarad = 2,
        NanoFarad = 3,
        PicoFarad = 4,
        EMUCapacitance = 5,

    }

    /// <summary>
    /// FoulingFactorUnits has the same two units under the same codes, but it is a separate enum
    /// type. A value of one converts to the other only by a cast through int.
    /// </summary>
    public enum ContactResistanceUnits : int
    {
        Meter2KPerWatt = 0,
        Ft2HrFPerBtu = 1,
    }

    public enum CurrentUnits : int
    {
        Ampere = 0,
        MilliAmpere = 1,
        MicroAmpere = 2,
        EMUCurrent = 3,
    }

    public enum DensityUnits : int
    {
        KgPerMeterCube = 0,
        LbmPerFeetCube = 1,
        GramPerCmCube = 2,
    }

    public enum DimensionLessUnits : int
    {
        DimensionLess = 0,
    }

    public enum DynamicViscosityUnits : int
    {
        Newtonsecperm2 = 0,
        LbfSecperFt2 = 1,
        Poise = 2,
        Centipoise = 3,
        LbmperSecFt = 4,
    }

    public enum EnergyUnits : int
    {
        Joule = 0,
        Btu = 1,
        Erg = 2,
        Cal = 3,
        KCal = 4,
        KWHour = 5,
        WHour = 6,
        KJoule = 7,
        KgFMeter = 8,
        FootPoundForce = 9,
    }

    public enum EnthalpyUnits : int
    {
        JoulePerKg = 0,
        BtuPerlb = 1,
        KiloJoulePerKg = 2,
    }

    public enum EntropyUnits : int
    {
        JoulePerKgK = 0,
        BtuPerLbmdegF = 1,
        CalPergmdegC = 2,
        CalPerkgmdegC = 3,
        KJoulePerKgK = 4,
    }

    public enum FoulingFactorUnits : int
    {
        Meter2KPerW = 0,
        Ft2HrFPerBtu = 1,
    }

    public enum HeatCapacityRateUnits : int
    {
        WattPerK = 0,
        BtuPerHrdegF = 1,
        KiloWattPerK = 2,
    }

    /// <summary>
    /// No member has code 3, because KJoulePerK is 4. Casting 3 gives an unnamed value, and any
    /// table indexed by code needs a gap at 3.
    /// </summary>
    public enum HeatCapacityUnits : int
    {
        JoulePerK = 0,
        BtuPerdegF = 1,
        CalPerdegC = 2,
        KJoulePerK = 4,
    }

    public enum HeatTransferCoefficientUnits : int
    {
        Wattperm2Kelvin = 0,
        Btuperhrft2Fahrenheit = 1,
    }

    public enum LengthUnits : int
    {
        Meter = 0,
        Feet = 1,
        Millimeter = 2,
        Inches = 3,
        Centimeter = 4,
        Microns = 5,
        Kilometer = 6,
        AngstromUnit = 7,
        Furlong = 8,
        Mile = 9,
        Yard = 10, 
    }

    public enum LuminousIntensityUnits : int
    {
        Candela = 0,
    }

    public enum MassFlowRateUnits : int
    {
        KgPerSecond = 0,
        LbmPerSecond = 1,
        KgPerHour = 2,
        LbmPerHour = 3,
        LbmPerMinute = 4,
    }

    public enum MassFluxUnits : int
    {
        KgPerm2Second = 0,
        LbmPerft2Second = 1,
        GmsPercm2Second = 2,
        KgPerm2Hour = 3,
        LbmPerft2Hour = 4,
    }

    public enum MassUnits : int
    {
        Kilogram = 0,
        Poundmass = 1,
        Gram = 2,
        Milligram = 3,
    }

    /// <summary>
    /// Codes run from 0 to 46 with no gaps, so a value can index a 47-entry array. SIPrefixes and
    /// Dimensionless are listed here alongside the physical quantities.
    /// </summary>
    public enum PhysicalQuantity : int
    {
        Mass = 0,
        Length = 1,
        Time = 2,
        Current = 3,
        LuminousIntensity = 4,
        Temperature = 5,
        Area = 6,
        Volume = 7,
        Velocity = 8,
        Acceleration = 9,
        Force = 10,
        Density = 11,
        Pressure = 12,
        MassFlowRate = 13,
        VolumeFlowRate = 14,
        ContactResistance = 15,
        HeatTransferCoefficient = 16,
        Enthalpy = 17,
        Entropy = 18,
        SpecificHeat = 19,
        Power = 20,
        FoulingFactor = 21,
        ThermalConductivity = 22,
        DynamicViscosity = 23,
        KinematicViscosity = 24,
        SurfaceRoughness = 25,
        SurfaceTension = 26,
        Energy = 27,
        SIPrefixes = 28,
        Voltage = 29,
        Torque = 30,
        Capacitance = 31,
        Angle = 32,
        AngularVelocity = 33,
        AngularAcceleration = 34,
        Luminance = 35,
        Frequency = 36,
        MagneticFlux = 37,
        MagneticFluxDensity = 38,
        Inductance = 39,
        Illuminance = 40,
        LuminousFlux = 41,
        TemperatureDelta = 42,
        MassFlux = 43,
        HeatCapacity = 44,
        Dimensionless = 45,
        HeatCapacityRate = 46,
    }

    public enum PowerUnits : int
    {
        Watt = 0,
        Btuperhr = 1,
        KiloWatt = 2,
        MegaWatt = 3,
        Horsepower = 4,
        TonneOfRefrigeration = 5,
    }

    public enum PressureUnits : int
    {
        Pascal = 0,
        Psi = 1,
        KiloPascal = 2,
        Bar = 3,
        Atmosphere = 4,
        MegaPascal = 5,
        Torr = 6,
        MilliTorr = 7,
        MMOfWater = 8,
        CmOfWater = 9,
        MeterOfWater = 10,
        InchesOfWater = 11,
        FtOfWater = 12,
        InchesOfHg = 13,
        FtOfHg = 14,
        PoundPerSqFoot = 15,
        Millibar = 16,
        DynePercmsq =17,
    }

    /// <summary>
    /// Prefixes run in order of size from Yocto at 0 to Yotta at 20, with BaseUnit at 10, so the
    /// code minus 10 counts steps from the base. A step is not a fixed factor. Milli (7) to Deci
    /// (9) is two codes for a factor of 100, while Kilo (13) to Mega (14) is one code for a factor
    /// of 1000.
    /// </summary>
    public enum SIPrefixesUnits : int
    {
        Yocto = 0,
        Zepto = 1,
        Patto = 2,
        Femto = 3,
        Pico = 4,
        Nano = 5,
        Micro = 6,
        Milli = 7,
        Centi = 8,
        Deci = 9,
        BaseUnit = 10,
        Deca = 11,
        Hecto = 12,
        Kilo = 13,
        Mega = 14,
        Giga = 15,
        Tera = 16,
        Peta = 17,
        Exa = 18,
        Zetta = 19,
        Yotta = 20,
    }

    /// <summary>
    /// These codes repeat EntropyUnits one for one, 0 to 4, but the two are separate types, so
    /// converting a value between them needs a cast through int.
    /// </summary>
    public enum SpecificHeatUnits : int
    {
        JoulePerKgK = 0,
        BtuPerLbmdegF = 1,
        CalPergmdegC = 2,
        CalPerkgmdegC = 3,
        KJoulePerKgK = 4,
    }

    /// <summary>
    /// A temperature converts with an offset as well as a factor (0 °C = 273.15 K = 32 °F). A
    /// temperature difference takes only the factor, which is why PhysicalQuantity lists
    /// TemperatureDelta apart from Temperature.
    /// </summary>
    public enum TemperatureUnits : int
    {
        Kelvin = 0,
        Fahrenheit = 1,
        Celsius = 2,
        Rankine = 3,
    }

    public enum ThermalConductivityUnits : int
    {
        WattpermKelvin = 0,
        BtuperhtftFahrenheit = 1,
    }

    /// <summary>
    /// Codes do not follow size: Hours is 1, Minutes 2 and MilliSeconds 4. Comparing two codes
    /// therefore says nothing about which unit is larger.
    /// </summary>
    public enum TimeUnits : int
    {
        Seconds = 0,
        Hours = 1,
        Minutes = 2,
        Days = 3,
        MilliSeconds = 4,
        NanoSeconds = 5,
        Years = 6,
    }

    public enum TorqueUnits : int
    {
        NewtonMeter = 0,
        LbfFoot = 1,
        DyneCm = 2,
        LbfInch = 3,
        Kgfmeter = 4,
    }

    /// <summary>
    /// Variable is -1, outside the 0 to 2 of the fixed systems, so a test such as value &gt;= 0
    /// separates it from them.
    /// </summary>
    public enum UnitSystem : int
    {
        SI = 0,
        English = 1,
        MODSI = 2,
        Variable = -1,
        /// <summary>
        /// Other names callers give these systems: IP/US are English (°F, psi); SIK, Metric and
        /// KPa_C are MODSI (°C, kPa); SIBase and Default are SI (K, Pa).
        /// </summary>
        IP = English, US = English,
        /// <summary>
        /// Enum.Parse on "Metric" returns MODSI, but ToString on the value 2 may return MODSI, SIK,
        /// Metric or KPa_C, so compare values, not names.
        /// </summary>
        SIK = MODSI, Metric = MODSI, KPa_C = MODSI,
        SIBase = SI, Default = SI,
    }

    public enum VelocityUnits : int
    {
        MeterPerSecond = 0,
        FtPerSecond = 1,
        MmPerSecond = 2,
        CmPerSecond = 3,
        InchPerSecond = 4,
        KilometerPerHour = 5,
        FeetPerMinute = 6,
    }

    public enum VoltageUnits : int
    {
        Volt = 0,
        MilliVolt = 1,
        MicroVolt = 2,
        EMUPotential = 3,
    }

    public enum VolumeFlowRateUnits : int
    {
        MeterCubePerSecond = 0,
        FeetCubePerSecond = 1,
        MeterCubePerHour = 2,
        MeterCubePerMinute = 3,
        FeetCubePerMinute = 4,
        FeetCubePerHour = 5,
        LitrePerMinute = 6,
    }

    public enum VolumeUnits : int
    {
        MeterCube = 0,
        FeetCube = 1,
        MillimeterCube = 2,
        CentimeterCube = 3,
        InchCube = 4,
        USLiquidGallons = 5,
    }
}
