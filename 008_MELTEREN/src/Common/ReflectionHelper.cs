using System;
using System.Collections.Generic;
using System.Text;
using System.Reflection;

namespace MELTEREN.Common
{
	public sealed class ReflectionHelper
	{


		/// <summary>
		/// Gets all readable double or int properties in a given type.

		/// </summary>
		/// <param name="t">The type to inspect</param>
		/// <param name="instance">If specified, will include the set values.  The instance should be of the customizable type </param>
		/// <param name="values">An array containing the values, if <paramref name="instance"/>not null.</param>
		/// <param name="titles">An array containing the titles.</param>
		/// <param name="tabSeparatedList">A convenience string containing the values, separated by tabs (useful for copy/paste operations).</param>
		public static void GetReadableNumericProperties(Type t, object instance, out double[] values, out string[] titles, out string tabSeparatedList)
		{

			// GetProperties returns no guaranteed order, so the list is sorted by name to keep the
			// column order stable between calls.
			PropertyInfo[] p = t.GetProperties();

			//sort properties by declaration name
			Array.Sort(p, delegate(PropertyInfo propertyInfo1, PropertyInfo propertyInfo2) { return propertyInfo1.Name.CompareTo(propertyInfo2.Name); });

			List<string> titleList = new List<string>();

			// data...
			List<double> numList = new List<double>();

			tabSeparatedList = "";
			StringBuilder sb = new StringBuilder();
			double dVal = 0;


			//find all properties that are double or int
			for (int i = 0; i < p.Length; i++)
			{
				if (!p[i].CanRead) continue;
				if (p[i].PropertyType == typeof(double) || p[i].PropertyType == typeof(int))
				{
					// Titles are collected even without an instance. In that case values and the
					// tab list stay empty, so titles and values line up only when an instance is
					// given.
					titleList.Add(p[i].Name);
					if (instance != null)
					{
						// Int properties are widened to double so both types share one array.
						dVal = Convert.ToDouble(p[i].GetValue(instance, null));
						numList.Add(dVal);
						sb.Append(dVal.ToString() + "\t");

					}
				}
			}


			// Drops the separator left after the last value.
			tabSeparatedList = sb.ToString().Trim(new char[] { '\t' });

			values = numList.ToArray();
			titles = titleList.ToArray();
		}




		#region Interface loading methods
		/// <summary>
		/// Gets an instance given an assembly and class name that implements the specified interface.

		/// </summary>
		/// <param name="assemblyName">The full path of the assembly</param>
		/// <param name="className"></param>
		/// <param name="interfaceClass">The type of the desired interface</param>
		/// <param name="returnFirst">If true, will load the first instance of a class implementing the interface class in the specified assembly</param>
		/// <param name="instance"></param>
		/// <returns></returns>
		public static bool GetInterfaceInstance(string assemblyName, string className, Type interfaceClass, bool returnFirst,out object instance)
		{
			// LoadFrom keeps the assembly loaded in the current AppDomain for the life of the
			// process.
			Assembly a = Assembly.LoadFrom(assemblyName);
			instance = null;

			// A null or empty class name switches to picking the first implementing class, and
			// does so only when returnFirst is true.
			bool tryAnyClassIfNameFailed = className == null || className.Length <= 0;

			if(tryAnyClassIfNameFailed == false)
			{
				Type t = a.GetType(className);
				if (t == null) return false;

				if (t.IsVisible == true && t.IsClass == true 
					&& t.GetInterface(interfaceClass.FullName) != null)
				{
					// Activator.CreateInstance needs a public parameterless constructor and throws
					// MissingMethodException without one.
					instance = Activator.CreateInstance(t);
					
					return true;
				}
				else
					return false;
			}
			else
			{
				if(returnFirst == false)
					return false;

				//see whats availed
				Type[] availTypes = GetInterfaceClassList(assemblyName, interfaceClass);
				if (availTypes.Length == 0) return false;

				// The first match in the assembly's type order is used.
				instance = Activator.CreateInstance(availTypes[0]);
				return true;
			}

		}

		/// <summary>
		/// Gets an instance given an assembly and class name that implements the specified interface.

		/// </summary>
		/// <param name="assemblyName">The full path of the assembly</param>
		/// <param name="className"></param>
		/// <param name="interfaceClass">The type of the desired interface</param>
		/// <returns></returns>
		public static object GetInterfaceInstance(string assemblyName, string className, Type interfaceClass)
		{
			Assembly a = Assembly.LoadFrom(assemblyName);
			Type t = a.GetType(className);
			if (t == null) return null;

			if (t.IsVisible == true && t.IsClass == true
				&& t.GetInterface(interfaceClass.FullName) != null)
			{
				return Activator.CreateInstance(t);
			}
			else
				return null;
		}


		/// <summary>
		/// Returns true if the assembly implements the specified interface.
		/// </summary>
		public static bool ContainsInterfaceClasses(string assemblyPath, Type interfaceType)
		{
			Type[] t=GetInterfaceClassList(assemblyPath, interfaceType);
			return (t.Length>0);
		}

		/// <summary>
		/// Returns an array of types implementing the specified interface within the given assembly.
		/// </summary>
		public static Type[] GetInterfaceClassList(string assemblyPath, Type interfaceType)
		{
			Assembly a = Assembly.LoadFrom(assemblyPath);
			// GetTypes throws ReflectionTypeLoadException if any type in the assembly cannot be
			// loaded.
			Type[] allT = a.GetTypes();
			List<Type> tList = new List<Type>();

			foreach (Type t in allT)
			{
				if (t.IsClass == true && t.IsVisible == true && t.IsAbstract == false)
				{
					// Matched by the interface's simple name, unlike the FullName check used for a
					// named class. An interface with the same name in another namespace also
					// matches.
					if (t.GetInterface(interfaceType.Name) != null)
					{
						tList.Add(t);
					}
				}
			}
			return tList.ToArray();
		}
		#endregion

	}
}
