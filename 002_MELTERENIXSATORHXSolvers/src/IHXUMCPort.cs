using System;
using System.Linq;
using System.Diagnostics;

namespace MELTEREN.IXSATOR.HXSolvers 
{
    //this interface is defined for the finite volumn based method
    public interface IHXUMCPort
    {    
        /// <summary>
        /// Refrigerant state at both ends of the port; the port is the smallest finite volume.
        /// </summary>
        PortState RInlet { get; set; }
        PortState ROutlet { get; set; }
        double MassflowRate { get; set; }
        double TWall { get; set; }
        /// <summary>
        /// A port has separate top and bottom air streams, each with its own in and out state, so
        /// the two sides can be solved apart.
        /// </summary>
        AirState AirTopIn { get; set; }
        AirState AirBottomIn { get; set; }
        AirState AirTopOut { get; set; }
        AirState AirBottomOut { get; set; }
        /// <summary>
        /// Refrigerant mass flux, which differs from MassflowRate by being per unit flow area.
        /// </summary>
        double RMassFlux { get; set; }
        /// <summary>
        /// UA for each air side and for the refrigerant side respectively.
        /// </summary>
        double UATop { get; set; }
        double UABottom { get; set; }
        double UAIn { get; set; }
        double Charge { get; set; }
        double HeatLoad { get; set; }
        double SensibleHeatLoad { get; set; }
        double LatentHeatLoad { get; set; }
        double OverallHTC{ get; set; }
        double RHTC { get; set; }
        /// <summary>
        /// The R…L, R…TP and R…V values split the refrigerant-side heat load, length and charge by
        /// liquid, two-phase and vapor regions.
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
        double CondensateTop { get; set; }
        double CondensateBottom { get; set; }
        double TubeCondensate { get; set; }
        /// <summary>
        /// Counted over all channels of the coil, unlike TubeIndex and SegmentIndex, which give the
        /// position within the tube and within the segment.
        /// </summary>
        int Index { get; set; } //the absolute index with entire channels
        double RRe { get; set; }
        int TubeIndex { get; set; }
        int SegmentIndex { get; set; }
        void Energy();        
        void Hydraulic();
        bool SetPortInputs(IHXSegmentInputData segmentInputs);
        TraceSwitch TraceDetails { get; set; }        
        object UserData { get; set; }               
        //Added for the finite volumn based method
        double L1 { get; set; } //length in (m) air side module 1, film temp module 1 
        double L2 { get; set; } //length in (m) air side module 2,        
        double L3 { get; set; } //length in (m) air side module 3, 
        double TWall1 { get; set;} //the calculated wall temperature by module 1        
        double TWall2 { get; set; } //the calculated wall temperature by module 2 
        double TWall3 { get; set; } //the calculated wall temperature by module 3 
        // for fins
        double QFin { get; set; } //Heat Transfer Rate from the wall surface to the air in W 
        double QAirFin { get; set; } //Heat Transfer Rate from the wall surface to the air in W 
        /// <summary>
        /// The two fin-root temperatures differ only in whether fin-efficiency correction is
        /// applied.
        /// </summary>
        double TFinCond { get; set; } //Fin root temperature calculated by wall without fin-effeciency correction
        double TFinConv { get; set; } //Fin root temperature calculated by wall with fin-effeciency correction
        double QFinTop { get; set; } //Heat Transfer Rate of top micro channel
        double QFinBottom { get; set; } //Heat Transfer Rate of Bottom micro channel
        double QCond { get; set; } //Heat Transfer Rate from the wall surface to the fin
        double QConv { get; set; } //Heat Transfer Rate from the wall surface to the air
        double TWallinner { get; set; } //Calculated inner wall temperature by the temperature of base surface           

        // properties for the alternatives
        //these are the correction temperatures by the neighbor ports, 
        //but for the first element in the tube or header, no alternative temperature is involved.
        double T_N { get; set; }//alter temperature of north
        /// <summary>
        /// Neighbor correction temperatures; for the first element of a tube or header no neighbor
        /// value takes part.
        /// </summary>
        double T_S { get; set; }//alter temp of south
        double T_E { get; set; }//alter temp of east
        double T_W { get; set; }//alter temp of west
        double T_last{get;set;} //alter temp of last node
        double T_next{get;set;} //alter temp of next node
        //these are the correction heat load by the neighbor ports
        //method: QAir = UA * (A+ w*B)*(Tf-Tair)  w: influence factor to Tf
        //new Method: QAir = UA * (A+w1*B+W2*C) * (Tf - Tair) w1,w2: influence factor to Tf
        double Q_E { get; set; }
        /// <summary>
        /// Neighbor heat load corrections, which enter QAir through the weights on terms B and C.
        /// </summary>
        double Q_W { get; set; }
        double Q_last { get; set; }
        double Q_next { get; set; }


        //if at least there is one port at its secondary side, it has neibour at that side, e.g., north
        //this is one arraylist which contains the absolute indexes of tube. the first two integers are the tubeindex and segindex
        //for those neibours. the third is the magnitude of the influence factors. the has##### used to distinguish 
        // neibhboring with neighbor out of the range( hx domain, tube, segment)
        System.Collections.ArrayList NayburTop { get; set; }
        /// <summary>
        /// Each entry holds a tube index, a segment index and an influence factor, in that order;
        /// an empty list means no neighbor on that side.
        /// </summary>
        System.Collections.ArrayList NayburBottom { get; set; }
        /// <summary>
        /// These flags are ints rather than bools so they can tell a neighbor apart from a boundary
        /// of the domain, tube or segment.
        /// </summary>
        int HasNayburLeft { get; set; }
        int HasNayburRight { get; set; }
        int HasNayburLast { get; set; }
        int HasNayburNext { get; set; }
        /// <summary>
        /// Marks a port whose refrigerant changes phase inside it.
        /// </summary>
        bool SegmentChangesPhase{get; set;}
    }
}
