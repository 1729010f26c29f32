/*
 * Answers thermophysical property queries for refrigerants, water, glycols and user single-phase
 * fluids. Most public getters and flash methods call one private state helper (StatePh,
 * StateQuality, StatePT, StateTrho, Critical, or Saturation through SatP and SatT) and copy the
 * fields they need out of the returned Props. Glycols and user fluids have their own path:
 * SinglePhasePT sends glycols to TransPTGlycols and user fluids to PTProperties, then derives
 * enthalpy from cp. Initialize stores the library paths and checks that the library loads,
 * InitializeLibrary chooses the user fluid source, and CreateRefpropMixture stores a component
 * file and forces a new setup. SigmaTrho and MWRefprop run Setup and then read library state
 * inside the shared sSync lock.
 */
using System;
using System.Diagnostics;
using System.IO;
using MELTEREN.Units;

namespace MELTEREN.Fluids
{
    /// <summary>
    /// The fluid-property engine of the solvers and CoilDesigner. Refrigerants and water go to the
    /// REFPROP library (every LibraryName is served by it); glycols go to GlycolProperties; user
    /// single-phase fluids go to PTProperties (InitializeLibrary). Values are SI: K, Pa, J/kg, kg/m3,
    /// J/(kg K), Pa s, W/(m K), N/m; qualities are mass fractions of vapour. Errors are
    /// BRITERIOPropsException.
    /// </summary>
    public partial class BRITERIOProps : IDisposable
    {
        /// <summary>
        /// Set to true only when the probe in Initialize succeeds. Dispose clears it.
        /// </summary>
        private bool mInitialized;
        /// <summary>
        /// Both paths are stored before the probe, so they stay recorded even when the library
        /// fails to load.
        /// </summary>
        private string mLibraryPath;
        private string mDataPath;
        /// <summary>
        /// Fluid file of the one component that CreateRefpropMixture accepted, obtained from
        /// FluidFile.
        /// </summary>
        private string mMixtureFile;

        /// <summary>
        /// Also names the source in the exception that SinglePhasePT throws when no user fluid
        /// properties are set up.
        /// </summary>
        public LibraryName Library { get; set; } = LibraryName.Refprop;

        /// <summary>
        /// Defaults to SI. The hfT and TransgT overloads that convert units take their own
        /// UnitSystem argument instead of this property.
        /// </summary>
        public UnitSystem Units { get; set; } = UnitSystem.SI;

        /// <summary>Makes the next property call set the fluid up again in the library.</summary>
        public bool ForceSetupCall { get; set; } = true;

        /// <summary>Lets the library's mixing-parameter warnings (negative error codes) pass.</summary>
        public bool IgnoreMixingParameterWarning { get; set; }

        /// <summary>REFPROP fluid file used for Refrigerant.RefpropUserFluidFile.</summary>
        public string RefpropUserFluidFile { get; set; }

        /// <summary>REFPROP mixture file used for Refrigerant.RefpropUserMixtureFile.</summary>
        public string RefpropUserMixtureFile { get; set; }

        /// <summary>Properties of the user single-phase fluids (IsUserRefrigerant).</summary>
        public IPTProperties PTProperties { get; set; }

        /// <summary>
        /// Takes the property library's path and its data path (the folder holding fluids/) and checks
        /// that the library answers.
        /// </summary>
        public bool Initialize(string libraryPath, string dataPath)
        {
            mLibraryPath = libraryPath;
            mDataPath = dataPath;
            try
            {
                double wm;
                // A molar-mass call on sZ is used as a probe. It throws if the native library or
                // its entry point can't be bound, and the returned value is thrown away.
                WMOLdll(sZ, out wm);
                mInitialized = true;
                // A newly loaded library has no fluid loaded yet, so the next property call is
                // made to set the fluid up again.
                ForceSetupCall = true;
            }
            catch (Exception ex) when (ex is DllNotFoundException || ex is EntryPointNotFoundException || ex is BadImageFormatException)
            {
                // Only load failures are caught and traced here. Any other exception from the
                // probe goes on to the caller.
                Trace.WriteLine("BRITERIOProps: property library " + libraryPath + " can't be loaded: " + ex.Message);
                mInitialized = false;
            }
            return mInitialized;
        }

