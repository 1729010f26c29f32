/*
 * Keeps one PhysicalQuantityInfo per physical quantity and lets callers choose, look up, persist
 * and copy the selected unit of each one. Every selection is an integer unit index stored through
 * the PhysicalQuantityInfo.Units setter, which also refreshes that quantity's unit string and
 * converter delegate, so later conversions and formatting follow the new choice.
 * GetPhysicalQuantityInfo maps a PhysicalQuantity value to its field and throws for values with no
 * field; the XML save path uses the null-returning wrapper to skip such values. SaveToXmlNode and
 * LoadFromXmlNode exchange a flat list of elements, each with a quantity name and a unit index,
 * and Clone builds a fresh instance that carries over only the unit indices.
 */
using System;
using System.Xml;
using System.Globalization;
using MELTEREN.Xml;

namespace MELTEREN.Units {
    /// <summary>
    /// A numeric bookkeeper of units by physical quantity
    /// </summary>
    public class UnitSettings:ICloneable{
        /// <summary>
        /// Temperature
        /// </summary>
        public readonly PhysicalQuantityInfo Temperature = new PhysicalQuantityInfo(PhysicalQuantity.Temperature);
        /// <summary>
        /// Pressure
        /// </summary>
        public readonly PhysicalQuantityInfo Pressure= new PhysicalQuantityInfo(PhysicalQuantity.Pressure);
        /// <summary>
        /// Mass flow rate
        /// </summary>
        public readonly PhysicalQuantityInfo MassFlowRate = new PhysicalQuantityInfo(PhysicalQuantity.MassFlowRate);
        /// <summary>
        /// Density
        /// </summary>
        public readonly PhysicalQuantityInfo Density = new PhysicalQuantityInfo(PhysicalQuantity.Density);
        /// <summary>
        /// length
        /// </summary>
        public readonly PhysicalQuantityInfo Length = new PhysicalQuantityInfo(PhysicalQuantity.Length);
        /// <summary>
        /// time
        /// </summary>
        public readonly PhysicalQuantityInfo Time = new PhysicalQuantityInfo(PhysicalQuantity.Time);
        /// <summary>
        /// Enthalpy
        /// </summary>
        public readonly PhysicalQuantityInfo Enthalpy = new PhysicalQuantityInfo(PhysicalQuantity.Enthalpy);
        /// <summary>
        /// Power
        /// </summary>
        public readonly PhysicalQuantityInfo Power = new PhysicalQuantityInfo(PhysicalQuantity.Power);
        /// <summary>
        /// Mass
        /// </summary>
        public readonly PhysicalQuantityInfo Mass = new PhysicalQuantityInfo(PhysicalQuantity.Mass);
        /// <summary>
        /// Temperature change
        /// </summary>
        public readonly PhysicalQuantityInfo TemperatureDelta = new PhysicalQuantityInfo(PhysicalQuantity.TemperatureDelta);
        /// <summary>
        /// Area
        /// </summary>
        public readonly PhysicalQuantityInfo Area = new PhysicalQuantityInfo(PhysicalQuantity.Area);
        /// <summary>
        /// Volume
        /// </summary>
        public readonly PhysicalQuantityInfo Volume = new PhysicalQuantityInfo(PhysicalQuantity.Volume);
        /// <summary>
        /// Heat capacity
        /// </summary>
        public readonly PhysicalQuantityInfo HeatCapacity = new PhysicalQuantityInfo(PhysicalQuantity.HeatCapacity);
        /// <summary>
        /// Thermal contact resistance
        /// </summary>
        public readonly PhysicalQuantityInfo ContactResistance = new PhysicalQuantityInfo(PhysicalQuantity.ContactResistance);
        /// <summary>
        /// Heat transfer coefficient
        /// </summary>
        public readonly PhysicalQuantityInfo HeatTransferCoefficient = new PhysicalQuantityInfo(PhysicalQuantity.HeatTransferCoefficient);
        /// <summary>
        /// Specific heat
        /// </summary>
        public readonly PhysicalQuantityInfo SpecificHeat = new PhysicalQuantityInfo(PhysicalQuantity.SpecificHeat);
        /// <summary>
        /// Velocity
        /// </summary>
        public readonly PhysicalQuantityInfo Velocity = new PhysicalQuantityInfo(PhysicalQuantity.Velocity);
        /// <summary>
        /// Volume flow rate
        /// </summary>
        public readonly PhysicalQuantityInfo VolumeFlowRate = new PhysicalQuantityInfo(PhysicalQuantity.VolumeFlowRate);
        /// <summary>
        /// Thermal conductivity
        /// </summary>
        public readonly PhysicalQuantityInfo ThermalConductivity = new PhysicalQuantityInfo(PhysicalQuantity.ThermalConductivity);
        /// <summary>
        /// Energy
        /// </summary>
        public readonly PhysicalQuantityInfo Energy = new PhysicalQuantityInfo(PhysicalQuantity.Energy);
        /// <summary>
        /// Angle
        /// </summary>
        public readonly PhysicalQuantityInfo Angle = new PhysicalQuantityInfo(PhysicalQuantity.Angle);
        /// <summary>
        /// Mass flux
        /// </summary>
        public readonly PhysicalQuantityInfo MassFlux = new PhysicalQuantityInfo(PhysicalQuantity.MassFlux);
        /// <summary>
        /// Dimensionless
        /// </summary>
        public readonly PhysicalQuantityInfo Dimensionless = new PhysicalQuantityInfo(PhysicalQuantity.Dimensionless);
        /// <summary>
        /// Heat capacity rate
        /// </summary>
        public readonly PhysicalQuantityInfo HeatCapacityRate = new PhysicalQuantityInfo(PhysicalQuantity.HeatCapacityRate);

