using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using MELTEREN.HX;

using System.Diagnostics;
using MELTEREN.IXSATOR;
using MELTEREN.IXSATOR.Common;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.HXSolvers.Properties;
using MELTEREN.Units;
using MELTEREN.Fluids;
using System.IO;


namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// This is the right class to derive from if you want to build a finned tube condenser.
    /// 
    /// This class can be extended to build a microchannel condenser code.
    /// </summary>
    public class HXTFCondSolver : HXTFSolver
    {
        #region member data
        protected ArrayList[,] NayBur;                      // List of all neighbors of tube {i,j} that actuall present in Tubes collection
        protected ArrayList[,] AirNayBur;                   // List of all air side neighbors of tube {i,j} that actuall present in Tubes collection
        #endregion

        /// <summary>
        /// Constructor
        /// </summary>
        public HXTFCondSolver()
        {
        }

        /// <summary>
        /// Solves the fin heat conduction for the given fin: assigns the wall temperatures, solves the conduction with cuts and contact,
        /// obtains the heat fluxes and the fin efficiency.
        /// </summary>
        protected void CalcHeatConduction(ConductionGrid grid, int FinNum, string str_Temp, string str_flux, double[,,] Cuts_Array,int Tube)
        {
            // The steps must run in this order: wall temperatures feed the conduction solve, whose
            // temperatures feed the flux and then the efficiency.
            int fn = FinNum;
            grid.AssignTWall(mHXData, mTubes, fn, mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment, this.NSegs);
            grid.ConductionSolver_JAGGED_CUT_CONTACT(mHXData, mTubes, mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment, fn, str_Temp, this.NSegs,Cuts_Array);
            grid.GetFlux(mHXData, mTubes, mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment, fn, str_flux, this.NSegs,Cuts_Array);
            grid.GetFinEfficiency(mHXData, mTubes, Tube, fn, mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment);
        }
    }
}