        /// <summary>
        /// Sets up the user single-phase fluid properties: the IPTProperties class className (or the
        /// first one) of the assembly libraryPath, or, without an assembly, a
        /// UserSinglePhaseFluidPropsString read from fluidFile (a file or the property string itself).
        /// </summary>
        public bool InitializeLibrary(string libraryPath, string className, PropertyInputs inputs, string fluidFile)
        {
            try
            {
                // With no assembly path, the user fluid is built from a property string rather
                // than loaded by reflection.
                if (String.IsNullOrEmpty(libraryPath))
                {
                    UserSinglePhaseFluidPropsString props = new UserSinglePhaseFluidPropsString();
                    // fluidFile is read as a path if such a file exists and is otherwise parsed as
                    // the property text itself. A path that doesn't exist is therefore parsed as
                    // text.
                    props.InitializeProperties(File.Exists(fluidFile) ? File.ReadAllText(fluidFile) : fluidFile);
                    PTProperties = props;
                    return true;
                }
                // With no class name, the first IPTProperties type found in the assembly is used.
                // An assembly with none returns false and leaves PTProperties as it was.
                if (String.IsNullOrEmpty(className))
                {
                    Type[] types = PTPropertiesHelper.GetIPTPropertiesClassList(libraryPath);
                    if (types.Length == 0) return false;
                    className = types[0].FullName;
                }
                // A null result is stored too, so a failed lookup clears any user fluid set up
                // before and returns false.
                PTProperties = PTPropertiesHelper.GetIPTInterface(libraryPath, className);
                return PTProperties != null;
            }
            catch (Exception ex)
            {
                // Any exception, such as an unreadable file or an assembly that can't be loaded,
                // is traced and returned as false. PTProperties keeps its old value if the throw
                // came before it was assigned.
                Trace.WriteLine("BRITERIOProps: user fluid library can't be set up: " + ex.Message);
                return false;
            }
        }

        /// <summary>
        /// Uses the mixture for Refrigerant.Mixture. The REFPROP library here holds pure and
        /// pseudo-pure fluids, so only a one-component mixture can be set up.
        /// </summary>
        public bool CreateRefpropMixture(FluidMixture mixture)
        {
            Refrigerant[] fluids = mixture.GetComponentFluids();
            // A mixture with zero, two or more components returns false, and mMixtureFile and
            // ForceSetupCall are left unchanged.
            if (fluids.Length != 1) return false;
            mMixtureFile = FluidFile(fluids[0]);
            // Forcing setup makes the next property call load the new file instead of the fluid
            // set up before.
            ForceSetupCall = true;
            return true;
        }

        /// <summary>
        /// Dispose only clears the initialized flag and the user fluid reference. The stored paths
        /// and the mixture file stay.
        /// </summary>
        public void Dispose()
        {
            mInitialized = false;
            PTProperties = null;
        }

        /// <summary>Glycols and the other aqueous secondary coolants (Refrigerant 301-372).</summary>
        public static bool IsGlycol(Refrigerant refrigerant)
        {
            // The range is inclusive and is tested on the enum's numeric value, so both 301 and
            // 372 count as glycols.
            return (int)refrigerant >= 301 && (int)refrigerant <= 372;
        }

        /// <summary>User single-phase fluids (User1, User2 and Refrigerant 901-912).</summary>
        public static bool IsUserRefrigerant(Refrigerant refrigerant)
        {
            // 901 and 912 are both included. User1 and User2 are matched by name, whatever their
            // numeric values are.
            return refrigerant == Refrigerant.User1 || refrigerant == Refrigerant.User2
                || ((int)refrigerant >= 901 && (int)refrigerant <= 912);
        }

