using System;
using System.Reflection;
using System.Resources;
using System.Text;

namespace MELTEREN.Units
{
    /// <summary>
    /// This class provides the functionality required to convert between
    /// different units. The class can currently convert between temperature,
    /// pressure, mass flow rate, time, power and length units.
    /// <para>
    /// In general, the provided routines convert single values of the type double.
    /// However, specialized routines have been implemented to handle 1-D arrays and
    /// 2-D arrays (array[x,y]). The specialized functions use
    /// the start and end parameters for the conversion operation.
    /// </para>
    /// In addition, some routines allow the user to specify
    /// the destination variable, thus ensuring a 'zero allocation' function call.
    /// <para/>
    /// Note that when these functions are used, care should be taken to assure that 
    /// the numerical values of the constants do not impair the calculation results. 
    /// For instance, some standard units are defined in terms of rational numbers. 
    /// The difference in the numerical values can lead to misleading conversion results. 
    /// Care should be taken to assure desired precision of the conversion results.
    /// 
    /// <para>Conversion of dissimilar units will generate inappropriate conversion factors and thus inappropriate results.</para>
    /// <para>All angle units are converted by way of degrees.</para>
    /// 
    /// Use the following table of conversion factors for commonly used
    /// engineering units.
    /// 
    /// |Quantity                  |Unit Name      |Unit Symbol |Equivalent in SI Units |SI Unit Name | SI Unit Symbol 
    /// |----|----|---|----|----|---|
    /// |Velocity                  |Foot per second|ft/s        |0.3048                 |metre per second|m/s
    /// |----|----|---|----|----|---|
    /// |Work, Energy, Quantity of | Erg           |erg         | 1E-7                  |Joule |J
    /// |heat                      |                            |     |
    /// |                          | Calorie       |Cal         |4.1868   |       |  
    /// |                          | British thermal unit |Btu|1055.0559 |       |  
    /// |                          | Watt second   |W s         |1        |       |  
    /// |----|----|---|----|----|---|
    /// |Mass                      |Pound, or pound mass(avoirdupois)| lb,lbm|0.45359237 |kilogram|kg
    /// |----|----|---|----|----|---|
    /// |Power, thermal flux        | Horsepower         |hp | 745.6998716            |watt| W
    /// |                           | Ton of refrigeration| |3516.8528421|       |  
    /// |----|----|---|----|----|---|
    /// |Pressure                   |Atmosphere          |atm|101325.0|Pascal|Pa
    /// |                           |(standard, defined) |   |        |    |  
    /// |                           |Inches of water       |inch of water|249.0826828|  ||
    /// |                           |Feet of water         |ft of water|2988.9921933|   ||
    /// |                           |Meter of water        |m of water|9806.4048337|    ||
    /// |                           |Inches of mercury     |in of Hg|3386.3786768|   ||
    /// |----|----|---|----|----|---|
    /// |Volume                     |Cubic Meter         |  m^3    |1                    |meter cubed|m^3
    /// |                           |Cubic Centimeter   |cc    |1E-6                 |             |  
    /// |                           |Feet Cube          |ft^3  |0.0283168 
    /// |----|----|---|----|----|---|
    /// </summary>
    public class UnitConverter
    {
        /// <summary>
        /// This shared resource manager serves GetUnitsString. Display names are looked up by the
        /// enum member name, so renaming an enum member needs a matching resource key.
        /// </summary>
        private static ResourceManager rm = new ResourceManager("MELTEREN.Common.UnitConverter",Assembly.GetExecutingAssembly());
        #region Constants 
        public const double PoundtoKilogram = 0.45359237;

        // U.S. Liquid gallon
        public const double USGallontoLitre = 3.785;

        //1 imperial gallon=  4.546091879 litre
        public const double ImperialGallontoLitre = 4.546091879;

        public const string TemperatureKelvin = "K";
        public const string TemperatureRankine = "R";
        public const string TemperatureCelsius = "°C";
        public const string TemperatureFahrenheit = "°F";

        #endregion

        #region Public Methods
        /// <summary>
        /// All members are static; no instances are created
        /// </summary>
        private UnitConverter() {
        }

        /// <summary>
        /// Creates an instance of the unit converter delegate and assigns the input
        /// delegate to that pointer for future dynamic invocation
        /// </summary>
        /// <param name="pq">
        /// Physical unit that needs to be converted
        /// </param>
        /// <param name="inDelegate">Dynamic delegate instance</param>
        public static void AssignDelegate(PhysicalQuantity pq, out UnitConverterDelegate inDelegate)
        {
            // An undefined enum value throws here, before the switch. A quantity that is defined
            // but has no case below, such as Entropy, reaches the default branch and throws there.
            if (!Enum.IsDefined(typeof(PhysicalQuantity), pq))
                throw new ApplicationException("Invalid physical quantitiy specified to assign unit converter");
            switch (pq) {
                case PhysicalQuantity.Length : inDelegate = new UnitConverterDelegate(Length); break;
                case PhysicalQuantity.Temperature : inDelegate = new UnitConverterDelegate(Temperature); break;
                case PhysicalQuantity.HeatTransferCoefficient : inDelegate = new UnitConverterDelegate(HeatTransferCoefficient); break;
                case PhysicalQuantity.MassFlowRate : inDelegate = new UnitConverterDelegate(MassFlowRate); break;
                case PhysicalQuantity.Pressure : inDelegate = new UnitConverterDelegate(Pressure); break;
                case PhysicalQuantity.Velocity : inDelegate = new UnitConverterDelegate(Velocity); break;
                case PhysicalQuantity.ThermalConductivity : inDelegate = new UnitConverterDelegate(ThermalConductivity); break;
                case PhysicalQuantity.SpecificHeat : inDelegate = new UnitConverterDelegate(SpecificHeat); break;
                case PhysicalQuantity.Mass : inDelegate = new UnitConverterDelegate(Mass); break;
                case PhysicalQuantity.Energy : inDelegate = new UnitConverterDelegate(Energy); break;
                case PhysicalQuantity.Power : inDelegate = new UnitConverterDelegate(Power); break;
                case PhysicalQuantity.Volume : inDelegate = new UnitConverterDelegate(Volume); break;
                case PhysicalQuantity.Area : inDelegate = new UnitConverterDelegate(Area); break;
                case PhysicalQuantity.Time : inDelegate = new UnitConverterDelegate(Time); break;
                case PhysicalQuantity.ContactResistance : inDelegate = new UnitConverterDelegate(ContactResistance); break;
                case PhysicalQuantity.HeatCapacity : inDelegate = new UnitConverterDelegate(HeatCapacity); break;
                case PhysicalQuantity.Density : inDelegate = new UnitConverterDelegate(Density); break;
                case PhysicalQuantity.Enthalpy : inDelegate = new UnitConverterDelegate(Enthalpy); break;
                case PhysicalQuantity.TemperatureDelta : inDelegate = new UnitConverterDelegate(TemperatureDelta); break;
                case PhysicalQuantity.MassFlux : inDelegate = new UnitConverterDelegate(MassFlux); break;
                case PhysicalQuantity.VolumeFlowRate : inDelegate = new UnitConverterDelegate(VolumeFlowRate); break;
                case PhysicalQuantity.Angle : inDelegate = new UnitConverterDelegate(Angle); break;
                case PhysicalQuantity.Dimensionless : inDelegate = new UnitConverterDelegate(Dimensionless); break;
                case PhysicalQuantity.HeatCapacityRate: inDelegate = new UnitConverterDelegate(HeatCapacityRate); break;
                default: throw new ApplicationException("The unit '" + pq.ToString() + "'  is not supported for dynamic conversion.");
            }
        }
        #endregion

        #region GetUnits
        private static bool IsValidEnum(PhysicalQuantity pq, Type enumType,object Value)
        {
            // An undefined value throws ApplicationException instead of returning false. A defined
            // value always returns true.
            if (!Enum.IsDefined(enumType,Value))
                throw new ApplicationException("Invalid " + pq.ToString () + " Units for GetUnitsString");
            return true;
        }

        /// <summary>
        /// THis function returns the string name for the given unit, as defined in the
        /// implementation of this class.
        /// </summary>
        /// <param name="quantity">the </param>
        /// <param name="unitsEnum"></param>
        /// <returns></returns>
        public static string GetUnitsString(PhysicalQuantity quantity, int unitsEnum)
        {
            switch (quantity)
            {
                case PhysicalQuantity.Temperature:
                    {
                        if (!IsValidEnum(PhysicalQuantity.Temperature, typeof(TemperatureUnits), unitsEnum))
                            return "";

                        // The integer is cast only after it has been checked as a defined
                        // TemperatureUnits value. The member name is then used as the resource
                        // key.
                        TemperatureUnits u = (TemperatureUnits)unitsEnum;
                        return rm.GetString(u.ToString());
                    }
                case PhysicalQuantity.TemperatureDelta:
                    {
                        if (!IsValidEnum(PhysicalQuantity.TemperatureDelta, typeof(TemperatureUnits), unitsEnum))
                            return "";

                        TemperatureUnits u = (TemperatureUnits)unitsEnum;
                        return rm.GetString(u.ToString());
                    }
                case PhysicalQuantity.Pressure:
                    {
                        if (!IsValidEnum(PhysicalQuantity.Pressure, typeof(PressureUnits), unitsEnum))
                            return "";

                        PressureUnits p = (PressureUnits)unitsEnum;
                        return rm.GetString(p.ToString());
                    }
                case PhysicalQuantity.Enthalpy:
                    {
                        if (!IsValidEnum(PhysicalQuantity.Enthalpy, typeof(EnthalpyUnits), unitsEnum))
                            return "";

                        EnthalpyUnits e = (EnthalpyUnits)unitsEnum;
                        return rm.GetString(e.ToString());
                    }
                case PhysicalQuantity.MassFlowRate:
                    {
                        if (!IsValidEnum(PhysicalQuantity.MassFlowRate, typeof(MassFlowRateUnits), unitsEnum))
                            return "";

                        MassFlowRateUnits mfr = (MassFlowRateUnits)unitsEnum;
                        return rm.GetString(mfr.ToString());
                    }
                case PhysicalQuantity.Mass:
                    {
                        if (!IsValidEnum(PhysicalQuantity.Mass, typeof(MassUnits), unitsEnum))
                            return "";

                        MassUnits m = (MassUnits)unitsEnum;
                        return rm.GetString(m.ToString());
                    }
                case PhysicalQuantity.Density:
                    {
                        if (!IsValidEnum(PhysicalQuantity.Density, typeof(DensityUnits), unitsEnum))
                            return "";

                        DensityUnits d = (DensityUnits)unitsEnum;
                        return rm.GetString(d.ToString());
                    }
                case PhysicalQuantity.Power:
                    {
                        if (!IsValidEnum(PhysicalQuantity.Power, typeof(PowerUnits), unitsEnum))
                            return "";

                        PowerUnits power = (PowerUnits)unitsEnum;
                        return rm.GetString(power.ToString());
                    }
                case PhysicalQuantity.Entropy:
                    {
                        if (!IsValidEnum(PhysicalQuantity.Entropy, typeof(EntropyUnits), unitsEnum))
                            return "";

                        EntropyUnits entropy = (EntropyUnits)unitsEnum;
                        return rm.GetString(entropy.ToString());
                    }
                case PhysicalQuantity.SpecificHeat:
                    {
                        if (!IsValidEnum(PhysicalQuantity.SpecificHeat, typeof(SpecificHeatUnits), unitsEnum))
                            return "";

                        SpecificHeatUnits power = (SpecificHeatUnits)unitsEnum;
                        return rm.GetString(power.ToString());
                    }
                case PhysicalQuantity.Length:
                    {
                        if (!IsValidEnum(PhysicalQuantity.Length, typeof(LengthUnits), unitsEnum))
                            return "";

                        LengthUnits l = (LengthUnits)unitsEnum;
                        return rm.GetString(l.ToString());
                    }
                case PhysicalQuantity.HeatTransferCoefficient:
                    {
                        if (!IsValidEnum(PhysicalQuantity.HeatTransferCoefficient, typeof(HeatTransferCoefficientUnits), unitsEnum))
                            return "";

                        HeatTransferCoefficientUnits htc = (HeatTransferCoefficientUnits)unitsEnum;
                        return rm.GetString(htc.ToString());
                    }
                case PhysicalQuantity.ThermalConductivity:
                    {
                        if (!IsValidEnum(PhysicalQuantity.ThermalConductivity, typeof(ThermalConductivityUnits), unitsEnum))
                            return "";

                        ThermalConductivityUnits tc = (ThermalConductivityUnits)unitsEnum;
                        return rm.GetString(tc.ToString());
                    }
                case PhysicalQuantity.Velocity:
                    {
                        if (!IsValidEnum(PhysicalQuantity.Velocity, typeof(VelocityUnits), unitsEnum))
                            return "";

                        VelocityUnits v = (VelocityUnits)unitsEnum;
                        return rm.GetString(v.ToString());
                    }
                case PhysicalQuantity.Time:
                    {
                        if (!IsValidEnum(PhysicalQuantity.Time, typeof(TimeUnits), unitsEnum))
                            return "";

                        TimeUnits t = (TimeUnits)unitsEnum;
                        return rm.GetString(t.ToString());
                    }
                case PhysicalQuantity.Energy:
                    {
                        if (!IsValidEnum(PhysicalQuantity.Energy, typeof(EnergyUnits), unitsEnum))
                            return "";

                        EnergyUnits e = (EnergyUnits)unitsEnum;
                        return rm.GetString(e.ToString());
                    }
                case PhysicalQuantity.Area:
                    {
                        if (!IsValidEnum(PhysicalQuantity.Area, typeof(AreaUnits), unitsEnum))
                            return "";

                        AreaUnits a = (AreaUnits)unitsEnum;
                        return rm.GetString(a.ToString());
                    }
                case PhysicalQuantity.Volume:
                    {
                        if (!IsValidEnum(PhysicalQuantity.Volume, typeof(VolumeUnits), unitsEnum))
                            return "";

                        VolumeUnits v = (VolumeUnits)unitsEnum;
                        return rm.GetString(v.ToString());
                    }
                case PhysicalQuantity.ContactResistance:
                    {
                        if (!IsValidEnum(PhysicalQuantity.ContactResistance, typeof(MassFlowRateUnits), unitsEnum))
                            return "";

                        ContactResistanceUnits v = (ContactResistanceUnits)unitsEnum;
                        return rm.GetString(v.ToString());
                    }
                case PhysicalQuantity.HeatCapacity:
                    {
                        if (!IsValidEnum(PhysicalQuantity.HeatCapacity, typeof(HeatCapacityUnits), unitsEnum))
                            return "";

                        HeatCapacityUnits hc = (HeatCapacityUnits)unitsEnum;
                        return rm.GetString(hc.ToString());
                    }
                case PhysicalQuantity.VolumeFlowRate:
                    {
                        if (!IsValidEnum(PhysicalQuantity.VolumeFlowRate, typeof(VolumeFlowRateUnits), unitsEnum))
                            return "";

                        VolumeFlowRateUnits vfr = (VolumeFlowRateUnits)unitsEnum;
                        return rm.GetString(vfr.ToString());
                    }
                case PhysicalQuantity.MassFlux:
                {
                if (! IsValidEnum(PhysicalQuantity.MassFlux,typeof(MassFluxUnits),unitsEnum))
                return "";

                MassFluxUnits mf = (MassFluxUnits)unitsEnum;
                return rm.GetString(mf.ToString());
                }
                case PhysicalQuantity.Angle:
                {
                    if (!IsValidEnum(PhysicalQuantity.Angle,typeof(AngleUnits),unitsEnum))
                        return "";
                    AngleUnits a = (AngleUnits)unitsEnum;
                    return rm.GetString(a.ToString());
                }
                case PhysicalQuantity.Dimensionless:
                {
                    // Dimensionless has no unit enum. It always returns "-", whatever unitsEnum
                    // holds.
                    return "-";
                }
                case PhysicalQuantity.HeatCapacityRate:
                {
                    if (!IsValidEnum(PhysicalQuantity.HeatCapacityRate, typeof(HeatCapacityRateUnits), unitsEnum))
                        return "";
                    HeatCapacityRateUnits hc = (HeatCapacityRateUnits)unitsEnum;
                    return rm.GetString(hc.ToString());
                }
            }
            // Quantities without a case here give an empty string.
            return "";
        }

