using System;
using System.Collections.Generic;
using System.Collections;
using System.Linq;
using System.Text;

namespace MELTEREN.Fluids
{
	public class FluidMixture:ICloneable
	{
		//key = refrigerant; value=mass fraction
		private Hashtable mRefrigerantTable = new Hashtable();

		public void ClearComponents()
		{
			mRefrigerantTable.Clear();
		}

		public int Count
		{ get { return mRefrigerantTable.Count; } }

		/// <summary>
		/// Returns a representation fluid code key=refrigerant; value=mass fraction.
		/// </summary>
		public Dictionary<Refrigerant, double> GetRefrigerantComponents()
		{
			Dictionary<Refrigerant, double> d = new Dictionary<Refrigerant, double>();
			if (mRefrigerantTable == null || mRefrigerantTable.Count == 0) return d;

			foreach (Refrigerant r in mRefrigerantTable.Keys)
				d.Add(r, (double)mRefrigerantTable[r]);


			return d;

		}

		#region Public methods

		///<summary>
		///overrides tostring to show component fluids as string.
		///</summary>
		public override string ToString()
		{
			if (mRefrigerantTable.Count > 0)
			{
				StringBuilder sb = new StringBuilder();
				// The order follows the Hashtable, not insertion order, and a slash is left after
				// the last name.
				foreach (DictionaryEntry de in mRefrigerantTable)
					sb.Append(de.Key.ToString() + "/");
				return sb.ToString();
			}

			return "";

		}
		///<summary>
		///Returns a copy of the component list.
		///</summary>
		public Refrigerant[] GetComponentFluids()
		{
			Refrigerant[] refList = new Refrigerant[mRefrigerantTable.Count];
			int i = 0;
			// Hashtable order is unspecified but stable while the table is unchanged. This array
			// and GetComponentMassFractions line up index by index only if nothing is modified
			// between the two calls.
			foreach (DictionaryEntry dict in mRefrigerantTable)
			{
				refList[i] = (Refrigerant)dict.Key;
				i++;
			}
			return refList;
		}

		/// <summary>
		/// Returns the mass fractions of each refrigerant component
		/// corresponding to <see cref="GetComponentFluids()"/>.
		/// </summary>
		public double[] GetComponentMassFractions()
		{
			double[] fractionList = new double[mRefrigerantTable.Count];
			int i = 0;
			foreach (DictionaryEntry dict in mRefrigerantTable)
			{
				fractionList[i] = (double)dict.Value;
				i++;
			}
			return fractionList;
		}

		///<summary>
		///Sets the components of this fluid with the specified lists.
		///</summary>
		public void SetComponents(Refrigerant[] fluids, double[] massFractions)
		{
			// The table is cleared first, so null inputs or a length mismatch leave the mixture
			// empty. A repeated fluid throws from Hashtable.Add, with the earlier entries already
			// stored.
			mRefrigerantTable.Clear();
			if (fluids == null || massFractions == null) return;


			//validate lengths
			if (fluids.GetLength(0) != massFractions.GetLength(0))
			{
				throw new ArgumentException("Mismatched inputs for fluid mixture mass fractions.");
			}

			for (int i = 0; i < fluids.GetLength(0); i++)
				mRefrigerantTable.Add(fluids[i], massFractions[i]);
		}

		///<summary>
		///Returns true if the mixture contains the specified refrigerant, else false.
		///</summary>
		public bool ContainsComponent(Refrigerant fluid)
		{
			return mRefrigerantTable.ContainsKey(fluid);
		}


		///<summary>
		///Adds a component fluid to this mixture.
		///</summary>
		public void AddComponent(Refrigerant fluid, double massFraction)
		{
			// Throws ArgumentException if the fluid is already present. To change a fraction, call
			// RemoveComponent or SetComponents first.
			mRefrigerantTable.Add(fluid, massFraction);
		}

		///<summary>
		///Removes a component fluid from this mixture; if it exists.
		///</summary>
		public void RemoveComponent(Refrigerant fluid)
		{
			if (mRefrigerantTable.ContainsKey(fluid)) mRefrigerantTable.Remove(fluid);
		}

		///<summary>
		///Returns true if the sum of mass fractions of the refrigerants is about 1.0.
		///</summary>
		public bool IsCompositionValid()
		{
			if (mRefrigerantTable.Count <= 0)
				return false;

			double total = 0;
			foreach (DictionaryEntry de in mRefrigerantTable)
			{
				total += (double)de.Value;
			}

			// The tolerance absorbs rounding. Fractions such as 0.1, 0.2 and 0.7 may not sum to
			// exactly 1.0 in floating point.
			return (Math.Abs(total - 1.0) < 1e-08 ? true : false);
		}

		///<summary>
		///Normalizes fluid composition by adjusting the first component found, if the total is not about 1.0.
		///</summary>
		public void NormalizeComposition()
		{
			if (mRefrigerantTable.Count <= 0)
				return;


			//adjust the first entry..
			IEnumerator ide = mRefrigerantTable.Keys.GetEnumerator();
			// "First" means the first key in Hashtable order, which need not be the first one
			// added.
			ide.MoveNext();
			Refrigerant r = (Refrigerant)ide.Current;

			double subtotal = 0;
			foreach (DictionaryEntry de in mRefrigerantTable)
			{
				if (!((Refrigerant)de.Key == r))
				{
					subtotal += (double)de.Value;
				}
			}

			// For example, with the others at 0.3 and 0.1, the adjusted component becomes 0.6
			// whatever it held before. The result is not range-checked, so others summing to 1.2
			// give -0.2.
			mRefrigerantTable[r] = 1.0 - subtotal;

		}



		#region ICloneable Members

		public object Clone()
		{
			// Keys are enums and values are doubles, so copying the entries gives a fully
			// independent mixture.
			FluidMixture other = new FluidMixture();
			foreach (DictionaryEntry de in mRefrigerantTable)
			{
				other.AddComponent((Refrigerant)de.Key, (double)de.Value);
			}
			return other;
		}

		#endregion

		#endregion
	}
}
