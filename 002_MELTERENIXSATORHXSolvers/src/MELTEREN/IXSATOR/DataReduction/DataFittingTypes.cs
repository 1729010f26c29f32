using System;
using MELTEREN.FenreRix.NLSolvers;
using MELTEREN.IXSATOR.Common;

namespace MELTEREN.IXSATOR.DataReduction
{
    #region helper types
    /// <summary>
    /// Maps one independent value to the basis terms used in a linear least-squares fit.
    /// </summary>
    public delegate double[] BasisFunctions(double x);
    #endregion
    #region Enums
    /// <summary>
    /// The numeric values are explicit, so new members should not reuse them.
    /// </summary>
    public enum DataFitTypeEnum
    {
        PowerSeries = 0,
        PowerLaw = 1,
        KimYounWebb = 2,
        WangChiChang_PlainFins = 3,
        WangHwangLinWavyHB = 4,
        WangLeeSlitFins = 5,
        ParkJacobi = 6,
        ChangWangLouver_MC = 7,
    }      
    /// <summary>
    /// Two quantities that can be fitted.
    /// </summary>
    public enum DataFittingQuantityEnum
    {
        j_factor,
        f_factor
    }
    /// <summary>
    /// Source of the heat load used in data reduction.
    /// </summary>
    public enum HXDataReductionHeatLoad
    {
        UseAverage,
        UseRefrigerantSide,
        UseAirSide
    }
    /// <summary>
    /// The variables that are in Results/RawDataTable.csv can be read in automatically
    /// and assigned to values of this enumeration.
    /// </summary>
    public enum ResultsVariablesEnum
    {
        /// <summary>
        /// Member names must match the column names read in, so renaming one breaks the automatic
        /// assignment.
        /// </summary>
        Avg_Velocity, // m/s
        Air_DP, // Pa
        f_Factor,
        j_Factor,
        Fin_Pitch,   //m inverse
        FinSpacing,  // m
        HorizontalSpacing, // m
        VerticalSpacing, // m
        FinThickness, // m
        AirSideHTC,
        AirFlowRate, // kg/s
        Re_OD_Core,
        Re_D_c_Core,
        Re_D_h_Core,
        Re_Lp_Core,
        Re_OD_Front,
        Re_D_c_Front,
        Re_D_h_Front,
        Re_Lp_Front,
        D_h,
        TubeDiameter
    }

    
    /// <summary>
    /// Accepted variables for the basis functions of the Leas Squares fits
    /// </summary>
    public enum LSFitBasisVariableEnum
    {
        /// <summary>
        /// The name gives the length scale and the velocity used to build the Reynolds number: tube
        /// OD, collar diameter, hydraulic diameter, or Lp, at frontal or core velocity.
        /// </summary>
        Re_TubeOD_FrontalVelocity,
        Re_TubeOD_CoreVelocity,
        Re_TubeCollarD_FrontalVelocity,
        Re_TubeCollarD_CoreVelocity,
        Re_HydraulicD_FrontalVelocity,
        Re_HydraulicD_CoreVelocity,
        Re_Lp_Frontal,
        Re_Lp_Core,
    }   
    #endregion Enums

    #region DataFitTypes Interfaces

    
    /// <summary>
    /// Generic Interface defining a data fit.  Should not use this interface directly for coding
    /// as all fit types should have something more specific.
    /// </summary>
    public interface IDataFit
    {
        /// <summary>
        /// The number of parameters that need to be fit for this fit type.
        /// </summary>
        int NumberOfParameters { get;}

        /// <summary>
        /// Predicted Value of fitted quantities for a given data point.
        /// </summary>
        /// <param name="data">Results object representing case to generate prediction for.</param>
        /// <param name="FitPars">array for fit parameters</param>
        double PredictedValue(DRTResultsTubeFin data, double[] FitPars);

       
    }

    /// <summary>
    /// Interface for fit type that invovles linear or linear+log-linear transformations such that
    /// all of our fit parameters can be found with linear solvers.
    /// </summary>
    public interface ILSDataFit
    {
        /// <summary>
        /// Which quantity the fit predicts, and the results variables it uses as inputs.
        /// </summary>
        DataFittingQuantityEnum FittedQuantity { get; }
        string Description { get;}
        ResultsVariablesEnum[] Variables { get;}

    }

    /// <summary>
    /// Interface for fit type that invovles non-linear transformations such that
    /// BUT CAN BE MODELED AS functions in NONLINEAR PARAMETERS, i.e., (c_i * f(x)) where c_i are 
    /// fit parameters, and then solved with a non-linear LSQ solver.
    /// </summary>
    public interface INLLSDataFit : IDataFit
    {
        /// <summary>
        /// A parameter collection that contains all the parameters involved in this type of fit.
        /// </summary>
        MELTEREN.FenreRix.NLSolvers.NLParameterCollection Parameters { get;}

        /// <summary>
        /// The value that the algorithm should use for an initial guess at the parameter values.
        /// </summary>
        double[] DefaultGuessValues { get;}

        /// <summary>
        /// The value at which a parameter would have no influence on the fit.
        /// </summary>
        double[] InactiveValues { get;}

        /// <summary>
        /// The solver that would be used to find the fit for the non-linear function.
        /// </summary>
        NLLSQ LSQSolver { get; }
    }

    /// <summary>
    /// Interface for data fit that is done with Successive Laplace Smoothing, i.e.,
    /// fits real numbers and then applies Laplacian smoothing over the fit.
    /// </summary>
    public interface ISLSCurve : IDataFit
    {
        /// <summary>
        /// Delegate pointing to the linear transformation for the independent variable.
        /// </summary>
        BasisFunctions BFDelegate { get; }

        /// <summary>
        /// True if the fit is done the the natural log of the independent variable.
        /// </summary>
        bool LogTransform { get; }
    }


    #endregion
}