        /// <summary>
        /// This function returns the total count of units of different types
        /// for a given physical quantity
        /// </summary>
        /// <param name="quantity">
        /// Physical quantity whose units enumeration count is to be returned
        ///</param>
        /// <returns>count</returns>
        public static int GetUnitsCount(PhysicalQuantity quantity)
        {
            switch (quantity)
            {
                case PhysicalQuantity.Temperature: return Enum.GetNames(typeof(TemperatureUnits)).Length;
                // Temperature differences share the TemperatureUnits list with absolute
                // temperatures.
                case PhysicalQuantity.TemperatureDelta: return Enum.GetNames(typeof(TemperatureUnits)).Length;
                case PhysicalQuantity.Pressure: return Enum.GetNames(typeof(PressureUnits)).Length;
                case PhysicalQuantity.Enthalpy: return Enum.GetNames(typeof(EnthalpyUnits)).Length;
                case PhysicalQuantity.MassFlowRate: return Enum.GetNames(typeof(MassFlowRateUnits)).Length;
                case PhysicalQuantity.Mass: return Enum.GetNames(typeof(MassUnits)).Length;
                case PhysicalQuantity.Density: return Enum.GetNames(typeof(DensityUnits)).Length;
                case PhysicalQuantity.Power: return Enum.GetNames(typeof(PowerUnits)).Length;
                case PhysicalQuantity.Entropy: return Enum.GetNames(typeof(EntropyUnits)).Length;
                case PhysicalQuantity.SpecificHeat: return Enum.GetNames(typeof(SpecificHeatUnits)).Length;
                case PhysicalQuantity.Length: return Enum.GetNames(typeof(LengthUnits)).Length;
                case PhysicalQuantity.HeatTransferCoefficient: return Enum.GetNames(typeof(HeatTransferCoefficientUnits)).Length;
                case PhysicalQuantity.ThermalConductivity: return Enum.GetNames(typeof(ThermalConductivityUnits)).Length;
                case PhysicalQuantity.Velocity: return Enum.GetNames(typeof(VelocityUnits)).Length;
                case PhysicalQuantity.Area: return Enum.GetNames(typeof(AreaUnits)).Length;
                case PhysicalQuantity.Time: return Enum.GetNames(typeof(TimeUnits)).Length;
                case PhysicalQuantity.Energy: return Enum.GetNames(typeof(EnergyUnits)).Length;
                case PhysicalQuantity.Volume: return Enum.GetNames(typeof(VolumeUnits)).Length;
                case PhysicalQuantity.ContactResistance: return Enum.GetNames(typeof(ContactResistanceUnits)).Length;
                case PhysicalQuantity.HeatCapacity : return Enum.GetNames (typeof(HeatCapacityUnits)).Length;
                case PhysicalQuantity.VolumeFlowRate : return Enum.GetNames (typeof(VolumeFlowRateUnits)).Length;
                case PhysicalQuantity.Angle : return Enum.GetNames (typeof(AngleUnits)).Length;
                case PhysicalQuantity.HeatCapacityRate: return Enum.GetNames(typeof(HeatCapacityRateUnits)).Length;
            }
            // Quantities without a case here, including Dimensionless, report 0 units.
            return 0;
        }
        #endregion

        /// <summary>
        /// This function populates the supplied unit-values and unit-display arrays for the given 
        /// physical quantity
        /// </summary>
        /// <param name="quantity">
        /// The physical quantity whose engineering units should be returned</param>
        /// <param name="unitDisplay">A reference parameter receiving the display names of the units</param>
        /// <param name="unitValue">A reference parameter receiving a list of values for the unit of the
        /// given physical quantitiy</param>
        public static void GetEnggUnitsValues (PhysicalQuantity quantity, ref int [] unitValue, ref 
        string [] unitDisplay)
        {
            // For Length, only a fixed subset of units is offered, in this display order, rather
            // than every LengthUnits member.
            System.Collections.Generic.List <int> values = new System.Collections.Generic.List <int>();

            switch (quantity)
            {
                case PhysicalQuantity.Length :
                    values.Add ((int)LengthUnits.Inches);
                    values.Add ((int)LengthUnits.Millimeter);
                    values.Add ((int)LengthUnits.Feet);
                    values.Add ((int)LengthUnits.Meter);
                    values.Add ((int)LengthUnits.Centimeter);
                    values.Add ((int)LengthUnits.Kilometer);
                    break;
                default :
                    // Every other quantity lists all of its enum values, in the order
                    // Enum.GetValues returns them.
                    GetAllUnitsValues (quantity, ref unitValue, ref unitDisplay);
                    return;
            }
            // Display names are built from the same values, so both arrays have equal length and
            // matching indices.
            unitValue = values.ToArray ();            
            unitDisplay = new string [ unitValue.Length ];
            for (int i = 0 ; i < unitValue.Length ; i++)
            {
                unitDisplay [ i ] = GetUnitsString(quantity,unitValue [ i ]);
            }
        }

        /// <summary>
        /// This function gets values and display names of all units of the given physical quantity
        /// </summary>
        /// <param name="quantity"></param>
        /// <param name="unitValue"></param>
        /// <param name="unitDisplay"></param>
        public static void GetAllUnitsValues (PhysicalQuantity quantity, ref int [] unitValue, ref 
        string [] unitDisplay)
        {
           // A quantity with no case keeps this one-element array, so it yields a single entry
           // with value 0.
           int [] enumValues = new int [1];
            switch (quantity)
            {
            case PhysicalQuantity.Temperature :
                // The cast to int[] requires the enum's underlying type to be int.
                enumValues = (int[])Enum.GetValues (typeof (TemperatureUnits));
                break;
            case PhysicalQuantity.TemperatureDelta :
                enumValues = (int[])Enum.GetValues (typeof (TemperatureUnits));
                break;
            case PhysicalQuantity.Pressure :
                enumValues = (int[])Enum.GetValues (typeof (PressureUnits));
                break;
            case PhysicalQuantity.Enthalpy :
                enumValues = (int[])Enum.GetValues (typeof (EnthalpyUnits));
                break;
            case PhysicalQuantity.MassFlowRate :
                enumValues = (int[])Enum.GetValues (typeof (MassFlowRateUnits));
                break;
            case PhysicalQuantity.Mass :
                enumValues = (int[])Enum.GetValues (typeof (MassUnits));
                break;
            case PhysicalQuantity.Density :
                enumValues = (int[])Enum.GetValues (typeof (DensityUnits));
                break;
            case PhysicalQuantity.Power :
                enumValues = (int[])Enum.GetValues (typeof (PowerUnits));
                break;
            case PhysicalQuantity.Entropy :
                enumValues = (int[])Enum.GetValues (typeof (EntropyUnits));
                break;
            case PhysicalQuantity.SpecificHeat :
                enumValues = (int[])Enum.GetValues (typeof (SpecificHeatUnits));
                break;
            case PhysicalQuantity.Length :
                enumValues = (int[])Enum.GetValues (typeof (LengthUnits));
                break;
            case PhysicalQuantity.HeatTransferCoefficient :
                enumValues = (int[])Enum.GetValues (typeof (HeatTransferCoefficientUnits));
                break;
            case PhysicalQuantity.ThermalConductivity :
                enumValues = (int[])Enum.GetValues (typeof (ThermalConductivityUnits));
                break;
            case PhysicalQuantity.Velocity :
                enumValues = (int[])Enum.GetValues (typeof (VelocityUnits));
                break;
            case PhysicalQuantity.Energy :
                enumValues = (int[])Enum.GetValues (typeof (EnergyUnits));
                break;
            case PhysicalQuantity.Time :
                enumValues = (int[])Enum.GetValues (typeof (TimeUnits));
                break;
            case PhysicalQuantity.Area :
                enumValues = (int[])Enum.GetValues (typeof (AreaUnits));
                break;
            case PhysicalQuantity.Volume :
                enumValues = (int[])Enum.GetValues (typeof (VolumeUnits));
                break;
            case PhysicalQuantity.ContactResistance :
                enumValues = (int[])Enum.GetValues (typeof (ContactResistanceUnits));
                break;
            case PhysicalQuantity.HeatCapacity : 
                enumValues = (int[])Enum.GetValues(typeof (HeatCapacityUnits));
                break;
            case PhysicalQuantity.VolumeFlowRate:
                enumValues = (int[])Enum.GetValues (typeof (VolumeFlowRateUnits));
                break;
            case PhysicalQuantity.Angle:
                enumValues = (int[])Enum.GetValues (typeof (AngleUnits));
                break;
            case PhysicalQuantity.Dimensionless:
                // Dimensionless yields one entry with value 0, and its display text comes out as
                // "-".
                enumValues = new int [1];
                break;
            case PhysicalQuantity.HeatCapacityRate:
                enumValues = (int[])Enum.GetValues (typeof (HeatCapacityRateUnits));
                break;
            }       

            // New arrays are allocated here, so the arrays the caller passed in by ref are
            // replaced, not filled.
            unitValue = new int [enumValues.Length];
            unitDisplay = new string [enumValues.Length];

            Array.Copy (enumValues,unitValue,enumValues.Length);
            for(int i = 0 ; i < enumValues.Length ; i++)
            {   
                unitDisplay[i] = GetUnitsString(quantity,enumValues[i]);
            }
        }

        /// <summary>
        /// This function gets values and display names of all units of the given physical quantity
        /// </summary>
        /// <param name="quantity"></param>
        /// <param name="unitValue"></param>
        /// <param name="unitDisplay"></param>
        public static void GetUnitsValues (PhysicalQuantity quantity, int [] unitValue, string [] unitDisplay)
        {
            int[] enumValues = new int[1];
            switch (quantity)
            {
                case PhysicalQuantity.Temperature :
                    enumValues = (int[])Enum.GetValues(typeof(TemperatureUnits));
                    break;
                case PhysicalQuantity.TemperatureDelta :
                    enumValues = (int[])Enum.GetValues(typeof(TemperatureUnits));
                    break;
                case PhysicalQuantity.Pressure :
                    enumValues = (int[])Enum.GetValues(typeof(PressureUnits));
                    break;
                case PhysicalQuantity.Enthalpy :
                    enumValues = (int[])Enum.GetValues(typeof(EnthalpyUnits));
                    break;
                case PhysicalQuantity.MassFlowRate :
                    enumValues = (int[])Enum.GetValues(typeof(MassFlowRateUnits));
                    break;
                case PhysicalQuantity.Mass :
                    enumValues = (int[])Enum.GetValues(typeof(MassUnits));
                    break;
                case PhysicalQuantity.Density :
                    enumValues = (int[])Enum.GetValues(typeof(DensityUnits));
                    break;
                case PhysicalQuantity.Power :
                    enumValues = (int[])Enum.GetValues(typeof(PowerUnits));
                    break;
                case PhysicalQuantity.Entropy :
                    enumValues = (int[])Enum.GetValues(typeof(EntropyUnits));
                    break;
                case PhysicalQuantity.SpecificHeat :
                    enumValues = (int[])Enum.GetValues(typeof(SpecificHeatUnits));
                    break;
                case PhysicalQuantity.Length :
                    enumValues = (int[])Enum.GetValues(typeof(LengthUnits));
                    break;
                case PhysicalQuantity.HeatTransferCoefficient :
                    enumValues = (int[])Enum.GetValues(typeof(HeatTransferCoefficientUnits));
                    break;
                case PhysicalQuantity.ThermalConductivity :
                    enumValues = (int[])Enum.GetValues(typeof(ThermalConductivityUnits));
                    break;
                case PhysicalQuantity.Velocity :
                    enumValues = (int[])Enum.GetValues(typeof(VelocityUnits));
                    break;
                case PhysicalQuantity.Energy :
                    enumValues = (int[])Enum.GetValues(typeof(EnergyUnits));
                    break;
                case PhysicalQuantity.Time :
                    enumValues = (int[])Enum.GetValues(typeof(TimeUnits));
                    break;
                case PhysicalQuantity.Area :
                    enumValues = (int[])Enum.GetValues(typeof(AreaUnits));
                    break;
                case PhysicalQuantity.Volume :
                    enumValues = (int[])Enum.GetValues(typeof(VolumeUnits));
                    break;
                case PhysicalQuantity.ContactResistance :
                    enumValues = (int[])Enum.GetValues(typeof(ContactResistanceUnits));
                    break;
                case PhysicalQuantity.HeatCapacity : 
                    enumValues = (int[])Enum.GetValues(typeof(HeatCapacityUnits));
                    break;
                case PhysicalQuantity.VolumeFlowRate:
                    enumValues = (int[])Enum.GetValues(typeof(VolumeFlowRateUnits));
                    break;
                case PhysicalQuantity.Angle:
                    enumValues = (int[])Enum.GetValues(typeof(AngleUnits));
                    break;
                case PhysicalQuantity.Dimensionless:
                    enumValues = new int [1];
                    break;
                case PhysicalQuantity.HeatCapacityRate:
                    enumValues = (int[])Enum.GetValues(typeof(HeatCapacityRateUnits));
                    break;
            }

            // The caller supplies both arrays. unitValue must hold at least as many elements as
            // the enum has values. The loop runs over enumValues.Length and indexes unitDisplay,
            // so unitDisplay must be at least that long.
            Array.Copy(enumValues,unitValue,enumValues.Length);
            int n = enumValues.Length;
            for(int i = 0 ; i < n ; i++)
            {   
                unitDisplay[i] = GetUnitsString(quantity,enumValues[i]);
            }
        }

        #region Temperature Conversions
    /// <summary>
    /// Returns the temperature unit abbreviation string for the specified 
    /// temperature units. 
    /// </summary>
    /// <param name="inUnits">Temperature unit.</param>
    /// <returns></returns>
    public static string GetTemperatureUnits (TemperatureUnits inUnits)
    {
        // A new ResourceManager is built on every call, and the key is the enum member name.
        ResourceManager rm = new ResourceManager("MELTEREN.Common.UnitConverter",Assembly.GetExecutingAssembly());
        return rm.GetString(inUnits.ToString());
    }

