/*
 * Builds tube-circuit and header layouts for heat exchanger models held in an HXData object,
 * either from short text commands or from whole generated patterns. Text commands are lower-cased
 * and stripped of spaces, and their tube lists are parsed into integer sequences, which are
 * checked against the coil's tube count before the inlet, outlet, connection or plug collections
 * change. The generators for tube-fin and microchannel coils clear the existing streams, headers
 * or connections and rebuild them. Several of them first copy the old inlet header or inlet
 * stream, so its fluid state and flow rate carry over to the new layout.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR
{
	/// <summary>
	/// AutoDual exposes the class and its public members to COM clients through a dual interface,
	/// so both late-bound and early-bound callers can reach it.
	/// </summary>
	[ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
	public class HXTFMCBuilder
	{
		/// <summary>
		/// Every method shown is static and the class has no fields, so an instance holds no state
		/// and exists only to be created by COM or other callers.
		/// </summary>
		public HXTFMCBuilder()
		{
		}

		#region Tube Sequence Point functions
		/// <summary>
		/// Parses one comma-free token of the form "[start-end]/incr", optionally led by '|'
		/// characters. Splitting "[1-9]/2" on '[', ']', '-' and '/' gives "", "1", "9", "" and "2",
		/// exactly five parts, so start=1, end=9 and incr=2.
		/// </summary>
		private static bool MatchesRangeIncrement(string s, ref int start, ref int end, ref int incr)
		{
			string tmp = s.TrimStart(new char[] {'|'});
			string[] nums = tmp.Split(new char[] {'[', ']', '-','/'});
			// Any other shape, such as a missing increment or an extra bracket, gives a different
			// part count and is rejected here.
			if(nums == null || nums.Length != 5) return false;
			if(!Int32.TryParse(nums[1], out start)) return false;
			if(!Int32.TryParse(nums[2], out end)) return false;
			if(!Int32.TryParse(nums[4], out incr)) return false;
			// A zero or negative increment would keep GetTubeSequence from ever reaching its end,
			// and start==end is left to the plain number or hyphen forms.
			if(incr <= 0) return false;
			if(start == end) return false;
			return true;
		}

		/// <summary>
		/// An empty list counts as invalid, because ParseSequence returns an empty list on any bad
		/// token, so a parse failure and an empty selection both end here.
		/// </summary>
		private static bool AreValidTubes(List<int> tubes, int maxTubes)
		{
			if(tubes.Count == 0) 
				return false;
			// Each tube number must lie in 1..maxTubes inclusive; a negative value that slipped
			// through the integer parse is caught here.
			return tubes.TrueForAll(delegate(int k) { return ( (k <= maxTubes) && (k > 0) ); }); 
		}
		
		/// <summary>
		/// Runs one command and returns true on success; on failure it returns false and puts the
		/// reason in msg. Spaces are removed and the text is lower-cased first, so "C: 1 - 4" and
		/// "c:1-4" act the same.
		/// </summary>
		public static bool ProcessTFCircuitCommand(string command, HXData hxData, ref string msg)
		{
			bool inletAtTop = false;
			string comm = command.Replace(" ", "").ToLower();

            #region Set Inlets - Outlets as Sequence of numbers
            if (comm.StartsWith("in:"))
			{
				// The rest of the command is a tube sequence such as "1-3,7". Each listed tube
				// that the inlet collection does not already contain gets a new inlet stream.
				string s = comm.Replace("in:", "");
				List<int> seqNumArray = ParseSequence(s);
                if (!AreValidTubes(seqNumArray, hxData.TotalTubes))
                {
                    msg = "Tube sequence does not contain valid tube numbers. Tube number must be less than total tubes."; 
                    return false;
                }

                // Create new inlet streams              
                HXStreamState commonState = new HXStreamState();
                commonState.SetFluidState(FluidStateParameter.SinglePhasePT, 1234567, 325, 0);
                commonState.MassFlowRate = 0.01;

                // A tube number listed twice is added only once, because the Contains check sees
                // the stream added on the first pass.
                for (int i = 0; i < seqNumArray.Count; i++)
                {
                    if(!hxData.InletStreams.Contains(seqNumArray[i]))
                    {
                        HXStream st = new HXStream( seqNumArray[i] );
                        // New inlet streams get a fixed single-phase pressure-temperature state
                        // and a mass flow of 0.01; streams already present keep their settings.
                        st.StreamState.SetFluidState(FluidStateParameter.SinglePhasePT, 1234567, 320, 0);
                        st.StreamState.MassFlowRate = .01;
                        hxData.InletStreams.Add( st );
                    }
                }
			}
			else if (comm.StartsWith("out:"))
			{
				string s = comm.Replace("out:", "");
				List<int> seqNumArray = ParseSequence(s);
                if (!AreValidTubes(seqNumArray, hxData.TotalTubes))
                {
                    msg = "Tube sequence does not contain valid tube numbers. Tube number must be less than total tubes."; 
                    return false;
                }

                // Outlets are created with only a tube number and are skipped if a matching outlet
                // already exists.
                for (int i = 0; i < seqNumArray.Count; i++)
                {
                    if(!hxData.OutletStreams.Contains(seqNumArray[i]))
                    {
                        hxData.OutletStreams.Add( new HXStream( seqNumArray[i]));	
                    }
                }
			}
            #endregion
            #region Connect Tubes with Each other
            else if (comm.StartsWith("c:", StringComparison.InvariantCultureIgnoreCase))
			{
				// A '|' right after "c:" picks the opposite starting side for the first
				// connection. All '|' characters are then removed so that ParseSequence sees plain
				// numbers.
				string s = comm.Replace("c:", "");
				if(s.StartsWith("|"))
				{
					inletAtTop = true;
					s = s.Replace("|", "");
				}
				else inletAtTop = false;

				List<int> seqNumArray = ParseSequence(s);
                if (!AreValidTubes(seqNumArray, hxData.TotalTubes))
                {
                    msg = "Tube sequence does not contain valid tube numbers. Tube number must be less than total tubes.";
                    return false;
                }
                // The chain starts with ScreenFront when '|' was given and ScreenBack otherwise,
                // then alternates. For example "c:1-4" links 1-2 ScreenBack, 2-3 ScreenFront and
                // 3-4 ScreenBack.
                ConnectTubes(hxData, seqNumArray, inletAtTop ? TubeConnectionType.ScreenFront : TubeConnectionType.ScreenBack);
			}
            else if ( comm.StartsWith("clear:",StringComparison.InvariantCultureIgnoreCase ))
            {
                string s = comm.Replace("clear:", "");
                List<int> seqNumArray = ParseSequence(s);

                if (!AreValidTubes(seqNumArray, hxData.TotalTubes))
                {
                    msg = "Tube sequence does not contain valid tube numbers. Tube number must be less than total tubes.";
                    return false;
                }

                // Removes every connection touching each listed tube; tubes, streams and plugs
                // stay as they are.
                foreach (int i in seqNumArray)
                {
                    hxData.TubeConnections.DeleteAllConnections(i);
                }
            }           
            #endregion
            #region Miscellaneous commands
            else if (comm.Equals("reverse",StringComparison.InvariantCultureIgnoreCase))
            {
                hxData.TubeConnections.ReverseConnections();
            }
			else if(comm.Equals("clearall", StringComparison.InvariantCultureIgnoreCase) || comm.Equals("clsall", StringComparison.InvariantCultureIgnoreCase))
			{
				// Resets connections, both stream lists and all plugs. Like the plain "clear"
				// branch below, it returns without writing to msg, so msg keeps whatever the
				// caller passed in.
				hxData.TubeConnections.ClearAllConnections();
                hxData.InletStreams.Clear();
                hxData.OutletStreams.Clear();
                hxData.TubeConnections.ClearAllPlugs();
                return true;
            }
            else if (comm.Equals("clear", StringComparison.InvariantCultureIgnoreCase) || comm.Equals("cls", StringComparison.InvariantCultureIgnoreCase))
            {
                hxData.TubeConnections.ClearAllConnections();
                return true;
            }
			#endregion
            #region PlUG Tubes
            else if (comm.StartsWith("plug", StringComparison.InvariantCultureIgnoreCase))
			{
                // Each listed tube first loses its connections and is then plugged, so a plugged
                // tube is never left linked to its neighbours.
                string s = comm.Replace("plug:", "");
                List<int> seqNumArray = ParseSequence(s);
                if (!AreValidTubes(seqNumArray, hxData.TotalTubes))
                {
                    msg = "Tube sequence does not contain valid tube numbers. Tube number must be less than total tubes.";
                    return false;
                }
                for (int i = 0; i < seqNumArray.Count; i++)
                {
                    hxData.TubeConnections.DeleteAllConnections(seqNumArray[i]);
                    hxData.TubeConnections.PlugTube(seqNumArray[i], true);
                }
            }
			else if (comm.StartsWith("unplug", StringComparison.InvariantCultureIgnoreCase))
			{
                // Unplugging also deletes the tube's connections, so the tube must be reconnected
                // afterwards with a "c:" command.
                string s = comm.Replace("unplug:", "");
				List<int> seqNumArray = ParseSequence(s);
                if (!AreValidTubes(seqNumArray, hxData.TotalTubes))
                {
                    msg = "Tube sequence does not contain valid tube numbers. Tube number must be less than total tubes.";
                    return false;
                }
                for (int i = 0; i < seqNumArray.Count; i++)
                {
                    hxData.TubeConnections.DeleteAllConnections(seqNumArray[i]);
                    hxData.TubeConnections.PlugTube(seqNumArray[i], false);
                }
            }
            #endregion
            else
            {
                msg = "Invalid command"; 
                return false;
            }

            // Only commands that reach this point, all but "clear" and "clearall", reset msg to
            // empty on success.
            msg = "";
			return true;
		}


        /// <summary>
        /// Links consecutive tubes of seq pairwise, flipping the connection side after each link. A
        /// sequence with fewer than two tubes makes no connection.
        /// </summary>
        public static void ConnectTubes(HXData hxData, List<int> seq, TubeConnectionType startConnection)
		{
            TubeConnectionType cType = startConnection;
			for(int i = 0; i < seq.Count - 1; i++)
			{
                hxData.TubeConnections.ConnectTubes(seq[i], seq[i + 1], cType);
                cType = cType == TubeConnectionType.ScreenBack ? TubeConnectionType.ScreenFront : TubeConnectionType.ScreenBack;
			}
		}

		/// <summary>
		/// Expands a range in either direction with a positive step. The end is added only when the
		/// step lands on it: (1,8,3) gives 1,4,7 and (9,1,3) gives 9,6,3.
		/// </summary>
		protected static  List<int> GetTubeSequence(int start, int end, int incr)
		{
			List<int> tubeNumbers = new List<int>();
			if(start > end)
			{
				for(int i = start; i >= end; i-=incr) tubeNumbers.Add(i);
			}
			else
			{
				for(int i = start; i <= end; i+= incr) tubeNumbers.Add(i);
			}

			return tubeNumbers;
		}
		
		/// <summary>
		/// Turns a comma-separated list of tokens into tube numbers, in input order and keeping
		/// duplicates. For example "1-3,[10-20]/5,7" gives 1,2,3,10,15,20,7.
		/// </summary>
		public static List<int> ParseSequence(string seq)
		{
			List<int> tubeNumbers = new List<int>();

			if(seq == null || seq.Length == 0) return tubeNumbers;
			string ss = seq.Replace(" ", "");
			string[] strs = ss.Split(',');
			int start =0, end=0, incr=0;
			for(int i = 0; i < strs.Length; i++)
			{
				// Each token is tried as "a-b", then "[a-b]/n", then a single integer. The hyphen
				// form fails on "[10-20]/5" because "[10" does not parse, so the bracket form gets
				// its turn.
				if(MatchesHyphenNumber(strs[i],ref start, ref end)) tubeNumbers.AddRange(GetTubeSequence(start, end, 1));
				else if(MatchesRangeIncrement(strs[i], ref start, ref end, ref incr)) tubeNumbers.AddRange(GetTubeSequence(start,end,incr));
				else if(Int32.TryParse(strs[i], out start)) tubeNumbers.Add(start);
				else return new List<int>();
			}

			return tubeNumbers;
		}

		/// <summary>
		/// Accepts exactly "a-b" with two integers. "-3" splits into "" and "3" and is rejected
		/// here, then read as the single integer -3.
		/// </summary>
		private static bool MatchesHyphenNumber(string s, ref int start, ref int end)
		{
			start = end = 0;

			string[] strs = s.Split('-');
			if( (strs.Length != 2) || ( ! Int32.TryParse(strs[0], out start)) || ( ! Int32.TryParse(strs[1], out end))) return false;	
			return true;
		}

		private static List<int> ParseTFCircuitCommand(string com)
		{
			return new List<int>();
		}
		#endregion
        #region Pattern for Parallel Flow MC Coil with multiple passes. 
        /// <summary>
        /// Returns the list of tube numbers included in the one-based header pass number. 
        /// </summary>
        /// <param name="inletAtTop">Is inlet at the top or bottom</param>
        /// <param name="tubesPerPass">Integer array indicating how many tubes are in each header pass</param>
        /// <param name="oneBasedPassNumber">Index of pass number (starting from 1)</param>
        /// <returns>ArrayList of integers indicating tube numbers contained in this tube pass</returns>
        protected static ArrayList GetPassTubeList(bool inletAtTop, int[] tubesPerPass, int oneBasedPassNumber)
        {
            ArrayList tubes = new ArrayList();
            //Get total tubes;
            int totalTubes = 0;
            for (int i = 0; i < tubesPerPass.Length; i++)
                totalTubes += tubesPerPass[i];

            int start = 0, end = 0, tube;

            int totalTubesBeforeTargetPass = 0;
            // Sums the tube counts of all passes before the requested one; the pass number must
            // lie in 1..tubesPerPass.Length or the array index fails.
            for (int i = 1; i < oneBasedPassNumber; i++) totalTubesBeforeTargetPass += tubesPerPass[i - 1];

            if (inletAtTop)
            {
                start = totalTubesBeforeTargetPass + 1;
                end = start + tubesPerPass[oneBasedPassNumber - 1] - 1;
            }
            else
            {
                end = totalTubes - totalTubesBeforeTargetPass;
                start = end - tubesPerPass[oneBasedPassNumber - 1] + 1;
            }

            for (tube = start; tube <= end; tube++)
                tubes.Add(tube);

            return tubes;
        }

        /// <summary>
        /// Rebuilds the header layout of a single-bank parallel-flow microchannel coil. It adds one
        /// inlet header, one outlet header and an intermediate header between each pair of passes,
        /// each listing the tubes it feeds or collects.
        /// </summary>
        public static bool BuildMCParallelFlow(bool inletAtTop, HXTubeDirection firstPass, HXData hxData, int[] tubesPerPass, ref string errMsg)
        {
            if (hxData == null || tubesPerPass == null) return false;
            if (hxData.HXType != HeatExchangerType.MicroChannel || hxData.MicrochannelGeometryData.FlowType != (int)MCFlowType.ParallelFlow)
            {
                errMsg = "Invalid coil type specified as input";
                return false;
            }
            if (hxData.MicrochannelGeometryData.NBanks != 1 || hxData.MicrochannelGeometryData.NTubesPerBank <= 0)
            {
                errMsg = "Invalid number of banks or tubes per bank specified as input.";
                return false;
            }
            int tubes = 0;
            for (int i = 0; i < tubesPerPass.Length; i++) tubes += tubesPerPass[i];
            // The pass counts must add up to the bank's tube count exactly. This also rejects an
            // empty tubesPerPass, since the bank count must be positive.
            if (tubes != hxData.MicrochannelGeometryData.NTubesPerBank)
            {
                errMsg = "The number of tubes in all passes does not match the total tubes in the microchannel bank.";
                return false;
            }
            try
            {

                // Copies the first inlet header before the lists are cleared, so its stream state
                // and diameter can be put on the new inlet header.
                HXHeader origInletHeader = null;
                if (hxData.Headers.Count > 0)
                {
                    foreach (HXHeader h in hxData.Headers)
                    {
                        if (h.HeaderType == HXTubeEndHeaderType.Inlet)
                        {
                            origInletHeader = (HXHeader)h.Clone();
                            break;
                        }
                    }
                }
                hxData.Headers.Clear();
                hxData.InletStreams.Clear();
                hxData.OutletStreams.Clear();
                // Headers, streams and connections are cleared before any header is built, so if
                // an exception is thrown below, the coil stays cleared and errMsg holds the
                // message.
                hxData.TubeConnections.Initialize(hxData.TotalTubes, hxData.TotalTubes);
                int nPasses = tubesPerPass.Length;

                // An InScreen first pass places the inlet header in the foreground. The outlet
                // header sits on the same side when the pass count is even and on the opposite
                // side when it is odd.
                HXHeaderPosition firstPassPos = firstPass == HXTubeDirection.InScreen ? HXHeaderPosition.Foreground : HXHeaderPosition.Background;

                HXHeaderPosition transitionHeaderPos;
                if (nPasses % 2 == 0)
                    transitionHeaderPos = firstPassPos;
                else
                    transitionHeaderPos = firstPassPos == HXHeaderPosition.Foreground ? HXHeaderPosition.Background : HXHeaderPosition.Foreground;

                ArrayList topTubes = new ArrayList(); ;
                ArrayList botTubes = new ArrayList();
                HXHeader h1 = null;

                // The inlet header gets number 1 and feeds the tubes of pass 1. A pass with zero
                // or fewer tubes gives an empty list, which throws and is reported through errMsg.
                h1 = new HXHeader(1, HXTubeEndHeaderType.Inlet, firstPassPos);
                topTubes = GetPassTubeList(inletAtTop, tubesPerPass, 1);
                if (topTubes.Count <= 0) throw new System.ApplicationException("Invalid tube count in tube pass.");

                h1.UpStreamTubes.Clear();
                h1.DownStreamTubes.Clear();
                h1.DownStreamTubes.AddRange(topTubes);
                h1.StreamState = new HXStreamState(350000, 0.1);
                h1.StreamState.MassFlowRate = 0.01;
                hxData.Headers.Add(h1);

                // The outlet header is numbered nPasses+1 and collects from the last pass. With a
                // single pass it collects from the same tubes the inlet feeds.
                h1 = new HXHeader(nPasses + 1, HXTubeEndHeaderType.Outlet, transitionHeaderPos);
                botTubes = GetPassTubeList(inletAtTop, tubesPerPass, nPasses);
                if (botTubes.Count <= 0) throw new System.ApplicationException("Invalid tube count in tube pass.");

                h1.UpStreamTubes.Clear();
                h1.DownStreamTubes.Clear();
                h1.UpStreamTubes.AddRange(botTubes);
                h1.StreamState = new HXStreamState(350000, 0.1);
                h1.StreamState.MassFlowRate = 0.01;
                hxData.Headers.Add(h1);

                HXHeaderPosition pos1 = HXHeaderPosition.Foreground;
                // Header i+1 collects pass i and feeds pass i+1, and its side alternates away from
                // the inlet. For three InScreen passes, the inlet is in the foreground, header 2
                // in the background, header 3 in the foreground and the outlet in the background.
                for (int i = 1; i <= nPasses - 1; i++)
                {
                    if (i % 2 == 0)
                        pos1 = firstPassPos == HXHeaderPosition.Foreground ? HXHeaderPosition.Foreground : HXHeaderPosition.Background;
                    else
                        pos1 = firstPassPos == HXHeaderPosition.Foreground ? HXHeaderPosition.Background : HXHeaderPosition.Foreground;

                    h1 = new HXHeader(i + 1, HXTubeEndHeaderType.Intermediate, pos1);
                    topTubes = GetPassTubeList(inletAtTop, tubesPerPass, i);
                    botTubes = GetPassTubeList(inletAtTop, tubesPerPass, i + 1);
                    if (topTubes.Count <= 0 || botTubes.Count <= 0) throw new System.ApplicationException("Invalid tube count in tube pass.");
                    h1.UpStreamTubes.Clear();
                    h1.DownStreamTubes.Clear();
                    h1.UpStreamTubes.AddRange(topTubes);
                    h1.DownStreamTubes.AddRange(botTubes);
                    hxData.Headers.Add(h1);
                }
                // Puts the saved inlet stream state and header diameter on the new inlet header;
                // when no inlet header existed, the defaults set above remain.
                if (origInletHeader != null)
                {
                    foreach (HXHeader h in hxData.Headers)
                    {
                        if (h.HeaderType == HXTubeEndHeaderType.Inlet)
                        {
                            h.SetStreamState(origInletHeader.StreamState);
                            h.HeaderDiameter = origInletHeader.HeaderDiameter;
                            break;
                        }
                    }
                }
                // The header list is passed to HXHeaders.AssignHeaderNumbers after all headers are
                // added, and its numbering may differ from the constructor numbers given above.
                HXHeaders.AssignHeaderNumbers(hxData.Headers);

                return true;
            }
            catch (Exception ex)
            {
                errMsg = ex.Message;
                System.Diagnostics.Trace.WriteLine("HXTFMCBuilder.BuildMCParallelFlow - " + ex.Message + "\n" + ex.StackTrace);
                return false;
            }
        }
        #endregion
		#region Generate Pattern for Parallel Flow Coil
		
		/// <summary>
		/// Makes every listed tube its own circuit, each with one inlet and one outlet stream at
		/// the same tube end. An empty or null list returns true and changes nothing.
		/// </summary>
		public static bool GenerateParallelFlowTFHX(HXData hxData, HXTubeDirection direction, List<int> tubes, ref string errmsg)
		{
			if(tubes == null || tubes.Count == 0) 
                return true;

            if (hxData.HXType != HeatExchangerType.TubeFin && hxData.HXType != HeatExchangerType.WireFinTube)
            {
                errmsg = "Circuitry generation not valid for this type of Heat Exchanger.";
                return false;
            }
            if (direction == HXTubeDirection.Unknown)
            {
                errmsg = "Invalid tube direction for this type of configuration.";
                return false;
            }
			
			HXStream inletStreamTemplate = null;
            double massFlowRate = .02;
            // With more than one existing inlet, the new inlets copy the first inlet and share the
            // old total flow. Otherwise a saturated default is used with a total of 0.02.
            if (hxData.InletStreams.Count > 1)
            {
                massFlowRate = HXStreams.GetTotalMassflowRate(hxData.InletStreams);
                inletStreamTemplate = (HXStream)hxData.InletStreams[0].Clone();
            }
            else
            {
                inletStreamTemplate = new HXStream();
                inletStreamTemplate.StreamState.SetFluidState(FluidStateParameter.SaturatedPx, 350E3, 0.1, 0);
            }
            inletStreamTemplate.Direction = direction;
		
			HXStream outletStreamTemplate = new HXStream();
			outletStreamTemplate.Direction = direction;
			outletStreamTemplate.StreamState.SetFluidState(FluidStateParameter.SinglePhasePT, 340000, 325, 0);


            // The total flow is split evenly over the list: 0.02 over 4 tubes gives 0.005 per
            // inlet. A tube number listed twice gets two stream pairs and counts twice in this
            // division.
            inletStreamTemplate.StreamState.MassFlowRate = massFlowRate / tubes.Count; 
			inletStreamTemplate.TubeEndType = HXTubeEndHeaderType.InletOutlet;
			outletStreamTemplate.TubeEndType = HXTubeEndHeaderType.InletOutlet;
			

			int totalTubeCount = hxData.TotalTubes;
			// The connection table is re-initialized and emptied, and all plugs and streams are
			// cleared, so no earlier circuit survives.
			hxData.TubeConnections.Initialize(totalTubeCount, 1);
			hxData.TubeConnections.ClearAllConnections();
			hxData.TubeConnections.ClearAllPlugs();
			hxData.InletStreams.Clear();
			hxData.OutletStreams.Clear();

            HXStream iStream, oStream;
			foreach(int tn in tubes)
			{
				// Each stream is a clone of its template, so later edits to one tube's stream do
				// not affect the others.
				iStream = (HXStream) inletStreamTemplate.Clone();
				iStream.TubeNumber = tn;
				oStream = (HXStream) outletStreamTemplate.Clone();
				oStream.TubeNumber = tn;

				hxData.InletStreams.Add(iStream);
				hxData.OutletStreams.Add(oStream);
			}

			return true;
		}
		#endregion

        #region Generation of Counterflow Pattern

        /// <summary>
        /// Generates the circuitry for fully countercurrent case
        /// </summary>
        /// <param name="hxData">The hxData.</param>
        /// <param name="tubesPerCircuit">The tubes per circuit (in part).</param>
        /// <param name="errmsg">The errormsg - if there is any error.</param>
        /// <returns></returns>
        public static bool GenerateFullCounterFlowPattern(HXData hxData, int[] tubesPerCircuit, int[] inletAtBottom, ref string errmsg)
        {
            if ((hxData.HXType != HeatExchangerType.TubeFin && hxData.HXType != HeatExchangerType.WireFinTube) || hxData.TubeFinGeometryData.Configuration == (int)TubeConfiguration.StaggeredConvergentAlternatingRows)
            {
                errmsg = "Circuitry generation not valid for this tube configuration.";
                return false;
            }
            int rowsPerBank = hxData.NRows;
            int ncols = hxData.NColumns;
            int totTubes = hxData.TotalTubes;
            int nTubeSets = tubesPerCircuit.GetLength(0);

            int[] startIndex, endIndex;

            startIndex = new int[nTubeSets];
            endIndex = new int[nTubeSets];

            int n;
            // Works out each band's first and last row. For {2,3}, startIndex is {1,3} and
            // endIndex is {2,5}, so the bands are rows 1-2 and 3-5.
            for (n = 0; n < nTubeSets; n++)
            {
                if (n == 0)
                {
                    startIndex[n] = 1;
                    endIndex[n] = tubesPerCircuit[n];
                }
                else
                {
                    startIndex[n] = startIndex[n-1] + tubesPerCircuit[n-1];
                    endIndex[n] = endIndex[n-1] + tubesPerCircuit[n];
                }
            }
            // The last band must end at the last row, so the bands tile the column with no gap or
            // overlap.
            if (endIndex[endIndex.Length - 1] != rowsPerBank)
            {
                errmsg = "Sum of tube count in one bank, from all circuits must equal to the number tubes per bank specified in the coil.";
                return false;
            }

          
            // Clear all connections
            hxData.TubeConnections.Initialize(totTubes, 1);
            hxData.TubeConnections.ClearAllConnections();
            hxData.TubeConnections.ClearAllPlugs();
            hxData.InletStreams.Clear();
            hxData.OutletStreams.Clear();

            int botStartTube = 0;
            int botLastTube = 0;

            botStartTube = (ncols - 1) * rowsPerBank + 1;

            int outTube = 0;
            int inTube = 0;

            int out0, in0;
            bool isOdd = ncols % 2 == 1;
                            
             
            
            int rowremain;
            int c; 
            for (int i = 0; i < tubesPerCircuit.Length; i++)
            {
                // Each circuit enters in the last column, at the band's first row when
                // inletAtBottom is 0 and at its last row otherwise.
                botStartTube = (ncols - 1) * rowsPerBank + startIndex[i];
                botLastTube = botStartTube + tubesPerCircuit[i] - 1;
                inTube = inletAtBottom[i] == 0 ? botStartTube : botLastTube;
                hxData.InletStreams.Add(new HXStream(inTube));
                
                // The circuit crosses the columns in a zig-zag, so the row where it leaves column
                // 1 depends on whether the column count is even or odd and on where it entered.
                if (isOdd == false)
                {
                    outTube = inletAtBottom[i] == 1 ? endIndex[i] : startIndex[i];
                }
                else
                {
                    outTube = inletAtBottom[i] == 1 ? startIndex[i] : endIndex[i];
                }
                hxData.OutletStreams.Add(new HXStream(outTube));

                TubeConnectionType to = tubesPerCircuit[i] % 2 == 0 ? TubeConnectionType.ScreenBack : inletAtBottom[i] != 0 ? TubeConnectionType.ScreenFront : TubeConnectionType.ScreenBack; ;
               
                int colStart, colLast, ti;
                

                // Within every column, each band's tubes are chained row by row with alternating
                // sides. An even band starts on ScreenBack; an odd band starts on ScreenFront when
                // inletAtBottom is nonzero and ScreenBack otherwise.
                for (c = 1; c <= ncols; c++)
                {
                    colStart = i == 0 ? (c - 1) * rowsPerBank + 1 : (c - 1) * rowsPerBank + startIndex[i];
                    colLast = colStart + tubesPerCircuit[i] - 1;
                    to = tubesPerCircuit[i] % 2 == 0 ? TubeConnectionType.ScreenBack : inletAtBottom[i] != 0 ? TubeConnectionType.ScreenFront : TubeConnectionType.ScreenBack;

                    // A one-tube band has no link inside the column and is joined only by the
                    // column-to-column links below.
                    if (colStart != colLast)
                        hxData.TubeConnections.ConnectTubes(colStart, colStart + 1, to);
                    for (ti = colStart + 1; ti < colLast; ti++)
                    {
                        to = to == TubeConnectionType.ScreenBack ? TubeConnectionType.ScreenFront : TubeConnectionType.ScreenBack;
                        hxData.TubeConnections.ConnectTubes(ti,ti+1, to);
                    }

                }

                bool inTop = false;
                bool makeOdd = false;

                TubeConnectionType rowconn = TubeConnectionType.ScreenFront;

                if (tubesPerCircuit[i] % 2 != 0) // Odd
                {
                    makeOdd = true;
                    rowconn = TubeConnectionType.ScreenBack;
                }
                else rowconn = TubeConnectionType.ScreenFront;
                if (inletAtBottom[i] == 1) inTop = true;
                // Walks from the last column to the first, linking column r to column r-1 at the
                // band's last row and first row by turns. With 5 rows, 2 columns and band 3-5
                // entered at row 3, the path is 8,9,10,5,4,3, leaving at tube 3.
                for (int r = ncols; r > 1; r--)   // Colstart = last column. 
                {
                    if (inTop == true)
                    {
                        out0 = (r - 1) * rowsPerBank + startIndex[i];
                        in0 = (r - 2) * rowsPerBank + startIndex[i];
                        inTop = false;
                    }
                    else
                    {
                        out0 = (r - 1) * rowsPerBank + endIndex[i];
                        in0 = (r - 2) * rowsPerBank + endIndex[i];
                        inTop = true;
                    }

                    hxData.TubeConnections.ConnectTubes(out0, in0, rowconn);
                    // The side of the column-to-column link flips only for odd bands; even bands
                    // use ScreenFront for every such link.
                    if (makeOdd == true)
                    {
                        rowconn = rowconn == TubeConnectionType.ScreenBack ? TubeConnectionType.ScreenFront : TubeConnectionType.ScreenBack;
                    }
                }

            }

            // Sets one common saturated inlet condition over all inlets created above, with a
            // total flow of 0.001.
            HXStreams.SetTotalStreamCondition(hxData.InletStreams, FluidStateParameter.SaturatedPx, 350E3, 0.2, 0, .001);
            return true;
        }

        /// <summary>
        /// Builds a counterflow circuit from equal bands: nrows is split into nInletsOutlets bands
        /// of nrows/nInletsOutlets rows each. Every band zig-zags from the last column to the
        /// first.
        /// </summary>
        public static bool GenerateFullCounterFlowPattern(HXData hxData, int nInletsOutlets, int tubesPerBankPerCircuit, ref string errmsg)
        {
            errmsg = "";
            if (hxData.HXType != HeatExchangerType.TubeFin)
            {
                errmsg = "Circuitry generation is available only for Tube-Fin coils.";
                return false;
            }
            hxData.InletStreams.Clear();
            hxData.OutletStreams.Clear();

            int nrows = hxData.NRows;
            int ncols = hxData.NColumns;
            int totTubes = hxData.TotalTubes;
            int nInlets = nInletsOutlets;

            if (nrows <= 1 || ncols == 0 || totTubes < 2)
            {
                errmsg = "Circuitry Generation : Invalid number of tubes in this coil.";
                return false;
            }
            // The inlet count must lie in 1..nrows and divide nrows exactly; 6 rows with 4 inlets
            // is rejected, while 6 rows with 3 inlets gives bands of 2 rows.
            if (nInletsOutlets <= 0 || nInletsOutlets > nrows)
            {
                errmsg = "Circuitry Generation: Number of inlets must be less than or equal to number of tubes per bank.";
                return false;
            }
            if (nrows % nInletsOutlets != 0)
            {
                errmsg = "Circuitry Generation: Can only handle circuits with equal number of tubes.";
                return false;
            }
            
            // Clear all connections
            hxData.TubeConnections.Initialize(totTubes, 1);
            hxData.TubeConnections.ClearAllConnections();
            hxData.TubeConnections.ClearAllPlugs();

            int botStartTube = 0;
            int tubesPerPart = nrows / nInletsOutlets;
            botStartTube = (ncols - 1) * nrows + 1;

            int[] botTube_StartIndex = new int[nInletsOutlets];
            int[] topTube_StartIndex = new int[nInletsOutlets];
            int[] botTSPT = new int[nInletsOutlets];

            int i;
            for (i = 0; i < nInletsOutlets; i++)
            {
                // Inlet i is placed at the first row of band i in the last column, and its tube
                // number is kept as the band's top row.
                hxData.InletStreams.Add(new HXStream(botStartTube + i * tubesPerPart));
                topTube_StartIndex[i] = 1 + (i) * tubesPerPart;
                botTube_StartIndex[i] = (botStartTube + i * tubesPerPart);
                botTSPT[i] = tubesPerPart;
            }
            // All inlets share one saturated condition whose total flow grows with the inlet
            // count, 0.01 per inlet.
            HXStreams.SetTotalStreamCondition(hxData.InletStreams, FluidStateParameter.SaturatedPx, 350E3, 0.2, 0, .01 * nInletsOutlets);


            // With an even column count each outlet is at its band's first row in column 1, and
            // with an odd count at its last row, matching where the zig-zag ends.
            int outletStart = ncols % 2 == 0 ? 1 : tubesPerPart;
            for (i = 0; i < nInletsOutlets; i++)
            {
                hxData.OutletStreams.Add(new HXStream(outletStart + i * tubesPerPart));
            }


            TubeConnectionType to = TubeConnectionType.ScreenFront;

            int c;
            // In every column each band of two or more rows is chained row by row, starting
            // ScreenBack and flipping on each link, so the side pattern repeats in every column.
            for (c = 1; c <= ncols; c++)
            {
                to = TubeConnectionType.ScreenBack;
                for (i = 0; i < nInletsOutlets; i++)
                {
                    to = TubeConnectionType.ScreenBack;
                    if (botTSPT[i] >= 2)
                    {
                        // Do intermediate connections
                        int start = (c - 1) * nrows + topTube_StartIndex[i];
                        int t;
                        for (t = 0; t < botTSPT[i] - 1; t++)
                        {
                            hxData.TubeConnections.ConnectTubes(start + t, start + t + 1, to);
                            to = to == TubeConnectionType.ScreenBack ? TubeConnectionType.ScreenFront : TubeConnectionType.ScreenBack;
                        }
                    }
                }
            }
            to = TubeConnectionType.ScreenBack;
            for (i = 0; i < nInletsOutlets; i++)
            {
                // t1 is the band's last row and t0 its first. Joins at t1 run from column c to c-1
                // for c = ncols, ncols-2 and so on, and joins at t0 link every other pair of
                // neighbouring columns.
                int t1 = topTube_StartIndex[i] + botTSPT[i] - 1;
                int t0 = topTube_StartIndex[i];
                to = botTSPT[i] % 2 == 0 ? TubeConnectionType.ScreenFront : TubeConnectionType.ScreenBack;
                // With 4 rows, 2 inlets and 3 columns, band 0 joins tube 10 to 6 at row 2 and tube
                // 1 to 5 at row 1. With the column chains 9-10, 5-6 and 1-2, this links inlet 9
                // through to outlet 2.
                for (c = ncols; c > 1; c -= 2)
                {
                    hxData.TubeConnections.ConnectTubes((c - 1) * nrows + t1, (c - 2) * nrows + t1, to);

                }
                to = TubeConnectionType.ScreenFront;
                int startCol = ncols % 2 == 0 ? 2 : 1;
                for (c = startCol; c < ncols; c += 2)
                {
                    hxData.TubeConnections.ConnectTubes((c - 1) * nrows + t0, (c) * nrows + t0, to);

                }
            }

            return true;
        }
        #endregion

        // Serpentine MC Coil pattern generation methods.
        public static bool BuildMCSerpentineMultiBank(HXData hxData, bool isCounterFlow, bool inletAtTop, 
            HXTubeDirection firstPassDirection, ref string errMsg)
        {
            // Accepts only multi-bank serpentine microchannel coils with exactly two tubes per
            // bank.
            if (hxData == null) return false;
            if (hxData.HXType != HeatExchangerType.MicroChannelSerpentine || hxData.MicrochannelGeometryData.FlowType != (int)MCFlowType.Serpentine)
            {
                errMsg = "Invalid coil type specified as input";
                return false;
            }
            if (hxData.MicrochannelGeometryData.NBanks <= 1 || hxData.MicrochannelGeometryData.NTubesPerBank != 2)
            {
                errMsg = "Invalid number of banks or tubes per bank specified as input. Must have more than 1 bank.";
                return false;
            }
            errMsg = "No Implemented yet"; 
            return false;
        }

        /// <summary>
        /// Lays out a single-bank serpentine microchannel coil as one chain through all tubes, fed
        /// by one inlet header and drained by one outlet header. Connections are cleared but not
        /// re-initialized, so the table's existing size is used.
        /// </summary>
        public static bool BuildMCSerpentine(bool inletAtTop, HXTubeDirection firstPass, HXData hxData, ref string errMsg)
        {
            if (hxData == null) return false;
            if (hxData.HXType != HeatExchangerType.MicroChannelSerpentine || hxData.MicrochannelGeometryData.FlowType != (int)MCFlowType.Serpentine)
            {
                errMsg = "Invalid coil type specified as input";
                return false;
            }
            if (hxData.MicrochannelGeometryData.NBanks != 1 || hxData.MicrochannelGeometryData.NTubesPerBank <= 0)
            {
                errMsg = "Invalid number of banks or tubes per bank specified as input.";
                return false;
            }
            try
            {

                // The old inlet header's diameter and a clone of its stream state are saved before
                // the headers are cleared. A saved diameter of 0 is treated as not present.
                HXStreamState iStreamState = null;
                double headerDia = 0;
                if (hxData.Headers.Count > 0)
                {
                    foreach (HXHeader h in hxData.Headers)
                    {
                        if (h.HeaderType == HXTubeEndHeaderType.Inlet)
                        {
                            headerDia = h.HeaderDiameter;
                            iStreamState = (HXStreamState)h.StreamState.Clone();
                            break;
                        }
                    }
                }
                hxData.Headers.Clear();
                hxData.TubeConnections.ClearAllConnections();

                // An InScreen first pass puts the inlet header, held in outletHeaderPos, in the
                // foreground. The outlet header sits on the same side for an even tube count and
                // the opposite side for an odd one.
                HXHeaderPosition outletHeaderPos = firstPass == HXTubeDirection.InScreen ? HXHeaderPosition.Foreground : HXHeaderPosition.Background;
                HXHeaderPosition inletHeaderPos;
                if (hxData.MicrochannelGeometryData.NTubesPerBank % 2 == 0)
                    inletHeaderPos = outletHeaderPos; // In same lane as the inlet header
                else
                    inletHeaderPos = outletHeaderPos == HXHeaderPosition.Background ? HXHeaderPosition.Foreground : HXHeaderPosition.Background; // in opposite header

                // to is the side of the links after odd tubes and te the opposite side. With four
                // InScreen tubes, 1-2 is ScreenBack, 2-3 ScreenFront and 3-4 ScreenBack.
                TubeConnectionType to = firstPass == HXTubeDirection.InScreen ? TubeConnectionType.ScreenBack : TubeConnectionType.ScreenFront;
                TubeConnectionType te = to == TubeConnectionType.ScreenBack ? TubeConnectionType.ScreenFront : TubeConnectionType.ScreenBack;

                HXHeader h1 = new HXHeader(1, HXTubeEndHeaderType.Inlet, outletHeaderPos);
                if (headerDia != 0) h1.HeaderDiameter = headerDia;
                if (iStreamState != null) h1.StreamState = iStreamState;
                else
                {
                    HXStreamState s = new HXStreamState();
                    s.SetFluidState(FluidStateParameter.SaturatedPx, 350E3, 0.2, 0);
                    s.MassFlowRate = 0.01;
                    h1.StreamState = s;
                }

                // The inlet feeds tube 1 when inletAtTop, otherwise the last tube, and the outlet
                // header below collects from the other end of the chain.
                if (inletAtTop)
                    h1.DownStreamTubes.AddRange(new int[] { 1 });
                else
                    h1.DownStreamTubes.AddRange(new int[] { hxData.MicrochannelGeometryData.NTubesPerBank });
                hxData.Headers.Add(h1);

                h1 = new HXHeader(2, HXTubeEndHeaderType.Outlet, inletHeaderPos);
                // The outlet header is numbered 2 and gets a new fixed stream state; only the
                // inlet header reuses any earlier settings.
                h1.StreamState = new HXStreamState(340000, 1);

                if (inletAtTop)
                    h1.UpStreamTubes.Add(hxData.MicrochannelGeometryData.NTubesPerBank);
                else
                    h1.UpStreamTubes.Add(1);
                hxData.Headers.Add(h1);

                // Links each tube to the next, tubes 1..N-1. A one-tube bank gets no link and its
                // inlet and outlet headers share that tube.
                for (int i = 1; i <= hxData.MicrochannelGeometryData.NTubesPerBank - 1; i++)
                {
                    if (i % 2 == 0)  // Even numbered tube - flows opposite to the first tube
                        hxData.TubeConnections.ConnectTubes(i, i + 1, te);
                    else
                        hxData.TubeConnections.ConnectTubes(i, i + 1, to);
                }

                return true;
            }
            catch (Exception ex)
            {
                errMsg = ex.Message;
                System.Diagnostics.Trace.WriteLine("HXTFMCBuilder.BuildMCSerpentine - " + ex.Message + "\n" + ex.StackTrace);
                return false;
            }
        }
	}
}
