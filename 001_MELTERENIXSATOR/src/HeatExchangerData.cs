using System;
using System.Diagnostics;
using System.Collections.Generic;

namespace MELTEREN.IXSATOR
{
	/// <summary>
	/// General constants for this project.
	/// </summary>	
	[Serializable]
	public class GeneralConstants
	{
		public const double Gravity = 9.81;
		// For heat transfer coefficient considerations for in-line tubes
		public const double InLineTubeHTCFactor = 0.7;
		public const double InlineAirDPFactor = 0.7;
		private GeneralConstants() {}
	}

	public class HXCircuitryTracker
	{
		private HXData mHXData;
		// This array will hold the junctions for each upstream tube
		// and its associated tube numbers
		private List<int>[] mUpStreamTubes;
		// This array will hold the junctions for each downstream tube
		// and its associated tube number
		private List<int>[] mDownStreamTubes;
		// For each tubes, this array will hold the corresponding junction number
		private int [] mUpStreamJunction;
		private int [] mDownStreamJunction;
		private HXStreams mInlets, mOutlets;


		public HXCircuitryTracker()
		{
			Initialize(null);
		}

		public HXCircuitryTracker(HXData hxData)
		{
			Initialize(hxData);
		}

		public void Initialize(HXData hxData)
		{
			mHXData = hxData;
		}

		/// <summary>
		/// Returns the first junction the tube feeds, or -1 when the tube feeds none.
		/// </summary>
		private int GetDownStreamJunction(int [,] jta, int tube)
		{
			int idx = -1;

			for(int i = 1;i < jta.GetLength(0);i++)
			{
				// Branch entries are given by -1
				if(jta[i,tube] == -1)
				{
					idx = i;
					break;
				}
			}

			return idx;
		}

		/// <summary>
		/// Only tube-fin exchangers are traced; other types give an empty list.
		/// </summary>
		public List<List<int>> GetCircuits()
		{
			// Get data
			HeatExchangerType hxType = mHXData.HXType;

			// Based on type, call appropriate private method
			if(hxType == HeatExchangerType.TubeFin)
			{
				return GetTFCircuits();
			}
			else
			{
				Trace.WriteLine("HXCircuitryTracker.GetCircuits : " + mHXData.HXType.ToString() 
					+ " is not supported.");
                return new List<List<int>>();
			}
		}
		
		private void TracePathToOutlet(List<int> currList, int startTube)
		{
			// If the startTube is an outlet, we are done
			if(mOutlets.Contains(startTube)) { return; }

			bool stopTracing = true;
			int junct = 0, tube = 0;
			int currTube = startTube;

			// Ends only on reaching an outlet; a path that loops without one never stops.
			while(stopTracing)
			{
				junct = mDownStreamJunction[currTube];
				// Only the first tube leaving a junction is followed, so each circuit keeps to one
				// branch. A tube that feeds no junction maps to junction 0, whose list is null.
				tube = mDownStreamTubes[junct][0];
				currList.Add(tube);
				// If the new tube is El Supremo
				if(mOutlets.Contains(tube)) { stopTracing = false; }
				// ... else, Keep going
				else { currTube = tube; }
			}

		}

		private List<List<int>> GetTFCircuits()
		{
			// Extract stuffs from geometry
			int [,] JTA = mHXData.JTA;
			mInlets = mHXData.InletStreams;
			mOutlets = mHXData.OutletStreams;

            List<List<int>> circuits = new List<List<int>>();

			// Prepare new arrays for junctions
			mUpStreamTubes = new List<int>[JTA.GetLength(0)];
			mDownStreamTubes = new List<int>[JTA.GetLength(0)];
			mUpStreamJunction = new int [JTA.GetLength(1)];
			mDownStreamJunction = new int[JTA.GetLength(1)];

			// Go through the JTA
			for(int j = 1; j < JTA.GetLength(0); j++)
			{
				if(mUpStreamTubes[j] == null)
				{
					mUpStreamTubes[j] = new List<int>();
				}
				if(mDownStreamTubes[j] == null)
				{
					mDownStreamTubes[j] = new List<int>();
				}

				for(int t = 1; t < JTA.GetLength(1); t++)
				{
					// Downstream Junction
					if(JTA[j,t] == 1)
					{
						// The junction j feeds the tube t
						mDownStreamTubes[j].Add(t);
						// A tube linked to several junctions keeps the last one found.
						mUpStreamJunction[t] = j;
					}
					// Upstream Junction
					else if(JTA[j,t] == -1)
					{
						// The tube t feeds the junction j
						mUpStreamTubes[j].Add(t);
						mDownStreamJunction[t] = j;
					}
				}
			}


			// Now we know (among other things)
			// What each upstream tube is feeding into
			// and consequently the downstream tubes exiting that junction, and so on

			// We start at the inlet and take a path and stick with that path till
			// the path ends at the outlet
			int inletTube = -1;
			// Go through each inlet
			foreach(HXStream i in mInlets)
			{
				// For each new path, make a new list
				inletTube = i.TubeNumber;
				List<int> currList = new List<int>();
				currList.Add(inletTube);
				// Keep on adding to this list till you hit an outlet
				TracePathToOutlet(currList, inletTube);
				circuits.Add(currList);
			}
			
			return circuits;
		}
	}
}