        /// <summary>
        /// Convert temperature from one temperature unit to another. This routine returns the converted value. The input remains unchanged.
        /// <para>Use conversion routines that work with arrays to avoid memory allocation penalty during runtime</para>
        /// <para>For a meaningful conversion the fromUnits and toUnits variables should be from the same family.
        /// <br/>Ex. Celsius and Kelvin are from the same family<br/>Mixing families is not advisable.</para>
        /// </summary>
        /// <param name="inTemperature">The number to convert</param>
        /// <param name="fromUnits">Initial Units</param>
        /// <param name="toUnits">Final Units</param>
        /// <returns>double</returns>
        public static double Temperature(double inTemperature,TemperatureUnits fromUnits,TemperatureUnits toUnits)
    {	
    	double tkelvin=0.00;
    	double tOut=0.0;

    	// Equal units return the input untouched. This is why the inner "same unit" cases are
    	// never reached from here.
    	if(fromUnits == toUnits )
            return inTemperature;

    	switch(fromUnits)
    	{
    		case TemperatureUnits.Celsius :
    			switch(toUnits)
    			{
    				case TemperatureUnits.Celsius :
    					tOut = inTemperature;
    					break;
    				case TemperatureUnits.Fahrenheit:
    					// Example: 100 °C gives 212 °F. The scale factor is 1.8 and the offset is
    					// 32.
    					tOut = inTemperature * 1.8 + 32.0;
    					break;
    				case TemperatureUnits.Kelvin :
    					tOut = inTemperature + 273.15;
    					break;
    				case TemperatureUnits.Rankine :
    					// 491.67 is 32 + 459.67. So 0 °C gives 491.67 R.
    					tOut = (inTemperature * 1.8) + 491.67;
    					break;
    			}
    			break;
    		case TemperatureUnits.Fahrenheit :
    			switch(toUnits)
    			{
                    case TemperatureUnits.Celsius: 
    					tOut = (inTemperature - 32.0) / 1.8;
    					break;
    				case TemperatureUnits.Fahrenheit :
    					tOut = inTemperature;
    					break;
    				case TemperatureUnits.Kelvin :
    					tOut = 273.15 + ((inTemperature - 32.0) / 1.8);
    					break;
    				case TemperatureUnits.Rankine :
    					// Fahrenheit and Rankine share one step size and differ only by the offset
    					// 459.67.
    					tOut = inTemperature + 459.67;
    					break;
    			}
    			break;
    		case TemperatureUnits.Kelvin :
    			switch(toUnits)
    			{
    				case TemperatureUnits.Celsius:
    					tOut = inTemperature - 273.15;
    					break;
    				case TemperatureUnits.Fahrenheit :
    					tOut = ((inTemperature-273.15) * 1.8) + 32.0;
    					break;
    				case TemperatureUnits.Kelvin :
    					tOut = inTemperature;
    					break;
    				case TemperatureUnits.Rankine :
    					tOut = ((inTemperature-273.15) * 1.8) + 491.67;
    					break;
    			}
    			break;
    		case TemperatureUnits.Rankine :
    			switch(toUnits)
    			{
    				case TemperatureUnits.Celsius:
    					tOut = (inTemperature - 491.67)/ 1.8;
    					break;
    				case TemperatureUnits.Fahrenheit :
    					tOut = inTemperature - 459.67;
    					break;
    				case TemperatureUnits.Kelvin :
    					tOut = ((inTemperature-491.67) / 1.8) + 273.15;
    					break;
    				case TemperatureUnits.Rankine :
    					tOut = inTemperature;
    					break;
    			}
    			break;
    	}
    	return tOut;
    }
        /// <summary>
        /// Convert value of temperature from one unit of temperature to another. The input remains unchanged.
        /// </summary>
        /// <param name="inTemperature">Temperature value to be converted</param>
        /// <param name="fromUnits">Starting temperature units.See <see cref="TemperatureUnits "/>  .</param>
        /// <param name="toUnits">Destination temperature units.See <see cref="TemperatureUnits "/>  .</param>
        /// <returns>converted value</returns>
        public static double Temperature(double inTemperature, int fromUnits, int toUnits)
        {
            return Temperature(inTemperature, (TemperatureUnits)fromUnits, (TemperatureUnits)toUnits);
        }

        /// <summary>
        /// This function converts the input array from the specified unit type to the specified type. The body of the function is inline.
        /// </summary>
        /// <param name="inTemperature">The input array--Contents are updated</param>
        /// <param name="fromUnits">Initial temperature units.See <see cref="TemperatureUnits"/> for supported units.</param>
        /// <param name="toUnits">Destination temperature units.See <see cref="TemperatureUnits"/> for supported units.</param>
        public static void Temperature(double[,] inTemperature, int fromUnits, int toUnits)
        {
            // The index bounds passed on are inclusive, so GetLength - 1 covers the full extent of
            // each dimension.
            Temperature(inTemperature, 0, inTemperature.GetLength(0) - 1, 0, inTemperature.GetLength(1) - 1, fromUnits, toUnits);
        }

        /// <summary>
        /// This function converts the input array from the specified unit type to the specified 
        /// type. The body of the function is inline.
        /// </summary>
        /// <param name="inTemperature">The Input Array</param>
        /// <param name="dim1StartIndex">Dimension1 start index in the matrix</param>
        /// <param name="dim1EndIndex">Dimension1 end index in the matrix</param>
        /// <param name="dim2StartIndex">Dimension2 start index in the matrix</param>
        /// <param name="dim2EndIndex">Dimension2 end index in the matrix</param>
        /// <param name="fromUnits">Initial temperature units</param>
        /// <param name="toUnits">Destination temperature units</param>
        public static void Temperature(double[,] inTemperature, int dim1StartIndex, int dim1EndIndex, int dim2StartIndex, int dim2EndIndex, int fromUnits, int toUnits)
        {
            TemperatureUnits tu1, tu2;
            double s1 = 1.8;
            tu1 = (TemperatureUnits)fromUnits;
            tu2 = (TemperatureUnits)toUnits;

            // The conversion happens in place. Equal units leave the array untouched.
            if (tu1 == tu2)
                return;
            // For standard convention, and saved MULT and ADD operations.
            if (tu1 == TemperatureUnits.Kelvin && tu2 == TemperatureUnits.Fahrenheit)
            {
                for (int i = dim1StartIndex; i <= dim1EndIndex; ++i)
                {
                    for (int j = dim2StartIndex; j <= dim2EndIndex; ++j)
                        inTemperature[i, j] = ((((inTemperature[i, j] - 273.15) * s1) + 32));
                }
                return;
            }
            // take the default, calls a slower routine
            for (int i = dim1StartIndex; i <= dim1EndIndex; ++i)
            {
                for (int j = dim2StartIndex; j <= dim2EndIndex; ++j)
                    inTemperature[i, j] = Temperature(inTemperature[i, j], tu1, tu2);
            }
        }

        /// <summary>
        /// Convert input temperature from Standard International units to given engineering units.The input remains unchanged.
        /// </summary>
        /// <param name="inTemperature">Input temperature in SI units</param>
        /// <param name="toUnits"><see cref="TemperatureUnits"/> for details.</param>
        /// <returns>converted value</returns>
        public static double TemperatureSI(double inTemperature, TemperatureUnits toUnits)
        {
            return Temperature(inTemperature, TemperatureUnits.Kelvin, toUnits);
        }

        /// <summary>
        /// Convert input temperature from Standard International units to given engineering units and then
        /// return a string representation with the given format
        /// </summary>
        /// <param name="inTemperature"> Input temperature in SI units</param>
        /// <param name="toUnits"><see cref="TemperatureUnits "/> for details.</param>
        /// <param name="format"><see cref="IFormatProvider"/></param>
        /// <returns>string representation of temperature.</returns>
        public static string TemperatureSI(double inTemperature, TemperatureUnits toUnits, IFormatProvider format)
        {
            return Temperature(inTemperature, TemperatureUnits.Kelvin, toUnits).ToString(format);
        }

        /// <summary>
        /// Convert input temperature from Standard International units to given engineering units and
        /// then print a string representation using the supplied formatstring
        /// </summary>
        /// <param name="inTemperature">input temperature in SI unit</param>
        /// <param name="toUnits"><see cref="TemperatureUnits"/> for details.</param>
        /// <param name="formatString"></param>
        /// <returns>string representation of temperature in specified format string.</returns>
        public static string TemperatureSI(double inTemperature, TemperatureUnits toUnits, string formatString)
        {
            return Temperature(inTemperature, TemperatureUnits.Kelvin, toUnits).ToString(formatString);
        }

        /// <summary>
        /// Convert input temperature from Standard International units to given engineering units and
        /// then print a string representation using the supplied formatstring
        /// </summary>
        /// <param name="inTemperature">input temperature in SI unit</param>
        /// <param name="toUnits">
        /// Desired temperature units in integer. See <see cref="TemperatureUnits"/> for details.
        /// </param>
        /// <param name="formatString"></param>
        /// <returns>string representation of temperature in specified format string.</returns>
        public static string TemperatureSI(double inTemperature, int toUnits, string formatString)
        {
            TemperatureUnits tu;
            tu = (TemperatureUnits)toUnits;
            return TemperatureSI(inTemperature, tu, formatString);
        }

        /// <summary>
        /// This function converts elements in an array, the output are placed in a different array.
        /// The <paramref name="startIndex"/> value indicates the starting index in the input variable. The value in the
        /// output is placed in the same index.
        /// <para>
        /// The idea is to enable the user to place the input and output in the same variable without
        /// allocating too much new memory.
        /// </para>
        /// </summary>
        /// <param name="inTemperature">Input array.</param>
        /// <param name="outTemperature">Output array.</param>
        /// <param name="startIndex">Location of the first element in the input and output arrays.</param>
        /// <param name="length">Length.</param>
        /// <param name="fromUnits">Starting temperature units.See <see cref="TemperatureUnits"/> for supported units.</param>
        /// <param name="toUnits">Destination temperature units.See <see cref="TemperatureUnits"/> for supported units.</param>
        public static void Temperature(double[] inTemperature, double[] outTemperature, int startIndex, int length, TemperatureUnits fromUnits, TemperatureUnits toUnits)
        {
            // If both the units are the same, copy the input to the output.
            if (fromUnits == toUnits)
            {
                // When the units match, only the requested range is copied. Output elements
                // outside it keep whatever they held before.
                Array.Copy(inTemperature, startIndex, outTemperature, startIndex, length);
                return;
            }

            // convert input to Kelvin
            double[] newup = new double[inTemperature.Length];
            double s1 = 1.8;
            // endIndex is inclusive. A length of 0 gives endIndex = startIndex - 1, so no loop
            // body runs.
            int endIndex = startIndex + length - 1;
            switch (fromUnits)
            {
                case TemperatureUnits.Celsius:
                    for (int i = startIndex; i <= endIndex; i++)
                        newup[i] = inTemperature[i] + 273.15;
                    break;
                case TemperatureUnits.Fahrenheit:
                    for (int i = startIndex; i <= endIndex; i++)
                    {
                        // This goes to Celsius first and then adds 273.15. For example, 212 °F
                        // gives 100 °C, which is 373.15 K.
                        newup[i] = (inTemperature[i] - 32.0) * 5.0 / 9.0;
                        newup[i] = newup[i] + 273.15;
                    }
                    break;
                case TemperatureUnits.Kelvin:
                    for (int i = startIndex; i <= endIndex; i++)
                        newup[i] = inTemperature[i];
                    break;
                case TemperatureUnits.Rankine:
                    for (int i = startIndex; i <= endIndex; i++)
                    {
                        // Rankine is shifted to Fahrenheit by subtracting 459.67 and then follows
                        // the Fahrenheit path. For example, 671.67 R gives 212 °F, which is 373.15
                        // K.
                        newup[i] = inTemperature[i] - 459.67;
                        newup[i] = (newup[i] - 32.0) * 5.0 / 9.0;
                        newup[i] = newup[i] + 273.15;
                    }
                    break;
            }
            // convert from degreeKelvin to real value

            switch (toUnits)
            {
                case TemperatureUnits.Celsius:
                    for (int i = startIndex; i <= endIndex; i++)
                    {
                        outTemperature[i] = newup[i] - 273.15;
                    }
                    break;
                case TemperatureUnits.Fahrenheit:
                    for (int i = startIndex; i <= endIndex; i++)
                    {
                        newup[i] = newup[i] - 273.15;
                        outTemperature[i] = newup[i] * s1 + 32.0;
                    }
                    break;
                case TemperatureUnits.Kelvin:
                    for (int i = startIndex; i <= endIndex; i++)
                    {
                        outTemperature[i] = newup[i];
                    }
                    break;
                case TemperatureUnits.Rankine:
                    for (int i = startIndex; i <= endIndex; i++)
                    {
                        newup[i] = newup[i] - 273.15;
                        // 32 + 459.67 = 491.67 puts the Celsius-scaled value on the Rankine scale.
                        // For example, 373.15 K gives 671.67 R.
                        outTemperature[i] = newup[i] * s1 + 32.0 + 459.67;
                    }
                    break;
            }

        }

        #endregion

        #region TemperatureDelta Conversions

        #region TemperatureDelta Conversion

        /// <summary>
        /// This function returns the appropriate unit name abbreviation string
        /// for the units specified in the argument
        /// </summary>
        /// <param name="inUnits">temperature delta units of interest</param>
        /// <returns>temperature delta units abbreviation string</returns>
        public static string GetTemperatureDeltaUnits (TemperatureUnits inUnits)
        {
            ResourceManager rm = new ResourceManager("MELTEREN.Common.UnitConverter",Assembly.GetExecutingAssembly());
            return rm.GetString(inUnits.ToString());
        }


        /// <summary>
        /// This function converts temperature delta from one temperature delta unit to 
        /// another. This routine returns the converted value. 
        /// The input remains unchanged.
        /// <para>
        /// Temperature Delta is defined as the difference of two temperatures 
        /// at a given location
        /// </para>
        /// </summary>
        /// <param name="inTemperature">The number to convert</param>
        /// <param name="fromUnits">Initial Units</param>
        /// <param name="toUnits">Final Units</param>
        /// <returns>double</returns>
        public static double TemperatureDelta(double inTemperature,TemperatureUnits fromUnits,TemperatureUnits toUnits)
        {	
            double tkelvin = 0.00;
            double tOut = 0.0;

            if( fromUnits == toUnits )
                return inTemperature;

            switch(fromUnits)
            {
                case TemperatureUnits.Celsius :
                    tkelvin = inTemperature;
                    break;
                case TemperatureUnits.Fahrenheit :
                    // Temperature differences have no offset. A Celsius step equals a kelvin step,
                    // and a Fahrenheit or Rankine step is 5/9 of a kelvin. For example, an 18 °F
                    // rise is a 10 K rise. Absolute temperatures must go through Temperature
                    // instead.
                    tkelvin = inTemperature * (5.0/9.0);
                    break;
                case TemperatureUnits.Kelvin :
                    tkelvin = inTemperature;
                    break;
                case TemperatureUnits.Rankine : 
                    tkelvin = inTemperature * (5.0/9.0);
                    break;
            }

            switch(toUnits)
            {
                case TemperatureUnits.Celsius : tOut = tkelvin; break;
                // 1.8 and 9/5 are the same scale, so Fahrenheit and Rankine deltas are always
                // equal.
                case TemperatureUnits.Fahrenheit : tOut = tkelvin * 1.8; break;
                case TemperatureUnits.Kelvin : tOut = tkelvin; break;
                case TemperatureUnits.Rankine : tOut = tkelvin * (9.0/5.0); break;
            }

            return tOut;
        }


        /// <summary>
        /// This function converts the temperature delta value from one unit of temperature delta 
        /// to another. The input remains unchanged.
        /// </summary>
        /// <param name="inTemperature">Temperature value to be converted</param>
        /// <param name="fromUnits">
        /// Starting temperature delta unit. See <see cref="TemperatureUnits"/> for details.
        /// </param>
        /// <param name="toUnits">
        /// Desired temperature delta unit. See <see cref="TemperatureUnits"/> for details.
        /// </param>
        /// <returns>converted value</returns>
        public static double TemperatureDelta(double inTemperature, int fromUnits, int toUnits)
        {
            return TemperatureDelta(inTemperature, (TemperatureUnits)fromUnits, (TemperatureUnits)toUnits);
        }

        #endregion

        #region TemperatureDelta SI conversions

        /// <summary>
        /// This function converts temperature delta from Standard International units to given 
        /// engineering units. The input remains unchanged.
        /// </summary>
        /// <param name="inTemperature">Input temperature in SI units</param>
        /// <param name="toUnits">Destination temperature unit. See <see cref="TemperatureUnits" /> for details.</param>
        /// <returns>converted value</returns>
        public static double TemperatureDeltaSI(double inTemperature, TemperatureUnits toUnits) 
        {
            return TemperatureDelta(inTemperature, TemperatureUnits.Kelvin, toUnits);
        }

        /// <summary>
        /// Convert input temperature delta from Standard International units to given engineering 
        /// units and then return a string representation with the given format
        /// </summary>
        /// <param name="inTemperature"> Input temperature delta in SI units</param>
        /// <param name="toUnits"><see cref="TemperatureUnits"/> for details.</param>
        /// <param name="format"><see cref="IFormatProvider"/> for details.</param>
        /// <returns>string representation of temperature.</returns>
        public static string TemperatureDeltaSI(double inTemperature, TemperatureUnits toUnits, IFormatProvider format) 
        {
            return TemperatureDelta(inTemperature, TemperatureUnits.Kelvin, toUnits).ToString(format);
        }