        /// <summary>
        /// Initializes a new instance of the MELTEREN.Units.UnitSettings
        /// </summary>
        public UnitSettings(){}

        /// <summary>
        /// Sets all physical quantities to a certain unit system
        /// </summary>
        /// <param name="units">Umit system enum</param>
        public void SetAllUnits(UnitSystem units) {
            // Each assignment goes through the Units setter, which looks up the unit string and
            // rebinds the converter delegate before storing the index, so the cast enum value
            // becomes the index used in every later conversion. Index 0 is the SI side of
            // conversions, since ToSIUnits converts to 0 and FromSIUnits converts from 0.
            Temperature.Units = (int)units;
            Pressure.Units = (int)units;
            MassFlowRate.Units = (int)units;
            Density.Units = (int)units;
            Length.Units = (int)units;
            Time.Units = (int)units;
            Enthalpy.Units = (int)units;
            Power.Units = (int)units;
            Mass.Units = (int)units;
            TemperatureDelta.Units = (int)units;
            Area.Units = (int)units;
            Volume.Units = (int)units;
            HeatCapacity.Units = (int)units;
            ContactResistance.Units = (int)units;
            HeatTransferCoefficient.Units = (int)units;
            SpecificHeat.Units = (int)units;
            Velocity.Units = (int)units;
            VolumeFlowRate.Units = (int)units;
            ThermalConductivity.Units = (int)units;
            Energy.Units = (int)units;
            Angle.Units = (int)units;
            MassFlux.Units = (int)units;
        }

        /// <summary>
        /// Returns the units for a physical quantity in the form of integer
        /// </summary>
        /// <param name="quantity">Physical quantity</param>
        /// <returns></returns>
        public int GetUnits(PhysicalQuantity quantity) {
            // Every quantity with a field has a case here.
            switch (quantity) {
                // Each case returns the stored integer index rather than the PhysicalQuantityInfo,
                // so a caller can compare or persist it directly. A new instance returns 0 for
                // every quantity because the PhysicalQuantityInfo constructor sets Units to 0.
                case PhysicalQuantity.Temperature:
                    return Temperature.Units;
                case PhysicalQuantity.Pressure:
                    return Pressure.Units;
                case PhysicalQuantity.MassFlowRate:
                    return MassFlowRate.Units;
                case PhysicalQuantity.Density:
                    return Density.Units;
                case PhysicalQuantity.Length:
                    return Length.Units;
                case PhysicalQuantity.Time:
                    return Time.Units;
                case PhysicalQuantity.Enthalpy:
                    return Enthalpy.Units;
                case PhysicalQuantity.Power:
                    return Power.Units;
                case PhysicalQuantity.Mass:
                    return Mass.Units;
                case PhysicalQuantity.TemperatureDelta:
                    return TemperatureDelta.Units;
                case PhysicalQuantity.Area:
                    return Area.Units;
                case PhysicalQuantity.Volume:
                    return Volume.Units;
                case PhysicalQuantity.HeatCapacity:
                    return HeatCapacity.Units;
                case PhysicalQuantity.ContactResistance:
                    return ContactResistance.Units;
                case PhysicalQuantity.HeatTransferCoefficient:
                    return HeatTransferCoefficient.Units;
                case PhysicalQuantity.SpecificHeat:
                    return SpecificHeat.Units;
                case PhysicalQuantity.Velocity:
                    return Velocity.Units;
                case PhysicalQuantity.VolumeFlowRate:
                    return VolumeFlowRate.Units;
                case PhysicalQuantity.ThermalConductivity:
                    return ThermalConductivity.Units;
                case PhysicalQuantity.Energy:
                    return Energy.Units;
                case PhysicalQuantity.MassFlux:
                    return MassFlux.Units;
                case PhysicalQuantity.Angle:
                    return Angle.Units;
                case PhysicalQuantity.Dimensionless:
                    return Dimensionless.Units;
                case PhysicalQuantity.HeatCapacityRate:
                    return HeatCapacityRate.Units;
                default:
                    // Any value not listed above ends up here.
                    throw new ApplicationException("This physical quanitity is not supported.");
            }
        }

