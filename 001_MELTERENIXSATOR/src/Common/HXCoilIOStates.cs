/*
 * Plain data holder with no methods: refrigerant inlet and outlet HXStreamState objects whose
 * references are readonly but whose contents can change, A-prefixed inlet and outlet values, air
 * volume flow, a coil file name and a NamedProperties map.
 */
using System.Collections.Generic;

namespace MELTEREN.IXSATOR.Common
{
    public class HXCoilIOStates
    {
        public readonly HXStreamState RefrigerantInletState = new HXStreamState();
        public readonly HXStreamState RefrigerantOutletState = new HXStreamState();
        public readonly Dictionary<string, double> NamedProperties = new Dictionary<string, double>();
        public double AInletT;
        public double AInletP;
        public double AInletRH;

        public double AOutletT;
        public double AOutletP;
        public double AOutletRH;
        public double AirVolumeFlowRate;
        public string CoilFileName = "";
    }
}
