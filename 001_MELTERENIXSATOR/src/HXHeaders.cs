/*
 * Keeps a list of HXHeader objects that can be found by position or by header number, plus static
 * helpers that number the headers and set flow and fluid conditions on inlet headers. Lookups by
 * number (GetHeaderByNumber, Contains(int), Remove(short), GetTubeHeader) rely on HeaderNumber
 * values set by AssignHeaderNumbers or by the caller, and return the first match in list order.
 * The inlet helpers count Inlet headers first and split the given mass flow rate evenly among
 * them, leaving intermediate and outlet headers unchanged. Clone makes a deep copy by cloning each
 * header.
 */
using System;
using System.Collections;

namespace MELTEREN.IXSATOR
{
	/// <summary>
	/// Summary description for HXHeaders.
	/// </summary>
	[Serializable, System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
	public class HXHeaders : CollectionBase, ICloneable
	{
		public HXHeader this[int index]
		{
			get {return ((HXHeader) List[index]);}
			set {List[index]=value;}
		}

		public int Add(HXHeader value)
		{
			return(List.Add(value));
		}

		public int IndexOf(HXHeader value)
		{
			return(List.IndexOf(value));
		}

		public void Insert(int index, HXHeader value)
		{
			List.Insert(index,value);
		}

		/// <summary>
		/// Removes by header number, not by index, and only the first header with that number; a
		/// number with no match is ignored without error.
		/// </summary>
		public void Remove(short value)
		{
			HXHeader header=GetHeaderByNumber(value);
			if(header!=null)
				List.Remove(header);
		}

		public bool Contains(HXHeader value)
		{
			return(List.Contains(value));
		}

		/// <summary>
		/// Returns a HXHeader corresponing to the header number passed as the argument.
		/// Returns null if no header is present with number headerNumber.
		/// </summary>
		/// <param name="headerNumber"></param>
		/// <returns></returns>
		public HXHeader GetHeaderByNumber(int headerNumber)
		{
			// Linear scan; if two headers share a number, the earlier one in the list is returned.
			foreach(HXHeader header in List)
			{
				if(header.HeaderNumber==headerNumber)
					return header;
			}
			return null;
		}

		/// <summary>
		/// Numbers from 1 in three passes, so Inlet headers get the lowest numbers, then
		/// Intermediate, then Outlet, each group in list order. Example: types [Outlet, Inlet,
		/// Intermediate, Inlet] get [4, 1, 3, 2]. Headers of any other type keep their old numbers.
		/// </summary>
		public static void AssignHeaderNumbers(HXHeaders headers)
		{
			int currentHeader=1;
			foreach(HXHeader header in headers)
			{
				if(header.HeaderType==HXTubeEndHeaderType.Inlet)
				{
					header.HeaderNumber=currentHeader++;
				}
			}

			foreach(HXHeader header in headers)
			{
				if(header.HeaderType==HXTubeEndHeaderType.Intermediate)
				{
					header.HeaderNumber=currentHeader++;
				}
			}

			foreach(HXHeader header in headers)
			{
				if(header.HeaderType==HXTubeEndHeaderType.Outlet)
				{
					header.HeaderNumber=currentHeader++;
				}
			}
		}

		/// <summary>
		/// Returns true if the collection contains a Header whose number is headerNumber.
		/// </summary>
		/// <param name="headerNumber"></param>
		/// <returns></returns>
		public bool Contains(int headerNumber)
		{
			foreach(HXHeader header in List)
			{
				if(header.HeaderNumber==headerNumber)
					return true;
			}
			return false;
		}


		/// <summary>
		/// Example: 3 inlet headers and massFlowRate 0.9 give each inlet 0.3. The method returns
		/// with nothing changed when the collection is null or empty or has no inlet headers, so it
		/// never divides by zero.
		/// </summary>
		public static void SetTotalInletMassflowRate(HXHeaders allHeaders, double massFlowRate)
		{
			if(allHeaders==null || allHeaders.Count==0)
				return;

			int numHdrs=0;
			
			foreach(HXHeader header in allHeaders)
				if(header.HeaderType==HXTubeEndHeaderType.Inlet)
					numHdrs++;

			if(numHdrs<=0)
				return;

			double massflowrate=massFlowRate/numHdrs;

			foreach(HXHeader header in allHeaders)
			{
				if (header.HeaderType==HXTubeEndHeaderType.Inlet)
					header.StreamState.MassFlowRate=massflowrate;
			}
		}

		/// <summary>
		/// Returns the header number to which the tube is connected.
		/// searchType can be Inlet or Outlet headers.
		/// if the headers begining/ending with the tube is not found, -1 is returned.
		/// </summary>
		/// <param name="searchType"></param>
		/// <param name="tube"></param>
		/// <returns></returns>
		public int GetTubeHeader(HXTubeEndHeaderType searchType, int tube)
		{
			// Stays -1 when no header of the searched type lists the tube.
			int ret=-1;
			switch(searchType)
			{
				case HXTubeEndHeaderType.Inlet:
					foreach(HXHeader header in this)
					{
						// Inlet headers are matched on the tubes they feed (DownStreamTubes),
						// outlet headers on the tubes that feed them (UpStreamTubes); the loop
						// stops at the first match.
						if(header.HeaderType==HXTubeEndHeaderType.Inlet && header.DownStreamTubes.Contains(tube))
						{
							ret=header.HeaderNumber;
							break;
						}
					}
					break;
				case HXTubeEndHeaderType.Outlet:
					foreach(HXHeader header in this)
					{
						if(header.HeaderType==HXTubeEndHeaderType.Outlet && header.UpStreamTubes.Contains(tube))
						{
							ret=header.HeaderNumber;
							break;
						}
					}
					break;
				// Only Inlet and Outlet can be searched; Intermediate or any other value throws
				// NotSupportedException.
				default:
					throw new NotSupportedException();
			}
			return ret;
		}


		public static int GetHeaderCount(HXHeaders headers, HXTubeEndHeaderType headerType)
		{
			if(headers==null || headers.Count==0)
				return 0;

			int count=0;

			foreach(HXHeader hdr in headers)
			{
				if(hdr.HeaderType==headerType)
					count++;
			}

			return count;
		}

		public static double GetTotalInletMassflowRate(HXHeaders allHeaders)
		{
			if(allHeaders==null || allHeaders.Count==0)
				return 0.0;

			double total=0.0;
			
			foreach(HXHeader header in allHeaders)
				if(header.HeaderType==HXTubeEndHeaderType.Inlet)
					total+=header.StreamState.MassFlowRate;

			return total;
		}

		/// <summary>
		/// Unlike SetTotalInletMassflowRate, a share of zero or less leaves each header's flow rate
		/// unchanged, so massFlowRate 0 applies only the fluid state. If SetFluidState throws on an
		/// unlisted fluidState, headers earlier in the list have already had their flow rate
		/// changed.
		/// </summary>
		public static void SetTotalInletCondition(HXHeaders allHeaders, FluidStateParameter fluidState, double param1, double param2, double param3, double massFlowRate)
		{
			if(allHeaders==null || allHeaders.Count==0)
				return;

			int numHdrs=0;
			
			foreach(HXHeader header in allHeaders)
				if(header.HeaderType==HXTubeEndHeaderType.Inlet)
					numHdrs++;

			if(numHdrs<=0)
				return;

			double massflowrate=massFlowRate/numHdrs;

			foreach(HXHeader header in allHeaders)
			{
				if (header.HeaderType==HXTubeEndHeaderType.Inlet)
				{
					if(massflowrate>0)
						header.StreamState.MassFlowRate=massflowrate;
					
					header.StreamState.SetFluidState(fluidState, param1, param2, param3);
				}
			}
		}

		#region "Inherited methods"
		/// <summary>
		/// Empty hooks: CollectionBase calls these around changes to the list, and the collection
		/// does no extra work there.
		/// </summary>
		protected override void OnInsert(int index, Object value)
		{
		}

		protected override void OnRemove(int index, Object value)
		{
		}

		protected override void OnSet(int index, Object oldValue, Object newValue)
		{
		}

		/// <summary>
		/// Compares the exact runtime type, so subclasses of HXHeader are rejected along with every
		/// other type. CollectionBase runs this before each add, insert or set made through List.
		/// </summary>
		protected override void OnValidate(Object value)
		{
			if (value.GetType() != System.Type.GetType("MELTEREN.IXSATOR.HXHeader"))
			{
				throw new ArgumentException("value must be of type HXHeader.", "value");
			}
		}

		/// <summary>
		/// Each header is cloned, so changes to the copy's headers do not reach the original
		/// collection.
		/// </summary>
		public Object Clone()
		{
			HXHeaders clone=new HXHeaders();
			foreach(HXHeader header in this)
			{
				clone.Add((HXHeader) header.Clone());
			}
			return clone;
		}
		#endregion
	}
}