        /// <summary>
        /// Returns the fully configured PhysicalQuantityInfo for a certain phsyical quantity
        /// </summary>
        /// <param name="quantity"></param>
        /// <returns></returns>
        public PhysicalQuantityInfo GetPhysicalQuantityInfoWithNull(PhysicalQuantity quantity) {
            // Turns the ApplicationException thrown for a quantity with no field into null.
            // SaveToXmlNode relies on this so it can walk every PhysicalQuantity value and simply
            // skip the ones this class does not hold.
            try {
                return GetPhysicalQuantityInfo(quantity);
            }
            catch (System.Exception) {
                return null;
            }
        }
        /// <summary>
        /// Returns the fully configured PhysicalQuantityInfo for a certain phsyical quantity
        /// </summary>
        /// <param name="quantity"></param>
        /// <returns></returns>
        public PhysicalQuantityInfo GetPhysicalQuantityInfo(PhysicalQuantity quantity) {
            // Returns the live readonly field, not a copy. Changing Units or NumberFormat on the
            // returned object changes this settings instance, and LoadFromXmlNode depends on that
            // to apply loaded units.
            switch (quantity) {
                case PhysicalQuantity.Temperature:
                    return Temperature;
                case PhysicalQuantity.Pressure:
                    return Pressure;
                case PhysicalQuantity.MassFlowRate:
                    return MassFlowRate;
                case PhysicalQuantity.Density:
                    return Density;
                case PhysicalQuantity.Length:
                    return Length;
                case PhysicalQuantity.Time:
                    return Time;
                case PhysicalQuantity.Enthalpy:
                    return Enthalpy;
                case PhysicalQuantity.Power:
                    return Power;
                case PhysicalQuantity.Mass:
                    return Mass;
                case PhysicalQuantity.TemperatureDelta:
                    return TemperatureDelta;
                case PhysicalQuantity.Area:
                    return Area;
                case PhysicalQuantity.Volume:
                    return Volume;
                case PhysicalQuantity.HeatCapacity:
                    return HeatCapacity;
                case PhysicalQuantity.ContactResistance:
                    return ContactResistance;
                case PhysicalQuantity.HeatTransferCoefficient:
                    return HeatTransferCoefficient;
                case PhysicalQuantity.SpecificHeat:
                    return SpecificHeat;
                case PhysicalQuantity.Velocity:
                    return Velocity;
                case PhysicalQuantity.VolumeFlowRate:
                    return VolumeFlowRate;
                case PhysicalQuantity.ThermalConductivity:
                    return ThermalConductivity;
                case PhysicalQuantity.Energy:
                    return Energy;
                case PhysicalQuantity.Angle:
                    return Angle;
                case PhysicalQuantity.MassFlux:
                    return MassFlux;
                case PhysicalQuantity.Dimensionless:
                    return Dimensionless;
                case PhysicalQuantity.HeatCapacityRate:
                    return HeatCapacityRate;
                // Reached for any PhysicalQuantity value without a matching field. LoadFromXmlNode
                // lets this exception propagate, so a saved name that parses to such a value stops
                // the load.
                default:
                    throw new ApplicationException("This physical quanitity is not supported.");
            }
        }
        #region Persistence
        /// <summary>
        /// Sets the common number format for all the UnitSettings properties
        /// </summary>
        /// <param name="numberFormat"></param>
        public void SetCommonNumberFormat(string numberFormat) {
            // The NumberFormat setter formats a test value with the string before storing it.
            // Every quantity receives the same string, so if that test throws, it throws at this
            // first assignment and no quantity has changed.
            Temperature.NumberFormat = numberFormat;
            Pressure.NumberFormat = numberFormat;
            MassFlowRate.NumberFormat = numberFormat;
            Density.NumberFormat = numberFormat;
            Length.NumberFormat = numberFormat;
            Time.NumberFormat = numberFormat;
            Enthalpy.NumberFormat = numberFormat;
            Power.NumberFormat = numberFormat;
            Mass.NumberFormat = numberFormat;
            TemperatureDelta.NumberFormat = numberFormat;
            Area.NumberFormat = numberFormat;
            Volume.NumberFormat = numberFormat;
            HeatCapacity.NumberFormat = numberFormat;
            ContactResistance.NumberFormat = numberFormat;
            HeatTransferCoefficient.NumberFormat = numberFormat;
            SpecificHeat.NumberFormat = numberFormat;
            Velocity.NumberFormat = numberFormat;
            VolumeFlowRate.NumberFormat = numberFormat;
            ThermalConductivity.NumberFormat = numberFormat;
            Energy.NumberFormat = numberFormat;
            Angle.NumberFormat = numberFormat;
            Dimensionless.NumberFormat = numberFormat;
            MassFlux.NumberFormat = numberFormat;
        }

