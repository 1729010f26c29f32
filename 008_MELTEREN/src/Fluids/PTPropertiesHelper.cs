using System;
using System.Collections.Generic;
using System.Reflection;
using MELTEREN.Common;

namespace MELTEREN.Fluids
{
	/// <summary>
	/// Utility class for working with IPTxProperties classes.
	/// </summary>
	public class PTPropertiesHelper
	{
		/// <summary>
		/// Gets the type of all classes in the specified assembly implementing IPTProperties
		/// </summary>
		public static Type[] GetIPTPropertiesClassList(string filePath)
		{


			// LoadFrom leaves the assembly loaded for the life of the process. GetTypes throws
			// ReflectionTypeLoadException if any type fails to load.
			Assembly a = Assembly.LoadFrom(filePath);
			Type[] allT = a.GetTypes();
			List<Type> tList = new List<Type>();

			foreach (Type t in allT)
			{
				if (t.IsClass == true && t.IsVisible == true)
				{
					// The match is by simple interface name, while GetIPTInterface checks the full
					// name.
					if (t.GetInterface(typeof(IPTProperties).Name) != null)
					{
						tList.Add(t);
					}
				}
			}
			return tList.ToArray();
		}

		/// <summary>
		/// Gets the type of all classes in the specified assembly implementing IPTxProperties
		/// </summary>
		public static Type[] GetIPTxPropertiesClassList(string filePath)
		{


			Assembly a = Assembly.LoadFrom(filePath);
			Type[] allT = a.GetTypes();
			List<Type> tList = new List<Type>();

			foreach (Type t in allT)
			{
				if (t.IsClass == true && t.IsVisible == true)
				{
					if (t.GetInterface(typeof(IPTxProperties).Name) != null)
					{
						tList.Add(t);
					}
				}
			}
			return tList.ToArray();
		}

		/// <summary>
		/// Gets an instance of the specified IPTProperties class.
		/// </summary>
		public static IPTProperties GetIPTInterface(string assemblyName, string className)
		{
			// className must be namespace-qualified. An unknown name, a non-public type or a type
			// lacking the interface gives null.
			Assembly a = Assembly.LoadFrom(assemblyName);
			Type t = a.GetType(className);
			if (t == null) return null;

			if (t.IsVisible == true && t.IsClass == true
				&& t.GetInterface(typeof(IPTProperties).FullName) != null)
			{
				// The cast cannot fail after the interface check. The class still needs a public
				// parameterless constructor.
				return (IPTProperties)Activator.CreateInstance(t);
			}
			else
				return null;
		}

		
		/// <summary>
		/// Gets an instance of the specified IPTxProperties class.
		/// </summary>
		public static IPTxProperties GetIPTxInterface(string assemblyName, string className)
		{
			Assembly a = Assembly.LoadFrom(assemblyName);
			Type t = a.GetType(className);
			if (t == null) return null;

			if (t.IsVisible == true && t.IsClass == true
				&& t.GetInterface(typeof(IPTxProperties).FullName) != null)
			{
				return (IPTxProperties)Activator.CreateInstance(t);
			}
			else
				return null;
		}

	}
}