        #region Glycols and user fluids

        /// <summary>Glycol properties at P (Pa), T (K) from GlycolProperties; x is -1 (liquid).</summary>
        public void TransPTGlycols(double P, double T, ref double x, ref double rho, ref double mu, ref double Cp, ref double k, Refrigerant refrigerant)
        {
            // Only an ArgumentException is wrapped below. Any other exception from
            // GlycolProperties reaches the caller unchanged.
            try
            {
                switch (refrigerant)
                {
                    case Refrigerant.EthyleneGlycol50: GlycolProperties.EthyleneGlycol50Properties(P, T, ref x, ref rho, ref mu, ref Cp, ref k); break;
                    case Refrigerant.EthyleneGlycol30: GlycolProperties.EthyleneGlycol30Properties(P, T, ref x, ref rho, ref mu, ref Cp, ref k); break;
                    case Refrigerant.EthyleneGlycol35: GlycolProperties.EthyleneGlycol35Properties(P, T, ref x, ref rho, ref mu, ref Cp, ref k); break;
                    case Refrigerant.EthyleneGlycol40: GlycolProperties.EthyleneGlycol40Properties(P, T, ref x, ref rho, ref mu, ref Cp, ref k); break;
                    case Refrigerant.EthyleneGlycol45: GlycolProperties.EthyleneGlycol45Properties(P, T, ref x, ref rho, ref mu, ref Cp, ref k); break;
                    case Refrigerant.PropyleneGlycol60: GlycolProperties.PropyleneGlycol60Properties(P, T, ref x, ref rho, ref mu, ref Cp, ref k); break;
                    case Refrigerant.PropyleneGlycol30: GlycolProperties.PropyleneGlycol30Properties(P, T, ref x, ref rho, ref mu, ref Cp, ref k); break;
                    case Refrigerant.PropyleneGlycol35: GlycolProperties.PropyleneGlycol35Properties(P, T, ref x, ref rho, ref mu, ref Cp, ref k); break;
                    case Refrigerant.PropyleneGlycol40: GlycolProperties.PropyleneGlycol40Properties(P, T, ref x, ref rho, ref mu, ref Cp, ref k); break;
                    case Refrigerant.PropyleneGlycol25Mass: GlycolProperties.PropyleneGlycol25Mass(P, T, ref x, ref rho, ref mu, ref Cp, ref k); break;
                    case Refrigerant.EthyleneGlycol22Mass: GlycolProperties.EthyleneGlycol22Mass(P, T, ref x, ref rho, ref mu, ref Cp, ref k); break;
                    case Refrigerant.EthyleneGlycol80Mass: GlycolProperties.EthyleneGlycol80Mass(P, T, ref x, ref rho, ref mu, ref Cp, ref k); break;
                    case Refrigerant.Methanol15Mass: GlycolProperties.MethanolWater15Mass(P, T, ref x, ref rho, ref mu, ref Cp, ref k); break;
                    // In these two calls the concentration comes right after T and the outputs are
                    // passed as rho, Cp, mu, k, which differs from the mu, Cp, k order of the
                    // other cases.
                    case Refrigerant.EthyleneGlycol: GlycolProperties.EthyleneGlycol(P, T, DefaultConcentration(refrigerant), ref x, ref rho, ref Cp, ref mu, ref k); break;
                    case Refrigerant.PropyleneGlycol: GlycolProperties.PropyleneGlycol(P, T, DefaultConcentration(refrigerant), ref x, ref rho, ref Cp, ref mu, ref k); break;
                    // The generic mass routines take the concentration first and scaled by 100, so
                    // the fallback of 0.5 from DefaultConcentration is passed as 50.
                    case Refrigerant.EthyleneGlycolMass: GlycolProperties.EthyleneGlycolGenericMass(100 * DefaultConcentration(refrigerant), P, T, ref x, ref rho, ref mu, ref Cp, ref k); break;
                    case Refrigerant.PropyleneGlycolMass: GlycolProperties.PropyleneGlycolGenericMass(100 * DefaultConcentration(refrigerant), P, T, ref x, ref rho, ref mu, ref Cp, ref k); break;
                    default:
                        // EthyleneGlycol5Mass..30Mass and PropyleneGlycol5Mass..20Mass, in steps of 5 %.
                        int i = (int)refrigerant;
                        // The percent is 5 times (offset + 1): EthyleneGlycol5Mass gives 5, the
                        // next enum value gives 10, and so on up to 30 at EthyleneGlycol30Mass.
                        // This relies on those members being numbered consecutively in steps of
                        // one.
                        if (i >= (int)Refrigerant.EthyleneGlycol5Mass && i <= (int)Refrigerant.EthyleneGlycol30Mass)
                            GlycolProperties.EthyleneGlycolGenericMass(5 * (i - (int)Refrigerant.EthyleneGlycol5Mass + 1), P, T, ref x, ref rho, ref mu, ref Cp, ref k);
                        else if (i >= (int)Refrigerant.PropyleneGlycol5Mass && i <= (int)Refrigerant.PropyleneGlycol20Mass)
                            GlycolProperties.PropyleneGlycolGenericMass(5 * (i - (int)Refrigerant.PropyleneGlycol5Mass + 1), P, T, ref x, ref rho, ref mu, ref Cp, ref k);
                        else
                            throw new ArgumentException("No glycol properties for " + refrigerant + ".");
                        break;
                }
            }
            catch (ArgumentException ex)
            {
                // The wrapper uses code -1 and carries T and P through Parameters, so the error
                // message shows the state that failed.
                throw new BRITERIOPropsException(-1, "GlycolProperties", "TransPTGlycols", ex.Message, Parameters("T", T, "P", P));
            }
        }