        /// <summary>
        /// These names form the saved XML layout shared by SaveToXmlNode and LoadFromXmlNode.
        /// Renaming any of them stops previously saved nodes from loading.
        /// </summary>
        private static readonly string XML_PHYSICALQUANTITY = "physicalQuantity";
        private static readonly string XML_NAME = "name";
        private static readonly string XML_UNITS = "units";

        /// <summary>
        /// Saves an instance of UnitSettings to an XmlNode
        /// </summary>
        /// <param name="units">The UnitSettings instance to save</param>
        /// <param name="owner">A host XmlDocuemnt object to append the xml node</param>
        /// <param name="nodeName">Name of the node</param>
        /// <returns>XmlNode representation of a UnitSettings instance</returns>
        public static XmlNode SaveToXmlNode(UnitSettings units, XmlDocument owner, string nodeName) {
            // The element is created by the owner document but not inserted into it; the caller
            // must append the returned node wherever it belongs.
            XmlNode xnodeRet = owner.CreateElement(nodeName);
            System.Array physicalQuanityTypes = System.Enum.GetValues(typeof(PhysicalQuantity));
            // Each boxed enum value is unboxed as int, which relies on PhysicalQuantity having int
            // as its underlying type. Children come out in enum value order.
            foreach (int i in physicalQuanityTypes) {
                PhysicalQuantity pq = (PhysicalQuantity)i;
                // A null result means no field exists for this value, so no child is written. For
                // example, the output might look like <nodeName><physicalQuantity
                // name="Temperature" units="1"/>…</nodeName> with one child per held quantity.
                PhysicalQuantityInfo pqinfo = units.GetPhysicalQuantityInfoWithNull(pq);
                if (pqinfo != null)
                    xnodeRet.AppendChild(UnitSettings.SaveToXmlNode(pqinfo, owner));
            }

            // Quantities are written even when their index is still 0, so a reload restores every
            // held quantity explicitly.
            return xnodeRet;
        }
        /// <summary>
        /// Saves an instance of PhysicalQuantityInfo to an XmlNode
        /// </summary>
        /// <param name="piInfo">The PhysicalQuantityInfo instance to save</param>
        /// <param name="owner">A host XmlDocuemnt object to append the xml node</param>
        /// <returns>XmlNode representation of a PhysicalQuantityInfo instance</returns>
        public static XmlNode SaveToXmlNode(PhysicalQuantityInfo piInfo, XmlDocument owner) {
            // This is the per-quantity element that LoadFromXmlNode reads back. Only the name and
            // units attributes are written; the number format and unit string are not saved.
            XmlNode xnode = owner.CreateElement(XML_PHYSICALQUANTITY);
            XmlAttribute att = owner.CreateAttribute(XML_NAME);
            // The enum member name is stored rather than its number, so reordering
            // PhysicalQuantity keeps old files loadable while renaming a member does not.
            att.Value = piInfo.PhysicalQuantity.ToString(); //enum to string
            xnode.Attributes.Append(att);

            att = owner.CreateAttribute(XML_UNITS);
            // Invariant formatting keeps the integer free of culture-specific characters, matching
            // the invariant parse in XmlHelper.GetIntAttribute.
            att.Value = piInfo.Units.ToString(NumberFormatInfo.InvariantInfo);
            xnode.Attributes.Append(att);

            // The returned node is unattached, just like the container node in the other overload.
            return xnode;
        }
        /// <summary>
        /// Loads an XmlNode into an instance of UnitSettings
        /// </summary>
        /// <param name="node">An XmlNode instance for UnitSettings to be loaded with</param>
        /// <returns>Returns a new copy of UnitSettings</returns>
        public static UnitSettings LoadFromXmlNode(XmlNode node) {
            // The fresh instance starts every quantity at index 0, so any quantity without a child
            // element in the node keeps that default.
            UnitSettings u = new UnitSettings();
            // Child element names are not checked. Every child is read only through its name and
            // units attributes, and the first failing child aborts the whole load with an
            // exception.
            foreach (XmlNode child in node.ChildNodes) {
                // With required set to true, a child lacking the name attribute makes
                // GetStringAttribute throw ApplicationException.
                string physicalQuantityName = XmlHelper.GetStringAttribute(child, UnitSettings.XML_NAME, true, "");
                // The parse ignores case, so "temperature" and "Temperature" both yield
                // PhysicalQuantity.Temperature. A name that matches no member makes Enum.Parse
                // throw.
                PhysicalQuantity physicalQuantity = (PhysicalQuantity)System.Enum.Parse(typeof(PhysicalQuantity), physicalQuantityName, true);
                // With required set to true, a missing units attribute throws, and a value that is
                // not an invariant integer rethrows the parse exception instead of falling back to
                // 0.
                int units = XmlHelper.GetIntAttribute(child, UnitSettings.XML_UNITS, true, 0);
                // Setting Units here rebinds the quantity's converter and unit string. If the same
                // quantity appears twice, the later element's value is the one kept.
                u.GetPhysicalQuantityInfo(physicalQuantity).Units = units;
            }
            // The result is a new instance, not one merged into existing settings.
            return u;
        }
        #endregion
        #region ICloneable Members

