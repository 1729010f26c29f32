/*
 * Derives microchannel coil areas with square-V louvered fins from one HXData and returns them
 * through ref parameters, ignoring their incoming values. Lengths are scaled by 1000, the fin
 * profile is built from the angle Tf, and the indirect, direct and minimum free-flow sums are
 * scaled back by 1e-6; face area comes afterwards from unscaled tube data.
 */
using System;

namespace MELTEREN.IXSATOR
{
    public class HXAreas
    {
        public static void GetMCSquareVFinLouverAreas(HXData hxData, ref double faceArea, ref double directArea, ref double indirectArea, ref double minFreeFlowArea)
        {

            double NTub;
            double N;
            double A1;
            double A2;
            double A3;
            double A4;
            double A7;
            double PH;
            double H;
            double Lp;
            double Lr;
            double Pf;
            double Rir;
            double Lt;
            double Wf;
            double Beta;
            double Nbank;
            double L;
            double Ap;
            double Do;
            double Tf;
            double Nt;
            double ToF;
            double Aflow1;
            double Bb;
            double Cc;
            double Tc;

            HXMicrochannelGeometryData tubeData = hxData.MicrochannelGeometryData;


            Aflow1 = 1000 * (tubeData.TubeVerticalSpacing - tubeData.TubeHeight);
            H = hxData.MicrochannelGeometryData.TubeHeight * 1000;
            L = hxData.FinData.LouverLength * 1000; 
            Lt = tubeData.TubeLength * 1000;
            NTub = tubeData.NTubesPerBank;
            // Nt is NTub + 1 only when MCSHasExtendedFins is exactly 1, and NTub - 1 for any other
            // value; NTub 20 gives 21 or 19.
            Nt = (hxData.FinData.MCSHasExtendedFins == 1) ? NTub + 1 : NTub - 1;//IMPORTANT,don't remove
            Nbank = tubeData.NBanks;
            // HXFinData makes fin pitch 0.0254/FPI, so PH = 50.8/FPI is twice that pitch on the
            // ×1000 scale; FPI must be nonzero.
            PH = (50.8 / hxData.FinData.FPI);
            Ap = 1000 * hxData.FinData.FinThickness;
            Do = tubeData.TubeWidth * 1000;
            Pf = 1000 * hxData.FinData.FinDepth;
            N = hxData.FinData.LouverCount;
            Rir = hxData.FinData.LouverSquareVInsideRadius * 1000;
            Lp = tubeData.TubeLength * 1000;
            Wf = hxData.FinData.LouverSquareVFlatWidth * 1000;
            Beta = hxData.FinData.LouverSquareVHalfAngle;

            Tf = (Math.Atan((2*Aflow1-4*Rir-4*Ap) / (PH-2*Wf)) + Math.Asin((Rir+Ap/2) / (Math.Sqrt(Math.Pow(Aflow1/2-Rir-Ap, 2)+Math.Pow(PH/4-Wf/2, 2)))));
            Cc = 2 * Wf+ 4 * (Rir + Ap/2)* Tf + (2 * Aflow1 - 4 * Rir - 4 * Ap + 4 * (Rir + Ap / 2) * Math.Cos(Tf)) / Math.Sin(Tf);
            // Bb takes the flat widths and the Beta arc term out of Cc; ToF spreads 2·Bb over PH
            // and Tc keeps the rest of Cc.
            Bb = Cc - 2 * Wf - 4 * (Rir + Ap/2) * Beta;
            ToF = 2*Bb / PH;
            A1 = 1 / PH * (4 * Rir * Beta + 4 * ((Rir+Ap)/Math.Cos(Beta) - Rir - Ap) + 2 * (PH - 2 * (Rir+Ap) * Math.Tan(Beta)));
            A3 = 1 / PH * (Aflow1 * PH - Cc * Ap - 2 * Math.Pow(Rir + Ap,2) * (Math.Tan(Beta)-Beta));
            Tc = Cc - Bb;

            // With LouverSquareVUseEdges at its default of 1, A7 also adds 2·Cc·Ap and 4·N·L·Ap
            // per PH over Nt·Lt.
            if (hxData.FinData.LouverSquareVUseEdges == 1)
                A7 = ToF * (Nt * Pf * Lt) + Tc * (Pf - Nbank * (Do - H)) * (1 / PH) * (Nt * Lt) + 2 * Cc * Ap * (1 / PH) * Nt * Lt + 4 * N * L * Ap * (1 / PH) * Nt * Lt;
            else
                A7 = ToF * (Nt * Pf * Lt) + Tc * (Pf - Nbank * (Do - H)) * Nt * Lt / PH;
            // Lr works out to twice the smaller of NTub and Nt: NTub 20 with Nt 21 or 19 gives 40
            // or 38.
            if (NTub != Nt)
                Lr = NTub + Nt - (Math.Abs(NTub - Nt));
            else
                Lr = NTub + Nt - 1;
            A2 = A1 * (Lr * Pf * Lt / 2) + 2 * (Lp - Lt) * Nbank *(Do - H) * (Lr/2) - A1 * Lt * (Pf - Nbank * (Do - H)) * Lr / 2 + Math.PI * Nbank * Lp * H * Lr / 2;
            A4 = A3 * Nt * Lt + (Lp - Lt) * Aflow1 * Nt;

            indirectArea = A7 * 0.000001;
            directArea = A2 * 0.000001;
            minFreeFlowArea = A4 * 0.000001;


            int NTube;
            int Ntube;
            double TubeVerticalSpacing;
      
            double Aflow=0;

            
  
                 // Face area repeats the Nt rule unscaled: Ntube gaps plus NTube heights, times
                 // TubeLength; 10 tubes with extended fins, spacing 0.01, height 0.002, length 0.5
                 // give (11·0.008 + 10·0.002)·0.5 = 0.054.
                 NTube = hxData.MicrochannelGeometryData.NTubesPerBank;
                Ntube = (hxData.FinData.MCSHasExtendedFins == 1) ? NTube + 1 : NTube - 1;
                TubeVerticalSpacing =  tubeData.TubeVerticalSpacing-tubeData.TubeHeight;
                 Aflow = Ntube * TubeVerticalSpacing + NTube * tubeData.TubeHeight;
            faceArea= Aflow * tubeData.TubeLength;
        }
    }
}
