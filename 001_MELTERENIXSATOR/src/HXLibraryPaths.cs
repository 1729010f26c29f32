/*
 * Holds file paths to the libraries the program loads: property data, air and refrigerant
 * heat-transfer and pressure-drop correlations, bend pressure drop, fins, coil cost and an
 * ammonia-water path. Each path is a field with a get/set property that stores the value as given,
 * without checks. Most fields start as empty strings, but the two user paths are protected and
 * start as null. Clone builds a new instance from string.Copy of the path fields it lists.
 */
using System;

namespace MELTEREN.IXSATOR
{
	/// <summary>
	/// Summary description for HXLibraryPaths.
	/// </summary>
	[Serializable(), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
	public class HXLibraryPaths : ICloneable
	{
		public HXLibraryPaths()
		{
		}

		/// <summary>
		/// Start as empty strings, so reading a path that was never set returns "" rather than
		/// null.
		/// </summary>
		private string mPropertyLibraryPath="";
		private string mPropertyLibraryDataPath="";

		/// <summary>
		/// These have no initializer, so they are null until set. Being protected, they can be read
		/// by subclasses directly.
		/// </summary>
		protected string mUserPropertyLibraryPath;
		protected string mUserPropertyLibraryDataPath;

		public string UserPropertyLibraryPath {set{mUserPropertyLibraryPath=value;} get{return mUserPropertyLibraryPath;}}
		public string UserPropertyLibraryDataPath {set{mUserPropertyLibraryDataPath=value;} get{return mUserPropertyLibraryDataPath;}}

		/// <summary>
		/// string.Copy in Clone throws ArgumentNullException on null, so setting any path that
		/// Clone copies to null makes Clone fail.
		/// </summary>
		private string mAirHTCCorrelationLibraryPath="";
		private string mAirDPCorrelationLibraryPath="";
		private string mAmmoniaWaterPath="";
		private string mRefrigerantHTCCorrelationLibraryPath="";
		private string mRefrigerantDPCorrelationLibraryPath="";
		private string mAirPropertyLibraryPath="";
		private string mRefrigerantPropertyLibraryPath="";
		private string mFinLibraryPath="";
		private string mAirBendDPCorrelationLibraryPath="";
		private string mRefrigerantBendDPCorrelationLibraryPath="";
		private string mCoilCostLibraryPath="";

		/// <summary>
		/// The setters store any string, including null or a path that does not exist; nothing here
		/// opens or checks the file.
		/// </summary>
		public string CoilCostLibraryPath{set{mCoilCostLibraryPath=value;} get{return mCoilCostLibraryPath;}}
		public string AirBendDPCorrelationLibraryPath {set{mAirBendDPCorrelationLibraryPath=value;} get{return mAirBendDPCorrelationLibraryPath;}}
		public string RefrigerantBendDPCorrelationLibraryPath {set{mRefrigerantBendDPCorrelationLibraryPath=value;} get{return mRefrigerantBendDPCorrelationLibraryPath;}}
		public string AirHTCCorrelationLibraryPath {set{mAirHTCCorrelationLibraryPath=value;} get{return mAirHTCCorrelationLibraryPath;}}
		public string AirDPCorrelationLibraryPath {set{mAirDPCorrelationLibraryPath=value;} get{return mAirDPCorrelationLibraryPath;}}
		public string AmmoniaWaterPath {set{mAmmoniaWaterPath=value;} get{return mAmmoniaWaterPath;}}
		public string RefrigerantHTCCorrelationLibraryPath {set{mRefrigerantHTCCorrelationLibraryPath=value;} get{return mRefrigerantHTCCorrelationLibraryPath;}}
		public string RefrigerantDPCorrelationLibraryPath {set{mRefrigerantDPCorrelationLibraryPath=value;} get{return mRefrigerantDPCorrelationLibraryPath;}}
		public string AirPropertyLibraryPath {set{mAirPropertyLibraryPath=value;} get{return mAirPropertyLibraryPath;}}
		public string RefrigerantPropertyLibraryPath {set{mRefrigerantPropertyLibraryPath=value;} get{return mRefrigerantPropertyLibraryPath;}}
		public string FinLibraryPath {set{mFinLibraryPath=value;} get{return mFinLibraryPath;}}


		public string PropertyLibraryPath {set{mPropertyLibraryPath=value;} get{return mPropertyLibraryPath;}}
		public string PropertyLibraryDataPath {set{mPropertyLibraryDataPath=value;} get{return mPropertyLibraryDataPath;}}

		#region "Inherited methods"
		
		/// <summary>
		/// Builds the copy with an object initializer on the private fields, which is allowed
		/// inside the class. string.Copy makes a new string instance with the same text; strings
		/// are immutable, so the copy behaves like the original's values.
		/// </summary>
		public Object Clone()
		{
			return (Object) new HXLibraryPaths()
				{mAirBendDPCorrelationLibraryPath=string.Copy(mAirBendDPCorrelationLibraryPath),
				mAirDPCorrelationLibraryPath = string.Copy(mAirDPCorrelationLibraryPath),
				mAirHTCCorrelationLibraryPath = string.Copy(mAirHTCCorrelationLibraryPath),
				mAirPropertyLibraryPath = string.Copy(mAirPropertyLibraryPath),
				mAmmoniaWaterPath = string.Copy(mAmmoniaWaterPath),
				mFinLibraryPath = string.Copy(mFinLibraryPath),
				mPropertyLibraryDataPath = string.Copy(mPropertyLibraryDataPath),
				mPropertyLibraryPath = string.Copy(mPropertyLibraryPath),
				mRefrigerantBendDPCorrelationLibraryPath = string.Copy(mRefrigerantBendDPCorrelationLibraryPath),
				mRefrigerantDPCorrelationLibraryPath = string.Copy(mRefrigerantDPCorrelationLibraryPath),
				mRefrigerantHTCCorrelationLibraryPath = string.Copy(mRefrigerantHTCCorrelationLibraryPath),
				mRefrigerantPropertyLibraryPath = string.Copy(mRefrigerantPropertyLibraryPath)};
		}
		#endregion
	}
}
