namespace MELTEREN.HX {
    /// <summary>
    /// How one side (air, refrigerant liquid, two-phase, vapor, wet air) of a coil gets its heat transfer
    /// coefficient, pressure drop, void fraction or fin efficiency. Coil files store the number, so the
    /// values are fixed; second names of one kind share its value.
    /// </summary>
    public enum HXCorrelationTypes {
        HX_CORRELATION_NONE = 0,
        Off = HX_CORRELATION_NONE,
        FixedValue = 1,
        Constant = FixedValue,
        BuiltIn = 2,
        BuiltInCorrelation = BuiltIn,
        External = 3,
        UserPolynomial = 4,
        UserPower = UserPolynomial,
        BuiltInUserDefined = 5,
        UserPlugin = 6,
        Custom = UserPlugin,
        External_JacobiAir = 7,
        External_JacobiRefrig = 8,
        UserPointListPhysicalInput = 9,
        UserPointListVariableInput = 10,
        Schmidt = 11,
        MicroChannel = 12,
        ReferenceToLibrary = 13,
        NoReport_InputWithValue = 14,
        UserSupplied = NoReport_InputWithValue
    }

    /// <summary>
    /// The non-linear solver an iterative coil solve uses.
    /// </summary>
    public enum HXNLSolver {
        Broyden,
        Dogleg,
        Hybrid,
        LM,
        Newton,
        NewtonRaphson = Newton,
        BracketingSolverBrent,
        Secant,
        ModifiedNewton,
        DirectSubstitution
    }

    /// <summary>
    /// Error codes set on coil results; NoError is 0, which the results read as success.
    /// </summary>
    public enum HXResultsErrorOption {
        NoError = 0,
        OtherError = 1,
        SolverFailed = 2
    }

    /// <summary>
    /// Progress report of a running solver: names and values of the current results and anything else.
    /// </summary>
    public delegate void HXUpdateDelegate(string[] names, double[] values, object other);

    /// <summary>
    /// Asked by a running solver; true stops it.
    /// </summary>
    public delegate bool HXCancelDelegate();
}
