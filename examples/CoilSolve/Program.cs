/*
 * Reads a coil with the static HXXmlDOMReader.LoadFromFile and sets its property library paths. It
 * builds its circuits with CreateJTA, hands it to HXFTFSolver, and prints the overall results. A
 * failure in circuit building or in the solve prints a message to stderr and exits with 1.
 */
using System;
using System.IO;
using MELTEREN.IXSATOR;
using MELTEREN.IXSATOR.HXSolvers;
using MELTEREN.IXSATOR.JalveRix;

namespace CoilSolve
{
    /// <summary>
    /// CoilSolve [coil file]: solves a tube-fin coil (the sample water coil beside the program when
    /// none is given) with HXFTFSolver and prints its capacity and outlet temperatures.
    /// </summary>
    class Program
    {
        static int Main(string[] args)
        {
            string input = args.Length > 0 ? args[0] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "samples", "WaterCoil.xml");
            HXData coil = HXXmlDOMReader.LoadFromFile(input);
            // These paths are relative to the working directory, unlike the default input, which
            // is found beside the program.
            coil.LibraryPaths.PropertyLibraryPath = @".\properties9\refprop.dll";
            coil.LibraryPaths.PropertyLibraryDataPath = @".\properties9";
            string error = "";
            // Circuit building is checked before the solver gets the coil. On failure, error holds
            // the text CreateJTA set.
            if (!coil.CreateJTA(ref error))
            {
                Console.Error.WriteLine("Invalid circuits in " + input + ": " + error);
                return 1;
            }

            HXFTFSolver solver = new HXFTFSolver();
            solver.SetCoilInputs(coil);
            // Run's result is cast to HXCoilResults. Success() is checked before any of
            // OverallResults is read.
            HXCoilResults results = (HXCoilResults)solver.Run();
            if (!results.Success())
            {
                Console.Error.WriteLine("Solve failed: " + results.ErrorMessage);
                return 1;
            }

            HXCoilResultsOverall o = results.OverallResults;
            Console.WriteLine("Capacity:   {0:0.0} W ({1:0.0} W sensible)", o.HeatLoad, o.SensibleHeatLoad);
            Console.WriteLine("Air:        {0:0.000} kg/s, out at {1:0.00} K", o.AirMassFlowRate, o.AvgAOutTemperature);
            Console.WriteLine("Water:      {0:0.000} kg/s, {1:0.00} K in, {2:0.00} K out", o.RefrigerantMassflowRate, o.AvgRInTemperature, o.AvgROutTemperature);
            Console.WriteLine("Air DP:     {0:0.0} Pa, water DP {1:0.0} Pa", o.AvgADP, o.AvgRDP);
            return 0;
        }
    }
}
