namespace MELTEREN.Common
{
	/// <summary>
	/// A reference to an external class (with methods)

	/// </summary>
	public sealed class ExternalClassInfo
	{
		#region Private members
		/// <summary>
		/// Fields start as empty strings, so an instance built with the parameterless constructor
		/// never returns null. The other constructor stores whatever it is given.
		/// </summary>
		private string mAssemblyPath=string.Empty;
		private string mClassName=string.Empty;
		private string mUserFriendlyName=string.Empty;
		#endregion

		public ExternalClassInfo()
		{
		}

		#region Public properties

		/// <summary>
		/// Gets/sets the user-friendly name of the class.

		/// </summary>
		public string UserFriendlyName
		{
			get{return mUserFriendlyName;} set{mUserFriendlyName=value;}
		}

		/// <summary>
		/// Gets/sets the fully-qualified name of the class.

		/// </summary>
		public string ClassName
		{
			get{return mClassName;} set{mClassName=value;}
		}

		/// <summary>
		/// Gets/sets the assemblyPath.

		/// </summary>
		public string AssemblyPath
		{
			get{return mAssemblyPath;} set{mAssemblyPath=value;}
		}

		#endregion


		#region Constructor

		/// <summary>
		/// fqClassName must include the namespace for Assembly.GetType to find it.
		/// </summary>
		public ExternalClassInfo(string assemblyPath, string fqClassName, string userFriendlyName)
		{
			this.AssemblyPath=assemblyPath;
			this.ClassName=fqClassName;
			this.UserFriendlyName=userFriendlyName;
		}

		#endregion
	
	}
}
