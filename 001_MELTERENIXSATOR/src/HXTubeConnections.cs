/*
 * Tracks how the tubes of a coil are joined, with tubes numbered from 1. A symmetric matrix stores
 * each pair's connection type, or -1 for none. Per-tube ScreenBack and ScreenFront counters are
 * kept in step by ConnectTubes and DisconnectTubes, a per-tube status marks plugged tubes, and a
 * separate junction-by-tube array is zero-filled. Initialize must run first because it creates
 * every array. Relative circuitry, given as row/column pairs, is turned into an absolute tube
 * matrix and replayed through ConnectTubes.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using MELTEREN.Geometry;

namespace MELTEREN.IXSATOR
{
	[Serializable, ClassInterface(ClassInterfaceType.AutoDual)]
	public class HXTubeConnections : ICloneable
	{
		/// <summary>
		/// Highest valid tube number. Per-tube arrays have mTubes + 1 slots, and the tube loops
		/// start at 1, so slot 0 is only ever reset.
		/// </summary>
		private int mTubes;
		private int mNJunctions;
		/// <summary>
		/// Indexed [tube, tube], holding a TubeConnectionType value or -1. Both [a,b] and [b,a] are
		/// always written together.
		/// </summary>
		private int [,] mTCMatrix;
		/// <summary>
		/// Counts only ScreenBack and ScreenFront links; links of any other type change neither
		/// counter.
		/// </summary>
		private int[] mConnectedBackCount;
		private int[] mConnectedFrontCount;
		private int[,] mJTA;
		HeatExchangerType mHXType = HeatExchangerType.Unknown;
		HXTubeEndHeaderType[] mTubeStatus;

		public HXTubeConnections()
		{
		}

		/// <summary>
		/// Returns the live array, indexed [junction, tube], so a caller's writes change this
		/// object's state.
		/// </summary>
		public int [,]JTA { get { return mJTA;}}

		/// <summary>
		/// For example, 4 rows and 6 columns give 24 tubes and per-tube arrays of length 25.
		/// </summary>
		public void Initialize(int rows, int columns, int njunctions)
		{
			mTubes = (rows * columns);
			CreateArrays(mTubes, njunctions);
		}

		public void Initialize(int totalTubes, int njunctions)
		{
			mTubes = totalTubes;
			CreateArrays(mTubes, njunctions);
		}

		public HeatExchangerType HXType
		{
			get {	return mHXType; }
			set { mHXType = value; }
		}
	
		/// <summary>
		/// Replaces every array, so calling Initialize again discards all connections, plugs and
		/// junction data.
		/// </summary>
		private void CreateArrays(int tubeCount, int njunctions)
		{
			mNJunctions = njunctions;

			mTCMatrix = new int[tubeCount + 1, tubeCount + 1];
			mConnectedBackCount = new int[tubeCount + 1];
			mConnectedFrontCount = new int[tubeCount + 1];
			mTubeStatus = new HXTubeEndHeaderType[tubeCount + 1];

			InitializeConnectionArray(mTCMatrix);

			mJTA = new int[njunctions + 1, tubeCount + 1];
			for(int i = 0; i < tubeCount + 1; i++)
			{
				mTubeStatus[i] = HXTubeEndHeaderType.Intermediate;
				for(int j = 0; j < njunctions + 1; j++)
				{
					mJTA[j, i] = 0;
				}
			}
		}

		public bool IsPlugged(int tubeNumber)
		{
			// Before Initialize the status array is null and every tube reads as unplugged.
			if(mTubeStatus == null) { return false; }

			return mTubeStatus[tubeNumber] == HXTubeEndHeaderType.PluggedUnused;
		}

		public HXTubeEndHeaderType GetTubeType(int tubeNumber)
		{
			return mTubeStatus[tubeNumber];
		}

		/// <summary>
		/// Plugging throws if the tube has any counted link. Unplugging skips the check and sets
		/// Intermediate, overwriting whatever status the tube had.
		/// </summary>
		public void PlugTube(int tubeNumber, bool plugUnplug)
		{
			if(plugUnplug)
			{
				// Plugging
				if(GetConnectedCount(tubeNumber) > 0)
				{
					throw new ApplicationException("Cannot plug a tube that is connected to other tubes.");
				}
				mTubeStatus[tubeNumber] = HXTubeEndHeaderType.PluggedUnused;
			}
			else
			{
				// Un-plug
				mTubeStatus[tubeNumber] = HXTubeEndHeaderType.Intermediate;
			}
		}

		/// <summary>
		/// All tubes are checked before any status changes, so a throw leaves every status
		/// untouched. The check also runs when unplugging.
		/// </summary>
		public void PlugTube(bool plugUnplug, params int [] tubes)
		{
			// If there are 0 tubes to plug, just return
			if(tubes.Length <= 0) { return; }
			
			foreach(int t in tubes)
			{
				if(GetConnectedCount(t) > 0) 
				{ 
					throw new ApplicationException("Tube-" + t.ToString() + " : Cannot plug a tube that is connected to other tubes.");
				}
			}

			int type = plugUnplug ? (int)HXTubeEndHeaderType.PluggedUnused : (int)HXTubeEndHeaderType.Intermediate;
	
			foreach(int t in tubes)
			{
				mTubeStatus[t] = (HXTubeEndHeaderType)type;
			}
		}

		/// <summary>
		/// Checks each tube 1..mTubes and disconnects only the pairs that are linked, so the
		/// counters drop once per real link.
		/// </summary>
		public void DeleteAllConnections(int tubeNumber)
		{
			for(int i = 1; i <= mTubes;i++)
			{
				if(IsConnected(tubeNumber, i)) { DisconnectTubes(tubeNumber, i); }
			}
		}

		/// <summary>
		/// Only PluggedUnused entries are reset; every other status is kept.
		/// </summary>
		public void ClearAllPlugs()
		{
			for(int i = 0; i <= mTubes; i++)
			{
				// If this tube is plugged, mark it as intermediate 
				mTubeStatus[i] = (mTubeStatus[i] == HXTubeEndHeaderType.PluggedUnused) ? HXTubeEndHeaderType.Intermediate : mTubeStatus[i];
			}
		}

		/// <summary>
		/// Resets the whole matrix to -1 and zeroes the counters, but leaves tube statuses as they
		/// are.
		/// </summary>
		public void ClearAllConnections()
		{
			for(int i = 0; i <= mTubes; i++)
			{
				// Reset the connected count for each tube
				mConnectedBackCount[i] = 0;
				mConnectedFrontCount[i] = 0;

				for(int j = 0; j <= mTubes; j++)
				{
					mTCMatrix[i, j] = -1;
				}
			}
		}

		/// <summary>
		/// Entries outside 1..mTubes on either axis are ignored, and index 0 is skipped.
		/// </summary>
		public void ApplyAbsoluteCircuitry(int [,] absoluteCircuitry)
		{
			// Clear any earlier plugs
			ClearAllPlugs();
			// Clear out all earlier connections
			ClearAllConnections();

			// Get the upper bounds of both dimensions
			int i1ub = absoluteCircuitry.GetLength(0) - 1; 
			int j1ub = absoluteCircuitry.GetLength(1) - 1;

			// Go through the array and apply the connects

			for(int i = 1; i <= i1ub; i++)
			{
				for(int j = 1; j <= j1ub; j++)
				{
					// Make sure that tubenumber i and j are valid tube numbers
					if(i <= mTubes && j <= mTubes) 
					{
						// After the reset every cell is -1, so a -1 entry hits the
						// already-connected test and does nothing. For a pair given as 2 at both
						// [3,5] and [5,3], the first visit links the pair and the second returns
						// early, so each counter rises once.
						ConnectTubes(i, j, (TubeConnectionType)absoluteCircuitry[i,j]);
					}
				}
			}
		}

		/// <summary>
		/// Only the upper triangle (i2 &gt;= i1) is scanned, so each pair is swapped exactly once.
		/// A ScreenBack pair becomes ScreenFront and the reverse. Going through Disconnect and
		/// Connect keeps the counters right.
		/// </summary>
		public void ReverseConnections()
		{
			for(int i1 = 1; i1 <= mTubes; i1++)
			{
				for(int i2 = i1; i2 <= mTubes; i2++)
				{
					if(IsConnected(i1,i2,TubeConnectionType.ScreenBack))
					{
						DisconnectTubes(i1,i2);
						ConnectTubes(i1, i2, TubeConnectionType.ScreenFront);
					}
					else if(IsConnected(i1,i2,TubeConnectionType.ScreenFront))
					{
						DisconnectTubes(i1,i2);
						ConnectTubes(i1, i2, TubeConnectionType.ScreenBack);
					}
				}
			}
		}

		/// <summary>
		/// Row 0 of relativeCircuitry is skipped. Each later row holds row1, col1, row2, col2 and a
		/// connection type. The result is a (totalTubes+1)-square matrix filled with -1 except at
		/// the listed pairs, which are written symmetrically.
		/// </summary>
		public static int[,] GetTFAbsoluteConnections(int [,] relativeCircuitry, HXTubeFinGeometryData tfData)
		{
			int totalTubes = HXData.GetTFTotalTubes(tfData.NRows, 
				tfData.NColumns, (TubeConfiguration)tfData.Configuration);

			int rows = tfData.NRows, columns = tfData.NColumns;

			int[,] absConn = new int [totalTubes+1, totalTubes+1];
			
			int i1ub = relativeCircuitry.GetUpperBound(0);

			int t1 = 0, t2 = 0;

			for(int i = 0; i < totalTubes + 1; i++)
			{
				for(int j = 0; j < totalTubes + 1; j++)
				{
					absConn[i, j] = -1;
				}
			}

			for(int i1 = 1; i1 <= i1ub; i1++)
			{
				// Rows whose row or column numbers exceed the coil's size are dropped silently,
				// with no exception.
				if(rows >= relativeCircuitry[i1,0] && rows >= relativeCircuitry[i1,2] &&
					columns >= relativeCircuitry[i1,1] && columns >= relativeCircuitry[i1,3])
				{
					// Get the tube numbers
					t1 = tfData.GetTubeNumber(relativeCircuitry[i1,0], relativeCircuitry[i1,1]);
					t2 = tfData.GetTubeNumber(relativeCircuitry[i1,2], relativeCircuitry[i1,3]);
					
					// Validate tube numbers
					if(t1 <= totalTubes && t2 <= totalTubes)
					{
						absConn[t1, t2] = relativeCircuitry[i1,4];
						absConn[t2, t1] = absConn[t1, t2];
					}
				}
			}
			return absConn;
		}

		public void ApplyRelativeCicuitry(int [,] relativeCicuitry, HXTubeFinGeometryData tfData)
		{
			// Check the length of the second dimension
			if(relativeCicuitry.GetLength(1) != 5)
			{
				throw new ApplicationException("The length of second dimensions of relative circuitry array must be exactly 5.");
			}

			if(relativeCicuitry.GetLength(0) > 1) // > 1 because, one blank row will be added in unmanaged code
			{
				// Get absolute connections
				int [,] absRel = GetTFAbsoluteConnections(relativeCicuitry, tfData);

				if(absRel == null)
				{
					return;
				}

				// Clear any earlier plugs
				ClearAllPlugs();
				// Clear out all earlier connections
				ClearAllConnections();

				ApplyAbsoluteCircuitry(absRel);
			}
			else
			{
				throw new ApplicationException("The relative circuitry array must contain atleast one connection.");
			}
		}

		private void InitializeConnectionArray(int [,] connectArray)
		{
			int s0 = connectArray.GetLength(0);

			for(int i = 0; i < s0; i++)
			{
				mConnectedBackCount[i] = 0;
				mConnectedFrontCount[i] = 0;

				for(int j = 0; j < s0; j++)
				{
					connectArray[i,j] = -1;
				}
			}
		}

		/// <summary>
		/// An identical existing link returns early, so duplicates never inflate the counters.
		/// Writing a pair that already holds a different type overwrites it and increments the new
		/// type's counter without decrementing the old one, which is why ReverseConnections
		/// disconnects first.
		/// </summary>
		public void ConnectTubes(int tube1, int tube2, TubeConnectionType connectType)
		{
			// If these two tubes are already connected, just return.
			if(IsConnected(tube1, tube2, connectType))
			{
				return;
			}

			mTCMatrix[tube1, tube2] = (int)connectType;
			mTCMatrix[tube2, tube1] = (int)connectType;

			IncreaseConnectedCount(tube1, connectType);
			IncreaseConnectedCount(tube2, connectType);
		}

		private void ReduceConnectedCount(int tube, TubeConnectionType connectType)
		{
			if(connectType == TubeConnectionType.ScreenBack)
			{
				mConnectedBackCount[tube]--;
			}
			else if(connectType == TubeConnectionType.ScreenFront)
			{
				mConnectedFrontCount[tube]--;
			}
		}

		private void IncreaseConnectedCount(int tube, TubeConnectionType connectType)
		{
			if(connectType == TubeConnectionType.ScreenBack)
			{
				mConnectedBackCount[tube]++;
			}
			else if(connectType == TubeConnectionType.ScreenFront)
			{
				mConnectedFrontCount[tube]++;
			}
		}

		/// <summary>
		/// Counters are reduced using the stored type before the cells are cleared to -1, so each
		/// side loses the count it gained in ConnectTubes.
		/// </summary>
		public void DisconnectTubes(int tube1, int tube2)
		{
			// Reduce the connection count
			ReduceConnectedCount(tube1, (TubeConnectionType)mTCMatrix[tube1, tube2]);
			ReduceConnectedCount(tube2, (TubeConnectionType)mTCMatrix[tube2, tube1]);

			mTCMatrix[tube1, tube2] = -1;
			mTCMatrix[tube2, tube1] = -1;
		}

		/// <summary>
		/// True for a link of any type. A tube is never connected to itself here.
		/// </summary>
		public bool IsConnected(int tube1, int tube2)
		{
			// If its the same tube, return false
			if(tube1 == tube2) { return false; }

			if(mTCMatrix[tube1, tube2] != -1 && mTCMatrix[tube2, tube1] != -1)
			{
				return true;
			}
			else
			{
				return false;
			}
		}

		/// <summary>
		/// Requires both symmetric cells to equal the given type. Unlike the overload above, it
		/// does not special-case tube1 == tube2.
		/// </summary>
		public bool IsConnected(int tube1, int tube2, TubeConnectionType connectionType)
		{
			if(mTCMatrix[tube1, tube2] == (int)connectionType && 
				mTCMatrix[tube2, tube1] == (int)connectionType )
			{
				return true;
			}
			else
			{
				return false;
			}
		}

		public int GetConnectedCount(int tube, TubeConnectionType connectionType)
		{
			if(connectionType == TubeConnectionType.ScreenBack)
			{
				return mConnectedBackCount[tube];
			}
			else if(connectionType == TubeConnectionType.ScreenFront)
			{
				return mConnectedFrontCount[tube];
			}
			return 0;
		}

		public int GetConnectedCount(int tube)
		{
			return (mConnectedBackCount[tube] + mConnectedFrontCount[tube]);
		}

		/// <summary>
		/// Returns false with errorTube set to the lowest-numbered tube that is neither counted as
		/// connected nor plugged. Returns false with errorTube 0 when there are no tubes.
		/// </summary>
		public bool ValidateConnections(out int errorTube)
		{
			errorTube = 0; // We are using out parameter to return the error tube

			// We dont have valid tube size - so return false
			if(mTubes <= 0) { return false; }

			for(int i = 1; i <= mTubes; i++)
			{
				if(GetConnectedCount(i) == 0 && !IsPlugged(i))
				{
					errorTube = i;
					return false;
				}
			}

			return true;
		}

		/// <summary>
		/// Scans tubes 1..mTubes, so the list comes back in ascending tube order. A tube number out
		/// of range yields an empty list rather than an exception.
		/// </summary>
		public ArrayList GetConnectedTubes(int tube, TubeConnectionType how)
		{
			ArrayList al = new ArrayList();

			// Validate tube number first
			if(tube < 1 || tube > mTubes) { return al; } // return an empty list

			for(int i = 1; i <= mTubes; i++)
			{
				if(mTCMatrix[i, tube] == (int)how && mTCMatrix[tube, i] == (int)how)
				{
					al.Add(i);
				}
			}

			return al;
		}

		#region ICloneable Members

		/// <summary>
		/// Builds fresh arrays through Initialize and copies every element into them, so the clone
		/// shares no arrays with this object.
		/// </summary>
		public object Clone()
		{
			HXTubeConnections tc = new HXTubeConnections();

			// Set the HX type
			tc.HXType = this.HXType;

			// Initialize with desired tubes and junctions
			tc.Initialize(mTubes, mNJunctions);

			// We dont have valid tubes - just return (a coil without junctions still has its tube connections)
			if(mTubes == 0) { return tc; } 

			// Copy back, front connection counts
			Array.Copy(this.mConnectedBackCount, tc.mConnectedBackCount, mConnectedBackCount.GetLength(0));
			Array.Copy(this.mConnectedFrontCount, tc.mConnectedFrontCount, mConnectedFrontCount.GetLength(0));
			Array.Copy(this.mTubeStatus, tc.mTubeStatus, mTubeStatus.GetLength(0));
			
			// Copy tube-to-tube connection matrix
			for(int i = 0; i < mTCMatrix.GetLength(0); i++)
			{
				for(int j = 0; j < mTCMatrix.GetLength(1); j++)
				{
					tc.mTCMatrix[i, j] = mTCMatrix[i, j];
				}
			}

			// Copy jta
			for(int i = 0; i < mJTA.GetLength(0); i++)
			{
				for(int j = 0; j < mJTA.GetLength(1); j++)
				{
					tc.mJTA[i, j] = mJTA[i, j];
				}
			}

			// Return this object
			return tc;
		}

		#endregion

	}
}
