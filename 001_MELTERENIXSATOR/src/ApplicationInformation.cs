using System;
using System.Runtime.InteropServices;

namespace MELTEREN.IXSATOR
{
    #region TFMC ApplicationInfo

    /// <summary>
    /// Contains information needed for writing a TFMC input file.
    /// </summary>
    /// 
    [Serializable]
    [ClassInterface(ClassInterfaceType.AutoDual)]
    public class ApplicationInformation  : System.ICloneable
    {
        string majorVersion,minorVersion,revisionVersion,buildVersion,projectName,lastModified,comments;
        int unitsystem;
        int mSolverType;

        HeatExchangerType hxtype;
        int mPropertyLibraryType;

        /// <summary>
        /// Constructor for the ApplicationInformation 
        /// </summary>
        public ApplicationInformation()
        {

        }


        /// <summary>
        /// Gets or sets the Major Version of IXSATOR Application.
        /// </summary>
        public string MajorVersion
        {
            get { return majorVersion; }
            set { majorVersion = value; }
        }

        /// <summary>
        /// Gets or sets the Minor Version of IXSATOR Application.
        /// </summary>
        public string MinorVersion
        {
            get { return minorVersion; }
            set { minorVersion = value; }
        }
        /// <summary>
        /// Gets or sets the Revision Version of IXSATOR Application.
        /// </summary>
        public string RevisionVersion
        {
            get { return revisionVersion; }
            set { revisionVersion = value; }
        }

        /// <summary>
        /// Property Library Type is an integer value that specifies the type
        /// of properties that should be used in the calculation of Fluid Properties.
        /// </summary>
         public int PropertyLibraryType
        {
            get { return mPropertyLibraryType; }
            set { mPropertyLibraryType = value; }
        }

        // The type of solver to be used in solving the System of Eqautions.
        public int SolverType
        {
            get { return mSolverType; }
            set { mSolverType = value; }
        }

        /// <summary>
        /// Build Version of the IXSATOR application
        /// </summary>
        public string BuildVersion
        {
            get { return buildVersion; }
            set { buildVersion = value; }
        }
        /// <summary>
        /// name of the project 
        /// </summary>
        public string ProjectName
        {
            get { return projectName; }
            set { projectName = value; }
        }

        /// <summary>
        /// The last modified time of this project
        /// </summary>
        public string LastModified
        {
            get { return lastModified; }
            set { lastModified = value; }
        }
        /// <summary>
        /// Any additional comments for this project
        /// </summary>
        public string Comments
        {
            get { return comments; }
            set { comments = value; }
        }

        /// <summary>
        /// The unit system that is to be used
        /// </summary>
        public int UnitSystem
        {
            get { return unitsystem; }
            set{ unitsystem = value; }
        }

        /// <summary>
        /// Heat Exchanger type 
        /// </summary>
        public HeatExchangerType HXType
        {
            get { return hxtype; }
            set 
            { 
                hxtype = value; 

            }
        }

		#region ICloneable Members

		/// <summary>
		/// All fields are strings, ints or an enum value, so a shallow copy shares no mutable
		/// state.
		/// </summary>
		public object Clone()
		{
            // all of these are immutable instance variables so we can return MemberwiseClone
            return MemberwiseClone();
		}

		#endregion 
    }
    #endregion
}
