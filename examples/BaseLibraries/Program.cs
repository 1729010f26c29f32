using System;
using MELTEREN.FenreRix;
using MELTEREN.FenreRix.NLSolvers;
using MELTEREN.Fluids;
using MELTEREN.Units;

// Solves a small nonlinear system, looks up a moist-air state and a glycol property and converts a
// unit, printing the results.
class Program
{
    static int Main()
    {
        // x^2 + y^2 = 4 and x = y: the root is x = y = sqrt(2).
        double[] x = { 1.0, 0.5 };
        INLSolver solver = new Hybrid();
        NLSCompResult result = solver.Solve(2, x, delegate(int n, int m, double[] v, double[] f)
        {
            f[0] = v[0] * v[0] + v[1] * v[1] - 4.0;
            f[1] = v[0] - v[1];
            return NLSCompResult.Success;
        });
        Console.WriteLine("Hybrid solve: {0}, x = {1:F6}, y = {2:F6}", result, x[0], x[1]);

        // Moist air at 25 °C, 101325 Pa and 50 % relative humidity (SI: K, Pa).
        CAIRITF air = new CAIRITF();
        double T = 298.15, P = 101325.0, RH = 50.0;
        Console.WriteLine("Moist air 25 C, 50 %: W = {0:F5} kg/kg, h = {1:F0} J/kg, wet bulb = {2:F2} C, rho = {3:F4} kg/m3",
            air.W_TPRH(T, P, RH, UnitSystem.SI), air.h_TPRH(T, P, RH, UnitSystem.SI),
            air.Tw_TPRH(T, P, RH, UnitSystem.SI) - 273.15, air.rho_TPRH(T, P, RH, UnitSystem.SI));

        // 30 % (mass) ethylene glycol at 20 °C.
        double rho = 0, cp = 0, k = 0, mu = 0;
        string message = "";
        if (!IIRFluidProperties.EGW(30.0, 293.15, ref rho, ref cp, ref k, ref mu, ref message))
        {
            Console.WriteLine(message);
            return 1;
        }
        Console.WriteLine("Ethylene glycol 30 %, 20 C: rho = {0:F1} kg/m3, cp = {1:F0} J/kg K, k = {2:F3} W/m K, mu = {3:F5} Pa s",
            rho, cp, k, mu);

        // 25 °C in Fahrenheit.
        Console.WriteLine("25 {0} = {1:F1} {2}", UnitConverter.GetTemperatureUnits(TemperatureUnits.Celsius),
            UnitConverter.Temperature(25.0, TemperatureUnits.Celsius, TemperatureUnits.Fahrenheit),
            UnitConverter.GetTemperatureUnits(TemperatureUnits.Fahrenheit));
        return result == NLSCompResult.Success ? 0 : 1;
    }
}