        /// <summary>The concentration the fluid's FluidDataRequirement attribute gives.</summary>
        private static double DefaultConcentration(Refrigerant refrigerant)
        {
            // Returns the DefaultValue of the first requirement attribute found. A fluid with no
            // attribute falls back to 0.5.
            foreach (MELTEREN.Common.FluidDataRequirementAttribute a in RefrigerantsHelper.GetRefrigerantDataRequirements(refrigerant))
                return a.DefaultValue;
            return 0.5;
        }

        /// <summary>
        /// Glycol or user fluid at P, T. The enthalpy of these liquids is counted from 0 C with the
        /// heat capacity at T.
        /// </summary>
        private Props SinglePhasePT(Refrigerant refrigerant, double P, double T)
        {
            Props p = new Props();
            // x = -1 marks a liquid. The glycol routines receive x by ref and may overwrite it.
            p.P = P; p.T = T; p.x = -1;
            if (IsGlycol(refrigerant))
                TransPTGlycols(P, T, ref p.x, ref p.rho, ref p.mu, ref p.cp, ref p.k, refrigerant);
            else
            {
                // User fluids need PTProperties, set by InitializeLibrary or by the property
                // setter. Without it the call throws rather than returning zeros.
                if (PTProperties == null)
                    throw new BRITERIOPropsException(-1, Library.ToString(), "PTProperties", "No user fluid properties are set up.", refrigerant.ToString());
                // Trans_PT also returns a surface tension, which is not used here. rho is written
                // by both calls, and the value from the second call is the one kept.
                double sigma = 0;
                PTProperties.Therm_PT(refrigerant, P, T, ref p.rho, ref p.cp);
                PTProperties.Trans_PT(refrigerant, P, T, ref p.rho, ref p.mu, ref p.k, ref sigma);
            }
            // cv is not computed for these fluids; it is set equal to cp.
            p.cv = p.cp;
            // The enthalpy is zero at 273.15 K. For example, cp = 3500 J/(kg K) at 283.15 K gives
            // h = 3500 × 10 = 35000 J/kg.
            p.h = p.cp * (T - 273.15);
            return p;
        }

