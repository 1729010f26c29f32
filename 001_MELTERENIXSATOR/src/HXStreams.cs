/*
 * Keeps a list of HXStream tube ends that can be found by position or by tube number, with static
 * helpers that work on whole sets of streams. The helpers split a total mass flow rate evenly over
 * every stream, without looking at end type, sum flow rates, apply one fluid condition to all
 * streams, and exchange the contents of two collections. SetSameStateAs copies one tube's state to
 * the others as separate clones. Clone makes a deep copy by cloning each stream.
 */
using System;
using System.Collections;

namespace MELTEREN.IXSATOR
{
	/// <summary>
	/// Summary description for HXStreams.
	/// </summary>
	[Serializable, System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
	public class HXStreams : CollectionBase, ICloneable
	{
		public HXStream this[int index]
		{
			get {return (HXStream)(List[index]);}
			set {List[index]=value;}
		}

		public int Add(HXStream value)
		{
			return List.Add(value);
		}

		public int IndexOf(HXStream value)
		{
			return List.IndexOf(value);
		}

		/// <summary>
		/// Sets the massflowrate for all streams so that total sums up to the argument - massFlowRate.
		/// </summary>
		/// <param name="allInletStreams"></param>
		/// <param name="massFlowRate"></param>
		public static void SetTotalInletMassflowRate(HXStreams allInletStreams, double massFlowRate)
		{
			if(allInletStreams==null || allInletStreams.Count==0)
				return;

			// Example: 4 streams and massFlowRate 2.0 give each 0.5. Every stream in the
			// collection counts, whatever its TubeEndType.
			double massflowrate=massFlowRate/allInletStreams.Count;
			
			foreach(HXStream st in allInletStreams)
				st.StreamState.MassFlowRate=massflowrate;
		}

		
		/// <summary>
		/// Returns total massflowrate through all streams.
		/// </summary>
		/// <param name="allStreams"></param>
		/// <returns></returns>
		public static double GetTotalMassflowRate(HXStreams allStreams)
		{
			if(allStreams==null || allStreams.Count==0)
				return 0.0;

			double totalMassflowRate=0.0;
			
			foreach(HXStream st in allStreams)
				totalMassflowRate+=st.StreamState.MassFlowRate;

			return totalMassflowRate;
		}
		
		/// <summary>
		/// Sets the fluid state and optionally the massflowrate for all inlet streams.
		/// </summary>
		/// <param name="allInletStreams"></param>
		public static void SetTotalStreamCondition(HXStreams allInletStreams, FluidStateParameter fluidState, double param1, double param2, double param3,double massFlowRate)
		{
			if(allInletStreams==null || allInletStreams.Count==0)
				return;

			// A share of zero or less leaves flow rates as they were, so massFlowRate 0 applies
			// only the fluid state.
			double massflowrate=massFlowRate/allInletStreams.Count;
			foreach(HXStream st in allInletStreams)
			{
				if(massflowrate>0)
					st.StreamState.MassFlowRate=massflowrate;
				
				st.StreamState.SetFluidState(fluidState, param1,param2,param3);
			}
		}

		/// <summary>
		/// Swaps by moving stream references, not copies, and both collection objects keep their
		/// identity, so anyone holding either one sees the exchanged contents. A null argument does
		/// nothing.
		/// </summary>
		public static void SwapStreams(HXStreams streams1, HXStreams streams2)
		{
			if(streams1==null || streams2==null)
				return;

			HXStreams st1=streams1;
			HXStreams st2=streams2;

			// When one side is empty, the other side's streams move across and that side is
			// cleared; no temporary list is needed.
			if(st1.Count<=0)
			{
				foreach(HXStream st in st2)
					st1.Add(st);

				st2.Clear();
				return;
			}
			
			if(st2.Count<=0)
			{
				foreach(HXStream st in st1)
					st2.Add(st);
				
				st1.Clear();
				return;
			}

			// Holds st1's streams while st1 is refilled from st2, then they go into st2.
			HXStreams tempStreams=new HXStreams();
						
			foreach(HXStream st in st1)
				tempStreams.Add(st);

			st1.Clear();

			foreach(HXStream st in st2)
				st1.Add(st);

			st2.Clear();

			foreach(HXStream st in tempStreams)
				st2.Add(st);
				
		}

		/// <summary>
		/// Returns index based on tube number.
		/// </summary>
		/// <param name="tubeNumber"></param>
		/// <returns></returns>
		public int IndexOf(int tubeNumber)
		{
			// A tube number that is absent throws ArgumentException; otherwise the position of the
			// first stream with that number is returned.
			if(!this.Contains(tubeNumber))
				throw new ArgumentException("Tube "+tubeNumber.ToString()+" does not exists","tubeNumber");

			for(int n=0;n<this.List.Count;n++)
			{
				if(this[n].TubeNumber==tubeNumber)
					return n;
			}

			throw new ArgumentException("Tube "+tubeNumber.ToString()+" does not exists");
		}

		public void Insert(int index, HXStream value)
		{
			List.Insert(index,value);
		}

		public void Remove(HXStream value)
		{
			List.Remove(value);
		}

		public bool Contains(HXStream value)
		{
			return(List.Contains(value));
		}

		public bool Contains(int tubeNumber)
		{
			foreach(HXStream st in List)
			{
				if(st.TubeNumber==tubeNumber)
					return true;
			}
			return false;
		}

		#region "Inherited methods"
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
		/// Sets the state of all tubes same as the specified tube.
		/// </summary>
		/// <param name="tubeNumber"></param>
		public void SetSameStateAs(int tubeNumber)
		{
			if(!this.Contains(tubeNumber))
				throw new ArgumentException("Invalid tube number","tubeNumber");

			// Takes the first stream with the number. Because the loop compares TubeNumber, any
			// other stream with the same number keeps its own state.
			HXStream stream=this[this.IndexOf(tubeNumber)];

			foreach(HXStream streamTest in List)
			{
				if(stream.TubeNumber!=streamTest.TubeNumber)
				{
					// Each stream gets its own clone, so later edits to one tube's state do not
					// change the others.
					streamTest.StreamState=(HXStreamState) stream.StreamState.Clone();
				}
			}
		}

		/// <summary>
		/// Compares the exact runtime type, so subclasses of HXStream are rejected as well as other
		/// types.
		/// </summary>
		protected override void OnValidate(Object value)
		{
			if (value.GetType() != System.Type.GetType("MELTEREN.IXSATOR.HXStream"))
			{
				throw new ArgumentException("Value must be of type HXStream.", "Value");
			}
		}

		public Object Clone()
		{
			HXStreams clone=new HXStreams();
			foreach(HXStream stream in this)
			{
				clone.Add((HXStream) stream.Clone());
			}
			return clone;
		}
		#endregion
	}
}
