using System;
using MELTEREN.Common;

namespace MELTEREN.Fluids
{
	/// <summary>
	/// Static utility class that provides access to supplementary fluid information.
	/// </summary>
	public class RefrigerantsHelper
	{
		/// <summary>
		/// Returns a list of FluidDataRequirementAttribute for the specified refrigerant(s).
		/// </summary>
		/// <param name="refname">The refrigerant; or select FluidMixture to get info for fluid mixtures.</param>
		/// <returns></returns>
		public static System.Collections.Generic.List<FluidDataRequirementAttribute> GetRefrigerantDataRequirements(Refrigerant refname)
		{
			// refname must be a named member. An undefined numeric value has no field, so fi is
			// null and the loop throws NullReferenceException.
			System.Reflection.FieldInfo fi = typeof(Refrigerant).GetField(refname.ToString());
			System.Collections.Generic.List<FluidDataRequirementAttribute> dataList = new System.Collections.Generic.List<FluidDataRequirementAttribute>();

			Attribute a;
			foreach (object o in fi.GetCustomAttributes(true))
			{
				a = (Attribute)o;
				if (a is FluidDataRequirementAttribute)
					dataList.Add(a as FluidDataRequirementAttribute);
			}

			// The list is empty when the member carries no requirement attribute.
			return dataList;
		}
	}
}