        /// <summary>
        /// Inverts h = cp(T)·(T − 273.15) by fixed-point iteration. It sets T = 273.15 + h / cp,
        /// evaluates the state again at that T, and stops when T moves by less than 1e-9 K or after
        /// 50 passes.
        /// </summary>
        private Props SinglePhasePh(Refrigerant refrigerant, double P, double h)
        {
            // The first cp is taken at 0 °C. For h = 0, the first pass gives Tn = 273.15, the
            // change is zero, and the loop ends at once.
            double T = 273.15;
            Props p = SinglePhasePT(refrigerant, P, T);
            for (int i = 0; i < 50; i++)
            {
                // Worked step: h = 35000 J/kg with cp = 3500 gives Tn = 283.15 K. cp is then read
                // again at 283.15 K and the step is repeated until T settles.
                double Tn = 273.15 + h / p.cp;
                p = SinglePhasePT(refrigerant, P, Tn);
                if (Math.Abs(Tn - T) < 1e-9) break;
                T = Tn;
            }
            // The input h is returned rather than cp·(T − 273.15) from the last pass, so the
            // caller gets back the value it passed even if 50 passes ended without settling.
            p.h = h;
            return p;
        }

        #endregion

        #region Flashes

        public void PhFlash(double P, double h, ref double T, ref double rho, ref double x, Refrigerant refrigerant)
        {
            // Every P-h overload evaluates the same full state and differs only in which fields it
            // copies out. Each call evaluates the state again, so reading several fields through
            // separate getters repeats the work.
            Props p = StatePh(refrigerant, P, h);
            T = p.T; rho = p.rho; x = p.x;
        }

        public void PhFlash(double P, double h, ref double T, ref double rho, ref double x, ref double s, ref double Cp, ref double Cv, Refrigerant refrigerant)
        {
            Props p = StatePh(refrigerant, P, h);
            T = p.T; rho = p.rho; x = p.x; s = p.s; Cp = p.cp; Cv = p.cv;
        }

        public void PhFlashCp(double P, double h, ref double T, ref double rho, ref double x, ref double Cp, Refrigerant refrigerant)
        {
            Props p = StatePh(refrigerant, P, h);
            T = p.T; rho = p.rho; x = p.x; Cp = p.cp;
        }

        public void PxFlash(double P, double x, ref double T, ref double rho, ref double h, Refrigerant refrigerant)
        {
            // true marks the first value as a pressure. TxFlash and hTx call the same helper with
            // false, meaning a temperature.
            Props p = StateQuality(refrigerant, P, true, x);
            T = p.T; rho = p.rho; h = p.h;
        }

        /// <summary>Two-phase state at T and x; mu and k are the vapour-mass-weighted saturated values.</summary>
        public void TxFlash(double T, double x, ref double P, ref double rho, ref double h, ref double mu, ref double k, Refrigerant refrigerant)
        {
            Props p = StateQuality(refrigerant, T, false, x), liquid, vapour;
            // A second saturation call at the same T, with transport requested, supplies the
            // liquid and vapour viscosity and conductivity used in the weighting below.
            Saturation(refrigerant, T, false, 1, true, out liquid, out vapour);
            P = p.P; rho = p.rho; h = p.h;
            // The weighting is linear in vapour mass fraction. For x = 0.25, liquid mu = 2e-4 and
            // vapour mu = 1e-5, mu = 0.75·2e-4 + 0.25·1e-5 = 1.525e-4 Pa s. Only rho and h come
            // from the two-phase state itself.
            mu = (1 - x) * liquid.mu + x * vapour.mu;
            k = (1 - x) * liquid.k + x * vapour.k;
        }

        public double TPh(double P, double h, Refrigerant refrigerant) { return StatePh(refrigerant, P, h).T; }

        public double xPh(double P, double h, Refrigerant refrigerant) { return StatePh(refrigerant, P, h).x; }

