namespace MELTEREN.Fluids {    
    /// <summary>
    /// Names of fluid property libraries
    /// </summary>
    public enum LibraryName {
        /// <summary>
        /// FluidPropLib property library.
        /// </summary>
        Thermoprops,
        /// <summary>
        /// NIST RefProp
        /// </summary>
        Refprop,
        /// <summary>
        /// Uses Refprop for saturated region; FluidProp for everything else
        /// </summary>
        Hybrid,
        /// <summary>
        /// Library included from assembly
        /// </summary>
        UserDefined,
        /// <summary>
        /// RefPropPseudoFluid library
        /// </summary>
        RefpropPseudoFluid,
        /// <summary>
        /// RefpropPF fluid file library
        /// </summary>
        RefpropFluidFile,
        /// <summary>
        /// RefPropPREOS library
        /// </summary>
        RefpropPREOS,
        /// <summary>
        /// Two-phase vapor properties use lookup tables; liquid properties use either Thermoprops or RefProp.
        /// </summary>
        HybridLookupTable,
        /// <summary>
        /// Unknow library
        /// </summary>
        Unknown=16,
        /// <summary>
        /// Other spellings callers use for the libraries above.
        /// </summary>
        REFPROP = Refprop, RefProp = Refprop, FluidProp = Thermoprops, USERDEFINED = UserDefined, userDefinedFluids = UserDefined,
        /// <summary>
        /// Libraries callers name that have no counterpart above.
        /// </summary>
        ASHRAE = 8, MASSCO2 = 9, EES = 10, MATLAB = 11, CUSTOM = 12, BRITERIO = 13, CoolProp = 14, CATT = 15,
        AIRPROP = 17, REFPROP_AQUEOUS = 18, DAT = 19, HEOS = 20, Dymola_Modelica_External_DLL = 21, Cepci = 22, CoolProp_CtoC = 23, CoolPropWeb = 24, ESPR = 25,
    };
    /// <summary>
    /// Versions of property lirbaries
    /// </summary>
    public enum PropertyLibraryVersion {
        /// <summary>
        /// Members have no explicit values, so their order sets the underlying numbers; inserting
        /// one in the middle shifts those after it.
        /// </summary>
        Refprop8, Refprop7, Refprop8GARREREN, Refprop9, Refprop9GARREREN, Refprop91, Refprop91GARREREN
    }
}