        /// <summary>
        /// Copies unit system selections from another instance of UnitSettings
        /// </summary>
        /// <returns></returns>
        public object Clone() {
            // The clone gets its own PhysicalQuantityInfo objects, so later changes to either
            // instance do not affect the other. Only unit indices are copied; number formats in
            // the clone start from the PhysicalQuantityInfo default of "f4".
            UnitSettings u = new UnitSettings();
            u.Angle.Units= this.Angle.Units;
            u.Area.Units = this.Area.Units; 
            u.ContactResistance.Units = this.ContactResistance.Units;
            u.Density.Units = this.Density.Units;
            u.Dimensionless.Units = this.Dimensionless.Units;
            u.Energy.Units = this.Energy.Units;
            u.Enthalpy.Units = this.Enthalpy.Units;
            u.HeatCapacity.Units = this.HeatCapacity.Units;
            u.HeatCapacityRate.Units = this.HeatCapacityRate.Units;
            u.HeatTransferCoefficient.Units = this.HeatTransferCoefficient.Units;
            u.Length.Units = this.Length.Units;
            u.Mass.Units = this.Mass.Units;
            u.MassFlowRate.Units = this.MassFlowRate.Units;
            u.MassFlux.Units = this.MassFlux.Units;
            u.Power.Units = this.Power.Units;
            u.Pressure.Units = this.Pressure.Units;
            u.SpecificHeat.Units = this.SpecificHeat.Units;
            u.Temperature.Units = this.Temperature.Units;
            u.TemperatureDelta.Units = this.TemperatureDelta.Units;
            u.ThermalConductivity.Units = this.ThermalConductivity.Units;
            u.Time.Units = this.Time.Units;
            u.Velocity.Units = this.Velocity.Units;
            u.Volume.Units = this.Volume.Units;
            u.VolumeFlowRate.Units= this.VolumeFlowRate.Units;
            // Returned as object to satisfy ICloneable; callers cast back to UnitSettings.
            return u;
        }

        #endregion
    }
}