        public double rhoPh(double P, double h, Refrigerant refrigerant) { return StatePh(refrigerant, P, h).rho; }

        /// <summary>Quality (h - hf) / (hg - hf) at the saturation temperature T.</summary>
        public double xTh(double T, double h, Refrigerant refrigerant)
        {
            Props liquid, vapour;
            Saturation(refrigerant, T, false, 1, false, out liquid, out vapour);
            // The result is not clamped. With hf = 200 kJ/kg and hg = 400 kJ/kg, an h of 450 kJ/kg
            // gives 1.25, and an h below hf gives a negative quality.
            return (h - liquid.h) / (vapour.h - liquid.h);
        }

        public double hPx(double P, double x, Refrigerant refrigerant) { return StateQuality(refrigerant, P, true, x).h; }

        public double hTx(double T, double x, Refrigerant refrigerant) { return StateQuality(refrigerant, T, false, x).h; }

        #endregion

        #region Saturation

        /// <summary>
        /// kph 1 selects the bubble (liquid) side and kph 2 the dew (vapour) side. Tsat and Tbubble
        /// therefore make the same call, as do Psat and Pbubble.
        /// </summary>
        public double Tsat(double P, Refrigerant refrigerant) { return SatP(refrigerant, P, 1).T; }

        public double Tbubble(double P, Refrigerant refrigerant) { return SatP(refrigerant, P, 1).T; }

        public double Tdew(double P, Refrigerant refrigerant) { return SatP(refrigerant, P, 2).T; }

        public double Psat(double T, Refrigerant refrigerant) { return SatT(refrigerant, T, 1).P; }

        public double Pbubble(double T, Refrigerant refrigerant) { return SatT(refrigerant, T, 1).P; }

        public double Pdew(double T, Refrigerant refrigerant) { return SatT(refrigerant, T, 2).P; }

        public double hfP(double P, Refrigerant refrigerant) { return SatP(refrigerant, P, 1).h; }

        public double hgP(double P, Refrigerant refrigerant) { return SatP(refrigerant, P, 2).h; }

        public double hfT(double T, Refrigerant refrigerant) { return SatT(refrigerant, T, 1).h; }

        /// <summary>hfT with T given and h returned in the unit system units.</summary>
        public double hfT(double T, Refrigerant refrigerant, UnitSystem units)
        {
            // T is first converted to kelvin for the SI call, and the enthalpy in J/kg is then
            // converted to the caller's units.
            return UnitConversion.Enthalpy(hfT(UnitConversion.TemperatureIn(T, units), refrigerant), UnitSystem.SI, units);
        }

        public double hgT(double T, Refrigerant refrigerant) { return SatT(refrigerant, T, 2).h; }

        public double rhofP(double P, Refrigerant refrigerant) { return SatP(refrigerant, P, 1).rho; }

        public double rhogP(double P, Refrigerant refrigerant) { return SatP(refrigerant, P, 2).rho; }

        public double rhofT(double T, Refrigerant refrigerant) { return SatT(refrigerant, T, 1).rho; }

        public double rhogT(double T, Refrigerant refrigerant) { return SatT(refrigerant, T, 2).rho; }

        public double CpfP(double P, Refrigerant refrigerant) { return SatP(refrigerant, P, 1).cp; }

        public double CpgP(double P, Refrigerant refrigerant) { return SatP(refrigerant, P, 2).cp; }

        /// <summary>
        /// The viscosity and conductivity getters pass transport as true. The thermodynamic getters
        /// leave it false.
        /// </summary>
        public double mufP(double P, Refrigerant refrigerant) { return SatP(refrigerant, P, 1, true).mu; }

        public double mugP(double P, Refrigerant refrigerant) { return SatP(refrigerant, P, 2, true).mu; }

        public double mufT(double T, Refrigerant refrigerant) { return SatT(refrigerant, T, 1, true).mu; }

        public double mugT(double T, Refrigerant refrigerant) { return SatT(refrigerant, T, 2, true).mu; }

