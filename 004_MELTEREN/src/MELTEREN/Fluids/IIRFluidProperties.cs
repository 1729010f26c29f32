namespace MELTEREN.Fluids
{
    using System;

    /// <summary>
    /// Aqueous secondary fluids after the IIR book of Melinder (Properties of secondary working
    /// fluids for indirect systems, 2010): each property is a polynomial in (x - xm) and (T - Tm),
    /// x in mass percent and T in °C, with 18 coefficients per property. Inputs: concentration in
    /// mass percent and T in kelvin; outputs in SI (kg/m³, J/(kg K), W/(m K), Pa s).
    /// </summary>
    public static class IIRFluidProperties
    {
        // Columns: freezing point (°C), density, specific heat, conductivity, ln(viscosity in mPa s).
        // Rows: (i, j) powers of (x - xm) and (T - Tm) in the order (0,0..3), (1,0..3), (2,0..3),
        // (3,0..2), (4,0..1), (5,0).
        private static readonly double[,] EG = {
            {-15.25, 1034, 3737, 0.472, 0.4705}, {-1.566e-6, -0.4781, 2.93, 8.903e-4, -0.0255},
            {-2.278e-7, -0.002692, -0.004675, -1.058e-6, 1.782e-4}, {2.169e-9, 4.725e-6, -1.389e-5, -2.789e-9, -7.669e-7},
            {-0.808, 1.311, -17.99, -0.004286, 0.02471}, {-1.339e-6, -0.006876, 0.1046, -1.473e-5, -1.171e-4},
            {2.047e-8, 4.805e-5, -4.147e-4, 1.059e-7, 1.052e-6}, {-2.717e-11, 1.69e-8, 1.847e-7, -1.142e-10, -1.634e-8},
            {-0.01334, 7.49e-5, -0.09933, 1.747e-5, 3.328e-6}, {6.322e-8, 7.855e-5, 3.516e-4, 6.814e-8, 1.086e-6},
            {2.373e-10, -3.995e-7, 5.109e-6, -3.612e-9, 1.051e-8}, {-2.183e-12, 4.982e-9, -7.138e-8, 2.365e-12, -6.475e-10},
            {-7.293e-5, -1.062e-4, 0.00261, 3.017e-8, 1.659e-6}, {1.764e-9, 1.229e-6, -1.189e-6, -2.412e-9, 3.157e-9},
            {-2.442e-11, -1.153e-8, -1.643e-7, 4.004e-11, 4.063e-10}, {1.006e-6, -9.623e-7, 1.537e-5, -1.322e-9, 3.089e-8},
            {-7.662e-11, -7.211e-8, -4.272e-7, 2.555e-11, 1.831e-10}, {1.14e-9, 4.891e-8, -1.618e-6, 2.678e-11, -1.865e-9}};
        private static readonly double[,] PG = {
            {-13.25, 1018, 3882, 0.4513, 0.6837}, {-3.82e-5, -0.5406, 2.699, 7.955e-4, -0.03045},
            {7.865e-7, -0.002666, -0.001659, 3.482e-8, 2.525e-4}, {-1.733e-9, 1.347e-5, -1.032e-5, -5.966e-9, -1.399e-6},
            {-0.6631, 0.7604, -13.04, -0.004795, 0.03328}, {6.774e-6, -0.00945, 0.0507, -1.678e-5, -3.984e-4},
            {-6.242e-8, 5.541e-5, -4.752e-5, 8.941e-8, 4.332e-6}, {-7.819e-10, -1.343e-7, 1.522e-6, 1.493e-10, -1.86e-8},
            {-0.01094, -0.002498, -0.1598, 2.076e-5, 5.453e-5}, {5.332e-8, 2.7e-5, 9.534e-5, 1.563e-7, -8.6e-8},
            {-4.169e-9, -4.018e-7, 1.167e-5, -4.615e-9, -1.593e-8}, {3.288e-11, 3.376e-9, -4.87e-8, 9.897e-12, -4.465e-11},
            {-2.283e-4, -1.55e-4, 3.539e-4, -9.083e-8, -3.9e-6}, {-1.131e-8, 2.829e-6, 3.102e-5, -2.518e-9, 1.054e-7},
            {1.918e-10, -7.175e-9, -2.95e-7, 6.543e-11, -1.589e-9}, {-3.409e-6, -1.131e-6, 5.0e-5, -5.952e-10, -1.587e-8},
            {8.035e-11, -2.221e-8, -7.135e-7, -3.605e-11, 4.475e-10}, {1.465e-8, 2.342e-8, -4.959e-7, 2.104e-11, 3.564e-9}};
        private static readonly double[,] MA = {
            {-26.29, 958.1, 3887, 0.4175, 1.153}, {-2.575e-6, -0.4151, 7.201, 7.271e-4, -0.03866},
            {-6.732e-6, -0.002261, -0.08979, 2.823e-7, 2.779e-4}, {1.63e-7, 2.998e-7, -4.39e-4, 9.718e-9, -1.543e-6},
            {-1.187, -1.391, -18.5, -0.004421, 0.005448}, {-1.609e-5, -0.0151, 0.2984, -2.952e-5, 1.008e-4},
            {3.42e-7, 1.113e-4, -0.001865, 7.336e-8, -2.809e-6}, {5.687e-10, -3.264e-7, -1.718e-5, 4.328e-10, 9.811e-9},
            {-0.01218, -0.01105, -0.03769, 2.044e-5, -5.552e-4}, {3.865e-7, 1.828e-4, -0.01196, 3.413e-7, 8.384e-6},
            {8.768e-9, -1.641e-6, 9.801e-5, -3.665e-9, -3.997e-8}, {-2.095e-10, 1.51e-8, 6.66e-7, -2.791e-11, -3.466e-10},
            {-6.823e-5, -1.208e-4, -0.003776, 2.943e-7, 3.038e-6}, {2.137e-8, 2.992e-6, -5.611e-5, -9.646e-10, -7.435e-8},
            {-4.271e-10, 1.455e-9, -7.811e-7, 3.174e-11, 7.442e-10}, {1.297e-7, 4.927e-6, -1.504e-4, -8.666e-10, 6.669e-8},
            {-5.407e-10, -1.325e-7, 7.373e-6, -4.573e-13, -9.105e-10}, {2.363e-8, -7.727e-8, 6.433e-6, -2.033e-10, -8.472e-10}};

        private static readonly int[] XPower = { 0, 0, 0, 0, 1, 1, 1, 1, 2, 2, 2, 2, 3, 3, 3, 4, 4, 5 };
        private static readonly int[] TPower = { 0, 1, 2, 3, 0, 1, 2, 3, 0, 1, 2, 3, 0, 1, 2, 0, 1, 0 };

        /// <summary>Propylene glycol - water.</summary>
        public static bool PGW(double concPerc, double T, ref double rho, ref double Cp, ref double k, ref double mu, ref string message)
        {
            return Evaluate(PG, 30.7031, 32.7083, 60.0, 100.0, "propylene glycol", concPerc, T, ref rho, ref Cp, ref k, ref mu, ref message);
        }

        /// <summary>Ethylene glycol - water.</summary>
        public static bool EGW(double concPerc, double T, ref double rho, ref double Cp, ref double k, ref double mu, ref string message)
        {
            return Evaluate(EG, 30.8462, 31.728, 60.0, 100.0, "ethylene glycol", concPerc, T, ref rho, ref Cp, ref k, ref mu, ref message);
        }

        /// <summary>Methanol - water.</summary>
        public static bool MAW(double concPerc, double T, ref double rho, ref double Cp, ref double k, ref double mu, ref string message)
        {
            return Evaluate(MA, 30.5128, 3.5359, 60.0, 40.0, "methanol", concPerc, T, ref rho, ref Cp, ref k, ref mu, ref message);
        }

        private static double Fit(double[,] c, int column, double dx, double dT)
        {
            double sum = 0.0;
            for (int row = 0; row < 18; row++)
                sum += c[row, column] * Math.Pow(dx, XPower[row]) * Math.Pow(dT, TPower[row]);
            return sum;
        }

        /// <summary>
        /// Valid from the freezing point up to tMax (°C) and for 0 to xMax mass percent; outside
        /// that range it returns false with the reason in message and leaves the outputs unchanged.
        /// </summary>
        private static bool Evaluate(double[,] c, double xm, double tm, double xMax, double tMax, string name, double concPerc, double T,
            ref double rho, ref double Cp, ref double k, ref double mu, ref string message)
        {
            double tC = T - 273.15;
            if (concPerc < 0.0 || concPerc > xMax)
            {
                message = String.Format("Concentration of {0} ({1} %) outside 0 to {2} %", name, concPerc, xMax);
                return false;
            }
            double dx = concPerc - xm;
            double tFreeze = Fit(c, 0, dx, 0.0);
            if (tC < tFreeze || tC > tMax)
            {
                message = String.Format("Temperature ({0} °C) outside {1:F1} to {2} °C for {3} % {4}", tC, tFreeze, tMax, concPerc, name);
                return false;
            }
            double dT = tC - tm;
            rho = Fit(c, 1, dx, dT);
            Cp = Fit(c, 2, dx, dT);
            k = Fit(c, 3, dx, dT);
            mu = Math.Exp(Fit(c, 4, dx, dT)) / 1000.0;
            return true;
        }
    }
}