        /// <summary>
        /// Convert input temperature from Standard International units to given engineering units and
        /// then print a string representation using the supplied formatstring
        /// </summary>
        /// <param name="inTemperature">input temperature in SI unit</param>
        /// <param name="toUnits"><see cref="TemperatureUnits"/> for details.</param>
        /// <param name="formatString"></param>
        /// <returns>string representation of temperature in specified format string.</returns>
        public static string TemperatureDeltaSI(double inTemperature, TemperatureUnits toUnits, string formatString) 
        {
            return TemperatureDelta(inTemperature, TemperatureUnits.Kelvin, toUnits).ToString(formatString);
        }

        /// <summary>
        /// Convert input temperature from Standard International units to given engineering units and
        /// then print a string representation using the supplied formatstring
        /// </summary>
        /// <param name="inTemperature">input temperature in SI unit</param>
        /// <param name="toUnits">
        /// Desired temperature units in integer.<see cref="TemperatureUnits "/> for details.
        /// </param>
        /// <param name="formatString"></param>
        /// <returns>string representation of temperature in specified format string.</returns>
        public static string TemperatureDeltaSI(double inTemperature, int toUnits, string formatString)
        {
            TemperatureUnits tu;
            tu = (TemperatureUnits)toUnits;
            return TemperatureDeltaSI(inTemperature,tu,formatString);
        }


        #endregion

        #endregion

        #region Pressure Conversions

        /// <summary>
        /// This function returns the appropriate unit name abbreviation string
        /// for the units specified in the argument
        /// </summary>
        /// <param name="inUnits">pressure units of interest</param>
        /// <returns>pressure units abbreviation string</returns>
        public static string GetPressureUnits (PressureUnits inUnits)
        {
            ResourceManager rm = new ResourceManager("MELTEREN.Common.UnitConverter",Assembly.GetExecutingAssembly());
            return rm.GetString(inUnits.ToString());
        }