        public double kfT(double T, Refrigerant refrigerant) { return SatT(refrigerant, T, 1, true).k; }

        public void TransfP(double P, ref double T, ref double rho, ref double mu, ref double k, Refrigerant refrigerant)
        {
            Props p = SatP(refrigerant, P, 1, true);
            T = p.T; rho = p.rho; mu = p.mu; k = p.k;
        }

        public void TransgP(double P, ref double T, ref double rho, ref double mu, ref double k, Refrigerant refrigerant)
        {
            Props p = SatP(refrigerant, P, 2, true);
            T = p.T; rho = p.rho; mu = p.mu; k = p.k;
        }

        public void TransfT(double T, ref double P, ref double rho, ref double mu, ref double k, Refrigerant refrigerant)
        {
            Props p = SatT(refrigerant, T, 1, true);
            P = p.P; rho = p.rho; mu = p.mu; k = p.k;
        }

        public void TransgT(double T, ref double P, ref double rho, ref double mu, ref double k, Refrigerant refrigerant)
        {
            Props p = SatT(refrigerant, T, 2, true);
            P = p.P; rho = p.rho; mu = p.mu; k = p.k;
        }

        /// <summary>TransgT with T given and the results returned in the unit system units.</summary>
        public void TransgT(double T, ref double P, ref double rho, ref double mu, ref double k, Refrigerant refrigerant, UnitSystem units)
        {
            // The result fields are converted from SI one at a time after the SI overload has run
            // with T in kelvin.
            TransgT(UnitConversion.TemperatureIn(T, units), ref P, ref rho, ref mu, ref k, refrigerant);
            P = UnitConversion.Pressure(P, UnitSystem.SI, units);
            rho = UnitConversion.DensityOut(rho, units);
            mu = UnitConversion.DynamicVicosityOut(mu, units);
            k = UnitConversion.ConductivityOut(k, units);
        }

        public void ThermTransfP(double P, ref double T, ref double rho, ref double h, ref double Cp, ref double mu, ref double k, Refrigerant refrigerant)
        {
            Props p = SatP(refrigerant, P, 1, true);
            T = p.T; rho = p.rho; h = p.h; Cp = p.cp; mu = p.mu; k = p.k;
        }

        public void ThermTransgP(double P, ref double T, ref double rho, ref double h, ref double Cp, ref double mu, ref double k, Refrigerant refrigerant)
        {
            Props p = SatP(refrigerant, P, 2, true);
            T = p.T; rho = p.rho; h = p.h; Cp = p.cp; mu = p.mu; k = p.k;
        }

        /// <summary>Latent heat of sublimation of ice (J/kg) at T below 0 C: vapour minus ice enthalpy.</summary>
        public double hfgWaterSubZero(double T)
        {
            // Ice: 333.43 kJ/kg below the liquid at the triple point, heat capacity 2096 J/(kg K).
            double hIce = hfT(273.16, Refrigerant.Water) - 333430.0 + 2096.0 * (T - 273.16);
            // The vapour enthalpy is taken at 1 Pa and T as a single-phase state. The ice enthalpy
            // is fixed to the saturated liquid at 273.16 K. At 263.16 K, for example, ice sits
            // 333430 + 20960 J/kg below that liquid enthalpy.
            return StatePT(Refrigerant.Water, 1.0, T, false).h - hIce;
        }

        /// <summary>Surface tension (N/m) at T; the density is not needed by the library.</summary>
        public double SigmaTrho(double T, double rho, Refrigerant refrigerant)
        {
            // Setup selects the fluid in process-wide library state. Running it and the read under
            // sSync stops another thread from switching the fluid between the two steps. The rho
            // argument is not passed on.
            lock (sSync)
            {
                Setup(refrigerant);
                return SurfaceTension(T);
            }
        }

