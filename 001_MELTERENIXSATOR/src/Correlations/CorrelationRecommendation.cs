/*
 * Scores built-in heat transfer and pressure drop correlations against a heat exchanger's
 * geometry, flow and refrigerant, then reports the best-scoring choice along with the reasons. A
 * public Recommend…Correlations call branches on tube-fin or microchannel type. The matching
 * Recommend…Data method clones the current settings and builds candidate lists from the fin type
 * and from whether the coil condenses or evaporates. A selector then runs one static scorer per
 * candidate. Each score starts at zero, loses a point per out-of-range input and gains one for
 * some in-range inputs. The selector keeps the highest score and appends every scorer's text to
 * the caller's message. No state is kept between calls.
 */
using System;
using System.Collections;
using System.Text;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    /// This class houses the methods that return recommendations for HX correlations.
    /// Engineers can use this class to find the best of the available HX correlations.
    /// </summary>
    public class CorrelationRecommendation
    {
        #region Constructor
        #region public CorrelationRecommendation()
        /// <summary>
        /// The CorrelationRecommendation class serves as the data structure that holds recommendations for all correlations.
        /// </summary>
        public CorrelationRecommendation()
        {
        }
        #endregion
        #endregion
        #region Public Methods
        #region public HXHTCDPData RecommendHTCCorrelations(HXData hxData, ref string recommNames, ref string msg)
        /// <summary>
        /// This method returns the recommended HTC Correlations for the given heat exchanger data.
        /// </summary>
        /// <param name="hxData">The inputted heat exchanger data class.</param>
        /// <param name="recommNames">Set to append the recommended correlation name strings to.</param>
        /// <param name="msg">The recommendation message as a string to update on</param>
        /// <returns>The recommended correlations data for htc.</returns>
        public HXHTCDPData RecommendHTCCorrelations(HXData hxData, ref string recommNames, ref string msg)
        {
            // recommData stays null unless the type is tube-fin or microchannel, so the default
            // branch returns null. Callers must test the result before reading its correlation
            // fields.
            HXHTCDPData recommData = null;
            // Only recommNames is cleared here. msg is not cleared: the selectors append to
            // whatever text it already holds, so reusing one msg string across calls keeps the
            // text of earlier calls in front of the new text.
            recommNames = "";
            // The switch decides both which data method runs and which correlation family the
            // index in each phase field is named from. The same HXType is passed on to
            // GetBuiltinHTCCorrelationName for that reason.
            switch (hxData.HXType)
            {
                // Tube-fin path. RecommendHTCData fills the two-phase entry, and the four lines
                // that follow turn each phase's stored index into a display name. The result looks
                // like "\n Air : name\n RL : name\n RTP : name\n RV : name", with one line per
                // phase in this fixed order.
                case HeatExchangerType.TubeFin:
                    recommData = RecommendHTCData(hxData, ref msg);
                    // The air, liquid and vapor indices come from the clone made in
                    // RecommendHTCData, so these names reflect the settings the heat exchanger
                    // already had. Only the RTP name reflects a value written by the
                    // recommendation.
                    recommNames += "\n Air : " + CorrelationUtilities.GetBuiltinHTCCorrelationName(hxData.HXType, CorrelationPhase.Air, recommData.ACorrelation);
                    recommNames += "\n RL : " + CorrelationUtilities.GetBuiltinHTCCorrelationName(hxData.HXType, CorrelationPhase.RefrigerantLiquid, recommData.RLCorrelation);
                    recommNames += "\n RTP : " + CorrelationUtilities.GetBuiltinHTCCorrelationName(hxData.HXType, CorrelationPhase.RefrigerantTwoPhase, recommData.RTPCorrelation);
                    recommNames += "\n RV : " + CorrelationUtilities.GetBuiltinHTCCorrelationName(hxData.HXType, CorrelationPhase.RefrigerantVapor, recommData.RVCorrelation);
                    break;
                // Microchannel path, parallel to the tube-fin branch but through
                // RecommendMCHTCData. That method tags the two-phase entry as microchannel type
                // instead of BuiltIn.
                case HeatExchangerType.MicroChannel:
                    recommData = RecommendMCHTCData(hxData, ref msg);
                    recommNames += "\n Air : " + CorrelationUtilities.GetBuiltinHTCCorrelationName(hxData.HXType, CorrelationPhase.Air, recommData.ACorrelation);
                    recommNames += "\n RL : " + CorrelationUtilities.GetBuiltinHTCCorrelationName(hxData.HXType, CorrelationPhase.RefrigerantLiquid, recommData.RLCorrelation);
                    recommNames += "\n RTP : " + CorrelationUtilities.GetBuiltinHTCCorrelationName(hxData.HXType, CorrelationPhase.RefrigerantTwoPhase, recommData.RTPCorrelation);
                    recommNames += "\n RV : " + CorrelationUtilities.GetBuiltinHTCCorrelationName(hxData.HXType, CorrelationPhase.RefrigerantVapor, recommData.RVCorrelation);
                    break;
                default:
                    // Assigns msg instead of appending to it, so any text the caller passed in is
                    // replaced by this single sentence. recommNames stays empty and the method
                    // returns null.
                    msg = "Recommendation not available";
                    break;
            }
            return recommData;
        }
        /// <summary>
        /// This method checks the data of the given microchannel heat exchanger and 
        /// returns the data of the recommended heat transfer coefficient correlations.
        /// </summary>
        /// <param name="hxData">The input data for the heat exchanger to be evaluated.</param>
        /// <param name="msg">The message to be updated containing the message from the methods.</param>
        /// <returns>The recommended heat exchanger data containing the recommended correlations.</returns>
        private HXHTCDPData RecommendMCHTCData(HXData hxData, ref string msg)
        {
            HXHTCDPData selectedHTCD = new HXHTCDPData();
            // Starts from the clone of hxData.HTCData, so every field not assigned below keeps the
            // value that object held. The object allocated on the previous line is not used past
            // this assignment.
            selectedHTCD = (HXHTCDPData)hxData.HTCData.Clone();
            ArrayList fintypes = new ArrayList();
            // The air-side candidates depend on fin type alone. Louvered and brazed louvered
            // plates give two codes, plain fins give one, and any other fin type gives an empty
            // list, which CheckMCAHTC scores to nothing.
            fintypes = CheckFinTypeMCAHTC(hxData);
            // Runs the air-side scorers so that their explanations land in msg ahead of the
            // two-phase explanations appended below. The order of the two calls therefore fixes
            // the order of sections in the final message.
            CheckMCAHTC(hxData, fintypes, ref msg);
            ArrayList condevaps = new ArrayList();
            // Chooses the condensation or evaporation candidate list by comparing the average air
            // temperature with the refrigerant temperature at the first inlet header.
            condevaps = CheckCondEvapMCRTPHTC(hxData);
            MCRTPHTCCorrelations mcRTP = MCRTPHTCCorrelations.Kandlikar;
            // The Kandlikar value set just above is replaced at once by the selector's winner. It
            // only matters as a default if the selector is not reached.
            mcRTP = CheckParametersMCRTPHTC(hxData, condevaps, ref msg);
            // Marks the two-phase entry as microchannel type, which distinguishes it from the
            // tube-fin path where RecommendHTCData sets HXCorrelationTypes.BuiltIn. The winning
            // code is stored as a plain int on the next line.
            selectedHTCD.RTPCorrelationType = HXCorrelationTypes.MicroChannel;
            selectedHTCD.RTPCorrelation = (int)mcRTP;
            return selectedHTCD;
        }
        private MCRTPHTCCorrelations CheckParametersMCRTPHTC(HXData hxData, ArrayList CorrNames, ref string msgPool)
        {
            // These three arrays run parallel to CorrNames, holding one message, one selected flag
            // and one score per candidate. A code with no matching branch below keeps an empty
            // message, false and zero, so it can never be chosen.
            string[] msgs = new string[CorrNames.Count];
            bool[] selected = new bool[CorrNames.Count];
            int[] mcPoints = new int[CorrNames.Count];
            // Each integer code is sent to its scoring method. Code 7 goes to CheckKandBalaEvap in
            // this microchannel selector, while the tube-fin selector CheckParametersRTPHTC sends
            // code 7 to CheckThomeEvap instead. All other codes map to the same checkers in both
            // selectors.
            for (int i = 0; i < CorrNames.Count; i++)
            {
                msgs[i] = "";
                if ((int)CorrNames[i] == 4)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckDobson(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 5)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckShahCond(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 1)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckJungRadermacher(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 0)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckKandlikar(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 2)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckShahEvap(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 3)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckGungerWinterton(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 7)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckKandBalaEvap(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 6)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckTraviss(ref msgs[i], hxData);
                    selected[i] = true;
                }
            }
            // The first pass seeds max and flag from the first selected candidate instead of
            // leaving them at zero. Most scorers return zero or a negative number, so a zero seed
            // would keep flag at 0 whenever every candidate scored below zero.
            int max = 0;
            // flag stays 0 if no candidate is selected, for example when CorrNames is empty. In
            // that case the method returns the enum value whose integer is 0.
            int flag = 0;
            for (int i = 0; i < mcPoints.Length; i++)
            {
                if (selected[i])
                {
                    max = mcPoints[i];
                    flag = (int)CorrNames[i];
                    break;
                }
            }
            // The second pass appends every candidate's message to msgPool in list order and keeps
            // the strictly higher score, so ties go to the earlier entry. Example: scores [-2, -1,
            // -1, -3] seed max at -2 from entry 0, entry 1 raises it to -1, entry 2 only ties and
            // is ignored, and entry 1's code is returned.
            for (int i = 0; i < mcPoints.Length; i++)
            {
                // The message is appended before the selected test, so unselected candidates still
                // contribute text to the pool.
                msgPool = msgPool + msgs[i];
                if (selected[i])
                {
                    if (mcPoints[i] > max)
                    {
                        max = mcPoints[i];
                        flag = (int)CorrNames[i];
                    }
                }
            }
            // The stored integer code is cast back to the microchannel two-phase enum.
            // RecommendMCHTCData writes it into RTPCorrelation as an int again.
            return (MCRTPHTCCorrelations)flag;
        }
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Kandlikar and Balasubramaniam evaporation correlation.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int CheckKandBalaEvap(ref string msg, HXData hxData)
        {
            // Starts from the tube-fin inner diameter and its circular area. For a microchannel
            // exchanger the switch below replaces both values with port geometry, so only tube-fin
            // exchangers use these first two values.
            double tube_id = hxData.TubeFinGeometryData.TubeID;
            double cross_area = Math.PI * Math.Pow(tube_id, 2.0) / 4.0;
            if (hxData.HXType == HeatExchangerType.MicroChannel)
            {
                switch (hxData.MicrochannelGeometryData.PortType)
                {
                    // Rectangular ports use width × height as the area, and tube_id becomes the
                    // diameter of a circle of the same area. Example: a 1.0 mm × 0.5 mm port gives
                    // 5.0e-7 m² and tube_id = sqrt(4 × 5.0e-7 / π) ≈ 0.80e-3 m, which is inside
                    // the 0.19–2.92 mm band checked below.
                    case (int)HXMicrochannelPortType.RectangularPort:
                    case (int)HXMicrochannelPortType.RectangularPortWithDhCS:
                        double width = hxData.MicrochannelGeometryData.PortWidth;
                        double height = hxData.MicrochannelGeometryData.PortHeight;
                        cross_area = width * height;
                        tube_id = Math.Sqrt((4.0 * cross_area) / Math.PI);
                        break;
                    case (int)HXMicrochannelPortType.CircularPort:
                        tube_id = hxData.MicrochannelGeometryData.PortDiameter;
                        cross_area = Math.PI * tube_id * tube_id / 4.0;
                        break;
                    // Ports given by hydraulic diameter and cross-section take both numbers
                    // directly, without deriving one from the other.
                    case (int)HXMicrochannelPortType.DhCSSpecifiedPort:
                        tube_id = hxData.MicrochannelGeometryData.PortHydraulicDiameter;
                        cross_area = hxData.MicrochannelGeometryData.PortCrossSectionArea;
                        break;
                    default:
                        // Any other port type throws an ApplicationException. Because this method
                        // is called from inside the selector, the whole recommendation call fails
                        // instead of returning a partial score.
                        throw new System.ApplicationException("This type of microchannel port is not supported.");
                }
            }
            // The mass-flux limits are in kg/(m²·s), as the out-of-range message below states. An
            // inlet fails when its flux is strictly below 50 or strictly above 570.
            double min_mass_flux = 50;//(50 - 570)
            double max_mass_flux = 570;
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Kandlikar Balasubramaniam: ");
            // The diameter is in meters, and values exactly on a bound still pass because the
            // comparisons are strict. A failure costs one point and adds a message to the builder.
            if (tube_id < 0.19e-3 || tube_id > 2.92e-3)
            {
                recommPoints--;
                sb.Append("\t  Tube internal diameter out of range (0.19mm <D < 2.92mm");
            }
            double temp_mass_flux = 0.0;
            // Mass flux is computed per inlet stream. Tube-fin divides the stream's flow rate by
            // one tube's area. Microchannel divides it by the total port area fed from that
            // stream's header, which is downstream tube count × ports per tube × port area.
            // Example: 0.02 kg/s into 10 tubes of 12 ports at 5.0e-7 m² gives 0.02 / 6.0e-5 ≈ 333
            // kg/(m²·s).
            foreach (HXStream inlet in hxData.InletStreams)
            {
                temp_mass_flux = inlet.StreamState.MassFlowRate / cross_area;
                if (hxData.HXType == HeatExchangerType.MicroChannel)
                {
                    temp_mass_flux = inlet.StreamState.MassFlowRate / ((hxData.Headers[inlet.HeaderNumber].DownStreamTubes.Count) * cross_area * hxData.MicrochannelGeometryData.PortsPerTube);
                }
                if (temp_mass_flux < min_mass_flux || temp_mass_flux > max_mass_flux)
                {
                    recommPoints--;
                    sb.Append("\t Tube mass flux is out of range (50 kg/m^2s <mass flux < 570 kg/m^2s");
                    sb.Append(inlet.TubeNumber.ToString());
                    sb.Append(Environment.NewLine);
                    // A microchannel exchanger leaves the loop at its first out-of-range inlet, so
                    // the loop costs it at most one point. A tube-fin exchanger loses a point for
                    // every failing inlet, so three failing tube-fin inlets cost three points.
                    if (hxData.HXType == HeatExchangerType.MicroChannel)
                    {
                        break;
                    }
                }
            }
            // The refrigerants tested with this correlation are held as integer codes. The inlet
            // refrigerant is matched against them by value through ArrayList.Contains.
            ArrayList inlet_refs = new ArrayList();
            inlet_refs.Add((int)Fluids.Refrigerant.R113);
            inlet_refs.Add((int)Fluids.Refrigerant.R141b);
            inlet_refs.Add((int)Fluids.Refrigerant.R123);
            // Only one refrigerant is checked per exchanger. Tube-fin takes it from the first
            // inlet stream, while microchannel takes it from the first header whose type is Inlet.
            // An unlisted refrigerant costs one point.
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                if (!inlet_refs.Contains(hxData.InletStreams[0].StreamState.Refrigerant))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            else
            {
                int temp_ref = 0;
                foreach (HXHeader header in hxData.Headers)
                {
                    if (header.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        temp_ref = header.StreamState.Refrigerant;
                        break;
                    }
                }
                if (!inlet_refs.Contains(temp_ref))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            // The closing blank line separates this block from the next scorer's block once the
            // selector joins all the messages into one pool.
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        /// <summary>
        /// This method checks the data of the given microchannel heat exchanger and returns the list of recommended two-phase heat transfer correlations as either condensation/evaporation type.
        /// </summary>
        /// <param name="hxData">The input data as the heat exchanger to be evaluated for its two-phase heat transfer recommendations.</param>
        /// <returns>The list of recommended numbers representing the correlations.</returns>
        private ArrayList CheckCondEvapMCRTPHTC(HXData hxData)
        {
            // retlist holds condensation candidates and lcetlist holds evaporation candidates. The
            // order within each list is also the tie-break order used by CheckParametersMCRTPHTC,
            // because equal scores keep the earlier entry.
            ArrayList retlist = new ArrayList();
            ArrayList lcetlist = new ArrayList();
            retlist.Add((int)MCRTPHTCCorrelations.ShahCond);
            retlist.Add((int)MCRTPHTCCorrelations.Dobson);
            retlist.Add((int)MCRTPHTCCorrelations.Traviss);
            lcetlist.Add((int)MCRTPHTCCorrelations.ShahEvap);
            lcetlist.Add((int)MCRTPHTCCorrelations.JungRadermacherHTC);
            lcetlist.Add((int)MCRTPHTCCorrelations.GungerWinterton);
            lcetlist.Add((int)MCRTPHTCCorrelations.Kandlikar);
            lcetlist.Add((int)MCRTPHTCCorrelations.KandlikarBalasubramanianEvapMCRTPHTC);
            // Compares the average air temperature with the refrigerant temperature. When the air
            // is colder, the refrigerant gives up heat, so the condensation list is returned.
            // Example: air 35 against refrigerant 80 gives retlist, while air 27 against
            // refrigerant 7 gives lcetlist. Equal temperatures fall through to the evaporation
            // list.
            double DAT = hxData.AirSideData.GetAverageTemperature();
            double Tref = 0;
            // The refrigerant temperature is taken from the first header whose type is Inlet, and
            // the loop stops there. If no header has that type, Tref stays 0 for the comparison.
            foreach (HXHeader header in hxData.Headers)
            {
                if (header.HeaderType == HXTubeEndHeaderType.Inlet)
                {
                    Tref = header.StreamState.DisplayTemperature;
                    break;
                }
            }
            if (DAT < Tref)
            {
                return retlist;
            }
            return lcetlist;
        }
        #endregion
        #region public HXHTCDPData RecommendDPCorrelations(HXData hxData, ref string recommNames, ref string msg)
        /// <summary>
        /// This method returns the recommended DP Correlations for the given heat exchanger data.
        /// </summary>
        /// <param name="hxData">The inputted heat exchanger data class.</param>
        /// <param name="recommNames">Set to append the recommended correlation name strings to.</param>
        /// <param name="msg">The recommendation message as a string to update on</param>
        /// <returns>The recommended correlations data for dp.</returns>
        public HXHTCDPData RecommendDPCorrelations(HXData hxData, ref string recommNames, ref string msg)
        {
            // This is the pressure-drop counterpart of RecommendHTCCorrelations. It branches the
            // same way, names the phases through GetBuiltinDPCorrelationName, and returns null for
            // unsupported types.
            HXHTCDPData recommData = null;
            // recommNames is cleared, but msg keeps its incoming text and is appended to by the
            // selectors below.
            recommNames = "";
            switch(hxData.HXType)
            {
                // Tube-fin pressure drop goes through RecommendDPData. That method runs only the
                // two-phase selector, so the air, liquid and vapor names come straight from the
                // cloned DP settings.
                case HeatExchangerType.TubeFin:
                    recommData = RecommendDPData(hxData, ref msg);
                    recommNames += "\n Air : " + CorrelationUtilities.GetBuiltinDPCorrelationName(hxData.HXType, CorrelationPhase.Air, recommData.ACorrelation);
                    recommNames += "\n RL : " + CorrelationUtilities.GetBuiltinDPCorrelationName(hxData.HXType, CorrelationPhase.RefrigerantLiquid, recommData.RLCorrelation);
                    recommNames += "\n RTP : " + CorrelationUtilities.GetBuiltinDPCorrelationName(hxData.HXType, CorrelationPhase.RefrigerantTwoPhase, recommData.RTPCorrelation);
                    recommNames += "\n RV : " + CorrelationUtilities.GetBuiltinDPCorrelationName(hxData.HXType, CorrelationPhase.RefrigerantVapor, recommData.RVCorrelation);
                    break;
                // Microchannel pressure drop goes through RecommendMCDPData. It scores the
                // air-side candidates for the message and then chooses the two-phase entry.
                case HeatExchangerType.MicroChannel:
                    recommData = RecommendMCDPData(hxData, ref msg);
                    recommNames += "\n Air : " + CorrelationUtilities.GetBuiltinDPCorrelationName(hxData.HXType, CorrelationPhase.Air, recommData.ACorrelation);
                    recommNames += "\n RL : " + CorrelationUtilities.GetBuiltinDPCorrelationName(hxData.HXType, CorrelationPhase.RefrigerantLiquid, recommData.RLCorrelation);
                    recommNames += "\n RTP : " + CorrelationUtilities.GetBuiltinDPCorrelationName(hxData.HXType, CorrelationPhase.RefrigerantTwoPhase, recommData.RTPCorrelation);
                    recommNames += "\n RV : " + CorrelationUtilities.GetBuiltinDPCorrelationName(hxData.HXType, CorrelationPhase.RefrigerantVapor, recommData.RVCorrelation);
                    break;
                default:
                    // This replaces msg entirely, as in the HTC dispatcher, and leaves recommData
                    // null.
                    msg = "Recommendation not available";
                    break;
            }
            return recommData;
        }
        /// <summary>
        /// This method checks the data of the given microchannel heat exchanger and 
        /// returns the data of the recommended pressure drop correlations.
        /// </summary>
        /// <param name="hxData">The input data for the heat exchanger to be evaluated.</param>
        /// <param name="msg">The message to be updated containing the message from the methods.</param>
        /// <returns>The recommended heat exchanger data containing the recommended correlations.</returns>
        private HXHTCDPData RecommendMCDPData(HXData hxData, ref string msg)
        {
            HXHTCDPData selectedHTCD = new HXHTCDPData();
            // Starts from a clone of DPData, not HTCData, so the pressure-drop selections for the
            // other phases keep the values that object held.
            selectedHTCD = (HXHTCDPData)hxData.DPData.Clone();
            ArrayList fintypes = new ArrayList();
            // Air-side pressure-drop candidates follow the same fin-type rule as the heat-transfer
            // ones, but use pressure-drop codes: two for louvered fins, one for plain fins, and
            // none for other types.
            fintypes = CheckFinTypeMCADP(hxData);
            // Scores the air-side candidates so that their explanations reach msg ahead of the
            // two-phase text.
            CheckMCADP(hxData, fintypes, ref msg);
            ArrayList condevaps = new ArrayList();
            // Chooses between the condensation and evaporation pressure-drop lists, using the same
            // air versus inlet-header temperature test as the heat-transfer path.
            condevaps = CheckCondEvapMCRTPDP(hxData);
            MCRTPDPCorrelations mcRTP = MCRTPDPCorrelations.Homogenuous;
            // The Homogenuous value set above is replaced at once by the selector's winner.
            mcRTP = CheckParametersMCRTPDP(hxData, condevaps, ref msg);
            // Tags the two-phase pressure-drop entry as microchannel type. The tube-fin
            // counterpart RecommendDPData tags it BuiltIn instead.
            selectedHTCD.RTPCorrelationType = HXCorrelationTypes.MicroChannel;
            selectedHTCD.RTPCorrelation = (int)mcRTP;
            return selectedHTCD;
        }
        /// <summary>
        /// Louvered and brazed louvered plates add the Chang-Wang code first and the Kim-Bullard
        /// code second, so a tie between them goes to Chang-Wang. Plain fins get the single
        /// Kays-London code, and other fin types return an empty list.
        /// </summary>
        private ArrayList CheckFinTypeMCAHTC(HXData hxData)
        {
            ArrayList result = new ArrayList();
            if (hxData.FinData.FinType == (int)FinType.LouveredPlate || hxData.FinData.FinType == (int)FinType.BrazedLouveredPlate)
            {
                result.Add((int)MCAHTCCorrelations.ChangWangLouverHTC);
                result.Add((int)MCAHTCCorrelations.KimBullardLouverHTC);
            }
            else if (hxData.FinData.FinType == (int)FinType.Plain)
            {
                result.Add((int)MCAHTCCorrelations.KaysLondonHTC);
            }
            return result;
        }
        /// <summary>
        /// Maps the tube-fin type to air-side candidates: one for louvered plates, two for plain
        /// fins, two for axial or lateral wavy fins, one for slit fins and one for convex louvers.
        /// Any other type yields an empty list, and CheckTFAHTC then returns code 0.
        /// </summary>
        private ArrayList CheckFinTypeTFAHTC(HXData hxData)
        {
            ArrayList result = new ArrayList();
            if (hxData.FinData.FinType == (int)FinType.LouveredPlate || hxData.FinData.FinType == (int)FinType.BrazedLouveredPlate)
            {
                result.Add((int)TFAHTCCorrelations.ChangWangLouverFinHTC);
            }
            else if (hxData.FinData.FinType == (int)FinType.Plain)
            {
                // The Kim-Youn-Webb code is listed first for plain fins and also for wavy fins.
                // For plain fins it therefore wins a tie against the Wang-Chi-Chang code.
                result.Add((int)TFAHTCCorrelations.KimYounWebbPlainWavyFinHTC);
                result.Add((int)TFAHTCCorrelations.WangChiChangPlateFinHTC);
            }
            else if (hxData.FinData.FinType == (int)FinType.PlainWaveAxial || hxData.FinData.FinType == (int)FinType.PlainWaveLateral)
            {
                result.Add((int)TFAHTCCorrelations.KimYounWebbPlainWavyFinHTC);
                result.Add((int)TFAHTCCorrelations.WangHwangLinWavyHerringboneFinHTC);
            }
            else if (hxData.FinData.FinType == (int)FinType.Slit)
            {
                result.Add((int)TFAHTCCorrelations.WangLeeSlitFin);
            }
            else if (hxData.FinData.FinType == (int)FinType.ConvexLouver)
            {
                result.Add((int)TFAHTCCorrelations.WangTsaiLuWavySmoothLouveredFinHTC);
            }
            return result;
        }
        /// <summary>
        /// This is the pressure-drop version of CheckFinTypeMCAHTC, with the same fin-type rule and
        /// the same ordering of the two louvered candidates.
        /// </summary>
        private ArrayList CheckFinTypeMCADP(HXData hxData)
        {
            ArrayList result = new ArrayList();
            if (hxData.FinData.FinType == (int)FinType.LouveredPlate || hxData.FinData.FinType == (int)FinType.BrazedLouveredPlate)
            {
                result.Add((int)MCADPCorrelations.ChangWangLouverDP);
                result.Add((int)MCADPCorrelations.KimBullardLouverDP);
            }
            else if (hxData.FinData.FinType == (int)FinType.Plain)
            {
                result.Add((int)MCADPCorrelations.KaysLondonDP);
            }
            return result;
        }
        /// <summary>
        /// Code 2 goes to MCCheckChangWangLouver, 1 to MCCheckKimBullard and 0 to
        /// MCCheckKaysLondon. These are the same scorers CheckMCAHTC uses, so the pressure-drop and
        /// heat-transfer air-side checks produce identical scores and messages for the same
        /// exchanger.
        /// </summary>
        private MCADPCorrelations CheckMCADP(HXData hxData, ArrayList CorrNames, ref string msgPool)
        {
            string[] msgs = new string[CorrNames.Count];
            bool[] selected = new bool[CorrNames.Count];
            int[] mcPoints = new int[CorrNames.Count];
            for (int i = 0; i < CorrNames.Count; i++)
            {
                msgs[i] = "";
                if ((int)CorrNames[i] == 2)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.MCCheckChangWangLouver(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 1)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.MCCheckKimBullard(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 0)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.MCCheckKaysLondon(ref msgs[i], hxData);
                    selected[i] = true;
                }
            }
            // The selection is the same as in CheckParametersMCRTPHTC: seed from the first scored
            // entry, then keep a strictly higher score while appending every message. With an
            // empty list nothing is appended and code 0 is returned.
            int max = 0;
            int flag = 0;
            for (int i = 0; i < mcPoints.Length; i++)
            {
                if (selected[i])
                {
                    max = mcPoints[i];
                    flag = (int)CorrNames[i];
                    break;
                }
            }
            for (int i = 0; i < mcPoints.Length; i++)
            {
                msgPool = msgPool + msgs[i];
                if (selected[i])
                {
                    if (mcPoints[i] > max)
                    {
                        max = mcPoints[i];
                        flag = (int)CorrNames[i];
                    }
                }
            }
            return (MCADPCorrelations)flag;
        }
        /// <summary>
        /// This is the heat-transfer air-side selector. It uses the same three codes and scorers as
        /// CheckMCADP, and its messages are added to msgPool in candidate order.
        /// </summary>
        private MCAHTCCorrelations CheckMCAHTC(HXData hxData, ArrayList CorrNames, ref string msgPool)
        {
            string[] msgs = new string[CorrNames.Count];
            bool[] selected = new bool[CorrNames.Count];
            int[] mcPoints = new int[CorrNames.Count];
            for (int i = 0; i < CorrNames.Count; i++)
            {
                msgs[i] = "";
                if ((int)CorrNames[i] == 2)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.MCCheckChangWangLouver(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 1)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.MCCheckKimBullard(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 0)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.MCCheckKaysLondon(ref msgs[i], hxData);
                    selected[i] = true;
                }
            }
            // Seeding from the first scored entry lets a louvered pair with scores such as -2 and
            // +1 resolve to the +1 entry. A seed of zero would have kept the first code only if
            // both scores were zero or below.
            int max = 0;
            int flag = 0;
            for (int i = 0; i < mcPoints.Length; i++)
            {
                if (selected[i])
                {
                    max = mcPoints[i];
                    flag = (int)CorrNames[i];
                    break;
                }
            }
            for (int i = 0; i < mcPoints.Length; i++)
            {
                msgPool = msgPool + msgs[i];
                if (selected[i])
                {
                    if (mcPoints[i] > max)
                    {
                        max = mcPoints[i];
                        flag = (int)CorrNames[i];
                    }
                }
            }
            return (MCAHTCCorrelations)flag;
        }
        /// <summary>
        /// Codes 0 to 5 map to the six tube-fin air-side scorers. Code 0 is Kim-Youn-Webb, 1
        /// Chang-Wang, 2 Wang-Chi-Chang, 3 Wang-Lee slit, 4 Wang-Hwang-Lin herringbone and 5 the
        /// convex louver check.
        /// </summary>
        private TFAHTCCorrelations CheckTFAHTC(HXData hxData, ArrayList CorrNames, ref string msgPool)
        {
            string[] msgs = new string[CorrNames.Count];
            bool[] selected = new bool[CorrNames.Count];
            int[] mcPoints = new int[CorrNames.Count];
            for (int i = 0; i < CorrNames.Count; i++)
            {
                msgs[i] = "";
                if ((int)CorrNames[i] == 1)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.TFCheckChangWangLouver(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 0)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.TFCheckKimYounWebbPlainWavyFin(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 2)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.TFCheckWangChiChangPlainFin(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 4)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.TFCheckWangHwangLinWavyHerringbone(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 3)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.TFCheckWangLeeSlit(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 5)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.TFCheckWangWangTsaiLuConvexLouver(ref msgs[i], hxData);
                    selected[i] = true;
                }
            }
            // The winner is chosen the same way as in the other selectors: the first scored entry
            // seeds max, and only a strictly higher score replaces it. Example: plain fins score
            // Kim-Youn-Webb at -1 and Wang-Chi-Chang at 0, so Wang-Chi-Chang is returned.
            int max = 0;
            int flag = 0;
            for (int i = 0; i < mcPoints.Length; i++)
            {
                if (selected[i])
                {
                    max = mcPoints[i];
                    flag = (int)CorrNames[i];
                    break;
                }
            }
            for (int i = 0; i < mcPoints.Length; i++)
            {
                msgPool = msgPool + msgs[i];
                if (selected[i])
                {
                    if (mcPoints[i] > max)
                    {
                        max = mcPoints[i];
                        flag = (int)CorrNames[i];
                    }
                }
            }
            return (TFAHTCCorrelations)flag;
        }
        #endregion
        #endregion
        #region Private Methods
        #region Microchannel Recommendations
        #region private static int MCCheckKaysLondon(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Kays and London correlation.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int MCCheckKaysLondon(ref string msg, HXData hxData)
        {
            // Performs no geometry check and returns 0 with a fixed note. Because plain fins
            // produce this as their only microchannel candidate, plain-fin microchannel coils
            // always end up with it.
            int recommPoints = 0;
            msg = "Kays London Flat Fin: Currently the only flat fin correlation";
            return recommPoints;
        }
        #endregion
        #region private static int MCCheckKimBullard(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Kim and Bullard Louvered correlation.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int MCCheckKimBullard(ref string msg, HXData hxData)
        {
            // The score runs from -5 up to +1. Five range checks can each subtract a point, and
            // only the louver count can add one.
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Kim Bullard Louvered: ");
            sb.Append(Environment.NewLine);
            // Fin depth must lie strictly between 16 and 24 mm. Both bounds count as out of range
            // here because the tests use <= and >=, so a depth of exactly 1.6e-2 m loses a point.
            double fin_depth = hxData.FinData.FinDepth;//(1.6e-2 to 2.4e-2)
            if (fin_depth <= 1.6e-2 || fin_depth >= 2.4e-2)
            {
                sb.Append("\t Fin depth is out of range");
                sb.Append(Environment.NewLine);
                recommPoints--;
            }
            // Fin pitch is fin thickness plus fin spacing. Example: 0.1 mm + 1.1 mm = 1.2e-3 m,
            // which falls inside the 1.0–1.4 mm band.
            double fin_pitch = hxData.FinData.FinThickness + hxData.FinData.FinSpacing;//(1.0e-3 to 1.4e-3)
            if (fin_pitch <= 1.0e-3 || fin_pitch >= 1.4e-3)
            {
                sb.Append("\t Fin pitch is out of range");
                sb.Append(Environment.NewLine);
                recommPoints--;
            }
            // Tube vertical spacing must lie strictly between 10.15 and 11.15 mm, a band only 1 mm
            // wide.
            double tube_vertical_spacing = hxData.MicrochannelGeometryData.TubeVerticalSpacing;//(1.015e-2 to 1.115e-2)
            if (tube_vertical_spacing <= 1.015e-2 || tube_vertical_spacing >= 1.115e-2)
            {
                sb.Append("\t Tube vertical spacing is out of range");
                sb.Append(Environment.NewLine);
                recommPoints--;
            }
            // The louver count is scored the other way from the other checks. A count of 8 to 12
            // inclusive adds a point, while a count outside that range only adds a message and
            // costs nothing.
            int no_of_louvers = hxData.FinData.LouverCount;//(8-12)
            if (no_of_louvers >= 8 && no_of_louvers <= 12)
            {
                recommPoints++;
            }
            else
            {
                sb.Append("\t Louver count is out of range");
                sb.Append(Environment.NewLine);
            }
            // The degree limits are converted to radians, which gives about 0.2618 rad for 15° and
            // 0.5061 rad for 29°. LouverAngle must therefore be in radians: a value written in
            // degrees, such as 20, lands far above the upper bound and loses the point.
            double louver_angle = hxData.FinData.LouverAngle;
            if (louver_angle <= 15.0 / 180.0 * Math.PI || louver_angle >= 29.0 / 180.0 * Math.PI)
            {
                sb.Append("\t Louver angle is out of range");
                sb.Append(Environment.NewLine);
                recommPoints--;
            }
            // More than one bank costs a point, so only single-bank microchannel coils pass this
            // check.
            int no_of_banks = hxData.MicrochannelGeometryData.NBanks;//<2
            if (no_of_banks > 1)
            {
                sb.Append("\t Number of banks is out of range");
                sb.Append(Environment.NewLine);
                recommPoints--;
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #region private static int MCCheckChangWangLouver(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Chang and Wang Louvered correlation.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int MCCheckChangWangLouver(ref string msg, HXData hxData)
        {
            // The score runs from -5 to +3, with five penalty checks and three bonus checks. Its
            // best case therefore beats MCCheckKimBullard's best case of +1, so a coil inside both
            // sets of limits is given Chang-Wang.
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            // The header begins with a line break. When this block follows another scorer's block
            // in the pool, it starts on its own line.
            sb.Append("\n Chang Wang Louvered: ");
            // Fin depth must lie strictly between 15.6 and 57.4 mm. A depth exactly on either
            // bound loses a point.
            double fin_depth = hxData.FinData.FinDepth;//(15.6e-3 to 57.4e-3)
            if (fin_depth <= 15.6e-3 || fin_depth >= 57.4e-3)
            {
                recommPoints--;
                sb.Append("\t Fin depth is out of range");
                sb.Append(Environment.NewLine);
            }
            // Fin pitch is again fin thickness plus spacing, and must lie strictly between 0.51
            // and 3.33 mm. This is a much wider band than MCCheckKimBullard's 1.0–1.4 mm.
            double fin_pitch = hxData.FinData.FinThickness + hxData.FinData.FinSpacing;//(0.51e-3 to 3.33e-3)
            if (fin_pitch <= 0.51e-3 || fin_pitch >= 3.33e-3)
            {
                recommPoints--;
                sb.Append("\t Fin Pitch is out of range");
                sb.Append(Environment.NewLine);
            }
            // Tube vertical spacing must lie strictly between 7.51 and 25.0 mm.
            double tube_vertical_spacing = hxData.MicrochannelGeometryData.TubeVerticalSpacing;//(7.51e-3 to 25.0e-3)
            if (tube_vertical_spacing <= 7.51e-3 || tube_vertical_spacing >= 25.0e-3)
            {
                recommPoints--;
                sb.Append("\t Tube vertical spacing is out of range");
                sb.Append(Environment.NewLine);
            }
            // The limits of 8.43° and 35° convert to about 0.1471 and 0.6109 rad, so LouverAngle
            // is again compared in radians.
            double louver_angle = hxData.FinData.LouverAngle;//(8.43 to 35.0)
            if (louver_angle <= 8.43 / 180.0 * Math.PI || louver_angle >= 35.0 / 180.0 * Math.PI)
            {
                recommPoints--;
                sb.Append("\t Louver angle is out of range");
                sb.Append(Environment.NewLine);
            }
            // Up to two banks pass. A third bank costs a point.
            int no_of_banks = hxData.MicrochannelGeometryData.NBanks;//<3
            if (no_of_banks > 2)
            {
                recommPoints--;
                sb.Append("\t Number of banks is out of range");
                sb.Append(Environment.NewLine);
            }
            // The three checks from here on reward instead of penalize, and their ranges are
            // inclusive. Example: a coil that fails only the fin-depth check but meets louver
            // pitch, louver length and fin thickness scores -1 + 3 = +2.
            double louver_pitch = hxData.FinData.LouverPitch;//(0.5e-3 to 3.0e-3)
            if (louver_pitch >= 0.5e-3 && louver_pitch <= 3.0e-3)
            {
                recommPoints++;
            }
            else
            {
                sb.Append("\t Louver pitch is out of range");
                sb.Append(Environment.NewLine);
            }

            // Louver length between 2.13 and 18.5 mm inclusive adds a point. Outside that range
            // the check only adds a message.
            double louver_length = hxData.FinData.LouverLength;//(2.13e-3 to 18.5e-3)
            if (louver_length >= 2.13e-3 && louver_length <= 18.5e-3)
            {
                recommPoints++;
            }
            else
            {
                sb.Append("\t Louver length is out of range");
                sb.Append(Environment.NewLine);
            }
            // Fin thickness between 0.0254 and 0.16 mm inclusive adds a point. Outside that range
            // the check only adds a message.
            double fin_thickness = hxData.FinData.FinThickness;//(0.0254e-3 to 0.16e-3)
            if (fin_thickness >= 0.0254e-3 && fin_thickness <= 0.16e-3)
            {
                recommPoints++;
            }
            else
            {
                sb.Append("\t Fin thickness is out of range");
                sb.Append(Environment.NewLine);
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #endregion
        #region Tube Fin Recommendations
        #region  private static int TFCheckChangWangLouver(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Chang and Wang Louvered correlation suitability for tube fin heat exchangers.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int TFCheckChangWangLouver(ref string msg, HXData hxData)
        {
            // The score runs from -4 to +2. Four penalty checks cover pitch, spacings and rows,
            // and two bonus checks cover louver geometry.
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Chang Wang Louvered: ");
            // Fin pitch, computed as thickness plus spacing, must lie strictly between 1.2 and
            // 2.49 mm.
            double fin_pitch = hxData.FinData.FinThickness + hxData.FinData.FinSpacing;//(1.2e-3 to 2.49e-3)
            if (fin_pitch <= 1.2e-3 || fin_pitch >= 2.49e-3)
            {
                recommPoints--;
                sb.Append("\t Fin Pitch is out of range");
                sb.Append(Environment.NewLine);
            }
            // Tube horizontal spacing must lie strictly between 12.7 and 22.0 mm, so a spacing of
            // exactly 12.7e-3 m loses a point.
            double tube_horizontal_spacing = hxData.TubeFinGeometryData.TubeHorizontalSpacing;
            if (tube_horizontal_spacing <= 12.7e-3 || tube_horizontal_spacing >= 22.0e-3)
            {
                recommPoints--;
                sb.Append("\t Tube horizontal spacing is out of range");
                sb.Append(Environment.NewLine);
            }
            // Tube vertical spacing must lie strictly between 17.7 and 25.4 mm.
            double tube_vertical_spacing = hxData.TubeFinGeometryData.TubeVerticalSpacing;
            if (tube_vertical_spacing <= 17.7e-3 || tube_vertical_spacing >= 25.4e-3)
            {
                recommPoints--;
                sb.Append("\t Tube vertical spacing is out of range");
                sb.Append(Environment.NewLine);
            }
            // For tube-fin coils, the number of banks is read from NColumns. More than six columns
            // costs a point.
            int no_of_banks = hxData.TubeFinGeometryData.NColumns;//<7
            if (no_of_banks > 6)
            {
                recommPoints--;
                sb.Append("\t Number of banks is out of range");
                sb.Append(Environment.NewLine);
            }
            // Louver pitch between 1.7 and 3.75 mm inclusive adds a point. Outside that range the
            // check only adds a message.
            double louver_pitch = hxData.FinData.LouverPitch;//(1.7e-3 to 3.75e-3)
            if (louver_pitch >= 1.7e-3 && louver_pitch <= 3.75e-3)
            {
                recommPoints++;
            }
            else
            {
                sb.Append("\t Louver pitch is out of range");
                sb.Append(Environment.NewLine);
            }
            // The value compared here is LouverHeight. A height between 0.9 and 1.4 mm inclusive
            // adds a point, and a height outside it only adds a message.
            double louver_length = hxData.FinData.LouverHeight;//(0.9e-3 to 1.4e-3)
            if (louver_length >= 0.9e-3 && louver_length <= 1.4e-3)
            {
                recommPoints++;
            }
            else
            {
                sb.Append("\t Louver length is out of range");
                sb.Append(Environment.NewLine);
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #region private static int TFCheckWangHwangLinWavyHerringbone(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Chang, Wang, Hwang, Lin Wavy Herringbone correlation for fin and tube heat exchangers.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int TFCheckWangHwangLinWavyHerringbone(ref string msg, HXData hxData)
        {
            // Four range checks go through TestLimits, with exclusive bounds, and a fifth check
            // limits the column count. The score therefore runs from -5 to 0 with no bonus.
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Chang-Wang-Hwang-Lin Wavy Herringbone Fin: ");
            double tube_horizontal_spacing = hxData.TubeFinGeometryData.TubeHorizontalSpacing;
            TestLimits(tube_horizontal_spacing, 12.0e-3, 33.0e-3, ref sb, ref recommPoints, "Tube horizontal spacing");
            double tube_vertical_spacing = hxData.TubeFinGeometryData.TubeVerticalSpacing;
            TestLimits(tube_vertical_spacing, 21.0e-3, 38.0e-3, ref sb, ref recommPoints, "Tube vertical spacing");
            // Collar diameter is the tube outer diameter plus two fin thicknesses. Example: 9.52
            // mm + 2 × 0.115 mm = 9.75 mm, inside the 7.66–16.85 mm band.
            double tube_collar_diameter = hxData.TubeFinGeometryData.TubeOD + 2.0 * hxData.FinData.FinThickness;
            TestLimits(tube_collar_diameter, 7.66e-3, 16.85e-3, ref sb, ref recommPoints, "Tube collar diameter");
            // The value read is FinPatternDepth and the message calls it "Fin pattern depth". It
            // must lie strictly between 0.30 and 1.80 mm.
            double fin_depth = hxData.FinData.FinPatternDepth;
            TestLimits(fin_depth, 0.30e-3, 1.80e-3, ref sb, ref recommPoints, "Fin pattern depth");
            int no_of_banks = hxData.TubeFinGeometryData.NColumns;//<7
            if (no_of_banks > 6)
            {
                recommPoints--;
                sb.Append("\t Number of banks is out of range");
                sb.Append(Environment.NewLine);
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #region private static int TFCheckWangLeeSlit(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Wang and Lee Slit correlation for tube fin heat exchangers.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int TFCheckWangLeeSlit(ref string msg, HXData hxData)
        {
            // Seven TestLimits checks and one column check give a score from -8 to 0. This scorer
            // has the widest penalty range of the tube-fin air-side checks.
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Wang-Lee Slit Fin: ");
            double tube_horizontal_spacing = hxData.TubeFinGeometryData.TubeHorizontalSpacing;
            TestLimits(tube_horizontal_spacing, 12.7e-3, 33.0e-3, ref sb, ref recommPoints, "Tube horizontal spacing");
            double tube_vertical_spacing = hxData.TubeFinGeometryData.TubeVerticalSpacing;
            TestLimits(tube_vertical_spacing, 20.0e-3, 38.0e-3, ref sb, ref recommPoints, "Tube vertical spacing");
            // Collar diameter is outer diameter plus twice the fin thickness. Example: 7.0 mm + 2
            // × 0.12 mm = 7.24 mm, which is below 7.52 mm and loses a point.
            double tube_collar_diameter = hxData.TubeFinGeometryData.TubeOD + 2.0 * hxData.FinData.FinThickness;
            TestLimits(tube_collar_diameter, 7.520e-3, 16.40e-3, ref sb, ref recommPoints, "Tube collar diameter");
            double fin_thickness = hxData.FinData.FinThickness;
            TestLimits(fin_thickness, 0.11e-3, 0.20e-3, ref sb, ref recommPoints, "Fin thickness");
            double slit_height = hxData.FinData.SlitHeight;
            TestLimits(slit_height, 0.99e-3, 2.00e-3, ref sb, ref recommPoints, "Slit height");
            double slit_width = hxData.FinData.SlitWidth;
            TestLimits(slit_width, 1.00e-3, 2.20e-3, ref sb, ref recommPoints, "Slit breadth");
            // The slit count is compared as a double with exclusive bounds, so only counts
            // strictly between 3 and 7 pass. Whole counts of 4, 5 or 6 pass, and 3 or 7 lose a
            // point.
            double slit_count = hxData.FinData.SlitCount;
            TestLimits(slit_count, 3, 7, ref sb, ref recommPoints, "Slit count");
            int no_of_banks = hxData.TubeFinGeometryData.NColumns;//<7
            if (no_of_banks > 6)
            {
                recommPoints--;
                sb.Append("\t Number of banks is out of range");
                sb.Append(Environment.NewLine);
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #region private static int TFCheckWangWangTsaiLuConvexLouver(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Wang, Wang, Tsai, Lu Convex Louver correlation for tube fin heat exchangers.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int TFCheckWangWangTsaiLuConvexLouver(ref string msg, HXData hxData)
        {
            // Returns 0 without reading any data and adds only an advisory note. Convex louver
            // fins produce this as their single candidate, so they always receive it.
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Wang-Wang-Tsai-Lu Louver Fin: ");
            sb.Append("\t This is a specialized correlation tested with only one coil: see paper for more details");
            sb.Append(Environment.NewLine);
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #region private static void TestLimits(double para, double low, double high, ref StringBuilder sb, ref int tag, string paras)
        /// <summary>
        /// Test parameters
        /// </summary>
        private static void TestLimits(double para, double low, double high, ref StringBuilder sb, ref int tag, string paras)
        {
            // The bounds are exclusive: a value equal to low or high counts as out of range. On
            // failure, tag is lowered by one and a line such as "\tFin thickness is out of range"
            // is added. A NaN input makes both comparisons false, so it passes without a penalty.
            if (para <= low || para >= high)
            {
                tag--;
                sb.Append("\t" + paras + " is out of range");
                sb.Append(Environment.NewLine);
            }
        }
        #endregion
        #region private static int TFCheckWangChiChangPlainFin(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Wang Chi Chang Plain Fin correlation for tube fin heat exchangers.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int TFCheckWangChiChangPlainFin(ref string msg, HXData hxData)
        {
            // Five exclusive range checks give a score from -5 to 0. This scorer has no bonus
            // check, so at best it ties a scorer that returns 0.
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Wang Chi Chang Plain Fin: ");
            // Fin pitch, computed as thickness plus spacing, must lie strictly between 1.19 and
            // 8.7 mm.
            double fin_pitch = hxData.FinData.FinThickness + hxData.FinData.FinSpacing;//(1.19e-3 to 8.7e-3)
            if (fin_pitch <= 1.19e-3 || fin_pitch >= 8.7e-3)
            {
                recommPoints--;
                sb.Append("\t Fin Pitch is out of range");
                sb.Append(Environment.NewLine);
            }
            // Tube horizontal spacing must lie strictly between 12.4 and 27.5 mm.
            double tube_horizontal_spacing = hxData.TubeFinGeometryData.TubeHorizontalSpacing;//(12.4e-3 to 27.5e-3)
            if (tube_horizontal_spacing <= 12.4e-3 || tube_horizontal_spacing >= 27.5e-3)
            {
                recommPoints--;
                sb.Append("\t Tube horizontal spacing is out of range");
                sb.Append(Environment.NewLine);
            }
            // Tube vertical spacing must lie strictly between 17.7 and 31.75 mm.
            double tube_vertical_spacing = hxData.TubeFinGeometryData.TubeVerticalSpacing;//(17.7e-3 to 31.75e-3)
            if (tube_vertical_spacing <= 17.7e-3 || tube_vertical_spacing >= 31.75e-3)
            {
                recommPoints--;
                sb.Append("\t Tube vertical spacing is out of range");
                sb.Append(Environment.NewLine);
            }
            // The outer diameter must lie strictly between 6.35 and 12.7 mm. A 9.52 mm tube
            // passes, while a tube of exactly 12.7e-3 m hits the >= bound and loses a point.
            double tube_od = hxData.TubeFinGeometryData.TubeOD;//(6.35e-3 to 12.7e-3)
            if (tube_od <= 6.35e-3 || tube_od >= 12.7e-3)
            {
                recommPoints--;
                sb.Append("\t Tube diameter is out of range");
                sb.Append(Environment.NewLine);
            }
            int no_of_banks = hxData.TubeFinGeometryData.NColumns;//<7
            if (no_of_banks > 6)
            {
                recommPoints--;
                sb.Append("\t Number of banks is out of range");
                sb.Append(Environment.NewLine);
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #region private static int TFCheckKimYounWebbPlainWavyFin(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Kim Youn Webb Plain Wavy Fin correlation for tube fin heat exchangers.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int TFCheckKimYounWebbPlainWavyFin(ref string msg, HXData hxData)
        {
            // The checks split first on fin type. Plain fins are tested on three ratios whose
            // limits depend on whether there are at least three columns. Every other fin type is
            // tested on four ratios plus a column limit, with separate limits for inline and other
            // tube layouts.
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Kim Youn Webb Plain/Wavy Fin: ");
            // The plain branch uses <= and >=, so a ratio exactly on a limit fails. The non-plain
            // branch further down uses < and >, so a ratio on a limit passes.
            if (hxData.FinData.FinType == (int)FinType.Plain)
            {
                if (hxData.TubeFinGeometryData.NColumns >= 3)
                {
                    // Fin spacing divided by tube outer diameter. Example: 1.5 mm / 9.52 mm ≈
                    // 0.158, inside 0.081–0.641. A zero outer diameter gives an infinite ratio,
                    // which fails the check.
                    double fin_spacing_to_tube_diameter = hxData.FinData.FinSpacing / hxData.TubeFinGeometryData.TubeOD;//(0.081 to 0.641)
                    if (fin_spacing_to_tube_diameter <= 0.081 || fin_spacing_to_tube_diameter >= 0.641)
                    {
                        recommPoints--;
                        sb.Append("\t Ratio of fin spacing and tube diameter is out of range");
                        sb.Append(Environment.NewLine);
                    }
                    // Despite the variable's name, the ratio is vertical spacing over horizontal
                    // spacing. Example: 25.4 / 22.0 ≈ 1.155, inside 0.857–1.654.
                    double tube_horizontal_spacing_to_tube_vertical_spacing = hxData.TubeFinGeometryData.TubeVerticalSpacing / hxData.TubeFinGeometryData.TubeHorizontalSpacing;//(0.857 to 1.654)
                    if (tube_horizontal_spacing_to_tube_vertical_spacing <= 0.857 || tube_horizontal_spacing_to_tube_vertical_spacing >= 1.654)
                    {
                        recommPoints--;
                        sb.Append("\t Ratio of tube vertical and horizontal spacings is out of range");
                        sb.Append(Environment.NewLine);
                    }
                    // Vertical spacing over outer diameter. Example: 25.4 / 9.52 ≈ 2.668, inside
                    // 1.996–2.881.
                    double tube_vertical_spacing_to_tube_diameter = hxData.TubeFinGeometryData.TubeVerticalSpacing / hxData.TubeFinGeometryData.TubeOD;//(1.996 to 2.881)
                    if (tube_vertical_spacing_to_tube_diameter <= 1.996 || tube_vertical_spacing_to_tube_diameter >= 2.881)
                    {
                        recommPoints--;
                        sb.Append("\t Ratio of tube vertical spacing and tube diameter is out of range");
                        sb.Append(Environment.NewLine);
                    }
                }
                else
                {
                    // Coils with fewer than three columns get tighter limits on the same three
                    // ratios. Fin spacing over diameter must lie strictly between 0.135 and 0.3,
                    // so the 0.158 example still passes.
                    double fin_spacing_to_tube_diameter = hxData.FinData.FinSpacing / hxData.TubeFinGeometryData.TubeOD;//(0.135 to 0.3)
                    if (fin_spacing_to_tube_diameter <= 0.135 || fin_spacing_to_tube_diameter >= 0.3)
                    {
                        recommPoints--;
                        sb.Append("\t Ratio of fin spacing and tube diameter is out of range");
                        sb.Append(Environment.NewLine);
                    }
                    // Vertical over horizontal spacing must exceed 1.154. The 25.4 / 22.0 ≈ 1.155
                    // example passes only just.
                    double tube_horizontal_spacing_to_tube_vertical_spacing = hxData.TubeFinGeometryData.TubeVerticalSpacing / hxData.TubeFinGeometryData.TubeHorizontalSpacing;//(1.154 to 1.654)
                    if (tube_horizontal_spacing_to_tube_vertical_spacing <= 1.154 || tube_horizontal_spacing_to_tube_vertical_spacing >= 1.654)
                    {
                        recommPoints--;
                        sb.Append("\t Ratio of tube vertical and horizontal spacings is out of range");
                        sb.Append(Environment.NewLine);
                    }
                    // Vertical spacing over diameter must lie strictly between 2.399 and 2.877.
                    // The 2.668 example passes.
                    double tube_vertical_spacing_to_tube_diameter = hxData.TubeFinGeometryData.TubeVerticalSpacing / hxData.TubeFinGeometryData.TubeOD;//(2.399 to 2.877)
                    if (tube_vertical_spacing_to_tube_diameter <= 2.399 || tube_vertical_spacing_to_tube_diameter >= 2.877)
                    {
                        recommPoints--;
                        sb.Append("\t Ratio of tube vertical spacing and tube diameter is out of range");
                        sb.Append(Environment.NewLine);
                    }
                }
                // The message is assigned inside each fin-type branch, so msg is set whichever
                // branch runs.
                sb.Append(Environment.NewLine);
                msg = sb.ToString();
            }
            else
            {
                // Any layout other than Inline takes this branch. It checks four ratios plus a
                // four-column limit, all with inclusive bounds.
                if (hxData.TubeFinGeometryData.Configuration != (int)TubeConfiguration.Inline)
                {
                    // Projected fin length over pattern depth. Example: 4.0 mm / 1.0 mm = 4.0,
                    // inside 1.44–10.0. A pattern depth of zero gives an infinite ratio, which
                    // fails.
                    double fin_length_to_fin_patterm_depth = hxData.FinData.FinProjectedLength / hxData.FinData.FinPatternDepth;//(1.44 to 10.0)
                    if (fin_length_to_fin_patterm_depth < 1.44 || fin_length_to_fin_patterm_depth > 10.00)
                    {
                        recommPoints--;
                        sb.Append("\t Ratio of fin projected length and pattern depth is out of range");
                        sb.Append(Environment.NewLine);
                    }
                    // Vertical over horizontal spacing must lie within 1.16–1.33 inclusive.
                    double tube_horizontal_spacing_to_tube_vertical_spacing = hxData.TubeFinGeometryData.TubeVerticalSpacing / hxData.TubeFinGeometryData.TubeHorizontalSpacing;//(1.16 to 1.33)
                    if (tube_horizontal_spacing_to_tube_vertical_spacing < 1.16 || tube_horizontal_spacing_to_tube_vertical_spacing > 1.33)
                    {
                        recommPoints--;
                        sb.Append("\t Ratio of tube vertical and horizontal spacing is out of range");
                        sb.Append(Environment.NewLine);
                    }
                    // Fin spacing over tube outer diameter must lie within 0.15–0.33 inclusive.
                    // Example: 2.0 mm / 9.52 mm ≈ 0.21 passes.
                    double fin_pitch_to_tube_diameter = hxData.FinData.FinSpacing / hxData.TubeFinGeometryData.TubeOD;//(0.15 to 0.33)
                    if (fin_pitch_to_tube_diameter < 0.15 || fin_pitch_to_tube_diameter > 0.33)
                    {
                        recommPoints--;
                        sb.Append("\t Ratio of fin spacing and tube diameter is out of range");
                        sb.Append(Environment.NewLine);
                    }
                    // Pattern depth over fin spacing must lie within 0.23–1.21 inclusive. Example:
                    // 1.0 mm / 2.0 mm = 0.5 passes.
                    double patterm_depth_to_fin_pitch = hxData.FinData.FinPatternDepth / hxData.FinData.FinSpacing;//(0.23 to 1.21)
                    if (patterm_depth_to_fin_pitch < 0.23 || patterm_depth_to_fin_pitch > 1.21)
                    {
                        recommPoints--;
                        sb.Append("\t Ratio of fin pattern depth to fin spacing is out of range");
                        sb.Append(Environment.NewLine);
                    }
                    // Wavy coils with more than four columns lose a point, a tighter limit than
                    // the six columns allowed in the other tube-fin scorers.
                    int no_of_banks = hxData.TubeFinGeometryData.NColumns;//<5
                    if (no_of_banks > 4)
                    {
                        recommPoints--;
                        sb.Append("\t Number of banks is out of range");
                        sb.Append(Environment.NewLine);
                    }
                }
                else
                {
                    // The inline layout gets narrow bands. Projected length over pattern depth
                    // must lie within 4.00–4.10, so 4.05 passes and 4.2 fails.
                    double fin_length_to_fin_patterm_depth = hxData.FinData.FinProjectedLength / hxData.FinData.FinPatternDepth;//(4.00 to 4.10)
                    if (fin_length_to_fin_patterm_depth < 4.00 || fin_length_to_fin_patterm_depth > 4.10)
                    {
                        recommPoints--;
                        sb.Append("\t Ratio of fin projected length and pattern depth is out of range");
                        sb.Append(Environment.NewLine);
                    }
                    // Vertical over horizontal spacing must lie within 0.99–1.01, which in
                    // practice requires a square tube pitch.
                    double tube_horizontal_spacing_to_tube_vertical_spacing = hxData.TubeFinGeometryData.TubeVerticalSpacing / hxData.TubeFinGeometryData.TubeHorizontalSpacing;//(0.99 to 1.010)
                    if (tube_horizontal_spacing_to_tube_vertical_spacing < 0.99 || tube_horizontal_spacing_to_tube_vertical_spacing > 1.01)
                    {
                        recommPoints--;
                        sb.Append("\t Ratio of tube vertical and horizontal spacing is out of range");
                        sb.Append(Environment.NewLine);
                    }
                    // Fin spacing over outer diameter must lie within 0.318–0.440 inclusive.
                    double fin_pitch_to_tube_diameter = hxData.FinData.FinSpacing / hxData.TubeFinGeometryData.TubeOD;//(0.318 to 0.440)
                    if (fin_pitch_to_tube_diameter < 0.318 || fin_pitch_to_tube_diameter > 0.440)
                    {
                        recommPoints--;
                        sb.Append("\t Ratio of fin spacing and tube diameter is out of range");
                        sb.Append(Environment.NewLine);
                    }
                    // Pattern depth over fin spacing must lie within 0.391–0.541 inclusive.
                    double patterm_depth_to_fin_pitch = hxData.FinData.FinPatternDepth / hxData.FinData.FinSpacing;//(0.391 to 0.541)
                    if (patterm_depth_to_fin_pitch < 0.391 || patterm_depth_to_fin_pitch > 0.541)
                    {
                        recommPoints--;
                        sb.Append("\t Ratio of fin pattern depth to fin spacing is out of range");
                        sb.Append(Environment.NewLine);
                    }
                    int no_of_banks = hxData.TubeFinGeometryData.NColumns;//<5
                    if (no_of_banks > 4)
                    {
                        recommPoints--;
                        sb.Append("\t Number of banks is out of range");
                        sb.Append(Environment.NewLine);
                    }
                }
                sb.Append(Environment.NewLine);
                msg = sb.ToString();
            }
            // The score is returned after msg has been set in whichever fin-type branch ran. The
            // lowest possible score is -5, on the non-plain path.
            return recommPoints;
        }
        #endregion
        #endregion
        #region Other DP Methods
        #region public HXHTCDPData RecommendDPData(HXData hxData, ref string msg)
        /// <summary>
        /// This method checks the data of the given heat exchanger and returns the data of the recommended pressure drop correlations.
        /// </summary>
        /// <param name="hxData">The input data for the heat exchanger to be evaluated.</param>
        /// <param name="msg">The message to be updated containing the message from the methods.</param>
        /// <returns>The recommended heat exchanger data containing the recommended correlations.</returns>
        public HXHTCDPData RecommendDPData(HXData hxData, ref string msg)
        {
            // The tube-fin pressure-drop path scores only the two-phase candidates. The air,
            // liquid and vapor entries stay as they were in the cloned DP data.
            HXHTCDPData selectedDPD = new HXHTCDPData();
            // Clones DPData, so the returned object starts from the exchanger's current
            // pressure-drop settings.
            selectedDPD = (HXHTCDPData)hxData.DPData.Clone();
            ArrayList condevaps = new ArrayList();
            // Picks the condensation or evaporation list using the first inlet stream's
            // temperature against the average air temperature.
            condevaps = CheckCondEvapRTPDP(hxData);
            TFRTPDPCorrelations tfRTP = TFRTPDPCorrelations.HomogeneousRTPDP;
            // The Homogeneous starting value is replaced by the selector's result. The selector
            // also appends its explanation to msg.
            tfRTP = CheckParametersRTPDP(hxData, condevaps, ref msg);
            // The tube-fin entry is tagged BuiltIn, in contrast to the MicroChannel tag set in
            // RecommendMCDPData.
            selectedDPD.RTPCorrelationType = HXCorrelationTypes.BuiltIn;
            selectedDPD.RTPCorrelation = (int)tfRTP;
            return selectedDPD;
        }
        #endregion
        #endregion
        #region Other HTC Methods
        #region public HXHTCDPData RecommendHTCData(HXData hxData, ref string msg)
        /// <summary>
        /// This method checks the data of the given heat exchanger and returns the data of the recommended heat transfer coefficient correlations.
        /// </summary>
        /// <param name="hxData">The input data for the heat exchanger to be evaluated.</param>
        /// <param name="msg">The message to be updated containing the message from the methods.</param>
        /// <returns>The recommended heat exchanger data containing the recommended correlations.</returns>
        public HXHTCDPData RecommendHTCData(HXData hxData, ref string msg)
        {
            // Tube-fin heat-transfer path. It scores the air-side fin candidates first, for their
            // messages, then selects the two-phase correlation and writes it into the clone.
            HXHTCDPData selectedHTCD = new HXHTCDPData();
            selectedHTCD = (HXHTCDPData)hxData.HTCData.Clone();
            ArrayList fintypes = new ArrayList();
            // The air-side candidates are derived from the tube-fin fin type. An unrecognised fin
            // type gives an empty list, and that list adds no text.
            fintypes = CheckFinTypeTFAHTC(hxData);
            // Adds the air-side scorers' messages to msg before the two-phase messages.
            CheckTFAHTC(hxData, fintypes, ref msg);
            ArrayList condevaps = new ArrayList();
            // Chooses the condensation or evaporation list using the first inlet stream's
            // temperature.
            condevaps = CheckCondEvapRTPHTC(hxData);
            TFRTPHTCCorrelations mcRTP = TFRTPHTCCorrelations.Kandlikar;
            // The Kandlikar starting value is replaced by the highest-scoring two-phase candidate.
            mcRTP = CheckParametersRTPHTC(hxData, condevaps, ref msg);
            // The two-phase entry is tagged BuiltIn and its winning code is stored as an int on
            // the next line.
            selectedHTCD.RTPCorrelationType = HXCorrelationTypes.BuiltIn;
            selectedHTCD.RTPCorrelation = (int)mcRTP;
            return selectedHTCD;
        }
        #endregion
        #endregion
        #region Common Methods
        #region Two-Phase Methods
        #region public ArrayList CheckCondEvapRTPDP(HXData hxData)
        /// <summary>
        /// This method checks the data of the given heat exchanger and returns the list of recommended two-phase pressure drop correlations as either condensation/evaporation type.
        /// </summary>
        /// <param name="hxData">The input data as the heat exchanger to be evaluated for its two-phase pressure drop recommendations.</param>
        /// <returns>The list of recommended numbers representing the correlations.</returns>
        public ArrayList CheckCondEvapRTPDP(HXData hxData)
        {
            // The Friedel code appears in both lists. Whichever way the temperature test goes, it
            // is a candidate. In the condensation list it follows the Lockhart-Martinelli code.
            ArrayList retlist = new ArrayList();
            ArrayList lcetlist = new ArrayList();
            retlist.Add((int)TFRTPDPCorrelations.LockhartMartinelliRTPDP);
            retlist.Add((int)TFRTPDPCorrelations.FriedelRTPDP);
            lcetlist.Add((int)TFRTPDPCorrelations.FriedelRTPDP);
            lcetlist.Add((int)TFRTPDPCorrelations.JungRadermacherRTPDP);
            lcetlist.Add((int)TFRTPDPCorrelations.MullerSteinhagenHeckRTPDP);
            lcetlist.Add((int)TFRTPDPCorrelations.ThomeTPEvapFlowPatternMap2005DP);
            // Tube-fin exchangers read the refrigerant temperature from the first inlet stream
            // instead of from a header. Air colder than that temperature selects the condensation
            // list, and equal temperatures select evaporation.
            double DAT = hxData.AirSideData.GetAverageTemperature();
            double Tref = hxData.InletStreams[0].StreamState.DisplayTemperature;
            if (DAT < Tref)
            {
                return retlist;
            }
            return lcetlist;
        }
        #endregion
        #region public ArrayList CheckCondEvapMCRTPDP(HXData hxData)
        /// <summary>
        /// This method checks the data of the given heat exchanger and returns the list of recommended two-phase pressure drop correlations as either condensation/evaporation type.
        /// </summary>
        /// <param name="hxData">The input data as the heat exchanger to be evaluated for its two-phase pressure drop recommendations.</param>
        /// <returns>The list of recommended numbers representing the correlations.</returns>
        public ArrayList CheckCondEvapMCRTPDP(HXData hxData)
        {
            // The microchannel pressure-drop lists are shorter than the tube-fin ones: two
            // condensation codes and two evaporation codes, with Friedel in both.
            ArrayList retlist = new ArrayList();
            ArrayList lcetlist = new ArrayList();
            retlist.Add((int)MCRTPDPCorrelations.LockhartMartinelli);
            retlist.Add((int)MCRTPDPCorrelations.Friedel);
            lcetlist.Add((int)MCRTPDPCorrelations.Friedel);
            lcetlist.Add((int)MCRTPDPCorrelations.JungRadermacherDP);
            double DAT = hxData.AirSideData.GetAverageTemperature();
            double Tref = 0;
            // As in CheckCondEvapMCRTPHTC, the temperature comes from the first header marked
            // Inlet. If there is no such header, it stays 0.
            foreach (HXHeader header in hxData.Headers)
            {
                if (header.HeaderType == HXTubeEndHeaderType.Inlet)
                {
                    Tref = header.StreamState.DisplayTemperature;
                    break;
                }
            }
            if (DAT < Tref)
            {
                return retlist;
            }
            return lcetlist;
        }
        #endregion
        #region public ArrayList CheckCondEvapRTPHTC(HXData hxData)
        /// <summary>
        /// This method checks the data of the given heat exchanger and returns the list of recommended two-phase heat transfer correlations as either condensation/evaporation type.
        /// </summary>
        /// <param name="hxData">The input data as the heat exchanger to be evaluated for its two-phase heat transfer recommendations.</param>
        /// <returns>The list of recommended numbers representing the correlations.</returns>
        public ArrayList CheckCondEvapRTPHTC(HXData hxData)
        {
            // The tube-fin lists hold three condensation codes and five evaporation codes. The
            // evaporation list includes the Thome code, which CheckParametersRTPHTC sends to
            // CheckThomeEvap.
            ArrayList retlist = new ArrayList();
            ArrayList lcetlist = new ArrayList();
            retlist.Add((int)TFRTPHTCCorrelations.ShahCond);
            retlist.Add((int)TFRTPHTCCorrelations.Dobson);
            retlist.Add((int)TFRTPHTCCorrelations.Traviss);
            lcetlist.Add((int)TFRTPHTCCorrelations.ShahEvap);
            lcetlist.Add((int)TFRTPHTCCorrelations.ThomeTPEvapFlowPatternMap2005HTC);
            lcetlist.Add((int)TFRTPHTCCorrelations.JungRadermacher);
            lcetlist.Add((int)TFRTPHTCCorrelations.GungorWinterton);
            lcetlist.Add((int)TFRTPHTCCorrelations.Kandlikar);
            double DAT = hxData.AirSideData.GetAverageTemperature();
            // The refrigerant temperature comes from the first inlet stream. Air colder than it
            // selects the condensation list, and anything else selects the evaporation list.
            double Tref = hxData.InletStreams[0].StreamState.DisplayTemperature;
            if (DAT < Tref)
            {
                return retlist;
            }
            return lcetlist;
        }
        #endregion
        #region public ArrayList CheckRefrigerantNameRTPDP(HXData hxData)
        /// <summary>
        /// This method checks the data of the given heat exchanger and returns the list of recommended two-phase pressure drop correlations as either refrigerant type.
        /// </summary>
        /// <param name="hxData">The input data as the heat exchanger to be evaluated for its two-phase pressure drop recommendations.</param>
        /// <returns>The list of recommended numbers representing the correlations.</returns>
        public ArrayList CheckRefrigerantNameRTPDP(HXData hxData)
        {
            ArrayList[] RL = new ArrayList[7];
            for (int i = 0; i < 7; i++)
            {
                RL[i] = new ArrayList();
            }
            RL[(int)TFRTPDPCorrelations.FriedelRTPDP].Add((int)Fluids.Refrigerant.R12);
            RL[(int)TFRTPDPCorrelations.FriedelRTPDP].Add((int)Fluids.Refrigerant.Water);
            RL[(int)TFRTPDPCorrelations.JungRadermacherRTPDP].Add((int)Fluids.Refrigerant.R12);
            RL[(int)TFRTPDPCorrelations.JungRadermacherRTPDP].Add((int)Fluids.Refrigerant.R22);
            RL[(int)TFRTPDPCorrelations.JungRadermacherRTPDP].Add((int)Fluids.Refrigerant.R114);
            RL[(int)TFRTPDPCorrelations.JungRadermacherRTPDP].Add((int)Fluids.Refrigerant.R152a);
            RL[(int)TFRTPDPCorrelations.MullerSteinhagenHeckRTPDP].Add((int)Fluids.Refrigerant.R134a);
            RL[(int)TFRTPDPCorrelations.MullerSteinhagenHeckRTPDP].Add((int)Fluids.Refrigerant.R32);
            RL[(int)TFRTPDPCorrelations.MullerSteinhagenHeckRTPDP].Add((int)Fluids.Refrigerant.R123);
            RL[(int)TFRTPDPCorrelations.MullerSteinhagenHeckRTPDP].Add((int)Fluids.Refrigerant.R125);
            RL[(int)TFRTPDPCorrelations.ThomeTPEvapFlowPatternMap2005DP].Add((int)Fluids.Refrigerant.R22);
            RL[(int)TFRTPDPCorrelations.ThomeTPEvapFlowPatternMap2005DP].Add((int)Fluids.Refrigerant.R410A);
            ArrayList ret = new ArrayList();
            for (int i = 0; i < 5; i++)
            {
                ret.Add(i);
            }
            return ret;
        }
        #endregion
        #region public ArrayList CheckRefrigerantNameRTPHTC(HXData hxData)
        /// <summary>
        /// This method checks the data of the given heat exchanger and returns the list of recommended two-phase heat transfer correlations as either refrigerant type.
        /// </summary>
        /// <param name="hxData">The input data as the heat exchanger to be evaluated for its two-phase heat transfer recommendations.</param>
        /// <returns>The list of recommended numbers representing the correlations.</returns>
        public ArrayList CheckRefrigerantNameRTPHTC(HXData hxData)
        {
            ArrayList[] RL = new ArrayList[8];
            for (int i = 0; i < 8; i++)
            {
                RL[i] = new ArrayList();
            }
            RL[(int)TFRTPHTCCorrelations.Kandlikar].Add((int)Fluids.Refrigerant.Water);
            RL[(int)TFRTPHTCCorrelations.Kandlikar].Add((int)Fluids.Refrigerant.R11);
            RL[(int)TFRTPHTCCorrelations.Kandlikar].Add((int)Fluids.Refrigerant.R12);
            RL[(int)TFRTPHTCCorrelations.Kandlikar].Add((int)Fluids.Refrigerant.R13B1);
            RL[(int)TFRTPHTCCorrelations.Kandlikar].Add((int)Fluids.Refrigerant.R22);
            RL[(int)TFRTPHTCCorrelations.Kandlikar].Add((int)Fluids.Refrigerant.R114);
            RL[(int)TFRTPHTCCorrelations.Kandlikar].Add((int)Fluids.Refrigerant.R152a);
            RL[(int)TFRTPHTCCorrelations.Kandlikar].Add((int)Fluids.Refrigerant.Nitrogen);
            RL[(int)TFRTPHTCCorrelations.Kandlikar].Add((int)Fluids.Refrigerant.Neon);
            RL[(int)TFRTPHTCCorrelations.JungRadermacher].Add((int)Fluids.Refrigerant.R22);
            RL[(int)TFRTPHTCCorrelations.JungRadermacher].Add((int)Fluids.Refrigerant.R114);
            RL[(int)TFRTPHTCCorrelations.ShahEvap].Add((int)Fluids.Refrigerant.Water);
            RL[(int)TFRTPHTCCorrelations.GungorWinterton].Add((int)Fluids.Refrigerant.Water);
            RL[(int)TFRTPHTCCorrelations.GungorWinterton].Add((int)Fluids.Refrigerant.R11);
            RL[(int)TFRTPHTCCorrelations.GungorWinterton].Add((int)Fluids.Refrigerant.R12);
            RL[(int)TFRTPHTCCorrelations.GungorWinterton].Add((int)Fluids.Refrigerant.R22);
            RL[(int)TFRTPHTCCorrelations.GungorWinterton].Add((int)Fluids.Refrigerant.R113);
            RL[(int)TFRTPHTCCorrelations.GungorWinterton].Add((int)Fluids.Refrigerant.R114);
            RL[(int)TFRTPHTCCorrelations.GungorWinterton].Add((int)Fluids.Refrigerant.Ethanol);
            RL[(int)TFRTPHTCCorrelations.GungorWinterton].Add((int)Fluids.Refrigerant.EthyleneGlycol);
            RL[(int)TFRTPHTCCorrelations.Dobson].Add((int)Fluids.Refrigerant.R12);
            RL[(int)TFRTPHTCCorrelations.Dobson].Add((int)Fluids.Refrigerant.R22);
            RL[(int)TFRTPHTCCorrelations.Dobson].Add((int)Fluids.Refrigerant.R134a);
            RL[(int)TFRTPHTCCorrelations.Dobson].Add((int)Fluids.Refrigerant.R410A);
            RL[(int)TFRTPHTCCorrelations.ShahCond].Add((int)Fluids.Refrigerant.Water);
            RL[(int)TFRTPHTCCorrelations.ShahCond].Add((int)Fluids.Refrigerant.R11);
            RL[(int)TFRTPHTCCorrelations.ShahCond].Add((int)Fluids.Refrigerant.R12);
            RL[(int)TFRTPHTCCorrelations.ShahCond].Add((int)Fluids.Refrigerant.R22);
            RL[(int)TFRTPHTCCorrelations.ShahCond].Add((int)Fluids.Refrigerant.R113);
            RL[(int)TFRTPHTCCorrelations.ShahCond].Add((int)Fluids.Refrigerant.Ethanol);
            RL[(int)TFRTPHTCCorrelations.ShahCond].Add((int)Fluids.Refrigerant.Methanol);
            RL[(int)TFRTPHTCCorrelations.Traviss].Add((int)Fluids.Refrigerant.R12);
            RL[(int)TFRTPHTCCorrelations.Traviss].Add((int)Fluids.Refrigerant.R22);
            RL[(int)TFRTPHTCCorrelations.Traviss].Add((int)Fluids.Refrigerant.R134a);
            RL[(int)TFRTPHTCCorrelations.Traviss].Add((int)Fluids.Refrigerant.R410A);
            RL[(int)TFRTPHTCCorrelations.ThomeTPEvapFlowPatternMap2005HTC].Add((int)Fluids.Refrigerant.R410A);
            RL[(int)TFRTPHTCCorrelations.ThomeTPEvapFlowPatternMap2005HTC].Add((int)Fluids.Refrigerant.R22);
            ArrayList ret = new ArrayList();
            for (int i = 0; i < 8; i++)
            {
                ret.Add(i);
            }
            return ret;
        }
        #endregion
        #region public TFRTPHTCCorrelations CheckParametersRTPHTC(HXData hxData, ArrayList CorrNames, ref string msgPool)
        /// <summary>
        /// This method checks the data of the given heat exchanger and returns the data of the recommended two-phase heat transfer correlations.
        /// </summary>
        /// <param name="hxData">The input data for the heat exchanger to be evaluated.</param>
        /// <param name="msgPool">The message to be updated containing the message from the methods.</param>
        /// <returns>The recommended heat exchanger data containing the recommended correlations.</returns>
        public TFRTPHTCCorrelations CheckParametersRTPHTC(HXData hxData, ArrayList CorrNames, ref string msgPool)
        {
            // Uses the same parallel arrays and two-pass selection as CheckParametersMCRTPHTC. The
            // one difference is that code 7 is scored by CheckThomeEvap.
            string[] msgs = new string[CorrNames.Count];
            bool[] selected = new bool[CorrNames.Count];
            int[] mcPoints = new int[CorrNames.Count];
            for (int i = 0; i < CorrNames.Count; i++)
            {
                msgs[i] = "";
                if ((int)CorrNames[i] == 4)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckDobson(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 5)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckShahCond(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 1)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckJungRadermacher(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 0)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckKandlikar(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 2)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckShahEvap(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 3)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckGungerWinterton(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 7)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckThomeEvap(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 6)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckTraviss(ref msgs[i], hxData);
                    selected[i] = true;
                }
            }
            // If none of the codes matches a branch, flag stays 0 and the enum value 0 is returned
            // without any message being added.
            int max = 0;
            int flag = 0;
            for (int i = 0; i < mcPoints.Length; i++)
            {
                if (selected[i])
                {
                    max = mcPoints[i];
                    flag = (int)CorrNames[i];
                    break;
                }
            }
            // Every candidate's text is joined into msgPool in list order, and only a strictly
            // higher score replaces the current winner. Example: condensation scores [-1, -1, -2]
            // return the first entry's code.
            for (int i = 0; i < mcPoints.Length; i++)
            {
                msgPool = msgPool + msgs[i];
                if (selected[i])
                {
                    if (mcPoints[i] > max)
                    {
                        max = mcPoints[i];
                        flag = (int)CorrNames[i];
                    }
                }
            }
            return (TFRTPHTCCorrelations)flag;
        }
        #endregion
        #region private static int CheckTraviss(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Traviss correlation.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int CheckTraviss(ref string msg, HXData hxData)
        {
            // Starts from the tube-fin diameter and area. The microchannel switch below replaces
            // them with port values, in the same way as CheckKandBalaEvap.
            double tube_id = hxData.TubeFinGeometryData.TubeID;
            double cross_area = Math.PI * Math.Pow(tube_id, 2.0) / 4.0;
            if (hxData.HXType == HeatExchangerType.MicroChannel)
            {
                switch (hxData.MicrochannelGeometryData.PortType)
                {
                    case (int)HXMicrochannelPortType.RectangularPort:
                    case (int)HXMicrochannelPortType.RectangularPortWithDhCS:
                        double width = hxData.MicrochannelGeometryData.PortWidth;
                        double height = hxData.MicrochannelGeometryData.PortHeight;
                        cross_area = width * height;
                        tube_id = Math.Sqrt((4.0 * cross_area) / Math.PI);
                        break;
                    case (int)HXMicrochannelPortType.CircularPort:
                        tube_id = hxData.MicrochannelGeometryData.PortDiameter;
                        cross_area = Math.PI * tube_id * tube_id / 4.0;
                        break;
                    case (int)HXMicrochannelPortType.DhCSSpecifiedPort:
                        tube_id = hxData.MicrochannelGeometryData.PortHydraulicDiameter;
                        cross_area = hxData.MicrochannelGeometryData.PortCrossSectionArea;
                        break;
                    default:
                        throw new System.ApplicationException("This type of microchannel port is not supported.");
                }
            }
            // Limits in kg/(m²·s). An inlet fails below 25 or above 860.
            double max_mass_flux = 860;//(25 -860)
            double min_mass_flux = 25;
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Traviss: ");
            sb.Append(Environment.NewLine);
            // The inner diameter must lie between 3.14 and 12.5 mm inclusive. Example: a 7.0 mm
            // tube passes.
            if (tube_id < 3.14e-3 || tube_id > 12.5e-3)
            {
                recommPoints--;
                sb.Append("\t Tube internal diameter out of range (3.14mm <D < 12.5mm");
                sb.Append(Environment.NewLine);
            }
            double temp_mass_flux = 0.0;
            // Example tube-fin inlet: 0.01 kg/s through a 7.0 mm tube, whose area is π × 0.007² /
            // 4 ≈ 3.85e-5 m², gives about 260 kg/(m²·s), inside 25–860.
            foreach (HXStream inlet in hxData.InletStreams)
            {
                temp_mass_flux = inlet.StreamState.MassFlowRate / cross_area;
                if (hxData.HXType == HeatExchangerType.MicroChannel)
                {
                    temp_mass_flux = inlet.StreamState.MassFlowRate / ((hxData.Headers[inlet.HeaderNumber].DownStreamTubes.Count) * cross_area * hxData.MicrochannelGeometryData.PortsPerTube);
                }
                if (temp_mass_flux < min_mass_flux || temp_mass_flux > max_mass_flux)
                {
                    recommPoints--;
                    sb.Append("\t Tube mass flux is out of range (25.0 kg/m^2s <mass flux < 860.0 kg/m^2s");
                    sb.Append(inlet.TubeNumber.ToString());
                    sb.Append(Environment.NewLine);
                    // A microchannel exchanger stops at its first failing inlet, so the flux check
                    // costs it at most one point. A tube-fin exchanger loses a point for every
                    // failing inlet.
                    if (hxData.HXType == HeatExchangerType.MicroChannel)
                    {
                        break;
                    }
                }
            }
            // The refrigerant must be one of four listed codes, or the score drops by one.
            ArrayList inlet_refs = new ArrayList();
            inlet_refs.Add((int)Fluids.Refrigerant.R12);
            inlet_refs.Add((int)Fluids.Refrigerant.R22);
            inlet_refs.Add((int)Fluids.Refrigerant.R134a);
            inlet_refs.Add((int)Fluids.Refrigerant.R410A);
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                if (!inlet_refs.Contains(hxData.InletStreams[0].StreamState.Refrigerant))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            else
            {
                int temp_ref = 0;
                foreach (HXHeader header in hxData.Headers)
                {
                    if (header.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        temp_ref = header.StreamState.Refrigerant;
                        break;
                    }
                }
                if (!inlet_refs.Contains(temp_ref))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #region private static int CheckThomeEvap(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Thome evaporation correlation.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int CheckThomeEvap(ref string msg, HXData hxData)
        {
            // Unlike the other two-phase scorers, this one has no microchannel port branch and
            // always uses the tube-fin diameter. It is reached from the tube-fin selector
            // CheckParametersRTPHTC.
            double tube_id = hxData.TubeFinGeometryData.TubeID;
            double cross_area = Math.PI * Math.Pow(tube_id, 2.0) / 4.0;
            double max_mass_flux = 700;//(70 -700)
            double min_mass_flux = 70;
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Thome Evap:");
            sb.Append(Environment.NewLine);
            // The inner diameter must lie within 8.0–13.84 mm. A 7.0 mm tube loses a point here.
            if (tube_id < 8e-3 || tube_id > 13.84e-3)
            {
                recommPoints--;
                sb.Append("\t Tube internal diameter out of range (8.0mm <D < 13.84mm");
                sb.Append(Environment.NewLine);
            }
            double temp_mass_flux = 0.0;
            // There is no early exit, so each tube-fin inlet outside 70–700 kg/(m²·s) costs its
            // own point.
            foreach (HXStream inlet in hxData.InletStreams)
            {
                temp_mass_flux = inlet.StreamState.MassFlowRate / cross_area;
                if (temp_mass_flux < min_mass_flux || temp_mass_flux > max_mass_flux)
                {
                    recommPoints--;
                    sb.Append("\t Tube mass flux is out of range (70.0 kg/m^2s <mass flux < 700.0 kg/m^2s");
                    sb.Append(inlet.TubeNumber.ToString());
                    sb.Append(Environment.NewLine);
                }
            }
            // Only two refrigerants count as tested for this correlation. Any other refrigerant
            // loses one point.
            ArrayList inlet_refs = new ArrayList();
            inlet_refs.Add((int)Fluids.Refrigerant.R22);
            inlet_refs.Add((int)Fluids.Refrigerant.R410A);
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                if (!inlet_refs.Contains(hxData.InletStreams[0].StreamState.Refrigerant))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            else
            {
                int temp_ref = 0;
                foreach (HXHeader header in hxData.Headers)
                {
                    if (header.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        temp_ref = header.StreamState.Refrigerant;
                        break;
                    }
                }
                if (!inlet_refs.Contains(temp_ref))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #endregion
        #region Two-Phase Pressure Drop Methods
        #region public TFRTPDPCorrelations CheckParametersRTPDP(HXData hxData, ArrayList CorrNames, ref string msgPool)
        /// <summary>
        /// This method checks the data of the given heat exchanger and returns the data of the recommended two-phase pressure drop correlations.
        /// </summary>
        /// <param name="hxData">The input data for the heat exchanger to be evaluated.</param>
        /// <param name="msgPool">The message to be updated containing the message from the methods.</param>
        /// <returns>The recommended heat exchanger data containing the recommended correlations.</returns>
        public TFRTPDPCorrelations CheckParametersRTPDP(HXData hxData, ArrayList CorrNames, ref string msgPool)
        {
            // The arrays have a fixed size of four slots, matching the four codes in
            // CheckCondEvapRTPDP's evaporation list. With the two-code condensation list, the
            // unused slots stay unselected, and their null messages add nothing when concatenated
            // into msgPool.
            string[] msgs = new string[4];
            bool[] selected = new bool[4];
            int[] mcPoints = new int[4];
            for (int i = 0; i < CorrNames.Count; i++)
            {
                msgs[i] = "";
                // Code 2 goes to CheckFriedel, 3 to CheckJungRaderDP, 4 to
                // CheckMullerSteinhagenHeck and 6 to CheckThomeEvapDP.
                if ((int)CorrNames[i] == 2)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckFriedel(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 3)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckJungRaderDP(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 4)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckMullerSteinhagenHeck(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 6)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckThomeEvapDP(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 1)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckLockMartDP(ref msgs[i], hxData);
                    selected[i] = false;
                }
            }
            // Because code 1 is never selected, in a two-code list whose other entry is scored,
            // the other entry seeds max. That entry is returned whatever its score.
            int max = 0;
            int flag = 0;
            for (int i = 0; i < mcPoints.Length; i++)
            {
                if (selected[i])
                {
                    max = mcPoints[i];
                    flag = (int)CorrNames[i];
                    break;
                }
            }
            // Joins the messages in slot order and keeps the strictly highest selected score.
            // Example: evaporation scores [-3, -1, -2, -1] return the second code, because the
            // fourth only ties.
            for (int i = 0; i < mcPoints.Length; i++)
            {
                msgPool = msgPool + msgs[i];
                if (selected[i])
                {
                    if (mcPoints[i] > max)
                    {
                        max = mcPoints[i];
                        flag = (int)CorrNames[i];
                    }
                }
            }
            return (TFRTPDPCorrelations)flag;
        }
        #endregion
        #region public MCRTPDPCorrelations CheckParametersMCRTPDP(HXData hxData, ArrayList CorrNames, ref string msgPool)
        /// <summary>
        /// This method checks the data of the given microchannel heat exchanger and returns the data of the recommended two-phase pressure drop correlations.
        /// </summary>
        /// <param name="hxData">The input data for the heat exchanger to be evaluated.</param>
        /// <param name="msgPool">The message to be updated containing the message from the methods.</param>
        /// <returns>The recommended heat exchanger data containing the recommended correlations.</returns>
        public MCRTPDPCorrelations CheckParametersMCRTPDP(HXData hxData, ArrayList CorrNames, ref string msgPool)
        {
            // The arrays are sized to the list. Code 2 is scored by CheckFriedel, 3 by
            // CheckJungRaderDP, and 1 by CheckLockMartDP with its flag left false.
            string[] msgs = new string[CorrNames.Count];
            bool[] selected = new bool[CorrNames.Count];
            int[] mcPoints = new int[CorrNames.Count];
            for (int i = 0; i < CorrNames.Count; i++)
            {
                msgs[i] = "";
                if ((int)CorrNames[i] == 2)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckFriedel(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 3)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckJungRaderDP(ref msgs[i], hxData);
                    selected[i] = true;
                }
                else if ((int)CorrNames[i] == 1)
                {
                    mcPoints[i] = Correlations.CorrelationRecommendation.CheckLockMartDP(ref msgs[i], hxData);
                    selected[i] = false;
                }
            }
            // In the microchannel condensation list, where code 1 cannot be selected, the seed is
            // taken from the next scored entry.
            int max = 0;
            int flag = 0;
            for (int i = 0; i < mcPoints.Length; i++)
            {
                if (selected[i])
                {
                    max = mcPoints[i];
                    flag = (int)CorrNames[i];
                    break;
                }
            }
            // Adds every message and keeps a strictly higher selected score. Ties stay with the
            // earlier entry.
            for (int i = 0; i < mcPoints.Length; i++)
            {
                msgPool = msgPool + msgs[i];
                if (selected[i])
                {
                    if (mcPoints[i] > max)
                    {
                        max = mcPoints[i];
                        flag = (int)CorrNames[i];
                    }
                }
            }
            return (MCRTPDPCorrelations)flag;
        }
        #endregion
        #region private static int CheckLockMartDP(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Lockhart Martinelli correlation for two phase pressure drop.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int CheckLockMartDP(ref string msg, HXData hxData)
        {
            // Always returns 0 with a note that no data is available. It reads nothing from
            // hxData.
            StringBuilder sb = new StringBuilder();
            sb.Append("Lockhart Martinelli DP: ");
            sb.Append(Environment.NewLine);
            sb.Append("\t Correlation data currently not available");
            sb.Append(Environment.NewLine);
            int recommPoints = 0;
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #region private static int CheckThomeEvapDP(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Thome evaporation correlation for pressure drop.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int CheckThomeEvapDP(ref string msg, HXData hxData)
        {
            // There is no microchannel port branch, so the tube-fin diameter and area are used.
            // The limits cover mass flux 70–300 kg/(m²·s) and inlet quality 0.044–0.95.
            double tube_id = hxData.TubeFinGeometryData.TubeID;
            double cross_area = Math.PI * Math.Pow(tube_id, 2.0) / 4.0;
            double max_mass_flux = 300;//(70 -300)
            double min_mass_flux = 70;
            double max_sat_quality = 0.95;//(0.044 - 0.95)
            double min_sat_quality = 0.044;
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Thome Evaporation DP: ");
            sb.Append(Environment.NewLine);
            // The diameter is tested for exact equality with 13.6e-3 m. Any other stored double,
            // however close, costs a point.
            if (tube_id != 13.6e-3)
            {
                recommPoints--;
                sb.Append("\t Tube internal diameter doesn't match tested value (13.6mm");
                sb.Append(Environment.NewLine);
            }
            double temp_mass_flux = 0.0;
            double temp_sat_quality;
            // Each inlet is checked for both flux and quality with no early exit. A single inlet
            // can therefore cost two points, and three inlets up to six.
            foreach (HXStream inlet in hxData.InletStreams)
            {
                temp_mass_flux = inlet.StreamState.MassFlowRate / cross_area;
                if (temp_mass_flux < min_mass_flux || temp_mass_flux > max_mass_flux)
                {
                    recommPoints--;
                    sb.Append("\t Tube mass flux is out of range (70 kg/m^2s <mass flux < 300 kg/m^2s for Tube:");
                    sb.Append(inlet.TubeNumber.ToString());
                    sb.Append(Environment.NewLine);
                }
                // DisplayQuality is taken to be the vapor fraction at the inlet. A quality of 0.02
                // or 0.97 falls outside 0.044–0.95 and costs a point.
                temp_sat_quality = inlet.StreamState.DisplayQuality;
                if (temp_sat_quality < min_sat_quality || temp_sat_quality > max_sat_quality)
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant inlet quality if out of range (0.044 < x < 0.95) for Tube: ");
                    sb.Append(inlet.TubeNumber.ToString());
                    sb.Append(Environment.NewLine);
                }
            }
            // Only the two listed refrigerants count as tested. Tube-fin exchangers take the
            // refrigerant from the first inlet stream, and other types from the first inlet
            // header.
            ArrayList inlet_refs = new ArrayList();
            inlet_refs.Add((int)Fluids.Refrigerant.R22);
            inlet_refs.Add((int)Fluids.Refrigerant.R410A);
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                if (!inlet_refs.Contains(hxData.InletStreams[0].StreamState.Refrigerant))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            else
            {
                int temp_ref = 0;
                foreach (HXHeader header in hxData.Headers)
                {
                    if (header.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        temp_ref = header.StreamState.Refrigerant;
                        break;
                    }
                }
                if (!inlet_refs.Contains(temp_ref))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #region private static int CheckMullerSteinhagenHeck(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Muller, Steinhagen and Heck correlation for two phase pressure drop.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int CheckMullerSteinhagenHeck(ref string msg, HXData hxData)
        {
            // There is no microchannel port branch. The limits are an inner diameter of 10.92–12
            // mm, a flux of 100–500 kg/(m²·s) and an inlet quality of 0.04–1.0.
            double tube_id = hxData.TubeFinGeometryData.TubeID;
            double cross_area = Math.PI * Math.Pow(tube_id, 2.0) / 4.0;
            double max_mass_flux = 500;//(100-500)
            double min_mass_flux = 100;
            double max_sat_quality = 1.0;//(0.04-1.0)
            double min_sat_quality = 0.04;
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Muller-Steinhangen-Heck: ");
            sb.Append(Environment.NewLine);
            // A 9.1 mm tube falls below 10.92 mm and loses a point, while 11.0 mm passes.
            if (tube_id < 10.92e-3 || tube_id > 12e-3)
            {
                recommPoints--;
                sb.Append("\t Tube internal diameter out of range (10.92mm <D < 12mm");
                sb.Append(Environment.NewLine);
            }
            double temp_mass_flux = 0.0;
            double temp_sat_quality;
            // Each inlet can lose one point for flux and one for quality, with no early exit, so
            // the penalty grows with the number of inlet streams.
            foreach (HXStream inlet in hxData.InletStreams)
            {
                temp_mass_flux = inlet.StreamState.MassFlowRate / cross_area;
                if (temp_mass_flux < min_mass_flux || temp_mass_flux > max_mass_flux)
                {
                    recommPoints--;
                    sb.Append("\t Tube mass flux is out of range (100 kg/m^2s <mass flux < 500 kg/m^2s for Tube:");
                    sb.Append(inlet.TubeNumber.ToString());
                    sb.Append(Environment.NewLine);
                }
                temp_sat_quality = inlet.StreamState.DisplayQuality;
                if (temp_sat_quality < min_sat_quality || temp_sat_quality > max_sat_quality)
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant inlet quality if out of range (0.04 < x < 1.0) for Tube: ");
                    sb.Append(inlet.TubeNumber.ToString());
                    sb.Append(Environment.NewLine);
                }
            }
            // Four refrigerant codes count as tested. Any other refrigerant costs a point.
            ArrayList inlet_refs = new ArrayList();
            inlet_refs.Add((int)Fluids.Refrigerant.R134a);
            inlet_refs.Add((int)Fluids.Refrigerant.R32);
            inlet_refs.Add((int)Fluids.Refrigerant.R123);
            inlet_refs.Add((int)Fluids.Refrigerant.R125);
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                if (!inlet_refs.Contains(hxData.InletStreams[0].StreamState.Refrigerant))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            else
            {
                int temp_ref = 0;
                foreach (HXHeader header in hxData.Headers)
                {
                    if (header.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        temp_ref = header.StreamState.Refrigerant;
                        break;
                    }
                }
                if (!inlet_refs.Contains(temp_ref))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #region private static int CheckJungRaderDP(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Jung Radermacher correlation for two phase pressure drop.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int CheckJungRaderDP(ref string msg, HXData hxData)
        {
            // Derives the diameter and area from port geometry for microchannel exchangers, as the
            // other scorers do. Any unsupported port type throws before scoring.
            double tube_id = hxData.TubeFinGeometryData.TubeID;
            double cross_area = Math.PI * Math.Pow(tube_id, 2.0) / 4.0;
            if (hxData.HXType == HeatExchangerType.MicroChannel)
            {
                switch (hxData.MicrochannelGeometryData.PortType)
                {
                    case (int)HXMicrochannelPortType.RectangularPort:
                    case (int)HXMicrochannelPortType.RectangularPortWithDhCS:
                        double width = hxData.MicrochannelGeometryData.PortWidth;
                        double height = hxData.MicrochannelGeometryData.PortHeight;
                        cross_area = width * height;
                        tube_id = Math.Sqrt((4.0 * cross_area) / Math.PI);
                        break;
                    case (int)HXMicrochannelPortType.CircularPort:
                        tube_id = hxData.MicrochannelGeometryData.PortDiameter;
                        cross_area = Math.PI * tube_id * tube_id / 4.0;
                        break;
                    case (int)HXMicrochannelPortType.DhCSSpecifiedPort:
                        tube_id = hxData.MicrochannelGeometryData.PortHydraulicDiameter;
                        cross_area = hxData.MicrochannelGeometryData.PortCrossSectionArea;
                        break;
                    default:
                        throw new System.ApplicationException("This type of microchannel port is not supported.");
                }
            }
            double max_mass_flux = 720;//(250 -720)
            double min_mass_flux = 250;
            double max_sat_quality = 0.95;//(0.0 - 0.95)
            double min_sat_quality = 0.0;
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Jung Ragermacher DP: ");
            sb.Append(Environment.NewLine);
            // The diameter must equal 9.1e-3 exactly. A rectangular-port equivalent diameter
            // computed by the square root will rarely match, so microchannel coils usually lose
            // this point.
            if (tube_id != 9.1e-3)
            {
                recommPoints--;
                sb.Append("\t Tube internal diameter doesn't match tested value (9.1 mm");
                sb.Append(Environment.NewLine);
            }
            double temp_mass_flux = 0.0;
            double temp_sat_quality;
            // For non-tube-fin exchangers, the first flux or quality failure leaves the loop, so
            // the loop costs them at most one point in total. Tube-fin inlets can each lose up to
            // two points.
            foreach (HXStream inlet in hxData.InletStreams)
            {
                temp_mass_flux = inlet.StreamState.MassFlowRate / cross_area;
                if (hxData.HXType == HeatExchangerType.MicroChannel)
                {
                    temp_mass_flux = inlet.StreamState.MassFlowRate / ((hxData.Headers[inlet.HeaderNumber].DownStreamTubes.Count) * cross_area * hxData.MicrochannelGeometryData.PortsPerTube);
                }
                if (temp_mass_flux < min_mass_flux || temp_mass_flux > max_mass_flux)
                {
                    recommPoints--;
                    // Tube-fin messages identify the failing inlet by tube number, and other types
                    // identify it by header number.
                    if (hxData.HXType == HeatExchangerType.TubeFin)
                    {
                        sb.Append("\t Tube mass flux is out of range (250 kg/m^2s <mass flux < 720.0 kg/m^2s) for Tube:");
                        sb.Append(inlet.TubeNumber.ToString());
                    }
                    else
                    {
                        sb.Append("\t Tube mass flux is out of range (250 kg/m^2s <mass flux < 720.0 kg/m^2s) for Header:");
                        sb.Append(inlet.HeaderNumber.ToString());
                        if (hxData.HXType == HeatExchangerType.MicroChannel)
                        {
                            break;
                        }
                    }
                    sb.Append(Environment.NewLine);
                }
                // Inlet quality must lie within 0.0–0.95. A microchannel inlet reaches this check
                // only if its flux passed.
                temp_sat_quality = inlet.StreamState.DisplayQuality;
                if (temp_sat_quality < min_sat_quality || temp_sat_quality > max_sat_quality)
                {
                    recommPoints--;
                    if (hxData.HXType == HeatExchangerType.TubeFin)
                    {
                        sb.Append("\t Refrigerant inlet quality if out of range (0.0 < x < 0.95) for Tube: ");
                        sb.Append(inlet.TubeNumber.ToString());
                    }
                    else
                    {
                        sb.Append("\t Refrigerant inlet quality if out of range (0.0 < x < 0.95) for Header: ");
                        sb.Append(inlet.HeaderNumber.ToString());
                        if (hxData.HXType == HeatExchangerType.MicroChannel)
                        {
                            break;
                        }
                    }
                    sb.Append(Environment.NewLine);
                }
            }
            // Four refrigerant codes count as tested. The refrigerant is taken from the first
            // inlet stream or from the first inlet header, depending on type.
            ArrayList inlet_refs = new ArrayList();
            inlet_refs.Add((int)Fluids.Refrigerant.R12);
            inlet_refs.Add((int)Fluids.Refrigerant.R22);
            inlet_refs.Add((int)Fluids.Refrigerant.R114);
            inlet_refs.Add((int)Fluids.Refrigerant.R152a);
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                if (!inlet_refs.Contains(hxData.InletStreams[0].StreamState.Refrigerant))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            else
            {
                int temp_ref = 0;
                foreach (HXHeader header in hxData.Headers)
                {
                    if (header.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        temp_ref = header.StreamState.Refrigerant;
                        break;
                    }
                }
                if (!inlet_refs.Contains(temp_ref))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #region private static int CheckFriedel(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Friedel correlation.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int CheckFriedel(ref string msg, HXData hxData)
        {
            // Microchannel exchangers use port geometry as in the other scorers. The limits are a
            // diameter of 17.2–56.2 mm, a flux of 500–4000 kg/(m²·s) and an inlet quality of
            // 0.01–0.4.
            double tube_id = hxData.TubeFinGeometryData.TubeID;
            double cross_area = Math.PI * Math.Pow(tube_id, 2.0) / 4.0;
            if (hxData.HXType == HeatExchangerType.MicroChannel)
            {
                switch ( hxData.MicrochannelGeometryData.PortType)
                {
                    case (int)HXMicrochannelPortType.RectangularPort:
                    case (int)HXMicrochannelPortType.RectangularPortWithDhCS:
                        double width = hxData.MicrochannelGeometryData.PortWidth;
                        double height = hxData.MicrochannelGeometryData.PortHeight;
                        cross_area = width * height;
                        tube_id = Math.Sqrt((4.0 * cross_area) / Math.PI);
                        break;
                    case (int)HXMicrochannelPortType.CircularPort:
                        tube_id = hxData.MicrochannelGeometryData.PortDiameter;
                        cross_area = Math.PI * tube_id * tube_id / 4.0;
                        break;
                    case (int)HXMicrochannelPortType.DhCSSpecifiedPort:
                        tube_id = hxData.MicrochannelGeometryData.PortHydraulicDiameter;
                        cross_area = hxData.MicrochannelGeometryData.PortCrossSectionArea;
                        break;
                    default:
                        throw new System.ApplicationException("This type of microchannel port is not supported.");
                }
            }
            double max_mass_flux = 4000;//(500 -4000)
            double min_mass_flux = 500;
            double max_sat_quality = 0.4;//(0.01 -0.4)
            double min_sat_quality = 0.01;
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Friedel: ");
            sb.Append(Environment.NewLine);
            // Typical coil tubes are far smaller than the 17.2 mm lower bound. A 9.1 mm tube or a
            // sub-millimetre port loses this point.
            if (tube_id < 17.2e-3 || tube_id > 56.2e-3)
            {
                recommPoints--;
                sb.Append("\t Tube internal diameter out of range (17.2mm <D < 56.2mm");
                sb.Append(Environment.NewLine);
            }
            double temp_mass_flux = 0.0;
            double temp_sat_quality;
            // Non-tube-fin exchangers leave the loop at the first flux or quality failure.
            // Tube-fin exchangers are charged for every failing inlet, up to two points each.
            foreach (HXStream inlet in hxData.InletStreams)
            {
                temp_mass_flux = inlet.StreamState.MassFlowRate / cross_area;
                if (hxData.HXType == HeatExchangerType.MicroChannel)
                {
                    temp_mass_flux = inlet.StreamState.MassFlowRate / ((hxData.Headers[inlet.HeaderNumber].DownStreamTubes.Count) * cross_area * hxData.MicrochannelGeometryData.PortsPerTube);
                }
                if (temp_mass_flux < min_mass_flux || temp_mass_flux > max_mass_flux)
                {
                    recommPoints--;
                    if (hxData.HXType == HeatExchangerType.TubeFin)
                    {
                        sb.Append("\t Tube mass flux is out of range (500.0 kg/m^2s <mass flux < 4000.0 kg/m^2s) for Tube:");
                        sb.Append(inlet.TubeNumber.ToString());
                    }
                    else
                    {
                        sb.Append("\t Mass flux is out of range (500.0 kg/m^2s <mass flux < 4000.0 kg/m^2s) for Tube: ");
                        sb.Append(inlet.TubeNumber.ToString());
                        if (hxData.HXType == HeatExchangerType.MicroChannel)
                        {
                            break;
                        }
                    }
                    sb.Append(Environment.NewLine);
                }
                // An inlet quality of 0.5 lies above the 0.4 upper bound and costs a point.
                temp_sat_quality = inlet.StreamState.DisplayQuality;
                if (temp_sat_quality < min_sat_quality || temp_sat_quality > max_sat_quality)
                {
                    recommPoints--;
                    if (hxData.HXType == HeatExchangerType.TubeFin)
                    {
                        sb.Append("\t Refrigerant inlet quality if out of range (0.01 < x < 0.4) for Tube: ");
                        sb.Append(inlet.TubeNumber.ToString());
                    }
                    else
                    {
                        sb.Append("\t Refrigerant inlet quality if out of range (0.01 < x < 0.4) for Tube: ");
                        sb.Append(inlet.TubeNumber.ToString());
                        if (hxData.HXType == HeatExchangerType.MicroChannel)
                        {
                            break;
                        }
                    }
                    sb.Append(Environment.NewLine);
                }
            }
            // Only two refrigerant codes count as tested for this correlation.
            ArrayList inlet_refs = new ArrayList();
            inlet_refs.Add((int)Fluids.Refrigerant.R12);
            inlet_refs.Add((int)Fluids.Refrigerant.Water);
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                if (!inlet_refs.Contains(hxData.InletStreams[0].StreamState.Refrigerant))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            else
            {
                int temp_ref = 0;
                foreach (HXHeader header in hxData.Headers)
                {
                    if (header.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        temp_ref = header.StreamState.Refrigerant;
                        break;
                    }
                }
                if (!inlet_refs.Contains(temp_ref))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #region private static int CheckGungerWinterton(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Gunger-Winterton correlation.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int CheckGungerWinterton(ref string msg, HXData hxData)
        {
            // Microchannel exchangers use port geometry. The limits are a diameter of 2.95–32 mm
            // and a flux of 12.4–61518 kg/(m²·s).
            double tube_id = hxData.TubeFinGeometryData.TubeID;
            double cross_area = Math.PI * Math.Pow(tube_id, 2.0) / 4.0;
            if (hxData.HXType == HeatExchangerType.MicroChannel)
            {
                switch (hxData.MicrochannelGeometryData.PortType)
                {
                    case (int)HXMicrochannelPortType.RectangularPort:
                    case (int)HXMicrochannelPortType.RectangularPortWithDhCS:
                        double width = hxData.MicrochannelGeometryData.PortWidth;
                        double height = hxData.MicrochannelGeometryData.PortHeight;
                        cross_area = width * height;
                        tube_id = Math.Sqrt((4.0 * cross_area) / Math.PI);
                        break;
                    case (int)HXMicrochannelPortType.CircularPort:
                        tube_id = hxData.MicrochannelGeometryData.PortDiameter;
                        cross_area = Math.PI * tube_id * tube_id / 4.0;
                        break;
                    case (int)HXMicrochannelPortType.DhCSSpecifiedPort:
                        tube_id = hxData.MicrochannelGeometryData.PortHydraulicDiameter;
                        cross_area = hxData.MicrochannelGeometryData.PortCrossSectionArea;
                        break;
                    default:
                        throw new System.ApplicationException("This type of microchannel port is not supported.");
                }
            }
            double max_mass_flux = 61518;//(12.4-61518)
            double min_mass_flux = 12.4;
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Gunger Winterton: ");
            // The header text has no line break before this message. A diameter failure is
            // therefore written on the header's own line.
            if (tube_id < 2.95e-3 || tube_id > 32e-3)
            {
                recommPoints--;
                sb.Append("\t Tube internal diameter out of range (2.95mm <D < 32mm");
                sb.Append(Environment.NewLine);
            }
            double temp_mass_flux = 0.0;
            // Microchannel exchangers stop at the first out-of-range inlet. Tube-fin exchangers
            // lose a point for every inlet outside the flux band.
            foreach (HXStream inlet in hxData.InletStreams)
            {
                temp_mass_flux = inlet.StreamState.MassFlowRate / cross_area;
                if (hxData.HXType == HeatExchangerType.MicroChannel)
                {
                    temp_mass_flux = inlet.StreamState.MassFlowRate / ((hxData.Headers[inlet.HeaderNumber].DownStreamTubes.Count) * cross_area * hxData.MicrochannelGeometryData.PortsPerTube);
                }
                if (temp_mass_flux < min_mass_flux || temp_mass_flux > max_mass_flux)
                {
                    recommPoints--;
                    sb.Append("\t Tube mass flux is out of range (12.4 kg/m^2s <mass flux < 61518 kg/m^2s");
                    sb.Append(inlet.TubeNumber.ToString());
                    sb.Append(Environment.NewLine);
                    if (hxData.HXType == HeatExchangerType.MicroChannel)
                    {
                        break;
                    }
                }
            }
            // Eight fluid codes count as tested, a wider list than most scorers use.
            ArrayList inlet_refs = new ArrayList();
            inlet_refs.Add((int)Fluids.Refrigerant.Water);
            inlet_refs.Add((int)Fluids.Refrigerant.R11);
            inlet_refs.Add((int)Fluids.Refrigerant.R12);
            inlet_refs.Add((int)Fluids.Refrigerant.R22);
            inlet_refs.Add((int)Fluids.Refrigerant.R113);
            inlet_refs.Add((int)Fluids.Refrigerant.R114);
            inlet_refs.Add((int)Fluids.Refrigerant.Ethanol);
            inlet_refs.Add((int)Fluids.Refrigerant.EthyleneGlycol);
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                if (!inlet_refs.Contains(hxData.InletStreams[0].StreamState.Refrigerant))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            else
            {
                int temp_ref = 0;
                foreach (HXHeader header in hxData.Headers)
                {
                    if (header.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        temp_ref = header.StreamState.Refrigerant;
                        break;
                    }
                }
                if (!inlet_refs.Contains(temp_ref))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #region private static int CheckShahEvap(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Shah evaporation correlation.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int CheckShahEvap(ref string msg, HXData hxData)
        {
            // Besides diameter and flux, this scorer checks wall thickness. For tube-fin tubes,
            // thickness is half the difference between outer and inner diameter. Example: (9.52 −
            // 8.52) / 2 = 0.5 mm.
            double tube_id = hxData.TubeFinGeometryData.TubeID;
            double cross_area = Math.PI * Math.Pow(tube_id, 2.0) / 4.0;
            double tube_od = hxData.TubeFinGeometryData.TubeOD;
            double tube_thick = (tube_od - tube_id) / 2.0;
            if (hxData.HXType == HeatExchangerType.MicroChannel)
            {
                switch (hxData.MicrochannelGeometryData.PortType)
                {
                    case (int)HXMicrochannelPortType.RectangularPort:
                    case (int)HXMicrochannelPortType.RectangularPortWithDhCS:
                        double width = hxData.MicrochannelGeometryData.PortWidth;
                        double height = hxData.MicrochannelGeometryData.PortHeight;
                        cross_area = width * height;
                        tube_id = Math.Sqrt((4.0 * cross_area) / Math.PI);
                        break;
                    case (int)HXMicrochannelPortType.CircularPort:
                        tube_id = hxData.MicrochannelGeometryData.PortDiameter;
                        cross_area = Math.PI * tube_id * tube_id / 4.0;
                        break;
                    case (int)HXMicrochannelPortType.DhCSSpecifiedPort:
                        tube_id = hxData.MicrochannelGeometryData.PortHydraulicDiameter;
                        cross_area = hxData.MicrochannelGeometryData.PortCrossSectionArea;
                        break;
                    default:
                        throw new System.ApplicationException("This type of microchannel port is not supported.");
                }

                // Microchannel wall thickness is taken as half of tube height minus the port
                // diameter. Example: (2.0 − 0.8) / 2 = 0.6 mm, which is below 1.06 mm and loses a
                // point.
                tube_thick = (hxData.MicrochannelGeometryData.TubeHeight - tube_id) / 2.0;
            }
            double min_mass_flux = 70;
            double max_mass_flux = 11071;
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Shah Evaporation: ");
            // 502e-5 m is 5.02 mm and 158e-4 m is 15.8 mm, the bounds quoted in the message.
            if (tube_id < 502e-5 || tube_id > 158e-4)
            {
                recommPoints--;
                sb.Append("\t Tube internal diameter out of range (5.02mm <D < 15.8mm)");
                sb.Append(Environment.NewLine);
            }
            // A thickness outside 1.06–6.23 mm costs a point. The 0.5 mm tube-fin example fails
            // this check.
            if (tube_thick < 106e-5 || tube_thick > 623e-5)
            {
                recommPoints--;
                sb.Append("\t Tube thickness out of range (1.06mm <D < 6.23mm)");
            }
            double temp_mass_flux = 0.0;
            // Flux must lie within 70–11071 kg/(m²·s). Microchannel exchangers stop at the first
            // failure, while tube-fin exchangers are charged per inlet.
            foreach (HXStream inlet in hxData.InletStreams)
            {
                temp_mass_flux = inlet.StreamState.MassFlowRate / cross_area;
                if (hxData.HXType == HeatExchangerType.MicroChannel)
                {
                    temp_mass_flux = inlet.StreamState.MassFlowRate / ((hxData.Headers[inlet.HeaderNumber].DownStreamTubes.Count) * cross_area * hxData.MicrochannelGeometryData.PortsPerTube);
                }
                if (temp_mass_flux < min_mass_flux || temp_mass_flux > max_mass_flux)
                {
                    recommPoints--;
                    sb.Append("\t Tube mass flux is out of range (70 kg/m^2s < mass flux < 11071 kg/m^2s)");
                    sb.Append(inlet.TubeNumber.ToString());
                    sb.Append(Environment.NewLine);
                    if (hxData.HXType == HeatExchangerType.MicroChannel)
                    {
                        break;
                    }
                }
            }
            // Water is the only tested fluid, so every refrigerant other than water loses a point
            // here.
            ArrayList inlet_refs = new ArrayList();
            inlet_refs.Add((int)Fluids.Refrigerant.Water);
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                if (!inlet_refs.Contains(hxData.InletStreams[0].StreamState.Refrigerant))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            else
            {
                int temp_ref = 0;
                foreach (HXHeader header in hxData.Headers)
                {
                    if (header.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        temp_ref = header.StreamState.Refrigerant;
                        break;
                    }
                }
                if (!inlet_refs.Contains(temp_ref))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #region private static int CheckKandlikar(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Kandlikar correlation.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int CheckKandlikar(ref string msg, HXData hxData)
        {
            // Microchannel exchangers use port geometry. The limits are a diameter of 4–32 mm and
            // a flux of 0.3–8179 kg/(m²·s).
            double tube_id = hxData.TubeFinGeometryData.TubeID;
            double cross_area = Math.PI * Math.Pow(tube_id, 2.0) / 4.0;
            if (hxData.HXType == HeatExchangerType.MicroChannel)
            {
                switch (hxData.MicrochannelGeometryData.PortType)
                {
                    case (int)HXMicrochannelPortType.RectangularPort:
                    case (int)HXMicrochannelPortType.RectangularPortWithDhCS:
                        double width = hxData.MicrochannelGeometryData.PortWidth;
                        double height = hxData.MicrochannelGeometryData.PortHeight;
                        cross_area = width * height;
                        tube_id = Math.Sqrt((4.0 * cross_area) / Math.PI);
                        break;
                    case (int)HXMicrochannelPortType.CircularPort:
                        tube_id = hxData.MicrochannelGeometryData.PortDiameter;
                        cross_area = Math.PI * tube_id * tube_id / 4.0;
                        break;
                    case (int)HXMicrochannelPortType.DhCSSpecifiedPort:
                        tube_id = hxData.MicrochannelGeometryData.PortHydraulicDiameter;
                        cross_area = hxData.MicrochannelGeometryData.PortCrossSectionArea;
                        break;
                    default:
                        throw new System.ApplicationException("This type of microchannel port is not supported.");
                }
            }
            double max_mass_flux = 8179;//(0.3 -8179)
            double min_mass_flux = 0.3;
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Kandlikar: ");
            // A sub-millimetre microchannel port or a 3.5 mm tube loses this point. A 7.0 mm tube
            // passes.
            if (tube_id < 4e-3 || tube_id > 32e-3)
            {
                recommPoints--;
                sb.Append("\t  Tube internal diameter out of range (4mm <D < 32mm");
            }
            double temp_mass_flux = 0.0;
            // Microchannel exchangers stop at the first out-of-range inlet. Tube-fin exchangers
            // lose a point per failing inlet.
            foreach (HXStream inlet in hxData.InletStreams)
            {
                temp_mass_flux = inlet.StreamState.MassFlowRate / cross_area;
                if (hxData.HXType == HeatExchangerType.MicroChannel)
                {
                    temp_mass_flux = inlet.StreamState.MassFlowRate / ((hxData.Headers[inlet.HeaderNumber].DownStreamTubes.Count) * cross_area * hxData.MicrochannelGeometryData.PortsPerTube);
                }
                if (temp_mass_flux < min_mass_flux || temp_mass_flux > max_mass_flux)
                {
                    recommPoints--;
                    sb.Append("\t Tube mass flux is out of range (0.3 kg/m^2s <mass flux < 8179 kg/m^2s");
                    sb.Append(inlet.TubeNumber.ToString());
                    sb.Append(Environment.NewLine);
                    if (hxData.HXType == HeatExchangerType.MicroChannel)
                    {
                        break;
                    }
                }
            }
            // Nine fluid codes count as tested, the longest list used by any scorer.
            ArrayList inlet_refs = new ArrayList();
            inlet_refs.Add((int)Fluids.Refrigerant.Water);
            inlet_refs.Add((int)Fluids.Refrigerant.R11);
            inlet_refs.Add((int)Fluids.Refrigerant.R12);
            inlet_refs.Add((int)Fluids.Refrigerant.R13B1);
            inlet_refs.Add((int)Fluids.Refrigerant.R22);
            inlet_refs.Add((int)Fluids.Refrigerant.R114);
            inlet_refs.Add((int)Fluids.Refrigerant.R152a);
            inlet_refs.Add((int)Fluids.Refrigerant.Nitrogen);
            inlet_refs.Add((int)Fluids.Refrigerant.Neon);
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                if (!inlet_refs.Contains(hxData.InletStreams[0].StreamState.Refrigerant))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            else
            {
                int temp_ref = 0;
                foreach (HXHeader header in hxData.Headers)
                {
                    if (header.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        temp_ref = header.StreamState.Refrigerant;
                        break;
                    }
                }
                if (!inlet_refs.Contains(temp_ref))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #region private static int CheckJungRadermacher(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Jung and Radermacher correlation.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int CheckJungRadermacher(ref string msg, HXData hxData)
        {
            // Microchannel exchangers compute port geometry, but tube_id is not range-checked
            // here. Only the area is used, to form the mass flux.
            double tube_id = hxData.TubeFinGeometryData.TubeID;
            double cross_area = Math.PI * Math.Pow(tube_id, 2.0) / 4.0;
            if (hxData.HXType == HeatExchangerType.MicroChannel)
            {
                switch (hxData.MicrochannelGeometryData.PortType)
                {
                    case (int)HXMicrochannelPortType.RectangularPort:
                    case (int)HXMicrochannelPortType.RectangularPortWithDhCS:
                        double width = hxData.MicrochannelGeometryData.PortWidth;
                        double height = hxData.MicrochannelGeometryData.PortHeight;
                        cross_area = width * height;
                        tube_id = Math.Sqrt((4.0 * cross_area) / Math.PI);
                        break;
                    case (int)HXMicrochannelPortType.CircularPort:
                        tube_id = hxData.MicrochannelGeometryData.PortDiameter;
                        cross_area = Math.PI * tube_id * tube_id / 4.0;
                        break;
                    case (int)HXMicrochannelPortType.DhCSSpecifiedPort:
                        tube_id = hxData.MicrochannelGeometryData.PortHydraulicDiameter;
                        cross_area = hxData.MicrochannelGeometryData.PortCrossSectionArea;
                        break;
                    default:
                        throw new System.ApplicationException("This type of microchannel port is not supported.");
                }
            }
            // There are two separate limits: a flux of 250–720 kg/(m²·s), and the stream's total
            // mass flow rate of 16–46 g/s, expressed in kg/s.
            double max_mass_flux = 720;//(250 -720)
            double min_mass_flux = 250;
            double max_mass_flow = 46e-3;//(16e-3 - 46e-3)
            double min_mass_flow = 16e-3;
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Jung Radermacher: ");
            sb.Append(Environment.NewLine);
            double temp_mass_flux = 0.0;
            // Example tube-fin inlet: 0.01 kg/s in a 7.0 mm tube gives about 260 kg/(m²·s), which
            // passes the flux check. The flow-rate check then fails, because 10 g/s is below 16
            // g/s.
            foreach (HXStream inlet in hxData.InletStreams)
            {
                temp_mass_flux = inlet.StreamState.MassFlowRate / cross_area;
                if (hxData.HXType == HeatExchangerType.MicroChannel)
                {
                    temp_mass_flux = inlet.StreamState.MassFlowRate / ((hxData.Headers[inlet.HeaderNumber].DownStreamTubes.Count) * cross_area * hxData.MicrochannelGeometryData.PortsPerTube);
                }
                if (temp_mass_flux < min_mass_flux || temp_mass_flux > max_mass_flux)
                {
                    recommPoints--;
                    sb.Append("\t Mass Flux out of range");
                    sb.Append(inlet.TubeNumber.ToString());
                    sb.Append(Environment.NewLine);
                    // For microchannel exchangers, a flux failure leaves the loop before that
                    // inlet's flow-rate check, so the loop costs at most one point.
                    if (hxData.HXType == HeatExchangerType.MicroChannel)
                    {
                        break;
                    }
                }
                // The flow-rate test uses the stream's whole MassFlowRate, not a per-tube or
                // per-port share.
                if (inlet.StreamState.MassFlowRate < min_mass_flow || inlet.StreamState.MassFlowRate > max_mass_flow)
                {
                    recommPoints--;
                    sb.Append("\t Tube mass flow rate is out of range (16 g/s <mass flux < 46 g/s)");
                    sb.Append(inlet.TubeNumber.ToString());
                    sb.Append(Environment.NewLine);
                    if (hxData.HXType == HeatExchangerType.MicroChannel)
                    {
                        break;
                    }
                }
            }
            // Only two refrigerant codes count as tested. Any other refrigerant costs a point.
            ArrayList inlet_refs = new ArrayList();
            inlet_refs.Add((int)Fluids.Refrigerant.R22);
            inlet_refs.Add((int)Fluids.Refrigerant.R114);
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                if (!inlet_refs.Contains(hxData.InletStreams[0].StreamState.Refrigerant))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            else
            {
                int temp_ref = 0;
                foreach (HXHeader header in hxData.Headers)
                {
                    if (header.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        temp_ref = header.StreamState.Refrigerant;
                        break;
                    }
                }
                if (!inlet_refs.Contains(temp_ref))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #region private static int CheckShahCond(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Shah condensation correlation.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int CheckShahCond(ref string msg, HXData hxData)
        {
            // Microchannel exchangers use port geometry. The limits are a diameter of 7–40 mm and
            // a flux of 10.8–210.5 kg/(m²·s).
            double tube_id = hxData.TubeFinGeometryData.TubeID;
            double cross_area = Math.PI * Math.Pow(tube_id, 2.0) / 4.0;
            if (hxData.HXType == HeatExchangerType.MicroChannel)
            {
                switch (hxData.MicrochannelGeometryData.PortType)
                {
                    case (int)HXMicrochannelPortType.RectangularPort:
                    case (int)HXMicrochannelPortType.RectangularPortWithDhCS:
                        double width = hxData.MicrochannelGeometryData.PortWidth;
                        double height = hxData.MicrochannelGeometryData.PortHeight;
                        cross_area = width * height;
                        tube_id = Math.Sqrt((4.0 * cross_area) / Math.PI);
                        break;
                    case (int)HXMicrochannelPortType.CircularPort:
                        tube_id = hxData.MicrochannelGeometryData.PortDiameter;
                        cross_area = Math.PI * tube_id * tube_id / 4.0;
                        break;
                    case (int)HXMicrochannelPortType.DhCSSpecifiedPort:
                        tube_id = hxData.MicrochannelGeometryData.PortHydraulicDiameter;
                        cross_area = hxData.MicrochannelGeometryData.PortCrossSectionArea;
                        break;
                    default:
                        throw new System.ApplicationException("This type of microchannel port is not supported.");
                }
            }
            double max_mass_flux = 210.5;//(10.8 - 210.5)
            double min_mass_flux = 10.8;
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Shah Condensation: ");
            sb.Append(Environment.NewLine);
            // A 7.0 mm tube sits exactly on the lower bound and passes, because the test is
            // strict.
            if (tube_id < 7e-3 || tube_id > 40e-3)
            {
                recommPoints--;
                sb.Append("\t Diameter out of Range");
                sb.Append(Environment.NewLine);
            }
            double temp_mass_flux = 0.0;
            // Example: 0.01 kg/s through a 7.0 mm tube gives about 260 kg/(m²·s), which is above
            // 210.5 and costs a point. Microchannel exchangers stop at the first such failure.
            foreach (HXStream inlet in hxData.InletStreams)
            {
                temp_mass_flux = inlet.StreamState.MassFlowRate / cross_area;
                if (hxData.HXType == HeatExchangerType.MicroChannel)
                {
                    temp_mass_flux = inlet.StreamState.MassFlowRate / ((hxData.Headers[inlet.HeaderNumber].DownStreamTubes.Count) * cross_area * hxData.MicrochannelGeometryData.PortsPerTube);
                }
                if (temp_mass_flux < min_mass_flux || temp_mass_flux > max_mass_flux)
                {
                    recommPoints--;
                    sb.Append("\t Average mass flux out of range at Tube number " + inlet.TubeNumber.ToString());
                    sb.Append(Environment.NewLine);
                    if (hxData.HXType == HeatExchangerType.MicroChannel)
                    {
                        break;
                    }
                }
            }
            // Seven fluid codes count as tested for this correlation.
            ArrayList inlet_refs = new ArrayList();
            inlet_refs.Add((int)Fluids.Refrigerant.Water);
            inlet_refs.Add((int)Fluids.Refrigerant.R11);
            inlet_refs.Add((int)Fluids.Refrigerant.R12);
            inlet_refs.Add((int)Fluids.Refrigerant.R22);
            inlet_refs.Add((int)Fluids.Refrigerant.R113);
            inlet_refs.Add((int)Fluids.Refrigerant.Ethanol);
            inlet_refs.Add((int)Fluids.Refrigerant.Methanol);
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                if (!inlet_refs.Contains(hxData.InletStreams[0].StreamState.Refrigerant))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            else
            {
                int temp_ref = 0;
                foreach (HXHeader header in hxData.Headers)
                {
                    if (header.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        temp_ref = header.StreamState.Refrigerant;
                        break;
                    }
                }
                if (!inlet_refs.Contains(temp_ref))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #region private static int CheckDobson(ref string msg, HXData hxData)
        /// <summary>
        /// Private method to check the input data of the heat exchanger for suitability of the Dobson correlation.
        /// </summary>
        /// <param name="msg">The message with update for correlation suitability.</param>
        /// <param name="hxData">The input heat exchanger data to be checked for correlation suitability.</param>
        /// <returns>The score representing how well the heat exchanger data matches the correlation capability.</returns>
        private static int CheckDobson(ref string msg, HXData hxData)
        {
            // Microchannel exchangers use port geometry. The limits are a diameter of 3.14–7.04
            // mm, a flux of 25–800 kg/(m²·s) and an inlet quality of 0.1–0.9.
            double tube_id = hxData.TubeFinGeometryData.TubeID;
            double cross_area = Math.PI * Math.Pow(tube_id, 2.0) / 4.0;
            if (hxData.HXType == HeatExchangerType.MicroChannel)
            {
                switch (hxData.MicrochannelGeometryData.PortType)
                {
                    case (int)HXMicrochannelPortType.RectangularPort:
                    case (int)HXMicrochannelPortType.RectangularPortWithDhCS:
                        double width = hxData.MicrochannelGeometryData.PortWidth;
                        double height = hxData.MicrochannelGeometryData.PortHeight;
                        cross_area = width * height;
                        tube_id = Math.Sqrt((4.0 * cross_area) / Math.PI);
                        break;
                    case (int)HXMicrochannelPortType.CircularPort:
                        tube_id = hxData.MicrochannelGeometryData.PortDiameter;
                        cross_area = Math.PI * tube_id * tube_id / 4.0;
                        break;
                    case (int)HXMicrochannelPortType.DhCSSpecifiedPort:
                        tube_id = hxData.MicrochannelGeometryData.PortHydraulicDiameter;
                        cross_area = hxData.MicrochannelGeometryData.PortCrossSectionArea;
                        break;
                    default:
                        throw new System.ApplicationException("This type of microchannel port is not supported.");
                }
            }
            double max_mass_flux = 800;//(25 - 800)
            double min_mass_flux = 25;
            double max_ref_quality = 0.9;//(0.1 - 0.9)
            double min_ref_quality = 0.1;
            int recommPoints = 0;
            StringBuilder sb = new StringBuilder();
            sb.Append("Dobson: ");
            sb.Append(Environment.NewLine);
            // A 7.0 mm tube passes and a 9.1 mm tube fails. The band is the narrowest of the
            // condensation scorers.
            if (tube_id < 3.14e-3 || tube_id > 7.04e-3)
            {
                recommPoints--;
                sb.Append("\t Diameter out of Range (3.14mm < D < 7.04mm)");
                sb.Append(Environment.NewLine);
            }
            double temp_mass_flux = 0.0;
            double temp_ref_quality;
            // Microchannel exchangers leave the loop at the first flux or quality failure, so the
            // loop costs them at most one point. Tube-fin exchangers can lose two points per
            // inlet.
            foreach (HXStream inlet in hxData.InletStreams)
            {
                temp_mass_flux = inlet.StreamState.MassFlowRate / cross_area;
                if (hxData.HXType == HeatExchangerType.MicroChannel)
                {
                    temp_mass_flux = inlet.StreamState.MassFlowRate / ((hxData.Headers[inlet.HeaderNumber].DownStreamTubes.Count) * cross_area * hxData.MicrochannelGeometryData.PortsPerTube);
                }
                if (temp_mass_flux < min_mass_flux || temp_mass_flux > max_mass_flux)
                {
                    recommPoints--;
                    sb.Append("\t Average mass flux out of range at Tube number " + inlet.TubeNumber.ToString());
                    sb.Append(Environment.NewLine);
                    if (hxData.HXType == HeatExchangerType.MicroChannel)
                    {
                        break;
                    }
                }
                // An inlet quality of 0.95 or of 0.05 lies outside 0.1–0.9 and costs a point.
                temp_ref_quality = inlet.StreamState.DisplayQuality;
                if (temp_ref_quality < min_ref_quality || temp_ref_quality > max_ref_quality)
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant quality at inlet is out of range");
                    sb.Append(Environment.NewLine);
                    if (hxData.HXType == HeatExchangerType.MicroChannel)
                    {
                        break;
                    }
                }
            }
            // Four refrigerant codes count as tested. The refrigerant is read from the first inlet
            // stream or from the first inlet header, depending on exchanger type.
            ArrayList inlet_refs = new ArrayList();
            inlet_refs.Add((int)Fluids.Refrigerant.R12);
            inlet_refs.Add((int)Fluids.Refrigerant.R22);
            inlet_refs.Add((int)Fluids.Refrigerant.R134a);
            inlet_refs.Add((int)Fluids.Refrigerant.R410A);
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                if (!inlet_refs.Contains(hxData.InletStreams[0].StreamState.Refrigerant))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            else
            {
                int temp_ref = 0;
                foreach (HXHeader header in hxData.Headers)
                {
                    if (header.HeaderType == HXTubeEndHeaderType.Inlet)
                    {
                        temp_ref = header.StreamState.Refrigerant;
                        break;
                    }
                }
                if (!inlet_refs.Contains(temp_ref))
                {
                    recommPoints--;
                    sb.Append("\t Refrigerant not tested");
                    sb.Append(Environment.NewLine);
                }
            }
            sb.Append(Environment.NewLine);
            msg = sb.ToString();
            return recommPoints;
        }
        #endregion
        #endregion
        #endregion
        #endregion
    }
}
