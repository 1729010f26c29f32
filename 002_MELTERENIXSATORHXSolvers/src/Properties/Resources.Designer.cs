namespace MELTEREN.IXSATOR.HXSolvers.Properties
{
    /// <summary>
    /// The error messages of the solvers, read from Resources.resx.
    /// </summary>
    internal class Resources
    {
        private static System.Resources.ResourceManager resourceMan;

        internal static System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                    resourceMan = new System.Resources.ResourceManager("MELTEREN.IXSATOR.HXSolvers.Properties.Resources", typeof(Resources).Assembly);
                return resourceMan;
            }
        }

        internal static string ERRMSG_HXDATA_NULL
        {
            get { return ResourceManager.GetString("ERRMSG_HXDATA_NULL"); }
        }

        internal static string ERRMSG_ZERONAN_AIRHTC
        {
            get { return ResourceManager.GetString("ERRMSG_ZERONAN_AIRHTC"); }
        }

        internal static string ERR_INIT_REFPROP_MIXTURE
        {
            get { return ResourceManager.GetString("ERR_INIT_REFPROP_MIXTURE"); }
        }

        internal static string ERR_INIT_USER_FLUID_LIBRARY
        {
            get { return ResourceManager.GetString("ERR_INIT_USER_FLUID_LIBRARY"); }
        }
    }
}
