using System;
using System.Collections;
using System.Diagnostics;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.Common;
using MELTEREN.HX;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Callback receiving tube t, segment seg and that segment's wall temperature.
    /// </summary>
    public delegate void ConductionDelegate(int t, int seg, double TWall);

    /// <summary>
    /// Solver variants grouped by family: fast/general, resistance/conduction, mass-flow, and
    /// unified NTU or energy formulations.
    /// </summary>
    public enum HXSolverType
    { 
        FastSolver,
        GeneralSolver,

        ResistanceSolver,
        FullConductionSolver,

        MassflowGeneralSolver,

        UnifiedNTUFastSolver,
        UnifiedEnergyFastSolver,

        UnifiedNTUMassflowGeneralSolver,   //Defrosting 
        UnifiedEnergyMassflowGeneralSolver,
    }


    /// <summary>
    /// Entry point for a coil solve. RunIntermediate does the setup without the coupled iteration,
    /// and Run does the full solve.
    /// </summary>
    public interface IHXTFMCSolver
    {
        #region Properties
        HXData CoilInputs { get; set;}
        HXCoilResults CoilResults{get;}
        #endregion Properties

        #region Methods

        HXCoilResults Run();
        HXCoilResultsOverall RunIntermediate();
        void SetUpdateDelegates(HXUpdateDelegate updateDel, HXCancelDelegate cancel);
        TraceSwitch TraceDetails { get; set; }
        #endregion Methods
    }

    /// <summary>
    /// Per-segment state. Inlet and outlet values chain from one segment to the next along a tube,
    /// and the units are given in the trailing notes.
    /// </summary>
    public interface IHXSegment
    {
        #region Fields

        double PIn{get;set;}	    /// Inlet pressure to Segment			kPa
        double TIn{get;set;}		/// Inlet temperature to Segment		Â°C	
        double POut{get;set;}	    /// Outlet pressure to Segment			kPa
        double TOut{get;set;}		/// Outlet temperature to the Segment	Â°C
        double hOut{get;set;}		/// Outlet enthalpy						kJ/kg
        double hIn{get;set;}		/// Inlet Specific Enthalpy				kJ/kg	
        double qIn{get;set;}		/// Inlet quality to the Segment
        double qOut{get;set;}		/// Outlet Quality to the segment
        double MassflowRate{get;set;}			/// Refrigerant mass flow rate			kg/s
        double TAirIn{get;set;}		/// Inlet air temperature				Â°C
        double TAirOut{get;set;}	/// Outlet air temperature				Â°C
        double TWall{get;set;}		/// Wall surface temperature			Â°C
        double PAirIn{get;set;}		/// Inlet air pressure					kPa
        double PAirOut{get;set;}	/// Outlet air pressure					kPa
        double RMassFlux{get;set;}	/// Refrigerant Mass Flux Per unit area	kj(m^2 s)
        double RHAirIn{get;set;}	/// Inlet humidity ratio				kg/kg	
        double RHAirOut{get;set;}	/// Outlet humidity ratio				kg/kg
        double hAirIn{get;set;}		/// Inlet air enthalpy					kj/kg
        double hAirOut{get;set;}	/// Outlet air enthalpy					kj/kg
        double XIn{get;set;}		/// Inlet quality to the Segment
        double XOut{get;set;}		/// Outlet Quality to the segment
        double OCRIn{get;set;}		/// Inlet quality to the Segment
        double OCROut{get;set;}		/// Outlet Quality to the segment
        double DensityIn{get;set;}	/// Inlet Refrigerant density			kg/m^3
        double DensityOut{get;set;}	/// Outlet Refrigerant Density			kg/m^3
        double sIn{get;set;}		/// Inlet Refrigerant Specific Entropy	kJ/kg
        double sOut{get;set;}		/// Outlet Refrigerant Specific Entropy	kJ/kg
        double sAirIn{get;set;}		/// Inlet Air specific Entropy			kJ/kg
        double sAirOut{get;set;}	/// Outlet Air Specific Entropy			kJ/kg
        double HRAirIn{get;set;}	/// Inlet Air Relative Humidity			%
        double HRAirOut{get;set;}	/// Outlet Air Relative Humidity		%
        double MassflowRateAir{get;set;}		/// Air mass flow rate					kg/s
        double UA{get;set;}			/// Product of overall HTC and Area		kW/K
        double Charge{get;set;}		/// Refrigerant charge of Segment		kg
        double HeatLoad{get;set;}	/// Heat transfer rate of only segment	kW
        double SensibleHeatLoad{get;set;}	/// Sensible heat transfer loaad		kW
        double LatentHeatLoad{get;set;}		/// Latent heat transfer load			kW
        double OverallHTC{get;set;}	/// Overall heat transfer coefficient	W/(m^2 K)
        double RHTC{get;set;}        /// Internal refrigerant side heat transfer coefficient	kW/(m^2 K)
        double RLHeatLoad{get;set;}	/// Heat transfer for liquid refrigerant ht coeff
        double RTPHeatLoad{get;set;}	/// Heat transfer liquid-to-vapor ht coeff
        double RVHeatLoad{get;set;}	/// Heat transfer for superheated vapor ht coeff
        double RLLength{get;set;}	/// Tube length	for liquid refrigerant ht coeff		m
        double RTPLength{get;set;}	/// Tube length	for liquid-to-vapor ht coeff		m
        double RVLength{get;set;}	/// Tube length	for superheated vapor ht coeff		m
        double RLCharge{get;set;}	/// Refrigerant mass for liquid refrigerant ht coeff
        double RTPCharge{get;set;}	/// Refrigerant mass for liquid-to-vapor ht coeff
        double RVCharge{get;set;}	/// Refrigerant mass for superheated vapor ht coeff
        double Length{get;set;}		/// Length of the Segment				m
        double Condensate{get;set;}	/// Mass of Condensate rate				kg/s
        System.Collections.ArrayList  Naybur{get;set;}		/// List of Segments this Segment talks5s to
        double TubeCondensate{get;set;}	/// Tube condensate for the segment		kg/s
        int Index{get;set;}			/// The index number of the Segment
        double AHTC{get;set;}		/// Heat transfer coefficient of only air side
        double AWetHTC{get;set;}	/// Heat transfer film coefficient wet air
        double RRe{get;set;}
        double ARe{get;set;}
        double FinEffectiveness{get;set;}
        double FinRatio {get;set;}
        double VAir {get;set;}
        int TubeIndex{get;set;}		/// Index of the tube which the segment belongs to
        #region OtherFields
        System.Diagnostics.TraceSwitch TraceDetails { get;set;}
        object UserData {get;set;}
        // for HXFTSegment object (Since no inheritance sharing options) - these intermediate values are needed
        //because "user" values are Average of three zones

        double L1 {get;set;}
        double L2 {get;set;}
        double L3 {get;set;}
        double TWall1 {get;set;}
        double TWall2 {get;set;}
        double TWall3 {get;set;}
        double QFin {get;set;}
        double QAirFin {get;set;}
        double FPI {get;set;}
        double FinThickness {get;set;}
        double TFinCond {get;set;}
        double TFinConv {get;set;}
        bool SegmentChangesPhase {get;set;}
        double FinEta {get;set;}	    // Fin Effeciency
        int NSegmentsHout {get;set;}
        #endregion OtherFields

        #endregion Fields

        #region Methods
        void Energy();
		void Hydraulic();
        bool SetSegmentInputs(IHXSegmentInputData segmentInputs);
        #endregion Methods
    }
    
    /// <summary>
    /// A smaller segment contract holding only the thermal and hydraulic state, without entropy,
    /// zone or charge-split fields.
    /// </summary>
    public interface IHXTFMCSegment
    {
        #region Fields

        double PIn{get;set;}	    /// Inlet pressure to Segment			kPa
        double TIn{get;set;}		/// Inlet temperature to Segment		Â°C	
        double POut{get;set;}	    /// Outlet pressure to Segment			kPa
        double TOut{get;set;}		/// Outlet temperature to the Segment	Â°C
        double hOut{get;set;}		/// Outlet enthalpy						kJ/kg
        double hIn{get;set;}		/// Inlet Specific Enthalpy				kJ/kg	
        double qIn{get;set;}		/// Inlet quality to the Segment
        double qOut{get;set;}		/// Outlet Quality to the segment
        double MassflowRate{get;set;}			/// Refrigerant mass flow rate			kg/s
        double TAirIn{get;set;}		/// Inlet air temperature				Â°C
        double TAirOut{get;set;}	/// Outlet air temperature				Â°C
        double RHAirIn{get;set;}	/// Inlet humidity ratio				kg/kg	
        double RHAirOut{get;set;}	/// Outlet humidity ratio				kg/kg
        double hAirIn{get;set;}		/// Inlet air enthalpy					kj/kg
        double hAirOut{get;set;}	/// Outlet air enthalpy					kj/kg
        double HRAirIn{get;set;}	/// Inlet Air Relative Humidity			%
        double HRAirOut{get;set;}	/// Outlet Air Relative Humidity		%
        double MassflowRateAir{get;set;}		/// Air mass flow rate					kg/s
        double Charge{get;set;}		/// Refrigerant charge of Segment		kg
        double HeatLoad{get;set;}	/// Heat transfer rate of only segment	kW
        double SensibleHeatLoad{get;set;}	/// Sensible heat transfer loaad		kW
        double LatentHeatLoad{get;set;}		/// Latent heat transfer load			kW
        double OverallHTC{get;set;}	/// Overall heat transfer coefficient	W/(m^2 K)
        double RHTC{get;set;}		/// Internal refrigerant side heat transfer coefficient	kW/(m^2 K)
        double Length{get;set;}		/// Length of the Segment				m
        double Condensate{get;set;}	/// Mass of Condensate rate				kg/s
        int Index{get;set;}			/// The index number of the Segment
        double AHTC{get;set;}		/// Heat transfer coefficient of only air side
        double FinEfficiency{get;set;}	    // Fin Effeciency
        double FinRatio{get;set;}
        double VAir {get;set;}
        int TubeIndex{get;set;}		/// Index of the tube which the segment belongs to
        #region OtherFields
        System.Diagnostics.TraceSwitch TraceDetails { get;set;}
        #endregion OtherFields

        #endregion Fields

        #region Methods
        void Energy();
		void Hydraulic();
        #endregion Methods
    }

    /// <summary>
    /// Inputs shared by every segment of a coil: property libraries, correlations, material
    /// resistances and critical properties.
    /// </summary>
    public interface IHXSegmentInputData
    {
        

        #region thermoprops data members
        BRITERIOProps RefrigerantProperties { get;set;}
        CAIRITF AirProperties { get;set;}
        HXTFMCCorrelations Correlations {get;set;}
        double FinEffectiveness {get;set;}
        double FinRatio {get;set;}
        double AreaPrimary{get;set;}
        double AreaSecondary{get;set;}
        double AreaInternal{get;set;}
        double FinContactResistance{get;set;}
        double FoulingResistance{get;set;}
        double TubeThermalConductivity{get;set;}
        double FinThermalConductivity{get;set;}
        double rhoCrit {get;set;}
        double PCrit {get;set;}
        double TCrit {get;set;}
        double TubeSurfaceRoughness{get;set;}
        double TubeLength{get;set;}
        double TubePortCrossSectionArea{get;set;}
        double TubePortHydraulicDiameter{get;set;}
        Refrigerant Refrigerant{get;set;}
        Refrigerant SecondaryFluid{get;set;}
        bool UsePressureDropApproximation{get;set;}
        #endregion thermoprops data members
        MELTEREN.Fluids.LibraryName PropertyLibraryName {get;set;}
    }

}

