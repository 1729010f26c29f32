/*
 * Declares the contract for one segment of the finite volume micro-channel model, sitting between
 * IHXUMCTube, which lists segments, and IHXUMCPort, which this segment lists in Ports. It exposes
 * refrigerant inlet and outlet state, mass flow, the Energy and Hydraulic calculations, and result
 * totals.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;

namespace MELTEREN.IXSATOR.HXSolvers 
{
    //declare the interface of segments for the finite volumn based method
    public interface IHXUMCSegment
    {       
        double MassflowRate{get; set;}
        PortState RInlet { get; set; }
        PortState ROutlet { get; set; }
        int Index { get; set; }
        int TubeIndex { get; set; }
        void Energy();
        void Hydraulic();
        /// <summary>
        /// Takes the same IHXSegmentInputData type that IHXUMCPort.SetPortInputs accepts.
        /// </summary>
        bool SetSegmentInputs(IHXSegmentInputData segmentInputs);
        TraceSwitch TraceDetails { get; set; }        
        object UserData { get; set; }

        //list of all ports in this segment
        List< IHXUMCPort> Ports { get; }
        double Charge { get; set; }
        double HeatLoad { get; set; }
        double SensibleHeatLoad { get; set; }
        double LatentHeatLoad {get; set;}
        double AHTC { get; set; }
        double FinEffectiveness { get; set; }      
        double RHTC { get; set; }
        /// <summary>
        /// These heat load, length and charge fields use the same names as their IHXUMCPort
        /// counterparts.
        /// </summary>
        double RLHeatLoad { get; set; }
        double RTPHeatLoad { get; set; }
        double RVHeatLoad { get; set; }
        double RLLength { get; set; }
        double RTPLength { get; set; }
        double RVLength { get; set; }
        double RLCharge { get; set; }
        double RTPCharge { get; set; }
        double RVCharge { get; set; }
        double Length { get; set; }
        double Condensate { get; set; }
        double TubeCondensate { get; set; }
        double RRe { get; set; }
        
    }
}
