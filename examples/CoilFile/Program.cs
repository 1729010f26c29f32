/*
 * Loads a coil from XML into an HXData, prints geometry read from it, and saves the same object
 * back with HXXmlWriter. A failed load or save prints that reader's or writer's ErrorMessage to
 * stderr and exits with 1.
 */
using System;
using System.IO;
using MELTEREN.IXSATOR;
using MELTEREN.IXSATOR.JalveRix;

namespace CoilFile
{
    /// <summary>
    /// CoilFile [coil file] [output file]: loads a coil file (the sample water coil beside the program
    /// when none is given), prints its geometry and circuit count, and writes it back.
    /// </summary>
    class Program
    {
        static int Main(string[] args)
        {
            // The default input is found beside the program, not in the working directory. The
            // default output at 504 is relative to the working directory, and 528 prints its full
            // path.
            string input = args.Length > 0 ? args[0] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "samples", "WaterCoil.xml");
            string output = args.Length > 1 ? args[1] : "WaterCoil.saved.xml";

            HXXmlDOMReader reader = new HXXmlDOMReader();
            HXData coil = new HXData();
            // Load fills the coil object passed in and reports failure by returning false.
            if (!reader.Load(input, coil))
            {
                Console.Error.WriteLine("Cannot read " + input + ": " + reader.ErrorMessage);
                return 1;
            }

            HXTubeFinGeometryData tf = coil.TubeFinGeometryData;
            Console.WriteLine("Coil:       {0} ({1})", coil.ApplicationData.ProjectName, coil.HXType);
            Console.WriteLine("Tubes:      {0} per bank x {1} banks = {2}, {3} segments each", coil.NRows, coil.NColumns, coil.TotalTubes, coil.NSegments);
            Console.WriteLine("Tube:       length {0} m, OD {1} m, ID {2} m", tf.TubeLength, tf.TubeOD, tf.TubeID);
            Console.WriteLine("Spacing:    vertical {0} m, horizontal {1} m", tf.TubeVerticalSpacing, tf.TubeHorizontalSpacing);
            Console.WriteLine("Face:       {0:0.0000} m2, depth {1:0.0000} m", coil.GetCoilFaceArea(), coil.GetCoilDepth());
            // The circuit count printed is the number of inlet streams.
            Console.WriteLine("Circuits:   {0}", coil.InletStreams.Count);

            HXXmlWriter writer = new HXXmlWriter();
            if (!writer.Save(output, coil))
            {
                Console.Error.WriteLine("Cannot write " + output + ": " + writer.ErrorMessage);
                return 1;
            }
            Console.WriteLine("Written to  {0}", Path.GetFullPath(output));
            return 0;
        }
    }
}