        /// <summary>
        /// This functions converts Pressure from one unit to another. 
        /// This function returns the converted value and does not change the contents of the input.
        /// </summary>
        /// <param name="inPressure">input pressure</param>
        /// <param name="fromUnits">
        /// Initial units of the input pressure specified in <see cref="PressureUnits"/>
        /// </param>
        /// <param name="toUnits">
        /// Destination units of the pressure specified in <see cref="PressureUnits"/>
        /// </param>
        /// <returns>converted value</returns>
        public static double Pressure(double inPressure, PressureUnits fromUnits, PressureUnits toUnits)
        {
            double pkpa = 0.0;
            double pOut = 0.0;
            // The control flow is as follows: IN to SI to OUT 
            if (fromUnits == toUnits) return inPressure;

            switch (fromUnits)
            {
                case PressureUnits.Atmosphere:
                    pkpa = inPressure * 101325.0;
                    break;
                case PressureUnits.Bar:
                    pkpa = inPressure * 1.0e+005;
                    break;
                case PressureUnits.CmOfWater:
                    pkpa = 98.0640483 * inPressure;
                    break;
                case PressureUnits.FtOfHg:
                    // One foot of mercury is 12 inches of mercury. The reverse branch uses 12 *
                    // 3386.3786768 = 40636.5441216.
                    pkpa = inPressure * 12.0*3386.3786768;
                    break;
                case PressureUnits.FtOfWater:
                    pkpa = inPressure * 2988.9921933;
                    break;
                case PressureUnits.InchesOfHg:
                    pkpa = inPressure * 3386.3786768;
                    break;
                case PressureUnits.InchesOfWater:
                    pkpa = inPressure * 249.0826828;
                    break;
                case PressureUnits.KiloPascal:
                    pkpa = inPressure * 1000.00;
                    break;
                case PressureUnits.MegaPascal:
                    pkpa = inPressure* 1.0e+006;
                    break;
                case PressureUnits.MeterOfWater:
                    pkpa = inPressure * 9806.4048337;
                    break;
                case PressureUnits.Millibar:
                    pkpa = inPressure * 100.0;
                    break;
                case PressureUnits.MilliTorr:
                    // One millitorr is a thousandth of the torr factor 133.3219951 Pa.
                    pkpa = inPressure * 0.1333219951;
                    break;
                case PressureUnits.MMOfWater:
                    pkpa = inPressure * 9.8064048;
                    break;
                case PressureUnits.Pascal:
                    pkpa = inPressure;
                    break;
                case PressureUnits.PoundPerSqFoot:
                    pkpa = inPressure * 47.880259;
                    break;
                case PressureUnits.Psi:
                    pkpa = inPressure * 6894.7572932;
                    break;
                case PressureUnits.Torr:
                    pkpa = inPressure * 133.3219951;
                    break;
                case PressureUnits.DynePercmsq:
                    // One dyne/cm2 is 0.1 Pa.
                    pkpa = inPressure * 0.1;
                    break;
            }


            switch (toUnits)
            {
                case PressureUnits.Atmosphere:
                    pOut = pkpa / 101325.0;
                    break;
                case PressureUnits.Bar:
                    pOut = pkpa / 1.0e+005;
                    break;
                case PressureUnits.CmOfWater:
                    pOut = pkpa / 98.0640483;
                    break;
                case PressureUnits.FtOfHg:
                    pOut = pkpa / 40636.5441216;
                    break;
                case PressureUnits.FtOfWater:
                    pOut = pkpa / 2988.9921933;
                    break;
                case PressureUnits.InchesOfHg:
                    pOut = pkpa / 3386.3786768;
                    break;
                case PressureUnits.InchesOfWater:
                    pOut = pkpa / 249.0826828;
                    break;
                case PressureUnits.KiloPascal:
                    pOut = pkpa / 1000.00;
                    break;
                case PressureUnits.MegaPascal:
                    pOut = pkpa/ 1.0e+006;
                    break;
                case PressureUnits.MeterOfWater:
                    pOut = pkpa / 9806.4048337;
                    break;
                case PressureUnits.Millibar:
                    pOut = pkpa / 100.0;
                    break;
                case PressureUnits.MilliTorr:
                    pOut = pkpa / 0.1333219951;
                    break;
                case PressureUnits.MMOfWater:
                    pOut = pkpa / 9.8064048;
                    break;
                case PressureUnits.Pascal:
                    pOut = pkpa;
                    break;
                case PressureUnits.PoundPerSqFoot:
                    pOut = pkpa / 47.880259;
                    break;
                case PressureUnits.Psi:
                    pOut = pkpa / 6894.7572932;
                    break;
                case PressureUnits.Torr:
                    pOut = pkpa / 133.3219951;
                    break;
                case PressureUnits.DynePercmsq:
                    pOut = pkpa / 0.1;
                    break;
            }
            return pOut;			

        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inPressure"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double Pressure(double inPressure, int fromUnits, int toUnits)
        {
            return Pressure(inPressure, (PressureUnits)fromUnits, (PressureUnits)toUnits);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inPressure"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double PressureSI(double inPressure, PressureUnits toUnits)
        {
            return Pressure(inPressure, PressureUnits.Pascal, toUnits);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inPressure"></param>
        /// <param name="toUnits"></param>
        /// <param name="format"></param>
        /// <returns></returns>
        public static string PressureSI(double inPressure, PressureUnits toUnits, IFormatProvider format)
        {
            return Pressure(inPressure, PressureUnits.Pascal, toUnits).ToString(format);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inPressure"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string PressureSI(double inPressure, PressureUnits toUnits, string formatString)
        {
            return Pressure(inPressure, PressureUnits.Pascal, toUnits).ToString(formatString);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inPressure"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string PressureSI(double inPressure, int toUnits, string formatString)
        {
            PressureUnits pressUnits;
            pressUnits = (PressureUnits)toUnits;
            return PressureSI(inPressure, pressUnits, formatString);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inPressure"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        public static void Pressure(double[]inPressure,PressureUnits fromUnits,PressureUnits toUnits)
        {
            if (fromUnits == toUnits) return;
            // Each element is multiplied by the result of converting 1.0. This works only because
            // every pressure conversion is a pure scale factor with no offset. For example, atm to
            // kPa gives a factor of 101.325.
            double conv = Pressure (1,fromUnits,toUnits);
            int n = inPressure.Length;
            for ( int i = 0 ; i < n ; ++i) 
            {
                inPressure[i] = inPressure [i] * conv;
            }
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inPressure"></param>
        /// <param name="outPressure"></param>
        /// <param name="startIndex"></param>
        /// <param name="length"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        public static void Pressure(double[] inPressure, double[] outPressure,int startIndex,int length,PressureUnits fromUnits,PressureUnits toUnits)
        {
            if (fromUnits == toUnits)
            {
                Array.Copy(inPressure,startIndex,outPressure,startIndex,length);
                return ;
            }
            double conv = Pressure(1,fromUnits,toUnits);
            // The range covers exactly length elements. A length of 0 converts nothing.
            for ( int i = startIndex ; i <= (startIndex + length -1) ; ++i) 
            {
                outPressure[i] = inPressure [i] * conv;
            }
            return ;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inPressure"></param>
        /// <param name="dim1Start"></param>
        /// <param name="dim1End"></param>
        /// <param name="dim2Start"></param>
        /// <param name = "dim2End"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        public static void Pressure(double[,]inPressure, int dim1Start, int dim1End, int dim2Start, int dim2End, int fromUnits, int toUnits)
        {
            PressureUnits u1, u2;
            u1 = (PressureUnits)fromUnits;
            u2 = (PressureUnits)toUnits;

            if (u1 == u2) return;
            double conv = Pressure(1, u1, u2);
            for (int i = dim1Start; i <= dim1End; ++i)
            {
                for (int j = dim2Start; j <= dim2End; ++j)
                    inPressure[i, j] = inPressure[i, j] * conv;
            }
        }


        /// <summary>
        /// This function converts a two dimensional array from one
        /// pressure unit to another. This specialized function can
        /// be more efficient compared to the other versions of the
        /// function that require indices specified for conversions
        /// </summary>
        /// <param name="inPressure"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        public static void Pressure(double[,] inPressure,int fromUnits,int toUnits)
        {
            PressureUnits u1, u2;
            u1 = (PressureUnits)fromUnits;
            u2 = (PressureUnits)toUnits;
            int m,n;
            m = inPressure.GetLength(0);
            n = inPressure.GetLength(1);
            // This overload has no same-units early return. In that case the factor from
            // converting 1.0 is 1.0, so every element is multiplied by 1 and left unchanged.
            double conv = Pressure(1,u1,u2);
            for (int i = 0; i < m; ++i)
            {
                for (int j = 0; j < n; ++j)
                    inPressure[i, j] = inPressure[i, j] * conv;
            }
        }

        #endregion

        #region Power Conversions

        /// <summary>
        /// This function gets the associated name of the unit of power
        /// </summary>
        /// <param name="inUnits">Physical quantity specifying the power unit</param>
        /// <returns>Name of the unit as string</returns>
        public static string GetPowerUnits (PowerUnits inUnits)
        {
            ResourceManager rm = new ResourceManager("MELTEREN.Common.UnitConverter",Assembly.GetExecutingAssembly());
            return rm.GetString(inUnits.ToString());
        }

        /// <summary>
        /// This function converts the input power from one power unit
        /// to another
        /// </summary>
        /// <param name="inPower"> Input power in the from units</param>
        /// <param name="fromUnits">Unit from which power is being converted</param>
        /// <param name="toUnits">Unit to which the power is converted</param>
        /// <returns>Converted power</returns>
        public static double Power(double inPower, PowerUnits fromUnits, PowerUnits toUnits)
        {
            double pkwatt = 0.0;
            double pOut = 0.0;

            if (fromUnits == toUnits)
                return inPower;

            // convert the input into watts
            switch (fromUnits)
            {
                case PowerUnits.Btuperhr:
                    // Power is brought to watts. One Btu/hr is taken as 0.293071 W.
                    pkwatt = inPower *0.293071 ;
                    break;
                case PowerUnits.Horsepower:
                    pkwatt = inPower * 745.6998716;
                    break;
                case PowerUnits.KiloWatt:
                    pkwatt = inPower * 1000.00;
                    break;
                case PowerUnits.MegaWatt:
                    pkwatt = inPower * 1.0e+006;
                    break;
                case PowerUnits.TonneOfRefrigeration:
                    // The same factor is used in both directions, so a round trip returns the
                    // input up to rounding.
                    pkwatt = inPower * 3516.8528421;
                    break;
                case PowerUnits.Watt:
                    pkwatt = inPower;
                    break;
            }


            switch (toUnits)
            {
                case PowerUnits.Btuperhr:
                    pOut = pkwatt / 0.293071;
                    break;
                case PowerUnits.Horsepower:
                    pOut = pkwatt / 745.6998716;
                    break;
                case PowerUnits.KiloWatt:
                    pOut = pkwatt / 1000.0;
                    break;
                case PowerUnits.MegaWatt:
                    pOut = pkwatt / 1.0e+006;
                    break;
                case PowerUnits.TonneOfRefrigeration:
                    pOut = pkwatt / 3516.8528421;
                    break;
                case PowerUnits.Watt:
                    pOut = pkwatt;
                    break;
            }
            return pOut;			
        }

        /// <summary>
        /// This function converts the input power from one power unit
        /// to another
        /// </summary>
        /// <param name="inPower"> Input power</param>
        /// <param name="fromUnits">Unit from which power is being converted specified in <see cref="PowerUnits"/></param>
        /// <param name="toUnits">Unit to which the power is being converted specified in <see cref="PowerUnits"/></param>
        /// <returns>Converted power</returns>
        public static double Power(double inPower, int fromUnits, int toUnits)
        {
            return Power(inPower, (PowerUnits)fromUnits, (PowerUnits)toUnits);
        }

        /// <summary>
        /// This function converts the input value which is assumed to be in Standard International
        /// unit into the specified type
        /// </summary>
        /// <param name="inPower">Input power (SI units are implied)</param>
        /// <param name="toUnits">Unit to which power is being converted specified in <see cref="PowerUnits"/></param>
        /// <returns>Converted power</returns>
        public static double PowerSI(double inPower, PowerUnits toUnits)
        {
            return Power(inPower, PowerUnits.Watt, toUnits);
        }

        /// <summary>
        /// Convert input power from Standard International units to given engineering units and
        /// then return a string representation with the given format
        /// </summary>
        /// <param name="inPower"></param>
        /// <param name="toUnits"></param>
        /// <param name="format"></param>
        /// <returns></returns>
        public static string PowerSI(double inPower, PowerUnits toUnits, IFormatProvider format)
        {
            return Power(inPower, PowerUnits.Watt, toUnits).ToString(format);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inPower"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string PowerSI(double inPower, PowerUnits toUnits, string formatString)
        {
            return Power(inPower, PowerUnits.Watt, toUnits).ToString(formatString);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inPower"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string PowerSI(double inPower, int toUnits, string formatString)
        {
            PowerUnits powerUnits;
            powerUnits = (PowerUnits)toUnits;
            return PowerSI(inPower, powerUnits, formatString);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inPower"></param>
        /// <param name="startIndex"></param>
        /// <param name="endIndex"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        public static void Power(double[] inPower, int startIndex, int endIndex, int fromUnits, int toUnits)
        {
            PowerUnits pu1,pu2;
            pu1 = (PowerUnits)fromUnits;
            pu2 = (PowerUnits)toUnits;
            if (pu1 == pu2) return;
            double conv = Power(1,pu1,pu2);
            // endIndex is inclusive.
            for (int i = startIndex; i <= endIndex; ++i)
                inPower[i] = inPower[i] * conv;

            return ;
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inPower"></param>
        /// <param name="outPower"></param>
        /// <param name="startIndex"></param>
        /// <param name="endIndex"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        public static void Power(double[]inPower,double[] outPower,int startIndex,int endIndex,int fromUnits, int toUnits)
        {
            // The whole input array is copied first, so elements outside startIndex..endIndex come
            // out equal to the input. outPower must be at least as long as inPower, otherwise
            // Array.Copy throws.
            Array.Copy(inPower,outPower,inPower.Length);
            Power(outPower,startIndex,endIndex,fromUnits,toUnits);
            return ;
        }


        #endregion

        #region MassFlowRate Conversions


        /// <summary>
        /// This function converts the mass flow rate from one mass flow
        /// rate unit to another
        /// </summary>
        /// <param name="inFlow">Input mass flow rate in source units</param>
        /// <param name="fromUnits">Unit from which mass flow rate is being converted specified in <see cref="MassFlowRateUnits"/></param>
        /// <param name="toUnits">Unit to which the mass flow rate is being converted specified in <see cref="MassFlowRateUnits"/></param>
        /// <returns>Converted mass flow value</returns>
        public static double MassFlowRate(double inFlow, MassFlowRateUnits fromUnits, MassFlowRateUnits toUnits)
        {
            double mdot=0.0;
            double mdotOut = 0.0;

            if (fromUnits == toUnits)
                return inFlow;

            // CONVERT THE INPUT INTO KG/SECOND
            switch (fromUnits)
            {
                case(MassFlowRateUnits.KgPerHour) :
                    // Mass flow is brought to kg/s. For example, 3600 kg/h gives 1 kg/s.
                    mdot = inFlow / 3600.0;
                    break;
                case(MassFlowRateUnits.KgPerSecond) :
                    mdot = inFlow;
                    break;
                case(MassFlowRateUnits.LbmPerHour) : 
                    // For example, 3600 lbm/h gives 0.45359237 kg/s.
                    mdot = inFlow * PoundtoKilogram/ 3600.0;
                    break;
                case(MassFlowRateUnits.LbmPerSecond) :
                    mdot = inFlow * PoundtoKilogram;
                    break;
                case(MassFlowRateUnits.LbmPerMinute):
                    mdot = (inFlow * PoundtoKilogram) / 60.0;
                    break;
            }

            switch ( toUnits )
            {
                case(MassFlowRateUnits.KgPerHour) :
                    mdotOut = mdot * 3600.0;
                    break;
                case(MassFlowRateUnits.KgPerSecond) :
                    mdotOut = mdot;
                    break;
                case(MassFlowRateUnits.LbmPerHour) : 
                    mdotOut = (mdot * 3600.0)/PoundtoKilogram;
                    break;
                case(MassFlowRateUnits.LbmPerSecond) :
                    mdotOut = mdot / PoundtoKilogram;
                    break;
                case(MassFlowRateUnits.LbmPerMinute):
                    // kg/s is turned into lbm/s and then multiplied by 60 to give lbm/min.
                    mdotOut = (mdot / PoundtoKilogram)*60.0;
                    break;
            }

            return mdotOut;
        }

        /// <summary>
        /// This function converts the mass flow rate from one mass
        /// flow units to another
        /// </summary>
        /// <param name="inMassFlowRate">Mass flow rate in the source units</param>
        /// <param name="fromUnits"> Unit from which mass flow rate is being converted specified in <see cref="MassFlowRateUnits"/></param>
        /// <param name="toUnits">Unit to which the mass flow rate is being converted specified in <see cref="MassFlowRateUnits"/></param>
        /// <returns>Converted mass flow rate</returns>
        public static double MassFlowRate(double inMassFlowRate, int fromUnits, int toUnits)
        {
            return MassFlowRate(inMassFlowRate, (MassFlowRateUnits)fromUnits, (MassFlowRateUnits)toUnits);
        }


        /// <summary>
        /// This function converts the input value which is assumed to be
        /// in Standard International unit into the specified type
        /// </summary>
        /// <param name="inMassFlowRate">Input mass flow rate (SI units are implied)</param>
        /// <param name="toUnits">Unit to which mass flow rate is being converted specified in <see cref="MassFlowRateUnits"/></param>
        /// <returns>Converted mass flow rate</returns>
        public static double MassFlowRateSI(double inMassFlowRate, MassFlowRateUnits toUnits)
        {
            return MassFlowRate(inMassFlowRate, MassFlowRateUnits.KgPerSecond, toUnits);
        }

        /// <summary>
        /// Convert input mass flow rate from Standard International units to given engineering units and
        /// then return a string representation with the given format
        /// </summary>
        /// <param name="inMassFlowRate"></param>
        /// <param name="toUnits"></param>
        /// <param name="format"></param>
        /// <returns></returns>
        public static string MassFlowRateSI(double inMassFlowRate, MassFlowRateUnits toUnits, IFormatProvider format)
        {
            return MassFlowRate(inMassFlowRate, MassFlowRateUnits.KgPerSecond, toUnits).ToString(format);
        }


        /// <summary>
        /// Convert input mass flow rate from Standard International units to given engineering units and
        /// then return a string representation with the given format
        /// </summary>
        /// <param name="inMassFlowRate"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string MassFlowRateSI(double inMassFlowRate, MassFlowRateUnits toUnits, string formatString)
        {
            return MassFlowRate(inMassFlowRate, MassFlowRateUnits.KgPerSecond, toUnits).ToString(formatString);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inMassFlowRate"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string MassFlowRateSI(double inMassFlowRate, int toUnits, string formatString)
        {
            MassFlowRateUnits massFlowRateUnits;
            massFlowRateUnits = (MassFlowRateUnits)toUnits;
            return MassFlowRateSI(inMassFlowRate, massFlowRateUnits, formatString);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inMassFlowRate"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        public static void MassFlowRate(double[] inMassFlowRate,int fromUnits, int toUnits)
        {
            // The whole array is converted in place. The end bound passed on is inclusive.
            MassFlowRate(inMassFlowRate,0,inMassFlowRate.GetLength(0)-1,fromUnits,toUnits);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inMassFlowRate"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        public static void MassFlowRate(double[,]inMassFlowRate, int fromUnits, int toUnits)
        {
            MassFlowRateUnits u1,u2;
            u1 = (MassFlowRateUnits)fromUnits;
            u2 = (MassFlowRateUnits)toUnits;
            int m,n;
            m = inMassFlowRate.GetLength(0);
            n = inMassFlowRate.GetLength(1);
            // This overload has no same-units early return. When the units match, the factor is
            // 1.0 and every element keeps its value.
            double conv = MassFlowRate(1,u1,u2);
            for (int i = 0; i < m; ++i)
            {
                for (int j = 0; j < n; ++j)
                    inMassFlowRate[i, j] = inMassFlowRate[i, j] * conv;
            }
        }


        /// <summary>
        /// This is an overload routine that enables the function to alter the values
        /// of a single array
        /// </summary>
        /// <param name="inMassFlowRate">The input array (which is also the return container)</param>
        /// <param name="startIndex">Start index in the input array</param>
        /// <param name="endIndex">End index in the input array</param>
        /// <param name="fromUnits">Units of the input array(refer to <see cref="MassFlowRateUnits"/>)</param>
        /// <param name="toUnits">Destination unit(refer to <see cref="MassFlowRateUnits"/>)</param>
        public static void MassFlowRate(double[] inMassFlowRate, int startIndex, int endIndex, int fromUnits, int toUnits)
        {
            MassFlowRateUnits u1, u2;
            u1 = (MassFlowRateUnits)fromUnits;
            u2 = (MassFlowRateUnits)toUnits;
            if (u1 == u2) return;

            int i;
            double conv = MassFlowRate(1,u1,u2);
            for(i = startIndex;i<= endIndex;++i)
            {
                inMassFlowRate[i] = inMassFlowRate[i] * conv;
            }
        }


        /// <summary>
        /// This routine converts the input from one set of units to another, while placing the 
        /// converted value into the outMassFlowRate variable. This function allows the user to
        /// perform the conversion in-place by specifying the output variable as the same
        /// variable as the input variable.
        ///</summary>
        /// <param name="inMassFlowRate">Input Array</param>
        /// <param name="outMassFlowRate">Output Array</param>
        /// <param name="startIndex">Start index</param>
        /// <param name="endIndex">End index</param>
        /// <param name="fromUnits">Initial units</param>
        /// <param name="toUnits">Final Units</param>
        public static void MassFlowRate(double[] inMassFlowRate,double[] outMassFlowRate,int startIndex,int endIndex,int fromUnits, int toUnits)
        {
            // The whole input is copied before the ranged in-place conversion. Elements outside
            // startIndex..endIndex are copied unchanged, and outMassFlowRate must be at least as
            // long as inMassFlowRate.
            Array.Copy(inMassFlowRate,outMassFlowRate,inMassFlowRate.Length);
            MassFlowRate(outMassFlowRate,startIndex,endIndex,fromUnits,toUnits);
            return ;
        }
        #endregion

        #region MassFlux
        /// <summary>
        /// Converts the mass flux from one mass flux unit to another
        /// </summary>
        /// <param name="inMassFlux"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double MassFlux(double inMassFlux,MassFluxUnits fromUnits, MassFluxUnits toUnits) 
        {
            double mdot=0.0;
            double mdotOut = 0.0;

            if (fromUnits == toUnits)
                return inMassFlux;
            // CONVERT THE INPUT INTO KG PER SQUARE METER PER SECOND
            switch (fromUnits)
            {
                case(MassFluxUnits.GmsPercm2Second) :
                    // Mass flux is brought to kg/(m2 s). One g/(cm2 s) is 10 kg/(m2 s), and the
                    // reverse branch multiplies by 0.1.
                    mdot = inMassFlux  * 10.0;  
                    break;
                case(MassFluxUnits.KgPerm2Hour) :
                    mdot = inMassFlux / 3600.0;  
                    break;
                case(MassFluxUnits.KgPerm2Second) :
                    mdot = inMassFlux;  
                    break;
                case(MassFluxUnits.LbmPerft2Hour) : 
                    // Each Btu-free imperial factor here has a reciprocal constant in the to-units
                    // switch. For example, 0.0013562299 pairs with 737.33812.
                    mdot = inMassFlux  * 0.0013562299;  
                    break;
                case(MassFluxUnits.LbmPerft2Second) :
                    mdot = inMassFlux * 4.8824276;   
                    break;
            }

            switch ( toUnits )
            {
                case(MassFluxUnits.GmsPercm2Second) :
                    mdotOut = mdot * 0.1;  
                    break;
                case(MassFluxUnits.KgPerm2Hour) :
                    mdotOut = mdot * 3600.0;
                    break;
                case(MassFluxUnits.KgPerm2Second) :
                    mdotOut = mdot;
                    break;
                case(MassFluxUnits.LbmPerft2Hour) : 
                    mdotOut = (mdot * 737.33812);  
                    break;
                case(MassFluxUnits.LbmPerft2Second) :
                    mdotOut = mdot * 0.20481614;   
                    break;
            }
            return mdotOut;
        }

        public static double MassFlux(double inMassFlux,int fromUnits, int toUnits) 
        {
            return MassFlux(inMassFlux,(MassFluxUnits)fromUnits,(MassFluxUnits)toUnits);
        }

        public static void MassFlux(double[] inmf,int startIndex,int endIndex,int fromUnits, int toUnits) 
        {
            MassFluxUnits u1,u2;
            u1 = (MassFluxUnits) fromUnits;
            u2 = (MassFluxUnits) toUnits;
            if (u1 == u2) return ;

            double conv = MassFlux(1,u1,u2);
            // endIndex is inclusive, and the conversion happens in place.
            for(int i = startIndex ;i <= endIndex ; ++i) 
            {
                inmf[i] = inmf[i] * conv;
            }
        }
        #endregion
        #region Mass Conversions
        /// <summary>
        /// Converts the mass from one mass unit to another
        /// </summary>
        /// <param name="inMass"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double Mass(double inMass,MassUnits fromUnits, MassUnits toUnits)
        {
            double mkg = 0.0;
            double mOut = 0.0;

            if (fromUnits == toUnits)
                return inMass;
            // CONVERT THE INPUT INTO KG
            switch (fromUnits)
            {
                case(MassUnits.Gram) :
                    // Mass is brought to kilograms. The pound uses the exact PoundtoKilogram
                    // constant in both directions.
                    mkg = inMass / 1000.0;  
                    break;
                case(MassUnits.Kilogram) :
                    mkg = inMass;  
                    break;
                case(MassUnits.Milligram) : 
                    mkg = inMass / 1000000.0;  
                    break;
                case(MassUnits.Poundmass) :
                    mkg = inMass * PoundtoKilogram;   
                    break;
            }

            switch ( toUnits )
            {
                case(MassUnits.Gram) :
                    mOut = mkg * 1000.0;  
                    break;
                case(MassUnits.Kilogram) :
                    mOut = mkg;
                    break;
                case(MassUnits.Milligram) : 
                    mOut = mkg * 1000000.0;
                    break;
                case(MassUnits.Poundmass) :
                    mOut = mkg / PoundtoKilogram;   
                    break;
            }
            return mOut;
        }

        public static double Mass(double inMass,int fromUnits, int toUnits) 
        {
            return Mass(inMass,(MassUnits)fromUnits,(MassUnits)toUnits);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inMass"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double MassSI(double inMass, MassUnits toUnits) 
        {
            return Mass(inMass,MassUnits.Kilogram,toUnits);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inMass"></param>
        /// <param name="toUnits"></param>
        /// <param name="format"></param>
        /// <returns></returns>
        public static string MassSI(double inMass,MassUnits toUnits,IFormatProvider format)
        {
            return Mass(inMass,MassUnits.Kilogram,toUnits).ToString(format);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inMass"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string MassSI(double inMass,MassUnits toUnits,string formatString)
        {
            return Mass(inMass,MassUnits.Kilogram,toUnits).ToString(formatString);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inMass"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string MassSI(double inMass,int toUnits,string formatString)
        {
            MassUnits u;
            u = (MassUnits)toUnits;
            return MassSI(inMass,u,formatString);    
        }
        #endregion
        #region Enthalpy Conversions
        /// <summary>
        /// 
        /// </summary>
        /// <param name="inEnthalpy"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double Enthalpy(double inEnthalpy,EnthalpyUnits fromUnits, EnthalpyUnits toUnits)
        {
            double mJperKg = 0.0;
            double mOut = 0.0;

            if (fromUnits == toUnits)
                return inEnthalpy;
            // CONVERT THE INPUT INTO JOULES PER KG
            switch (fromUnits)
            {
                case(EnthalpyUnits.BtuPerlb) :
                    // One Btu/lb is 2326 J/kg. The reverse branch divides by the same 2326.
                    mJperKg = inEnthalpy *2.326 * 1000.0;  
                    break;
                case(EnthalpyUnits.JoulePerKg) :
                    mJperKg = inEnthalpy;  
                    break;
                case(EnthalpyUnits.KiloJoulePerKg) : 
                    mJperKg = inEnthalpy * 1000.0;  
                    break;
            }

            switch ( toUnits )
            {
                case(EnthalpyUnits.BtuPerlb) :
                    mOut = mJperKg / 2326.0;  
                    break;
                case(EnthalpyUnits.JoulePerKg) :
                    mOut = mJperKg;
                    break;
                case(EnthalpyUnits.KiloJoulePerKg) : 
                    mOut = mJperKg / 1000.0;
                    break;

            }
            return mOut;
        }

        public static double Enthalpy(double inEnthalpy,int fromUnits, int toUnits)
        {
            return Enthalpy(inEnthalpy,(EnthalpyUnits)fromUnits,(EnthalpyUnits)toUnits);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inEnthalpy"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double EnthalpySI(double inEnthalpy,EnthalpyUnits toUnits)
        {
            return Enthalpy(inEnthalpy,EnthalpyUnits.JoulePerKg,toUnits);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inEnthalpy"></param>
        /// <param name="toUnits"></param>
        /// <param name="format"></param>
        /// <returns></returns>
        public static string EnthalpySI(double inEnthalpy,EnthalpyUnits toUnits,IFormatProvider format)
        {
            return Enthalpy(inEnthalpy,EnthalpyUnits.JoulePerKg,toUnits).ToString(format);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inEnthalpy"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string EnthalpySI(double inEnthalpy,EnthalpyUnits toUnits,string formatString)
        {
            return Enthalpy(inEnthalpy,EnthalpyUnits.JoulePerKg,toUnits).ToString(formatString);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inEnthalpy"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string EnthalpySI(double inEnthalpy,int toUnits,string formatString)
        {
            EnthalpyUnits u;
            u = (EnthalpyUnits)toUnits;
            return EnthalpySI(inEnthalpy,u,formatString);
        }
        #endregion
        #region Density Conversions

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inDensity"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double Density(double inDensity,DensityUnits fromUnits, DensityUnits toUnits)
        {
            double rhoKperm3 = 0.0;
            double rhoOut = 0.0;

            if (fromUnits == toUnits)
                return inDensity;

            // CONVERT THE INPUT INTO KG PER METER CUBE
            switch (fromUnits)
            {
                case(DensityUnits.GramPerCmCube) :
                    // One g/cm3 is 1000 kg/m3.
                    rhoKperm3 = inDensity* 1000.0;  
                    break;
                case(DensityUnits.KgPerMeterCube) :
                    rhoKperm3 = inDensity;  
                    break;
                case(DensityUnits.LbmPerFeetCube) : 
                    // One lbm/ft3 is 16.0184634 kg/m3. The reverse branch divides by the same
                    // constant.
                    rhoKperm3 = inDensity * (16.0184634);  
                    break;
            }

            switch ( toUnits )
            {
                case(DensityUnits.GramPerCmCube) :
                    rhoOut = rhoKperm3/1000.0;  
                    break;
                case(DensityUnits.KgPerMeterCube) :
                    rhoOut = rhoKperm3;
                    break;
                case(DensityUnits.LbmPerFeetCube) : 
                    rhoOut = rhoKperm3/(16.0184634);
                    break;

            }
            return rhoOut;
        }

        public static double Density(double inDensity,int fromUnits, int toUnits)
        {
            return Density(inDensity,(DensityUnits)fromUnits,(DensityUnits)toUnits);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inDensity"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double DensitySI(double inDensity,DensityUnits toUnits)
        {
            return Density(inDensity,DensityUnits.KgPerMeterCube,toUnits);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inDensity"></param>
        /// <param name="toUnits"></param>
        /// <param name="format"></param>
        /// <returns></returns>
        public static string DensitySI(double inDensity,DensityUnits toUnits,IFormatProvider format)
        {
            return Density(inDensity,DensityUnits.KgPerMeterCube,toUnits).ToString(format);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inDensity"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string DensitySI(double inDensity,DensityUnits toUnits,string formatString)
        {
            return Density(inDensity,DensityUnits.KgPerMeterCube,toUnits).ToString(formatString);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inDensity"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string DensitySI(double inDensity,int toUnits,string formatString)
        {
            DensityUnits u;
            u = (DensityUnits)toUnits;
            return DensitySI(inDensity,u,formatString);
        }
        #endregion
        #region Entropy Conversions
        /// <summary>
        /// 
        /// </summary>
        /// <param name="inEntropy"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double Entropy(double inEntropy,EntropyUnits fromUnits, EntropyUnits toUnits)
        {
            double mJperKgk = 0.0;
            double mOut = 0.0;

            if (fromUnits == toUnits)
                return inEntropy;
            // CONVERT THE INPUT INTO JOULES PER KG PER KELVIN
            switch (fromUnits)
            {
                case(EntropyUnits.BtuPerLbmdegF) :
                    mJperKgk = inEntropy *4186.8 ;  
                    break;
                case(EntropyUnits.CalPergmdegC) :
                    mJperKgk = inEntropy * 4186.8;  
                    break;
                case(EntropyUnits.CalPerkgmdegC) : 
                    mJperKgk = inEntropy*4.1868;  
                    break;
                case (EntropyUnits.JoulePerKgK) :
                    mJperKgk = inEntropy;
                    break;
                case (EntropyUnits.KJoulePerKgK) :
                    mJperKgk = inEntropy * 1000.00;
                    break;

            }

            switch ( toUnits )
            {
                case(EntropyUnits.BtuPerLbmdegF) :
                    mOut = mJperKgk / (4186.8);
                    break;
                case(EntropyUnits.CalPergmdegC) :
                    mOut = mJperKgk / (4186.8);
                    break;
                case(EntropyUnits.CalPerkgmdegC) : 
                    mOut = mJperKgk/4.1868;
                    break;
                case(EntropyUnits.JoulePerKgK) : 
                    mOut = mJperKgk;
                    break;
                case(EntropyUnits.KJoulePerKgK) :
                    mOut = mJperKgk / 1000.00;
                    break;

            }
            return mOut;
        }

        public static double Entropy(double inEntropy,int fromUnits, int toUnits)
        {
            return Entropy(inEntropy,(EntropyUnits)fromUnits,(EntropyUnits)toUnits);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inEntropy"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double EntropySI(double inEntropy,EntropyUnits toUnits)
        {
            return Entropy(inEntropy,EntropyUnits.JoulePerKgK, toUnits);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inEntropy"></param>
        /// <param name="toUnits"></param>
        /// <param name="format"></param>
        /// <returns></returns>
        public static string EntropySI(double inEntropy,EntropyUnits toUnits, IFormatProvider format)
        {
            return Entropy(inEntropy,EntropyUnits.JoulePerKgK, toUnits).ToString(format);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inEntropy"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string EntropySI(double inEntropy,EntropyUnits toUnits,string formatString)
        {
            return Entropy(inEntropy,EntropyUnits.JoulePerKgK,toUnits).ToString(formatString);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inEntropy"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string EntropySI(double inEntropy,int toUnits,string formatString)
        {
                EntropyUnits u;
                u = (EntropyUnits)toUnits;
                return EntropySI(inEntropy,u,formatString);
        }
        #endregion


        #region Specific Heat Conversions

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inSpecificHeat"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double SpecificHeat(double inSpecificHeat, SpecificHeatUnits fromUnits, SpecificHeatUnits toUnits)
        {
            double cpkJpermk = 0.0;
            double cpOut = 0.0;

            if (fromUnits == toUnits)
                return inSpecificHeat;
            // CONVERT THE INPUT INTO JOULES PER KG PER KELVIN
            switch (fromUnits)
            {
                case(SpecificHeatUnits.BtuPerLbmdegF) :
                    cpkJpermk = inSpecificHeat *4186.8 ;  
                    break;
                case(SpecificHeatUnits.CalPergmdegC) :
                    cpkJpermk = inSpecificHeat * 4186.8;  
                    break;
                case(SpecificHeatUnits.CalPerkgmdegC) : 
                    cpkJpermk = inSpecificHeat*4.1868;  
                    break;
                case (SpecificHeatUnits.JoulePerKgK) :
                    cpkJpermk = inSpecificHeat;
                    break;
                case (SpecificHeatUnits.KJoulePerKgK) :
                    cpkJpermk = inSpecificHeat * 1000.00;
                    break;

            }

            switch ( toUnits )
            {
                case(SpecificHeatUnits.BtuPerLbmdegF) :
                    cpOut = cpkJpermk / (4186.8);
                    break;
                case(SpecificHeatUnits.CalPergmdegC) :
                    cpOut = cpkJpermk / (4186.8);
                    break;
                case(SpecificHeatUnits.CalPerkgmdegC) : 
                    cpOut = cpkJpermk/4.1868;
                    break;
                case(SpecificHeatUnits.JoulePerKgK) : 
                    cpOut = cpkJpermk;
                    break;
                case(SpecificHeatUnits.KJoulePerKgK) :
                    cpOut = cpkJpermk / 1000.00;
                    break;

            }
            return cpOut;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inSpecificHeat"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double SpecificHeat(double inSpecificHeat,int fromUnits, int toUnits)
        {
            return SpecificHeat(inSpecificHeat,(SpecificHeatUnits)fromUnits,(SpecificHeatUnits)toUnits);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inSpecificHeat"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double SpecificHeatSI(double inSpecificHeat,SpecificHeatUnits toUnits)
        {
            return SpecificHeat(inSpecificHeat,SpecificHeatUnits.JoulePerKgK, toUnits);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inSpecificHeat"></param>
        /// <param name="toUnits"></param>
        /// <param name="format"></param>
        /// <returns></returns>
        public static string SpecificHeatSI(double inSpecificHeat,SpecificHeatUnits toUnits, IFormatProvider format)
        {
            return SpecificHeat(inSpecificHeat,SpecificHeatUnits.JoulePerKgK, toUnits).ToString(format);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inSpecificHeat"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string SpecificHeatSI(double inSpecificHeat,SpecificHeatUnits toUnits,string formatString)
        {
            return SpecificHeat(inSpecificHeat,SpecificHeatUnits.JoulePerKgK,toUnits).ToString(formatString);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inSpecificHeat"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string SpecificHeatSI(double inSpecificHeat,int toUnits,string formatString)
        {
            SpecificHeatUnits u;
            u = (SpecificHeatUnits)toUnits;
            return SpecificHeatSI(inSpecificHeat,u,formatString);
        }
        #endregion

        #region Volume Conversions

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inVolume"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double Volume(double inVolume,VolumeUnits fromUnits, VolumeUnits toUnits)
        {
            double vinm3 = 0.0;
            double vOut = 0.0;

            if (fromUnits == toUnits)
            {
                    return inVolume;
            }
            // CONVERT THE INPUT INTO METER CUBE
            switch (fromUnits)
            {
                case(VolumeUnits.CentimeterCube) :
                    // Volume is brought to m3. For example, 1e6 cm3 gives 1 m3.
                    vinm3 = inVolume * 1E-006;  
                    break;
                case(VolumeUnits.FeetCube) :
                    vinm3 = inVolume * 0.0283168;  
                    break;
                case(VolumeUnits.InchCube) : 
                    vinm3 = inVolume*0.000016387064;  
                    break;
                case(VolumeUnits.MeterCube) :
                    vinm3 = inVolume;  
                    break;
                case(VolumeUnits.MillimeterCube) : 
                    vinm3 = inVolume*1.0e-009;  
                    break;	
                case(VolumeUnits.USLiquidGallons) :
                    // The US gallon here uses 0.0037854118 m3, not the USGallontoLitre constant
                    // above.
                    vinm3 = inVolume * 0.0037854118;   
                    break;
            }

            switch ( toUnits )
            {
                case(VolumeUnits.CentimeterCube) :
                    vOut = vinm3 / 1.0e-006;  
                    break;
                case(VolumeUnits.FeetCube) :
                    vOut = vinm3/ 0.0283168;  
                    break;
                case(VolumeUnits.InchCube) : 
                    vOut = vinm3/0.000016387064;
                    break;
                case(VolumeUnits.MeterCube) :
                    vOut = vinm3;
                    break;
                case(VolumeUnits.MillimeterCube) : 
                    vOut = vinm3/1.0e-009;  
                    break;	
                case(VolumeUnits.USLiquidGallons) :
                    vOut = vinm3 / 0.0037854118;   
                    break;
            }
            return vOut;
        }

        public static double Volume(double inVolume,int fromUnits, int toUnits)
        {
            return Volume(inVolume,(VolumeUnits)fromUnits, (VolumeUnits)toUnits);
        }
        #endregion
        #region VolumeSI functions  
        /// <summary>
        /// 
        /// </summary>
        /// <param name="inVolume"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double VolumeSI(double inVolume, VolumeUnits toUnits) 
        {
            return Volume(inVolume,VolumeUnits.MeterCube ,toUnits);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inVolume"></param>
        /// <param name="toUnits"></param>
        /// <param name="format"></param>
        /// <returns></returns>
        public static string VolumeSI(double inVolume,VolumeUnits toUnits,IFormatProvider format)
        {
            return Volume(inVolume,VolumeUnits.MeterCube,toUnits).ToString(format);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inVolume"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string VolumeSI(double inVolume,VolumeUnits toUnits,string formatString)
        {
            return Volume(inVolume,VolumeUnits.MeterCube,toUnits).ToString(formatString);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inVolume"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string VolumeSI(double inVolume,int toUnits,string formatString)
        {
            VolumeUnits u;
            u = (VolumeUnits)toUnits;
            return VolumeSI(inVolume,u,formatString);
        }
        #endregion

        #region Length Conversions

        /// <summary>
        /// This function converts the supplied length from the 'given' units to the 'required', and
        /// return the converted value
        /// </summary>
        /// <param name="inLength">Length to be converted</param>
        /// <param name="fromUnits">Input unit of the length</param>
        /// <param name="toUnits">Units of the converted length</param>
        /// <returns>Converted length</returns>
        public static double Length(double inLength, LengthUnits fromUnits, LengthUnits toUnits)
        {
            double Lm=0.0;
            double Lout = 0.0;

            // If both the units are the same, return doing nothing to the input.
            if (fromUnits == toUnits)
            {
                return inLength;
            }

            // CONVERT THE INPUT INTO METER
            switch (fromUnits)
            {
                // 1 Angstrom unit = 1E-10 m (exactly)
                case(LengthUnits.AngstromUnit) :
                    Lm = inLength * 1E-010;  
                    break;
                case(LengthUnits.Centimeter) :
                    Lm = inLength/100.0;  
                    break;
                case(LengthUnits.Feet) : 
                    Lm = inLength*0.3048;  
                    break;
                case(LengthUnits.Furlong) : 
                    Lm = inLength*201.1684023;  
                    break;
                case(LengthUnits.Inches) :
                    // The inch goes to metres as 25.4 / 1000, and the reverse branch divides by
                    // 0.0254, which is the same value.
                    Lm = (inLength*25.4)/(1000.0);  
                    break;
                case(LengthUnits.Kilometer) : 
                    Lm = inLength*1000.0; 
                    break;
                case(LengthUnits.Meter) :
                    Lm = inLength;
                    break;
                case(LengthUnits.Microns) :
                    Lm = inLength*1e-006;
                    break;
                case(LengthUnits.Mile) :
                    Lm = inLength*1609.344;
                    break;
                case(LengthUnits.Millimeter) : 
                    Lm = inLength/1000.00;  
                    break;	
                case(LengthUnits.Yard) :
                    Lm = inLength*0.9144;   
                    break;

            }

            switch ( toUnits )
            {
                case(LengthUnits.AngstromUnit) :
                    Lout = Lm / 1E-010;  
                    break;
                case(LengthUnits.Centimeter) :
                    Lout = Lm*100.0;	
                    break;
                case(LengthUnits.Feet) : 
                    Lout = Lm/0.3048;  
                    break;
                case(LengthUnits.Furlong) : 
                    Lout = Lm/201.1684023;  
                    break;
                case(LengthUnits.Inches) :
                    Lout = Lm/0.0254;  
                    break;
                case(LengthUnits.Kilometer) : 
                    Lout = Lm/1000.0; 
                    break;
                case(LengthUnits.Meter) :
                    Lout = Lm;
                    break;
                case(LengthUnits.Microns) :
                    Lout = Lm/1.0e-006;
                    break;
                case(LengthUnits.Mile) :
                    Lout = Lm/1609.344;
                    break;
                case(LengthUnits.Millimeter) : 
                    Lout = Lm*1000.0;  
                    break;	
                case(LengthUnits.Yard) :
                    Lout = Lm/0.9144;   
                    break;
            }
            return Lout;
        }

        /// <summary>
        /// This function converts the supplied length from the 'given' units to the 'required', and
        /// return the converted value, the input remains unchanged
        /// </summary>
        /// <param name="inLength">Length to be converted</param>
        /// <param name="fromUnits">Input unit of the length</param>
        /// <param name="toUnits">Units of the converted length</param>
        /// <returns>Converted length</returns>
        public static double Length(double inLength, int fromUnits, int toUnits)
        {
            return Length(inLength, (LengthUnits)fromUnits, (LengthUnits)toUnits);
        }

        /// <summary>
        /// This function converts the supplied length from Standard International units
        /// </summary>
        /// <param name="inLength">Input length(Assumed to be in Meters)</param>
        /// <param name="toUnits">Destination unit</param>
        /// <returns>Converted length </returns>
        public static double LengthSI(double inLength, LengthUnits toUnits)
        {
            return Length(inLength, LengthUnits.Meter, toUnits);
        }

        /// <summary>
        /// This function converts the supplied length from Standard International units
        /// to the required unit and then produces a string representation using the specified format
        /// </summary>
        /// <param name="inLength">Input length(Assumed to be in Meters)</param>
        /// <param name="toUnits">Destination unit</param>
        /// <param name="format">Format provider</param>
        /// <returns>Converted length string</returns>
        public static string LengthSI(double inLength, LengthUnits toUnits, IFormatProvider format)
        {
            return Length(inLength, LengthUnits.Meter, toUnits).ToString(format);
        }

        /// <summary>
        /// This function converts the supplied length from Standard International units
        /// to the required unit and then produces a string representation using the supplied format
        /// </summary>
        /// <param name="inLength">Input length(Assumed to be in Meters)</param>
        /// <param name="toUnits">Destination unit</param>
        /// <param name="formatString">The Format String</param>
        /// <returns>Converted length string</returns>
        public static string LengthSI(double inLength, LengthUnits toUnits, string formatString)
        {
            return Length(inLength, LengthUnits.Meter, toUnits).ToString(formatString);
        }


        /// <summary>
        /// This function converts the supplied length from Standard International units
        /// to the required unit and then produces a string representation using the supplied format
        /// </summary>
        /// <param name="inLength">Input length(Assumed to be in Meters)</param>
        /// <param name="toUnits">Destination unit in integer</param>
        /// <param name="formatString">The Format String</param>
        /// <returns>Converted length string</returns>
        public static string LengthSI(double inLength, int toUnits, string formatString)
        {
            LengthUnits lu;
            lu = (LengthUnits)toUnits;
            return LengthSI(inLength, lu, formatString);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inLength"></param>
        /// <param name="outLength"></param>
        /// <param name="startIndex"></param>
        /// <param name="length"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        public static void Length(double[] inLength, double[] outLength, int startIndex, int length, LengthUnits fromUnits, LengthUnits toUnits)
        {
            // If both the units are the same, copy the input to the output.
            if (fromUnits == toUnits)
            {
                Array.Copy(inLength, startIndex, outLength, startIndex, length);
                return;
            }
            // The factor comes from converting 1.0, which holds because length has no offset. Here
            // the range end is startIndex + length, exclusive.
            double rel = Length(1.0,fromUnits,toUnits);
            for (int i = startIndex; i < (startIndex + length); i++)
                outLength[i] = inLength[i] * rel;
        }
        #endregion

        #region Heat Transfer Coefficient Conversions

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inHTC"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double HeatTransferCoefficient(double inHTC, HeatTransferCoefficientUnits fromUnits, HeatTransferCoefficientUnits toUnits)
        {
            double htc=0.0;
            double Hout = 0.0;

            if (fromUnits == toUnits)
                return inHTC;

            // CONVERT THE INPUT INTO WATTS PER SQUARE METER PER KELVIN
            switch (fromUnits)
            {
                case HeatTransferCoefficientUnits.Btuperhrft2Fahrenheit:
                    // One Btu/hr-ft2-degF is taken as 5.6782 W/m2K, and the reverse branch divides
                    // by the same constant. For example, 2 Btu units give 11.3564 W/m2K.
                    htc = 5.6782 * inHTC;  
                    break;
                case HeatTransferCoefficientUnits.Wattperm2Kelvin:
                    htc = inHTC;   
                    break;
            }

            switch ( toUnits )
            {
                case(HeatTransferCoefficientUnits.Btuperhrft2Fahrenheit) :
                    Hout = htc / 5.6782;  
                    break;
                case(HeatTransferCoefficientUnits.Wattperm2Kelvin) :
                    Hout = htc;	
                    break;
            }
            return Hout;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inHeatTransferCoefficient"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double HeatTransferCoefficient(double inHeatTransferCoefficient, int fromUnits, int toUnits)
        {
            return HeatTransferCoefficient(inHeatTransferCoefficient, (HeatTransferCoefficientUnits)fromUnits, (HeatTransferCoefficientUnits)toUnits);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inHeatTransferCoefficient"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double HeatTransferCoefficientSI(double inHeatTransferCoefficient, HeatTransferCoefficientUnits toUnits) 
        {
            return HeatTransferCoefficient(inHeatTransferCoefficient,HeatTransferCoefficientUnits.Wattperm2Kelvin ,toUnits);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inHeatTransferCoefficient"></param>
        /// <param name="toUnits"></param>
        /// <param name="format"></param>
        /// <returns></returns>
        public static string HeatTransferCoefficientSI(double inHeatTransferCoefficient,HeatTransferCoefficientUnits toUnits,IFormatProvider format)
        {
            return HeatTransferCoefficient(inHeatTransferCoefficient,HeatTransferCoefficientUnits.Wattperm2Kelvin,toUnits).ToString(format);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inHeatTransferCoefficient"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string HeatTransferCoefficientSI(double inHeatTransferCoefficient,HeatTransferCoefficientUnits toUnits,string formatString)
        {
            return HeatTransferCoefficient(inHeatTransferCoefficient,HeatTransferCoefficientUnits.Wattperm2Kelvin,toUnits).ToString(formatString);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inHeatTransferCoefficient"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string HeatTransferCoefficientSI(double inHeatTransferCoefficient,int toUnits,string formatString)
        {
            HeatTransferCoefficientUnits u;
            u = (HeatTransferCoefficientUnits)toUnits;
            return HeatTransferCoefficientSI(inHeatTransferCoefficient,u,formatString);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inHeatTransferCoefficient"></param>
        /// <param name="outHeatTransferCoefficient"></param>
        /// <param name="startIndex"></param>
        /// <param name="length"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        public static void HeatTransferCoefficient(double[] inHeatTransferCoefficient, double[] outHeatTransferCoefficient, int startIndex, int length, HeatTransferCoefficientUnits fromUnits, HeatTransferCoefficientUnits toUnits)
        {
            // If both the units are the same, copy the input to the output.
            if (fromUnits == toUnits)
            {
                Array.Copy(inHeatTransferCoefficient,startIndex,outHeatTransferCoefficient,startIndex,length);
                return;
            }
            // The factor comes from converting 1.0. The range covers length elements starting at
            // startIndex.
            double htc = HeatTransferCoefficient(1.0,fromUnits,toUnits);
            for (int i = startIndex; i < (startIndex + length); i++)
                outHeatTransferCoefficient[i] = inHeatTransferCoefficient[i] * htc;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inHTC"></param>
        /// <param name="startIndex"></param>
        /// <param name="endIndex"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        public static void HeatTransferCoefficient(double[] inHTC,int startIndex,int endIndex,int fromUnits, int toUnits)
        {
            HeatTransferCoefficientUnits u1,u2;
            u1 = (HeatTransferCoefficientUnits)fromUnits;
            u2 = (HeatTransferCoefficientUnits)toUnits;
            if (u1 == u2) return ;

            double conv = HeatTransferCoefficient(1,u1,u2);
            // endIndex is inclusive here, unlike the overloads that take a length.
            for (int i = startIndex; i <= endIndex; ++i) 
            {
                inHTC[i] = inHTC[i] * conv;
            }
            return ;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inHTC"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        public static void HeatTransferCoefficient(double[] inHTC,int fromUnits, int toUnits)
        {
            HeatTransferCoefficientUnits u1,u2;
            u1 = (HeatTransferCoefficientUnits)fromUnits;
            u2 = (HeatTransferCoefficientUnits)toUnits;
            // This overload has no same-units early return. When the units match, the factor is
            // 1.0 and the values stay as they are.
            double conv = HeatTransferCoefficient(1,u1,u2);
            int n = inHTC.Length;
            for (int i = 0; i < n; ++i) 
            {
                inHTC[i] = inHTC[i] * conv;
            }
            return ;
        }


        #endregion

        #region Thermal Conductivity Conversions

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inTC"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double ThermalConductivity(double inTC, ThermalConductivityUnits fromUnits, ThermalConductivityUnits toUnits)
        {
            double tc = 0.0;
            double kout = 0.0;

            if (fromUnits == toUnits)
                return inTC;
            // CONVERT THE INPUT INTO WATTS PER METER PER KELVIN
            switch (fromUnits)
            {
                case(ThermalConductivityUnits.BtuperhtftFahrenheit) :
                    // The Btu-based unit reaches W/(m K) by dividing by 0.5778, and the reverse
                    // branch multiplies by 0.5778. For example, 0.5778 in Btu units gives 1.0 W/(m
                    // K). Both branches must keep the same constant.
                    tc = inTC /0.5778 ;  
                    break;
                case(ThermalConductivityUnits.WattpermKelvin) :
                    tc = inTC;	
                    break;

            }

            switch ( toUnits )
            {
                case(ThermalConductivityUnits.BtuperhtftFahrenheit) :
                    kout = tc * 0.5778 ;  
                    break;
                case(ThermalConductivityUnits.WattpermKelvin) :
                    kout = tc;	
                    break;
            }
            return kout;
        }

        public static double ThermalConductivity(double inThermalConductivity, int fromUnits, int toUnits)
        {
            return ThermalConductivity(inThermalConductivity, (ThermalConductivityUnits)fromUnits, (ThermalConductivityUnits)toUnits);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inThermalConductivity"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double ThermalConductivitySI(double inThermalConductivity, ThermalConductivityUnits toUnits) 
        {
            return ThermalConductivity(inThermalConductivity,ThermalConductivityUnits.WattpermKelvin,toUnits);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inThermalConductivity"></param>
        /// <param name="toUnits"></param>
        /// <param name="format"></param>
        /// <returns></returns>
        public static string ThermalConductivitySI(double inThermalConductivity, ThermalConductivityUnits toUnits,IFormatProvider format)
        {
            return ThermalConductivity(inThermalConductivity,ThermalConductivityUnits.WattpermKelvin, toUnits).ToString(format);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inThermalConductivity"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string ThermalConductivitySI(double inThermalConductivity, ThermalConductivityUnits toUnits,string formatString)
        {
            return ThermalConductivity(inThermalConductivity,ThermalConductivityUnits.WattpermKelvin, toUnits).ToString(formatString);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inThermalConductivity"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string ThermalConductivitySI(double inThermalConductivity, int toUnits,string formatString)
        {
            ThermalConductivityUnits u;
            u = (ThermalConductivityUnits)toUnits;
            return ThermalConductivitySI(inThermalConductivity,u,formatString);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="inThermalConductivity"></param>
        /// <param name="outThermalConductivity"></param>
        /// <param name="startIndex"></param>
        /// <param name="length"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        public static void ThermalConductivity(double[] inThermalConductivity, double[] outThermalConductivity, int startIndex, int length, ThermalConductivityUnits fromUnits, ThermalConductivityUnits toUnits)
        {
            // If both the units are the same, copy the input to the output.
            if (fromUnits == toUnits)
            {
                Array.Copy(inThermalConductivity, startIndex, outThermalConductivity, startIndex, length);
                return;
            }

            // The factor comes from converting 1.0. The range covers length elements starting at
            // startIndex.
            double rel = ThermalConductivity(1,fromUnits,toUnits);
            for (int i = startIndex; i < (startIndex + length); i++)
                outThermalConductivity[i] = inThermalConductivity[i] * rel;
        }
        #endregion

        #region Angle
        public static double Angle(double inAngle,int fromUnits, int toUnits)
        {
            return Angle(inAngle,(AngleUnits) fromUnits,(AngleUnits) toUnits);
        }

        public static double Angle(double inAngle,AngleUnits fromUnits, AngleUnits toUnits)
        {
            double degrees = 0;
            if (fromUnits == toUnits)
                return inAngle;

            // Every angle goes through degrees. One grad is 0.9°, and one radian is taken as
            // 57.29578°. The constants are rounded, so a round trip may differ from the input in
            // the last digits.
            switch (fromUnits)
            {
                case AngleUnits.Degree :
                    degrees = inAngle;
                    break;
                case AngleUnits.Grad :
                    degrees = inAngle * 0.9;
                    break;
                case AngleUnits.Minute :
                    degrees = inAngle * 0.01666667;
                    break;
                case AngleUnits.Radian :
                    degrees = inAngle * 57.29578;
                    break;
                case AngleUnits.Second :
                    degrees = inAngle * 0.00027777778;
                    break;
            }
            switch (toUnits) 
            {
                case AngleUnits.Degree :
                    break;
                case AngleUnits.Grad :
                    // 1.1111111 is the rounded reciprocal of 0.9. For example, 90° gives about 100
                    // grad.
                    degrees *= 1.1111111;
                    break;
                case AngleUnits.Minute :
                    degrees *= 60;
                    break;
                case AngleUnits.Radian :
                    degrees *= 0.017453293;
                    break;
                case AngleUnits.Second :
                    degrees *= 3600;
                    break;
            }
            return degrees;
        }
        #endregion

        #region Area
        public static double Area(double inA,AreaUnits fromUnits,AreaUnits toUnits)
        {
            double sqmeters = 0;
            if (fromUnits == toUnits)
                return inA;

            switch (fromUnits) 
            {
                case AreaUnits.Acre :
                    // Area is brought to m2. For example, 1 hectare gives 10000 m2, and 1 acre
                    // gives 4046.8564 m2.
                    sqmeters = inA * 4046.8564;
                    break;
                case AreaUnits.Cm2 :
                    sqmeters = inA * 0.0001;
                    break;
                case AreaUnits.Feet2 :
                    sqmeters = inA * 0.09290304;
                    break;
                case AreaUnits.Hectare :
                    sqmeters = inA * 10000;
                    break;
                case AreaUnits.In2 :
                    sqmeters = inA * 0.00064516;
                    break;
                case AreaUnits.Km2:
                    sqmeters = inA* 1e+6;
                    break;
                case AreaUnits.Meter2:
                    sqmeters = inA * 1.0;
                    break;
                case AreaUnits.Mile2:
                    sqmeters = inA * 2.5899881e+6;
                    break;
                case AreaUnits.Mm2 :
                    sqmeters = inA * 1.0e-6;
                    break;
                case AreaUnits.Yards2 :
                    sqmeters = inA * 0.83612736;
                    break;
            }
            switch (toUnits) 
            {
                case AreaUnits.Acre :
                    sqmeters /= 4046.8564;
                    break;
                case AreaUnits.Cm2 :
                    sqmeters /= 0.0001;
                    break;
                case AreaUnits.Feet2 :
                    sqmeters /= 0.09290304;
                    break;
                case AreaUnits.Hectare :
                    sqmeters /= 10000.0;
                    break;
                case AreaUnits.In2 :
                    sqmeters /= 0.00064516;
                    break;
                case AreaUnits.Km2:
                    sqmeters /= 1e+6;
                    break;
                case AreaUnits.Meter2:
                    sqmeters /= 1.0;
                    break;
                case AreaUnits.Mile2:
                    sqmeters /= 2.5899881e+6;
                    break;
                case AreaUnits.Mm2 :
                    sqmeters /= 1.0e-6;
                    break;
                case AreaUnits.Yards2 :
                    sqmeters /= 0.83612736;
                    break;
            }
            return sqmeters;
        }

        public static double Area(double inA,int fromUnits, int toUnits) 
        {
            return Area(inA,(AreaUnits) fromUnits,(AreaUnits) toUnits);
        }
        #endregion

        #region Velocity Conversions

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inV"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double Velocity(double inV, VelocityUnits fromUnits, VelocityUnits toUnits)
        {
            double v = 0.0;
            double vout = 0.0;

            if (fromUnits == toUnits)
                return inV;
            // CONVERT THE INPUT INTO METERS PER SECOND
            switch (fromUnits)
            {
                case(VelocityUnits.CmPerSecond) :
                    v = inV /100.0 ;  
                    break;
                case(VelocityUnits.FtPerSecond) :
                    v = inV * 0.3048;	
                    break;
                case(VelocityUnits.InchPerSecond) : 
                    v = inV * 0.0254;  
                    break;
                case(VelocityUnits.KilometerPerHour) :
                    // km/h to m/s multiplies by 1000 and divides by 3600. For example, 36 km/h
                    // gives 10 m/s.
                    v = inV  * 1000.0 / 3600.0;  
                    break;
                case(VelocityUnits.MmPerSecond) :
                    v = inV / 1000.0;  
                    break;
                case(VelocityUnits.MeterPerSecond) :
                    v = inV;
                    break;
                case(VelocityUnits.FeetPerMinute) :
                    // ft/min to m/s is 0.3048 / 60. For example, 60 ft/min gives 0.3048 m/s.
                    v = inV*0.3048/60.00;
                    break;

            }

            switch ( toUnits )
            {
                case(VelocityUnits.CmPerSecond) :
                    vout = v * 100.0 ;
                    break;
                case(VelocityUnits.FtPerSecond) :
                    vout = v / 0.3048;	
                    break;
                case(VelocityUnits.InchPerSecond) : 
                    vout = v / 0.0254;  
                    break;
                case(VelocityUnits.KilometerPerHour) :
                    vout = v * 3600.0 / 1000.0;  
                    break;
                case(VelocityUnits.MmPerSecond) :
                    vout = v * 1000.0;  
                    break;
                case(VelocityUnits.MeterPerSecond) :
                    vout = v;
                    break;
                case(VelocityUnits.FeetPerMinute) :
                    vout = (v / 0.3048)*(60.00);
                    break;
            }
            return vout;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inV"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double Velocity(double inV, int fromUnits, int toUnits) 
        {
            return Velocity(inV,(VelocityUnits) fromUnits, (VelocityUnits) toUnits);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inV"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double VelocitySI(double inV, VelocityUnits toUnits) 
        {
            return Velocity(inV,VelocityUnits.MeterPerSecond,toUnits);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inV"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string Velocity(double inV, VelocityUnits fromUnits, VelocityUnits toUnits, string formatString) 
        {
            return Velocity(inV,fromUnits,toUnits).ToString(formatString);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inV"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string Velocity(double inV, int fromUnits, int toUnits, string formatString) 
        {
            return Velocity(inV,fromUnits,toUnits).ToString(formatString);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inV"></param>
        /// <param name="toUnits"></param>
        /// <param name="formatString"></param>
        /// <returns></returns>
        public static string VelocitySI(double inV,VelocityUnits toUnits,string formatString) 
        {
            return Velocity(inV,VelocityUnits.MeterPerSecond,toUnits).ToString(formatString);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inVelocity"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        public static void Velocity(double[,] inVelocity, int fromUnits, int toUnits)
        {
            // The index bounds passed on are inclusive, so GetLength - 1 covers the whole matrix.
            Velocity(inVelocity,0,inVelocity.GetLength(0) - 1,0,inVelocity.GetLength(1)-1,fromUnits,toUnits);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inVelocity"></param>
        /// <param name="dim1Start"></param>
        /// <param name="dim1End"></param>
        /// <param name="dim2Start"></param>
        /// <param name="dim2End"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        public static void Velocity(double[,] inVelocity, int dim1Start, int dim1End, int dim2Start, int dim2End, int fromUnits, int toUnits)
        {
            VelocityUnits u1, u2;
            u1 = (VelocityUnits)fromUnits;
            u2 = (VelocityUnits)toUnits;
            if (u1 == u2) return;
            // Each element goes through the scalar conversion. The bounds are inclusive on both
            // dimensions.
            for (int i = dim1Start; i <= dim1End; ++i)
            {
                for (int j = dim2Start; j <= dim2End; ++j)
                    inVelocity[i, j] = Velocity(inVelocity[i, j], u1, u2);
            }
        }
        #endregion

        #region Energy Conversions
        /// <summary>
        /// 
        /// </summary>
        /// <param name="inE"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double Energy(double inE, EnergyUnits fromUnits, EnergyUnits toUnits)
        {
            double v = 0.0;

            if (fromUnits == toUnits)
                return inE;

            // CONVERT THE INPUT INTO JOULES
            switch (fromUnits)
            {
                case(EnergyUnits.Btu) :
                    // Energy is brought to joules. The reverse switch divides by the same constant
                    // for each unit.
                    v = inE * 1055.0559 ;
                    break;
                case(EnergyUnits.Cal) :
                    v = inE * 4.1868 ;
                    break;
                case(EnergyUnits.Erg) :
                    v = inE * 1E-007 ;
                    break;
                case(EnergyUnits.FootPoundForce) :
                    v = inE * 1.3558179 ;
                    break;
                case(EnergyUnits.Joule) :
                    v = inE;
                    break;
                case(EnergyUnits.KCal) :
                    v = inE * 4186.8;
                    break;
                case(EnergyUnits.KgFMeter) :
                    v = inE * 9.80665 ;
                    break;
                case(EnergyUnits.KJoule) :
                    v = inE*1000.0;
                    break;
                case(EnergyUnits.KWHour) :
                    // One kWh is 3.6e6 J.
                    v = inE * 3.6*1000000.0 ;
                    break;
                case(EnergyUnits.WHour):
                    v = inE * 3600.0;
                    break;

            }

            switch ( toUnits )
            {
                case(EnergyUnits.Btu) :
                    v /= 1055.0559;
                    break;
                case(EnergyUnits.Cal) :
                    v /= 4.1868;
                    break;
                case(EnergyUnits.Erg) :
                    v /= 1E-007 ;
                    break;
                case(EnergyUnits.FootPoundForce) :
                    v /= 1.3558179 ;
                    break;
                case(EnergyUnits.Joule) :
                    break;
                case(EnergyUnits.KCal) :
                    v /= 4186.8;
                    break;
                case(EnergyUnits.KgFMeter) :
                    v /= 9.80665 ;
                    break;
                case(EnergyUnits.KJoule) :
                    v /= 1000.0;
                    break;
                case(EnergyUnits.KWHour) :
                    v /= 3.6*1000000.0 ;
                    break;
                case(EnergyUnits.WHour):
                    v /= 3600.0;
                    break;
            }
            return v;
        }


        public static double Energy(double inE, int fromUnits, int toUnits)
        {
        return Energy(inE,(EnergyUnits) fromUnits, (EnergyUnits) toUnits );
        }
        #endregion

        #region Time Conversions

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inT"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double Time(double inT, TimeUnits fromUnits, TimeUnits toUnits)
        {
            double v = 0.0;

            if (fromUnits == toUnits)
                return inT;

            // CONVERT THE INPUT INTO SECONDS
            switch (fromUnits)
            {
                case (TimeUnits.Days):
                    // Time is brought to seconds. A day is 86400 s.
                    v = inT * 24.0 * 3600.0;
                    break;
                case (TimeUnits.Hours):
                    v = inT * 3600.0;
                    break;
                case (TimeUnits.MilliSeconds):
                    v = inT * 0.001;
                    break;
                case (TimeUnits.Minutes):
                    v = inT * 60.0;
                    break;
                case (TimeUnits.NanoSeconds):
                    v = inT * 1e-9;
                    break;
                case (TimeUnits.Seconds):
                    v = inT;
                    break;
                case (TimeUnits.Years):
                    // A year is taken as exactly 365 days, which is 31,536,000 s.
                    v = inT * 365.0 * 24.0 * 3600.0;
                    break;
            }

            switch (toUnits)
            {
                case (TimeUnits.Days):
                    v /= (24.0 * 3600.0);
                    break;
                case (TimeUnits.Hours):
                    v /= 3600.0;
                    break;
                case (TimeUnits.MilliSeconds):
                    v /= 0.001;
                    break;
                case (TimeUnits.Minutes):
                    v /= 60.0;
                    break;
                case (TimeUnits.NanoSeconds):
                    v /= 1e-9;
                    break;
                case (TimeUnits.Seconds):
                    break;
                case (TimeUnits.Years):
                    v /= (365.0 * 24.0 * 3600.0);
                    break;
            }
            return v;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inT"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double Time(double inT, int fromUnits, int toUnits)
        {
            return Time(inT,(TimeUnits) fromUnits, (TimeUnits) toUnits);
        }
        #endregion

        #region Contact Resistance Conversions

        /// <summary>
        /// 
        /// </summary>
        /// <param name="inCR"></param>
        /// <param name="fromUnits"></param>
        /// <param name="toUnits"></param>
        /// <returns></returns>
        public static double ContactResistance(double inCR, ContactResistanceUnits fromUnits, ContactResistanceUnits toUnits)
        {
            double res = 0.0;

            if (fromUnits == toUnits)
                return inCR;

            // CONVERT THE INPUT INTO SQUARE METERS PER KELVIN PER WATT
            switch (fromUnits)
            {
                case(ContactResistanceUnits.Meter2KPerWatt) :
                    res = inCR  ;  
                    break;
                case(ContactResistanceUnits.Ft2HrFPerBtu) :
                    // Contact resistance is brought to m2 K/W. 0.17611018 and 5.6782633 are
                    // reciprocals, so the two directions agree.
                    res = inCR *0.17611018 ;  
                    break;
            }

            switch ( toUnits )
            {
                case(ContactResistanceUnits.Meter2KPerWatt) :
                    res = res ;  
                    break;
                case(ContactResistanceUnits.Ft2HrFPerBtu) :
                    res *= 5.6782633 ;  
                    break;
            }
            return res;
        }

        /// <summary>
        /// The units are ignored and the value is returned unchanged. This lets Dimensionless fit
        /// the common delegate signature.
        /// </summary>
        public static double Dimensionless(double inCR, int fromUnits, int toUnits)
        {
            return inCR;
        }

        public static double ContactResistance(double inCR,int fromUnits, int toUnits)
        {
            return ContactResistance(inCR, (ContactResistanceUnits)fromUnits, (ContactResistanceUnits)toUnits);
        }

        #endregion

        #region Heat Capacity Conversions
        public static double HeatCapacity(double inhc, HeatCapacityUnits fromUnits, HeatCapacityUnits toUnits)
        {
            double v = 0.0;

            if (fromUnits == toUnits)
                return inhc;

            // CONVERT THE INPUT INTO JOULE PER KELVIN
            switch (fromUnits)
            {
                case(HeatCapacityUnits.BtuPerdegF) :
                    // Heat capacity is brought to J/K, and the reverse switch divides by the same
                    // constant.
                    v = inhc * 1899.10100  ;  
                    break;
                case(HeatCapacityUnits.CalPerdegC) :
                    v = inhc * 4.1868 ;
                    break;
                case(HeatCapacityUnits.JoulePerK) :
                    v = inhc;
                    break;
                case(HeatCapacityUnits.KJoulePerK) :
                    v = inhc*1000.0 ;
                    break;
            }

            switch ( toUnits )
            {
                case(HeatCapacityUnits.BtuPerdegF) :
                    v /= 1899.10100;
                    break;
                case(HeatCapacityUnits.CalPerdegC) :
                    v /= 4.1868;
                    break;
                case(HeatCapacityUnits.JoulePerK) :
                    break;
                case(HeatCapacityUnits.KJoulePerK) :
                    v /= 1000.0;
                    break;
            }
            return v;
        }

        public static double HeatCapacity(double inhc,int fromUnits, int toUnits)
        {
            return HeatCapacity(inhc,(HeatCapacityUnits) fromUnits,(HeatCapacityUnits) toUnits);
        }
        #endregion

        #region Volume Flow Rate Conversions
        public static double VolumeFlowRate(double inv, VolumeFlowRateUnits fromUnits, VolumeFlowRateUnits toUnits)
        {
            double v = 0.0;

            if (fromUnits == toUnits)
                return inv;

            // CONVERT THE INPUT INTO CUBIC METER PER SECOND
            switch (fromUnits)
            {
                case(VolumeFlowRateUnits.FeetCubePerHour) :
                    // ft3/h is turned into ft3/min by dividing by 60, then multiplied by the
                    // ft3/min factor to give m3/s.
                    v = inv / 60.0 * 0.00047194744 ;  
                    break;
                case(VolumeFlowRateUnits.FeetCubePerMinute) :
                    v = inv * 0.00047194744 ;  
                    break;
                case(VolumeFlowRateUnits.FeetCubePerSecond) :
                    v = inv * 0.028316847 ;  
                    break;
                case(VolumeFlowRateUnits.MeterCubePerHour) :
                    // 0.00027777778 is 1/3600, so 3600 m3/h gives 1 m3/s.
                    v = inv * 0.00027777778 ;  
                    break;
                case(VolumeFlowRateUnits.MeterCubePerMinute) :
                    v = inv * 60.0 * 0.00027777778 ;  
                    break;
                case(VolumeFlowRateUnits.MeterCubePerSecond) :
                    v = inv ;  
                    break;
                case(VolumeFlowRateUnits.LitrePerMinute) :
                    // One L/min is 1/60000 m3/s. The reverse branch multiplies by 60000.
                    v = inv * 0.016666667E-03 ;
                    break;
            }

            switch ( toUnits )
            {
                case(VolumeFlowRateUnits.FeetCubePerHour) :
                    v = v * 60.0 / 0.00047194744;  
                    break;
                case(VolumeFlowRateUnits.FeetCubePerMinute) :
                    v = v / 0.00047194744 ;  
                    break;
                case(VolumeFlowRateUnits.FeetCubePerSecond) :
                    v = v / 0.028316847 ;  
                    break;
                case(VolumeFlowRateUnits.MeterCubePerHour) :
                    v = v * 3600 ;  
                    break;
                case(VolumeFlowRateUnits.MeterCubePerMinute) :
                    v = v *60.0 ;  
                    break;
                case(VolumeFlowRateUnits.MeterCubePerSecond) :
                    break ;  
                case(VolumeFlowRateUnits.LitrePerMinute) :
                    v *= 60000.0;
                    break;
            }
            return v;
        }

        public static double VolumeFlowRate(double inv, int fromUnits, int toUnits)
        {
            return VolumeFlowRate(inv,(VolumeFlowRateUnits) fromUnits,(VolumeFlowRateUnits) toUnits);
        }

        #endregion

        #region Heat Capacity Rate Conversions
        public static double HeatCapacityRate(double inv, int fromUnits, int toUnits)
        {
            return HeatCapacityRate(inv,(HeatCapacityRateUnits) fromUnits,(HeatCapacityRateUnits) toUnits);
        }

        /// <summary>
        /// Convert one set of heat capacity rate units to another
        /// </summary>
        /// <param name="inv">Input</param>
        /// <param name="fromUnits">Input Units</param>
        /// <param name="toUnits">Destination Units</param>
        /// <returns></returns>
        public static double HeatCapacityRate(double inv,
            HeatCapacityRateUnits fromUnits,
            HeatCapacityRateUnits toUnits)
        {
            double v = 0.0;

            if (fromUnits == toUnits)
                return inv;

            // Btu/hr-degF is turned into W/K by dividing by this factor, and turned back by
            // multiplying by it. So 10 W/K comes out as about 18.956 Btu/hr-degF. Both branches
            // must use the same constant for a round trip to give back the input.
            double conv = 1.8956350518244;

            // CONVERT THE INPUT INTO WATT PER KELVIN
            switch (fromUnits)
            {
                case(HeatCapacityRateUnits.BtuPerHrdegF) :
                    v = inv / conv ;  
                    break;
                case(HeatCapacityRateUnits.KiloWattPerK) :
                    // Heat capacity rate is brought to W/K. For example, 1 kW/K gives 1000 W/K.
                    v = inv  * 1000.0;  
                    break;
                case(HeatCapacityRateUnits.WattPerK) :
                    v = inv ;  
                    break;
            }
            switch ( toUnits )
            {
                case(HeatCapacityRateUnits.BtuPerHrdegF) :
                    v *= conv ;  //btu/hr-F
                    break;
                case(HeatCapacityRateUnits.KiloWattPerK) :
                    v /= 1000.0;  
                    break;
                case(HeatCapacityRateUnits.WattPerK) :
                    break ;  
            }
            return v;
        }
        #endregion
    }
}
