/*
 * Covers unit names, how unit settings and dimensioned values round-trip through XML, normalising
 * mixture composition, refrigerant specifications in XML, and loading objects from XML attributes.
 * Each XML test builds a fresh XmlDocument, saves into it, and reads back from the node the save
 * produced or filled.
 */
using System.Xml;
using MELTEREN.Fluids;
using MELTEREN.Units;
using MELTEREN.Xml;
using Xunit;

namespace MELTEREN.Tests
{
    public class UnitsTests
    {
        [Fact]
        public void UnitNamesComeFromTheResources()
        {
            Assert.Equal("Celsius", UnitConverter.GetTemperatureUnits(TemperatureUnits.Celsius));
            Assert.Equal("Psi", UnitConverter.GetUnitsString(PhysicalQuantity.Pressure, (int)PressureUnits.Psi));
        }

        [Fact]
        public void PressureUnitNameComesFromThePressureUnits()
        {
            Assert.Equal("Psi", UnitConverter.GetPressureUnits(PressureUnits.Psi));
        }

        [Fact]
        public void UnitSettingsRoundTripThroughXml()
        {
            UnitSettings settings = new UnitSettings();
            settings.Pressure.Units = (int)PressureUnits.Psi;
            XmlDocument doc = new XmlDocument();
            XmlNode node = UnitSettings.SaveToXmlNode(settings, doc, "Units");
            UnitSettings loaded = UnitSettings.LoadFromXmlNode(node);
            Assert.Equal((int)PressureUnits.Psi, loaded.Pressure.Units);
            // One psi is 6894.76 Pa, so this shows that the reloaded setting converts values, not
            // just that it stores the unit number.
            Assert.Equal(6894.76, loaded.Pressure.ToSIUnits(1.0), 2);
        }

        [Fact]
        public void UnitSettingsKeepHeatCapacityRateThroughXml()
        {
            UnitSettings settings = new UnitSettings();
            settings.HeatCapacityRate.Units = (int)HeatCapacityRateUnits.KiloWattPerK;
            XmlNode node = UnitSettings.SaveToXmlNode(settings, new XmlDocument(), "Units");
            // The saved node must hold a physicalQuantity child whose name attribute is
            // HeatCapacityRate.
            Assert.NotNull(node.SelectSingleNode("physicalQuantity[@name='HeatCapacityRate']"));
            UnitSettings loaded = UnitSettings.LoadFromXmlNode(node);
            Assert.Equal((int)HeatCapacityRateUnits.KiloWattPerK, loaded.HeatCapacityRate.Units);
        }

        [Fact]
        public void DimensionedValueGivesItsValueInSI()
        {
            DimensionedValue value = new DimensionedValue("Tin", 77.0, PhysicalQuantity.Temperature, (int)TemperatureUnits.Fahrenheit);
            // 77 F is 25 C, which is 298.15 K.
            Assert.Equal(298.15, value.ValueSI, 9);
            DimensionedValue loaded = DimensionedValue.LoadFromXmlNode(DimensionedValue.SaveToXmlNode(value, new XmlDocument()));
            // After the round trip, Value is still in Fahrenheit, the units it was given in.
            Assert.Equal(77.0, loaded.Value, 9);
        }

        [Fact]
        public void MixtureCompositionIsNormalisedToOne()
        {
            FluidMixture mixture = new FluidMixture();
            mixture.AddComponent(Refrigerant.R32, 0.5);
            mixture.AddComponent(Refrigerant.R125, 0.4);
            // The fractions sum to 0.9, so the composition is invalid until it is normalised.
            Assert.False(mixture.IsCompositionValid());
            mixture.NormalizeComposition();
            Assert.True(mixture.IsCompositionValid());
        }

        [Fact]
        public void PureRefrigerantSpecificationKeepsItsFluidDataThroughXml()
        {
            RefrigerantSpecification spec = new RefrigerantSpecification(Refrigerant.R134a);
            spec.FluidData.Add("Solubility", 0.25);
            XmlDocument doc = new XmlDocument();
            // The node is created as the document root; SaveToXml writes into it and LoadFromXml
            // reads the same node back.
            XmlNode node = doc.AppendChild(doc.CreateElement("fluidName"));
            RefrigerantSpecification.SaveToXml(node, spec);
            string msg = "";
            RefrigerantSpecification loaded = RefrigerantSpecification.LoadFromXml(node, ref msg);
            Assert.Equal(Refrigerant.R134a, loaded.RefrigerantName);
            Assert.Equal(0.25, loaded.FluidData["Solubility"], 9);
        }

        /// <summary>
        /// Public settable properties give the XML loader something to fill from attributes.
        /// </summary>
        public class Fin
        {
            public double Pitch { get; set; }
            public string Kind { get; set; }
        }

        [Fact]
        public void XmlInstanceLoaderFillsPropertiesFromAttributes()
        {
            XmlDocument doc = new XmlDocument();
            // The first Fin uses a lowercase pitch attribute and the second Pitch, and both values
            // are expected, so for this input the match ignores case; the comment node between
            // them must not become a third item.
            doc.LoadXml("<Fins><Fin pitch=\"1.8\" Kind=\"wavy\"/><!-- c --><Fin Pitch=\"2.1\"/></Fins>");
            var fins = XmlInstanceLoader<Fin>.LoadListFromXml(doc.DocumentElement);
            Assert.Equal(2, fins.Count);
            Assert.Equal(1.8, fins[0].Pitch);
            Assert.Equal("wavy", fins[0].Kind);
            Assert.Equal(2.1, fins[1].Pitch);
        }
    }
}