#region HXMCSegmentInputData
namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Adds tube and port geometry and dehumidification settings for segments of that tube type.
    /// </summary>
    public interface IHXMCSegmentInputData : IHXSegmentInputData
    {
        double TubeWidth{get;set;}
        double TubeHeight{get;set;}
        double PortWidth{get;set;}
        double PortHeight{get;set;}
        int PortType{get;set;}
        int NPorts{get;set;}
        double UnfinnedTubeExtension{get;set;}
        DehumidificationMethod DehumidificationMethod {get;set;}
        double WaterMassTransferCorrectionFactor {get;set;} 
        double FinDepth {get;set;}
    }

}//end of namespace MELTEREN.IXSATOR.HXSolvers
#endregion HXMCSegmentInputData

#region HXMCcoilData
namespace MELTEREN.IXSATOR.HXSolvers
{
    public interface IHXMCSegment : IHXSegment
    {
        bool SetMCSegmentInputs(IHXMCSegmentInputData segmentInputs);
    }

}//end of namespace MELTEREN.IXSATOR.HXSolvers
#endregion HXMCcoilData

#region HXFTSegmentInputData
namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Adds inner tube dimensions and wall thickness for segments of that tube type.
    /// </summary>
    public interface IHXFTSegmentInputData : IHXSegmentInputData
    {
        double TubeInnerWidth{get;set;}
        double TubeInnerHeight{get;set;}
        double TubeThickness{get;set;}
    }

}//end of namespace MELTEREN.IXSATOR.HXSolvers
#endregion HXFTSegmentInputData

#region IHXFTSegment
namespace MELTEREN.IXSATOR.HXSolvers
{
    public interface IHXFTSegment : IHXSegment
    {
        bool SetFTSegmentInputs(IHXFTSegmentInputData segmentData);
    }

}//end of namespace MELTEREN.IXSATOR.HXSolvers
#endregion IHXFTSegment

#region HXMCtube
namespace MELTEREN.IXSATOR.HXSolvers
{
    public interface IHXMCTube : IHXTube
    {
        bool SetMCTubeInputs(IHXMCSegmentInputData segmentInputs);
    }

}//end of namespace MELTEREN.IXSATOR.HXSolvers
#endregion HXMCtube

#region HXFTtube
namespace MELTEREN.IXSATOR.HXSolvers
{
    public interface IHXFTTube : IHXTube
    {
        bool SetFTTubeInputs(IHXFTSegmentInputData segmentInputs);
    }


}//end of namespace MELTEREN.IXSATOR.HXSolvers
#endregion HXFTtube
