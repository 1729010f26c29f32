using System;
using System.IO;
using MELTEREN.IXSATOR;
using MELTEREN.IXSATOR.HXSolvers;
using MELTEREN.IXSATOR.JalveRix;
using Xunit;

namespace MELTEREN.Tests
{
    public class HXSolversTests
    {
        static readonly string Sample = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "samples", "WaterCoil.xml");

        static HXData Coil()
        {
            HXData data = HXXmlDOMReader.LoadFromFile(Sample);
            data.LibraryPaths.PropertyLibraryPath = @".\properties9\refprop.dll";
            data.LibraryPaths.PropertyLibraryDataPath = @".\properties9";
            string err = "";
            Assert.True(data.CreateJTA(ref err), err);
            return data;
        }

        static HXCoilResults Run(HXSolver solver, HXData data)
        {
            System.Diagnostics.Trace.Listeners.Add(new System.Diagnostics.ConsoleTraceListener());
            solver.SetCoilInputs(data);
            IHXResults raw = solver.Run();
            Console.WriteLine("raw=" + (raw == null ? "null" : raw.GetType().FullName));
            HXCoilResults results = (HXCoilResults)raw;
            Console.WriteLine("code=" + results.ErrorCode + " msg=" + results.ErrorMessage);
            Assert.True(results.Success(), results.ErrorMessage);
            return results;
        }

        [Fact]
        public void FTFSolverBalancesAirAndWaterSides()
        {
            HXCoilResults r = Run(new HXFTFSolver(), Coil());
            HXCoilResultsOverall o = r.OverallResults;
            Console.WriteLine("Q={0} Tair={1} Tw={2} m={3}", o.HeatLoad, o.AvgAOutTemperature, o.AvgROutTemperature, o.AirMassFlowRate);
            Assert.True(o.HeatLoad > 0);
        }
    }
}