        /// <summary>Saturated liquid (kph 1) or vapour (kph 2) at P.</summary>
        private Props SatP(Refrigerant refrigerant, double P, int kph, bool transport = false)
        {
            Props liquid, vapour;
            Saturation(refrigerant, P, true, kph, transport, out liquid, out vapour);
            // Saturation fills both phases, and kph selects which one is returned. Any value other
            // than 1 returns the vapour.
            return kph == 1 ? liquid : vapour;
        }

        private Props SatT(Refrigerant refrigerant, double T, int kph, bool transport = false)
        {
            Props liquid, vapour;
            Saturation(refrigerant, T, false, kph, transport, out liquid, out vapour);
            return kph == 1 ? liquid : vapour;
        }

        #endregion

        #region Single phase

        /// <summary>
        /// hPT, rhoPT and CpPT skip transport properties. muPT and both TransPT overloads request
        /// them.
        /// </summary>
        public double hPT(double P, double T, Refrigerant refrigerant) { return StatePT(refrigerant, P, T, false).h; }

        public double rhoPT(double P, double T, Refrigerant refrigerant) { return StatePT(refrigerant, P, T, false).rho; }

        public double CpPT(double P, double T, Refrigerant refrigerant) { return StatePT(refrigerant, P, T, false).cp; }

        public double muPT(double P, double T, Refrigerant refrigerant) { return StatePT(refrigerant, P, T, true).mu; }

        public void ThermPT(double P, double T, ref double rho, ref double h, ref double Cp, Refrigerant refrigerant)
        {
            Props p = StatePT(refrigerant, P, T, false);
            rho = p.rho; h = p.h; Cp = p.cp;
        }

        public void TransPT(double P, double T, ref double rho, ref double mu, ref double k, Refrigerant refrigerant)
        {
            Props p = StatePT(refrigerant, P, T, true);
            rho = p.rho; mu = p.mu; k = p.k;
        }

        public void TransPT(double P, double T, ref double rho, ref double mu, ref double k, ref double Cp, Refrigerant refrigerant)
        {
            Props p = StatePT(refrigerant, P, T, true);
            rho = p.rho; mu = p.mu; k = p.k; Cp = p.cp;
        }

        public void TransTrho(double T, double rho, ref double mu, ref double k, Refrigerant refrigerant)
        {
            Props p = StateTrho(refrigerant, T, rho);
            mu = p.mu; k = p.k;
        }

        /// <summary>
        /// These two getters and TransTrho share StateTrho, each evaluating the state separately.
        /// </summary>
        public double muTrho(double T, double rho, Refrigerant refrigerant) { return StateTrho(refrigerant, T, rho).mu; }

        public double CpTrho(double T, double rho, Refrigerant refrigerant) { return StateTrho(refrigerant, T, rho).cp; }

        #endregion

        #region Fluid constants

        /// <summary>
        /// Each single-constant getter calls Critical again and discards the other two values.
        /// CritPTrho returns all three from one call.
        /// </summary>
        public double Pc(Refrigerant refrigerant) { double pc, tc, rhoc; Critical(refrigerant, out pc, out tc, out rhoc); return pc; }

        public double Tc(Refrigerant refrigerant) { double pc, tc, rhoc; Critical(refrigerant, out pc, out tc, out rhoc); return tc; }

        public double rhoc(Refrigerant refrigerant) { double pc, tc, rhoc; Critical(refrigerant, out pc, out tc, out rhoc); return rhoc; }

        public void CritPTrho(ref double Pc, ref double Tc, ref double rhoc, Refrigerant refrigerant)
        {
            Critical(refrigerant, out Pc, out Tc, out rhoc);
        }

        /// <summary>Molar mass, g/mol.</summary>
        public double MWRefprop(Refrigerant refrigerant)
        {
            lock (sSync)
            {
                // sMW is read under the same lock right after Setup, so it belongs to this
                // refrigerant and not to one set up by another thread.
                Setup(refrigerant);
                return sMW;
            }
        }

        #endregion
    }
}
