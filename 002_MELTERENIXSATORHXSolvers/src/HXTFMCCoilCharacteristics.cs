/*
 * Produces a dictionary of a coil's geometric characteristics by running the solver that matches
 * hx.HXType with RunDimensionsOnly and BypassJTAValidation switched on, then copying fields of the
 * solver's overall results into DimensionedValue entries. The two flags are saved before the run
 * and restored in a finally block, so the caller's HXData gets its original settings back whether
 * the run succeeds, fails or throws. A null hx or an unsuccessful run yields an empty dictionary.
 * An exception is written to the trace, and the entries already added are returned.
 */
#define TRACE
using System;
using System.Collections.Generic;
using MELTEREN.Units;

namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXTFMCCoilCharacteristics
    {
        /// <summary>
        /// Run dimensions only and return the characteristics of the coil
        /// </summary>
        /// <param name="hx"></param>
        /// <returns></returns>
        public static Dictionary<string, DimensionedValue> GetCoilCharacteristics(HXData hx)
        {
            // Created before the null check so that every exit, including the path through the
            // catch block, returns a non-null dictionary.
            Dictionary<string, DimensionedValue> resultsSet = new Dictionary<string, DimensionedValue>();

            if (hx == null) return resultsSet;

            HXCoilResultsOverall overallCoilResults = null;
            // Both flags are captured before they are changed so the finally block can put them
            // back; hx is known to be non-null here, which the finally block relies on.
            bool OriginalBypassJTAValidation = hx.SolverParameters.BypassJTAValidation;
            bool originalRunDimensionsOnly = hx.SolverParameters.RunDimensionsOnly;
            IXSATOR.HXSolvers.HXSolver Solver = null;
            try
            {     
                    
                    //Run Dimensions only to avoid heavy calculations            
                    hx.SolverParameters.RunDimensionsOnly = true;
                    // Until the finally block runs, anything else reading hx.SolverParameters sees
                    // both flags set to true.
                    hx.SolverParameters.BypassJTAValidation = true;
           
                           
                    // MicroChannel and MicroChannelSerpentine share HXFMCSolver, while TubeFin and
                    // WireFinTube each get their own solver type; any other HXType leaves Solver
                    // null.
                    switch (hx.HXType)
                    {
                        case HeatExchangerType.TubeFin:
                            Solver = new IXSATOR.HXSolvers.HXFTFSolver();
                            break;
                        case HeatExchangerType.MicroChannel:
                        case HeatExchangerType.MicroChannelSerpentine:
                            Solver = new HXFMCSolver();
                            break;
                        case HeatExchangerType.WireFinTube:
                            Solver = new HXFWTSolver();
                            break;
                        default:
                            Solver = null;
                            break;
                    }
                                 
                    Solver.SetCoilInputs(hx);

                    // The explicit cast means a solver whose Run returns a non-null object of
                    // another type throws InvalidCastException, which the catch block handles.
                    HXCoilResults results = (HXCoilResults)Solver.Run();

                    if (results != null)
                    {
                        overallCoilResults = results.OverallResults;
                    }
                    else
                    {
                        // A null result is replaced by an error result carrying a message, so the
                        // Success check below always has an object to test.
                        overallCoilResults = new HXCoilResultsOverall(-9999, "Failed to calculate characteristics. Null results.");
                    }

                    // Entries are added only on success, and every key must stay distinct because
                    // Dictionary.Add throws on a repeated key. A key can differ from its
                    // DimensionedValue name: key "Primary Area (Ap)" holds the name "Primary
                    // Area". Both "Length" and "HX Length" carry CoilLength.
                    if (overallCoilResults.Success())
                    {
                        //Length
                        resultsSet.Add("Length", new DimensionedValue("Length", overallCoilResults.CoilLength, PhysicalQuantity.Length, 0, "Finned Length"));

                        //Finned Surface Area
                        resultsSet.Add("Primary Area (Ap)", new DimensionedValue("Primary Area", overallCoilResults.PrimaryHTArea, PhysicalQuantity.Area, 0, "Primary Surface Area"));

                        //Unfinned Surface Area
                        resultsSet.Add("Secondary Area (As)", new DimensionedValue("Secondary Area", overallCoilResults.SecondaryHTArea, PhysicalQuantity.Area, 0, "Secondary Surface Area"));
                        
                        //Total Surface Area
                        resultsSet.Add("Total Heat Transfer Area", new DimensionedValue("Total HT Area", overallCoilResults.TotalHTArea, PhysicalQuantity.Area, 0, "Total HT Area"));

                        //Face Area
                        resultsSet.Add("Face Area (Af)", new DimensionedValue("Face Area", overallCoilResults.CoilFaceArea, PhysicalQuantity.Area, 0, "HX Face Area"));

                        //Refrigerant Side Heat Transfer Area
                        resultsSet.Add("Refrigerant Side Heat Transfer Area (Ai)", new DimensionedValue("Refrigerant Side Area", overallCoilResults.RefrigerantHTArea, PhysicalQuantity.Area, 0, "Refrigerant HT Area"));


                        //Coil Height
                        resultsSet.Add("HX Height", new DimensionedValue("HX Height", overallCoilResults.CoilHeight, PhysicalQuantity.Length, 0, "HX Height"));
                  
                        //Coil Depth
                        resultsSet.Add("HX Depth", new DimensionedValue("HX Depth", overallCoilResults.CoilDepth, PhysicalQuantity.Length, 0, "HX Depth"));

                        //Coil Length
                        resultsSet.Add("HX Length", new DimensionedValue("HX Length", overallCoilResults.CoilLength, PhysicalQuantity.Length, 0, "HX Length"));

                        //Coil Tube Intenral Volume
                        resultsSet.Add("Tube Internal Volume", new DimensionedValue("Tube Internal Volume", overallCoilResults.TubeInternalVolume, PhysicalQuantity.Volume, 0, "Tube Internal Volume"));


                        //Estimate System Air-Side overall DP
                        resultsSet.Add("Estimated System Air-Side DP", new DimensionedValue("Estimated System Air-Side DP", overallCoilResults.AirSystemResistanceDP, PhysicalQuantity.Pressure, 0, "Estimated System Air-Side DP"));
                        
                    }

                   
                    
                    // Returning inside try still runs the finally block, so the flags are restored
                    // before the caller receives the dictionary.
                    return resultsSet;
            }
            catch (Exception ex)
            {
                // The #define TRACE at the top keeps this call compiled in, because Trace methods
                // are conditional on that symbol; the exception is not rethrown.
                System.Diagnostics.Trace.WriteLine(string.Format("{0} \n {1}", ex.Message, ex.StackTrace));
            }
            finally
            {
                //restore HXData run parameters to their original state
                hx.SolverParameters.RunDimensionsOnly = originalRunDimensionsOnly;
                hx.SolverParameters.BypassJTAValidation = OriginalBypassJTAValidation;
            }

            
           
            // Reached only after the catch block, returning whatever entries were added before the
            // exception.
            return resultsSet;
        }
    }
}
