''' <summary>
''' Computes coil performance for water and glycol, DX refrigerant and steam coils. It loads the
''' matching rows of the Raw Capacity table into shared key and value arrays, then interpolates at
''' the caller's conditions. Each GET…Performance entry point calls FillRawData first, which fills
''' Key_Values, num_idx, the per-quantity value arrays and the gMin_/gMax_ limit globals. The inputs
''' are then passed through checkLimits against those limits and handed to the capacity routines,
''' and the InterpPair calls read back their last interpolation. adoRAWConn must already be opened
''' by LoadDatabase, since every query here runs on it; only GetMinMaxWarningMesg opens and closes
''' it by itself. Psychrometric helpers on a wet-bulb enthalpy table, a bypass-factor formula, a
''' glycol density fit and lookups for valve Cv, AHRI statements and range warnings complete the
''' module.
''' </summary>
Module modCalcs

	''' <summary>
	''' Groups the key fields of one raw-data set: unit description, size, Type code, row count and
	''' CFM.
	''' </summary>
	Public Structure MainKeysType
		Dim UnitDesc As String
		Dim unitSize As Short
		Dim Type As Short
		Dim ROWS As Short
		Dim CFM As Short
	End Structure
	Public Const MAX_MAIN_KEYS As Short = 300

	'POINTER VARIABLE TO THE RAW DATA FILE
	Public Const RAW_CALC_DATABASE_NAME As String = "\Calc Data.mdb"

	''' <summary>
	''' Shared ADO connection to the calc database; LoadDatabase opens it, UnloadDatabase closes it
	''' and sets it to Nothing, and every query below runs on it.
	''' </summary>
	Public adoRAWConn As ADODB.Connection

	Public Const ELEC_METH_NONE As Long = 0
	Public Const ELEC_METH_DDTABLE As Long = 1
	Public Const ELEC_METH_CALC As Long = 2

	''' <summary>
	''' Wet-bulb enthalpy table filled by InitializeENTHALPY: entry i holds the value at 35 + 2 × (i
	''' − 1) degrees, so entries 1 to 26 span 35 to 85 and entry 0 is never used. A zero in entry 1
	''' tells getEnth and getWB to fill the table first.
	''' </summary>
	Public ENTHALPY(26) As Double
	''' <summary>
	''' Ten coefficients for Calc10, used by FluidDensity for ethylene glycol, in the order Calc10
	''' multiplies them.
	''' </summary>
	Private EGDensity() As Double = {62.51661103, 0.120829122, 0.002066008, -0.000227423, _
									 -0.000215981, -0.0000799132, -0.000000730068, 0.000000326518, _
									 0.000000393622, 0.0000000498753}

	''' <summary>
	''' Same layout for propylene glycol; FluidDensity picks this set for any glycol percent of zero
	''' or more.
	''' </summary>
	Private PGDensity() As Double = {62.63375721, 0.094028082, -0.00114006, -0.00041419, _
									-0.000253805, -0.0000573323, -0.000000483369, 0.000000685754, _
									0.000000134212, 0.00000000593434}

	''' <summary>
	''' Highest ENTHALPY index that getEnth and getWB search.
	''' </summary>
	Private Const MAX_ENTHALPY As Short = 26
	''' <summary>
	''' Wet bulb belonging to ENTHALPY(1); getWB adds 2 degrees per table step from here.
	''' </summary>
	Private Const BASE_ENTHALPY As Short = 35

	Public gbUsingBDFanECMData As Boolean

	'GLOBAL LIMITS FOR SQL DATA VALUES
	Public gMin_CFM, gMax_CFM, gMin_PCT, gMax_PCT As Double
	''' <summary>
	''' FillRawData resets each limit it owns to 999999 and 0, or to a preset range, before scanning
	''' rows and widens it with SetMinMax. gMin_PCT and gMax_PCT are widened but never reset there.
	''' The SCT and SAT pair is filled only by the DX load.
	''' </summary>
	Public gMin_SCT, gMax_SCT, gMin_SAT, gMax_SAT As Double
	''' <summary>
	''' gMax_COOL_EDB is set to 110 by the cooling and DX loads and never widened from data, and
	''' callers use the entering wet bulb rather than gMin_COOL_EDB as the lower dry-bulb limit.
	''' </summary>
	Public gMin_COOL_EWB, gMax_COOL_EWB, gMin_COOL_EDB, gMax_COOL_EDB As Double
	Public gMin_COOL_GPM, gMax_COOL_GPM As Double
	Public gMin_HEAT_GPM, gMax_HEAT_GPM As Double
	Public gMin_COOL_EWT, gMax_COOL_EWT As Double
	Public gMin_HEAT_EWT, gMax_HEAT_EWT As Double
	''' <summary>
	''' For hot water FillRawData presets 40 to 60 and only widens it, so rows at 50 to 70 give 40
	''' to 70; the steam load starts it at 999999 and 0 so only the data counts.
	''' </summary>
	Public gMin_HEAT_EDB, gMax_HEAT_EDB As Double
	''' <summary>
	''' Preset to 2 and 6 by the steam load; GETSteamPerformance passes the pressure on without
	''' checking it against these.
	''' </summary>
	Public gMin_STEAM_PRESS, gMax_STEAM_PRESS As Double

	'TO ALLOW USE OF ALREADY DEFINED GLOBAL VARIABLE
	Public CurrentDataFile As String


	''' <summary>
	''' Rates a water or glycol coil: the cooling table (Type 1) is used when the entering water is
	''' colder than the entering air, otherwise the heating table (Type 3). WaterCalc either rates
	''' at the given GPM or, when GPM is zero and sLWT holds a target leaving water temperature,
	''' searches for the GPM. On return sLWT and sGPM hold the leaving water temperature and the
	''' flow. Returns 0 on success and 1 when no raw rows match.
	''' </summary>
	Function GETFluidPerformance(ByRef strUnit As String, ByRef iUnitSize As Integer,
								 ByRef theCFM As Integer, ByRef iROWS As Integer, ByRef sEDB As Double,
								 ByRef sEWB As Double, ByRef sEWT As Double,
								 ByRef sPct As Double, ByRef sGPM As Double,
								 ByRef sTLD As Double, ByRef sSLD As Double, ByRef sLDB As Double,
								 ByRef sLWB As Double, ByRef sLWT As Double, ByRef sWPD As Double,
								 ByRef sAPD As Double) As Long

		Dim RV As Long = 0
		Dim sSCT_Local As Double
		Dim sSAT_Local As Double
		Dim iPCT As Integer
		Dim dblLWT As Double
		Dim dblGPM As Double
		Dim FluidTemp As Double
		Dim iDatatype As Long

		' Outputs are zeroed so a failed load returns zeros; sLWT and sGPM are left alone because
		' they also carry inputs.
		sTLD = 0
		sSLD = 0
		sLDB = 0
		sLWB = 0
		sWPD = 0
		sAPD = 0

		' Example: EWT 45 with EDB 80 selects cooling; EWT 180 with EDB 60, or equal temperatures,
		' select heating.
		If sEWT < sEDB Then
			iDatatype = 1
		Else
			iDatatype = 3
		End If

		' iParam is 0 because the water queries do not filter on REF.
		If FillRawData(iDatatype, strUnit, iUnitSize, iROWS, 0) Then
			Dim theStatus As Double = checkLimits(theCFM, gMin_CFM, gMax_CFM)

			If iDatatype = 1 Then
				' The locals act as carriers: sSCT_Local holds the limited entering water
				' temperature, sSAT_Local the flow and dblLWT the entering wet bulb, matching
				' WaterCalc's EWT, GPM and EWB parameters.
				sSCT_Local = checkLimits(sEWT, gMin_COOL_EWT, gMax_COOL_EWT)
				sSAT_Local = checkLimits(sGPM, gMin_COOL_GPM, gMax_COOL_GPM)
				dblLWT = checkLimits(sEWB, gMin_COOL_EWB, gMax_COOL_EWB)
				' The dry bulb's lower limit is the entering wet bulb, and its upper limit is the
				' fixed gMax_COOL_EDB.
				FluidTemp = checkLimits(sEDB, sEWB, gMax_COOL_EDB)
			Else
				' Heating has no wet bulb, so dblLWT stays 0 and WaterCalc's heating input check
				' leaves EWB out.
				sSCT_Local = checkLimits(sEWT, gMin_HEAT_EWT, gMax_HEAT_EWT)
				sSAT_Local = checkLimits(sGPM, gMin_HEAT_GPM, gMax_HEAT_GPM)
				FluidTemp = checkLimits(sEDB, gMin_HEAT_EDB, gMax_HEAT_EDB)
			End If
			' CInt rounds halves to even, so 30.5 % becomes 30.
			iPCT = CInt(sPct)
			' With no flow, dblGPM carries the target leaving water temperature into WaterCalc's
			' LWT parameter, which makes WaterCalc solve for GPM; otherwise it stays 0 and LWT is
			' only computed.
			If sSAT_Local = 0 And sLWT > 0 Then
				dblGPM = sLWT
			End If

			' Argument order maps to WaterCalc's EWT, GPM, EDB, EWB, CFM, percent and LWT; the
			' Double variables given to its ByRef Single parameters are copied in and back out.
			Call WaterCalc(iDatatype, sSCT_Local, sSAT_Local, FluidTemp, dblLWT,
						   theStatus, iPCT, dblGPM, sTLD, sSLD, sWPD, sLDB, sLWB, sAPD)

			' dblGPM now holds the leaving water temperature and sSAT_Local the flow WaterCalc
			' used or solved.
			sLWT = CSng(RFormat(dblGPM, 1, -1))
			sGPM = CSng(RFormat(sSAT_Local, 1, -1))
			' WaterCalc keeps loads in thousands, as its 1.1 × CFM × ΔT and 4.5 × CFM × Δh
			' relations show by applying them to TLD × 1000; 12.3 becomes 12300.
			sTLD = CDbl(RFormat(sTLD, 1, -1)) * 1000
			sSLD = CDbl(RFormat(sSLD, 1, -1)) * 1000
			sWPD = CSng(RFormat(sWPD, 1, -1))
			sLDB = CSng(RFormat(sLDB, 1, -1))
			sLWB = CSng(RFormat(sLWB, 1, -1))
			sAPD = CSng(RFormat(sAPD, 1, -1))


		Else
			' No rows for this unit, size, type and row count, so the outputs stay zero.
			RV = 1
		End If

		GETFluidPerformance = RV

	End Function
	''' <summary>
	''' Rates a water coil from the tables FillRawData loaded for datatype 1 (cooling) or 3
	''' (heating). Totcorrection sets the sign of the water temperature change, so LWT = EWT +
	''' Totcorrection × TLD × 1000 / (fluidHeatCap × GPM) rises for cooling and falls for heating.
	''' With GPM given the capacity is read directly; with GPM 0 the flow is searched until the
	''' leaving water matches the LWT passed in. Sensible load, pressure drops and leaving air then
	''' come from the InterpPair calls, and cooling results get the bypass correction. APD is not
	''' zeroed here.
	''' </summary>
	Public Sub WaterCalc(ByVal datatype As Long, _
					   ByVal EWT As Single, ByRef GPM As Single, _
					   ByVal EDB As Single, ByVal EWB As Single, _
					   ByVal theCFM As Single, ByVal theFluidPct As Integer, _
					   ByRef LWT As Single, ByRef TLD As Single, _
					   ByRef SLD As Single, ByRef WPD As Single, _
					   ByRef LDB As Single, ByRef LWB As Single, ByRef APD As Single)

		Dim BF As Single
		Dim BypassLoad As Single
		Dim atADP As Boolean
		Dim Totcorrection As Single
		Dim BF_SLD_ThresholdVal As Single

		' Any runtime error jumps to the end and leaves the outputs as far as they were computed.
		On Error GoTo ExitSub
		TLD = 0
		SLD = 0
		WPD = 0
		LDB = 0
		LWB = 0

		Dim cfm As Single = theCFM
		Dim beingOverridden As Boolean = False
		' Heat capacity per unit of flow for the given glycol percent; every LWT formula below
		' divides by it.
		Dim fluidHeatCap As Single = GetFluidHeatCapGal(1, theFluidPct)
		Select Case datatype
			Case 1
				' The product is zero when any input is zero, which exits with zeroed outputs; GPM
				' + LWT lets either a flow or a target LWT satisfy it.
				If EWT * (GPM + LWT) * EDB * EWB * theCFM = 0 Then Exit Sub
				Totcorrection = 1 'global corr from the EWT to the APD, LWT, TLD, SLD and LDB variables
				atADP = True
			Case 3
				' Heating leaves EWB out of the check, since GETFluidPerformance passes 0 for it.
				If EWT * (GPM + LWT) * EDB * theCFM = 0 Then Exit Sub
				Totcorrection = -1 'global corr from the EWT to the APD, LWT, TLD, SLD and LDB variables
				atADP = False
		End Select

		'Correct the LWT to the target table via the GPM in/out parameter
		If GPM = 0 Then

			' Search mode starts at the largest tabulated GPM (index num_idx) for cooling and the
			' smallest (index 1) for heating; later steps move the index by −Totcorrection,
			' downward for cooling and upward for heating.
			Dim LWT_Guess As Double = 0
			Dim iteration_count As Integer = 0
			Const idx_GPM_Key As Short = 4
			Const idx_GPM As Integer = 1
			Dim idx_GPM_Max As Integer = num_idx(datatype, idx_GPM_Key)
			Dim gpm_idx As Integer
			Dim trial_gpm As Double
			If atADP Then
				gpm_idx = idx_GPM_Max
				trial_gpm = Key_Values(datatype, idx_GPM_Key, gpm_idx)
				TLD = GetCoolCapacity(cfm, EDB, EWB, EWT, trial_gpm, theFluidPct)
			Else
				gpm_idx = idx_GPM
				trial_gpm = Key_Values(datatype, idx_GPM_Key, gpm_idx)
				TLD = GetHeatCapacity(cfm, EDB, EWT, trial_gpm, theFluidPct)
			End If

			' Example: EWT 45, TLD 60 (thousands), trial_gpm 12 and a fluidHeatCap of 500 give 45
			' + 60000 / 500 / 12 = 55.
			LWT_Guess = EWT + Totcorrection * (TLD * 1000 / fluidHeatCap / trial_gpm)
			' A bracket value of 0 means that side has not been found yet.
			Dim last_LWT_Val_Low As Double = 0
			Dim last_LWT_Val_High As Double = 0
			Dim saved_gpm, last_gpm_val_low, last_gpm_val_high As Double
			'retry loop
			Do While System.Math.Round(LWT_Guess * 100) <> System.Math.Round(CDbl(LWT * 100))
				' The loop runs until the guess matches the target to hundredths, or until a
				' branch gives up by copying the guess into LWT, which makes the next test equal.
				saved_gpm = trial_gpm

				If TLD >= 0 Then
					' Guess below target: it becomes the low bracket, then GPM is interpolated
					' between both brackets or, while no high bracket exists, moved one table
					' flow.
					If LWT_Guess < LWT And gpm_idx > 0 Then 'Add PribeVo-248
						last_LWT_Val_Low = LWT_Guess
						last_gpm_val_low = trial_gpm
						If last_LWT_Val_High > 0 Then
							'interpolate on GPM and LWT
							trial_gpm = Interpolate(LWT, last_LWT_Val_Low, last_LWT_Val_High, last_gpm_val_low, last_gpm_val_high)
						Else 'become discrete on gpm and follow it 1 value
							' Subtracting Totcorrection moves down one flow for cooling and up one
							' for heating; leaving the table range accepts the current guess.
							gpm_idx -= Totcorrection
							If gpm_idx < idx_GPM Or gpm_idx > idx_GPM_Max Then
								LWT = LWT_Guess
							Else
								trial_gpm = Key_Values(datatype, idx_GPM_Key, gpm_idx)
							End If
						End If

					ElseIf LWT_Guess > LWT Then 'Add PribeVo-248
						' Guess above target: it becomes the high bracket; if no low bracket was
						' ever found, the starting flow already overshoots and the guess is
						' accepted.
						last_LWT_Val_High = LWT_Guess
						last_gpm_val_high = trial_gpm
						If gpm_idx < idx_GPM Or gpm_idx > idx_GPM_Max Or last_LWT_Val_Low = 0 Then
							LWT = LWT_Guess
						Else 'interpolate on GPM and LWT
							' Linear interpolation of GPM at the target LWT between the two
							' brackets, refined on later passes as either bracket is replaced.
							trial_gpm = Interpolate(LWT, last_LWT_Val_Low, last_LWT_Val_High, last_gpm_val_low, last_gpm_val_high)
						End If
					End If
				Else
					' A negative capacity stops the search and accepts the guess.
					LWT = LWT_Guess
				End If

				' Re-rate at the new flow so the next pass compares a fresh guess.
				If atADP Then
					TLD = GetCoolCapacity(cfm, EDB, EWB, EWT, trial_gpm, theFluidPct)
				Else
					TLD = GetHeatCapacity(cfm, EDB, EWT, trial_gpm, theFluidPct)
				End If

				LWT_Guess = EWT + Totcorrection * (TLD * 1000 / fluidHeatCap / trial_gpm)
				iteration_count += 1
			Loop
			' The total load is re-read from the last interpolation and the solved flow is
			' returned through GPM.
			TLD = InterpPairQT(1)
			GPM = trial_gpm
		Else
			If atADP Then
				bShowInterpTLD = True
				TLD = GetCoolCapacity(cfm, EDB, EWB, EWT, GPM, theFluidPct)
			Else
				TLD = GetHeatCapacity(cfm, EDB, EWT, GPM, theFluidPct)
			End If
		End If
		' Cooling reads sensible load from the table; total and sensible within 1 (thousand) mark
		' a dry coil, which later forces total to equal the adjusted sensible. Heating has only
		' sensible load.
		If atADP Then
			SLD = InterpPairQS(1)
			If System.Math.Abs(TLD - SLD) < 1 Then
				beingOverridden = True
			End If
		Else
			SLD = TLD
		End If
		' For water types FillRawData stores the WPD column in PD_Values and the PD column in
		' APD_Values, so WPD here is the water-side drop.
		WPD = InterpPairPD(1)
		LDB = InterpPairLDB(1)
		LWB = InterpPairLWB(1)
		APD = InterpPairAPD(1)

		If atADP Then
			BF = InterpPairBF(1)
			' Bypass correction around an 80-degree entering dry bulb: BF 0.1 and EDB 85 give 1.1
			' × 0.9 × 5 = 4.95, and with 2000 CFM 9.9 is added to SLD; at EDB 80 nothing changes
			' and below 80 SLD drops.
			BF_SLD_ThresholdVal = 1.1 * (1 - BF) * (EDB - 80)
			If BF_SLD_ThresholdVal <> 0 Then
				Dim FluidDegF As Single = BF_SLD_ThresholdVal
				BypassLoad = FluidDegF * theCFM / 1000
				Dim BackupTLD As Single
				BackupTLD = TLD
				SLD = BypassLoad + SLD
				' Total may not fall below sensible, and a dry coil follows the sensible load.
				If beingOverridden Or (TLD < SLD) Then
					TLD = SLD
				End If
				' Leaving dry bulb from the sensible relation 1.1 × CFM × ΔT, and leaving wet bulb
				' from the enthalpy drop, capped at the dry bulb.
				LDB = EDB - (SLD * 1000) / (1.1 * cfm)
				LWB = CalcLWB(EWB, TLD * 1000, theCFM)
				If LWB > LDB Then
					LWB = LDB
				End If
			End If
		End If

		' Final LWT from the finished load and flow; skipped when either factor is zero to avoid
		' dividing by zero.
		If fluidHeatCap * GPM <> 0 Then LWT = EWT + Totcorrection * (TLD * 1000 / fluidHeatCap / GPM)

		'enforce physical law sanity checks - makes test valid
		If SLD > TLD Then
			' Sensible may not exceed total.
			SLD = TLD
		End If
		' These two lines replace the LDB and LWB from the table and bypass step. Totcorrection
		' flips the sign so heating raises the air: EDB 60, SLD 50 and 2000 CFM give 60 + 50000 /
		' 2200 ≈ 82.7.
		LDB = EDB - Totcorrection * (SLD * 1000) / (1.1 * cfm)
		LWB = CalcLWB(EWB, TLD * 1000, theCFM)
		' Heating changes no moisture, so the wet bulb is set to the dry bulb; cooling only caps
		' it.
		If (LWB > LDB) Or atADP = False Then
			LWB = LDB
		End If
ExitSub:
	End Sub

	''' <summary>
	''' Rates a DX coil from the Type 2 table for refrigerant code iRef (REF column, which must be
	''' above 0). Capacity is interpolated on limited CFM, EDB, EWB, SCT and SAT, then sensible load
	''' and leaving air get the same bypass rule as WaterCalc. Returns 0 on success and 1 when no
	''' raw rows match, with loads in whole units.
	''' </summary>
	Function GETDXPerformance(ByRef strUnit As String, ByRef iUnitSize As Short,
				  ByRef iRef As Short, ByRef theCFM As Short,
				  ByRef iROWS As Short, ByRef sEDB As Single,
				  ByRef sEWB As Single, ByRef sSCT As Single,
				  ByRef sSAT As Single, ByRef sTLD As Single,
				  ByRef sSLD As Single, ByRef sLDB As Single,
				  ByRef sLWB As Single, ByRef sPD As Single) As Long

		Dim TLD As Single
		Dim SLD As Single
		Dim LDB As Single
		Dim LWB As Single
		Dim PD As Single
		Dim BF As Single
		Dim BypassLoad As Single
		Dim atADP As Boolean = False

		'Init vars so that all exit points will be satisfied
		sTLD = 0
		sSLD = 0
		sLDB = 0
		sLWB = 0
		sPD = 0

		GETDXPerformance = 0
		If FillRawData(2, strUnit, CInt(iUnitSize), CInt(iROWS), CInt(iRef)) Then

			'check the limits and select into global variables the closest edges to interp on
			Dim theStatus As Single = checkLimits(theCFM, gMin_CFM, gMax_CFM)
			' SCT and SAT limits exist only after a DX load.
			Dim SCT As Single = checkLimits(sSCT, gMin_SCT, gMax_SCT)
			Dim SAT As Single = checkLimits(sSAT, gMin_SAT, gMax_SAT)
			Dim EWB As Single = checkLimits(sEWB, gMin_COOL_EWB, gMax_COOL_EWB)
			Dim EDB As Single = checkLimits(sEDB, sEWB, gMax_COOL_EDB)

			'Interpolate on CFM, EDB, EWB, SCT and SAT
			TLD = GetDXCapacity(theStatus, EDB, EWB, SCT, SAT)
			' A total within 1 of sensible marks the dry-coil case, which later forces total to
			' equal the adjusted sensible.
			SLD = InterpPairQS(1)
			If System.Math.Abs(TLD - SLD) < 1 Then
				atADP = True
			End If
			' For DX the PD column is what FillRawData put in PD_Values.
			PD = InterpPairPD(1)
			LDB = InterpPairLDB(1)
			LWB = InterpPairLWB(1)
			BF = InterpPairBF(1)

			'Modify the SLD by the empirical BF change specific for the DX Coil
			BypassLoad = 1.1 * (1 - BF) * (EDB - 80)
			If BypassLoad <> 0 Then
				' The raw theCFM, not the limited value used for capacity, scales the bypass load
				' and the leaving dry bulb.
				SLD = BypassLoad * theCFM / 1000 + SLD 'add in bypass
				If atADP Or (TLD < SLD) Then
					TLD = SLD
				End If
				' Example: EDB 80, SLD 44 and 2000 CFM give 80 − 44000 / 1.1 / 2000 = 60.
				LDB = EDB - SLD * 1000 / 1.1 / theCFM
				LWB = CalcLWB(EWB, TLD * 1000, CSng(theCFM))
				If LWB > LDB Then LWB = LDB
			End If

			' Loads are scaled from thousands to whole units.
			sTLD = CSng(CDbl(RFormat(TLD, 1, -1)) * 1000)
			sSLD = CSng(CDbl(RFormat(SLD, 1, -1)) * 1000)
			sPD = CSng(RFormat(PD, 1, -1))
			sLDB = CSng(RFormat(LDB, 1, -1))
			sLWB = CSng(RFormat(LWB, 1, -1))

		Else
			'Return the "Fail" code since no data in database means unit is out of the product range table
			GETDXPerformance = 1
		End If

	End Function

	''' <summary>
	''' Rates a steam coil from the Type 4 table, using REF 1 for high capacity and 0 otherwise.
	''' Capacity is interpolated on limited CFM and entering air temperature at the given pressure.
	''' When the capacity is not positive the outputs stay zero with a return of 0; the return is 1
	''' when no rows match.
	''' </summary>
	Function GETSteamPerformance(ByRef strUnit As String, ByRef iUnitSize As Short,
								 ByRef bHighCapacity As Boolean, ByRef theCFM As Short,
								 ByRef iROWS As Short, ByRef sEDB As Single,
								 ByRef sPRESSURE As Single, ByRef sTLD As Single,
								 ByRef sLDB As Single) As Long

		Dim TLD As Single
		Dim LDB As Single
		Dim SteamPressure As Single
		Dim FluidTemp As Single
		Dim factor As Double
		Dim DegF As Double


		GETSteamPerformance = 0
		'Init vars so that all exit points will be satisfied
		sTLD = 0
		sLDB = 0


		Dim SteamCapacityIndex As Integer = 0
		If bHighCapacity = True Then
			SteamCapacityIndex = 1
		End If
		'Process actual steam performance calculations
		If FillRawData(4, strUnit, CInt(iUnitSize), CInt(iROWS), SteamCapacityIndex) Then
			'check the limits and select into global variables the closest edges to interp on
			Dim theStatus As Single = checkLimits(theCFM, gMin_CFM, gMax_CFM)
			FluidTemp = checkLimits(sEDB, gMin_HEAT_EDB, gMax_HEAT_EDB)
			SteamPressure = sPRESSURE

			TLD = GetSteamCapacity(theStatus, FluidTemp, SteamPressure)

			If TLD > 0 Then
				' "Blues Specific - DE15107" -- Steam 5 pound is the 'F' ratings and needs no changes
				If SteamPressure = 5 Then
					' At 5 the table values are used as they stand; SteamFactor also returns 1
					' there.
					LDB = InterpPairLDB(1)
				Else
					' Other pressures scale the load and compute leaving air from 1.085 × CFM ×
					' ΔT: factor 1.05 on 100 gives 105, and with 2000 CFM and 50 entering, LDB =
					' 50 + 105000 / 2170 ≈ 98.4.
					factor = SteamFactor(SteamPressure, FluidTemp)
					TLD = TLD * factor
					DegF = (TLD * 1000) / (theCFM * 1.085)
					LDB = FluidTemp + DegF
				End If

				' Load scaled from thousands to whole units.
				sTLD = CSng(RFormat(TLD, 1, -1)) * 1000
				sLDB = CSng(RFormat(LDB, 1, -1))
			End If
		Else
			'PribeVo - BD-35 ensuring selection does not cause crash when value is out of bounds return error.
			GETSteamPerformance = 1
		End If

	End Function

	''' <summary>
	''' Ratio of two lines in EDB whose intercepts come from a cubic in pressure; the constant
	''' 1.4100004 equals that cubic at 5, so the factor is exactly 1 at 5 and varies smoothly around
	''' it. Example: at 2 the cubic gives 1.37, and at EDB 60 the factor is (−0.372 + 1.37) /
	''' (−0.372 + 1.4100004) ≈ 0.961.
	''' </summary>
	Public Function SteamFactor(ByVal thePressure As Double, ByVal theEDB As Double) As Double

		'DE15019

		Dim A, B As Double

		If thePressure = 5 Then
			SteamFactor = 1
			Exit Function
		End If
		B = 1.4100004000000002
		A = -0.0062 * theEDB + B

		B = 0.00009167 * thePressure ^ 3 - 0.001975 * thePressure ^ 2 + 0.02358333 * thePressure + 1.33
		SteamFactor = (-0.0062 * theEDB + B) / A

	End Function


	''' <summary>
	''' Opens adoRAWConn on the file found by GetCalcDataFilename through the Jet 4.0 OLE DB
	''' provider. Returns True only when the open succeeds; a missing file or a failed open shows a
	''' message box and returns False.
	''' </summary>
	Public Function LoadDatabase() As Boolean
		Dim theFilePath As String = ""

		LoadDatabase = False
		Try
			theFilePath = GetCalcDataFilename()
			If theFilePath <> "" Then
				adoRAWConn = New ADODB.Connection
				adoRAWConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & theFilePath & ";Persist Security Info=False")
				LoadDatabase = True
			Else
				MsgBox("LoadDatabase - Could not find or Open the database! (\Calc Data.mdb)  .", MsgBoxStyle.Critical)
			End If
		Catch ex As Exception
			MsgBox("LoadDatabase - Could not find or Open the database! (" & theFilePath & ")  .", MsgBoxStyle.Critical)
		End Try

	End Function

	Public Function UnloadDatabase() As Boolean
		If Not adoRAWConn Is Nothing Then
			' 1 is the ADO open state; only an open connection is closed, so one that never opened
			' raises no error.
			If adoRAWConn.State = 1 Then
				adoRAWConn.Close()
			End If
			adoRAWConn = Nothing
		End If
		' Always reports success, even when nothing was open.
		UnloadDatabase = True

	End Function

	'This function allows the data to be stored in a different location after multiuser install...2.60
	Function GetCalcDataFilename() As String
		' Looks for the database in three folders in turn, first directly and then in a databases
		' subfolder: the per-user data folder, gstrDatabasePath, then the program folder. Returns
		' the first existing path, or an empty string after a message box listing the folders; any
		' exception also yields an empty string.
		Dim path As String = ""
		Try

			' Sets the shared CurrentProgramPath as a side effect.
			CurrentProgramPath = My.Application.Info.DirectoryPath

			'First check for the data path variable...
			Dim app_data As String
			'This address is what is expected when multi-user clickonce install is used...
			If System.Deployment.Application.ApplicationDeployment.IsNetworkDeployed Then
				' Network-deployed installs use their deployment data folder; others use the
				' per-user local application data path.
				app_data = System.Deployment.Application.ApplicationDeployment.CurrentDeployment.DataDirectory
			Else
				app_data = System.Windows.Forms.Application.LocalUserAppDataPath
			End If

			' File.Exists, not Dir: under Mono, Dir throws for a folder that does not exist, which ended the search.
			path = app_data + RAW_CALC_DATABASE_NAME
			If Not IO.File.Exists(path) Then
				path = app_data + "\databases\Calc Data.mdb" 'subfolder
				If Not IO.File.Exists(path) Then

					path = gstrDatabasePath + RAW_CALC_DATABASE_NAME
					If Not IO.File.Exists(path) Then
						path = gstrDatabasePath + "\databases\Calc Data.mdb" 'subfolder
						If Not IO.File.Exists(path) Then

							path = CurrentProgramPath + RAW_CALC_DATABASE_NAME
							If Not IO.File.Exists(path) Then
								path = CurrentProgramPath + "\databases\Calc Data.mdb" 'subfolder
								If Not IO.File.Exists(path) Then
									path = ""
								End If
							End If
						End If
					End If
				End If
			End If

			If path = "" Then
				MsgBox(String.Format(String.Format("FAILURE! app_data = [{0}] {1} gstrDatabasePath = [{2}] {3} CurrentProgramPath = [{4}]",
								app_data, vbCrLf, gstrDatabasePath, vbCrLf, CurrentProgramPath)))
			End If

		Catch ex As Exception
			path = ""
		End Try
		GetCalcDataFilename = path
	End Function

	''' <summary>
	''' For each of six keys, finds in Key_Values(datatype, key, 1 to num_idx) the indices idx_L and
	''' idx_H that bracket target_values(key), clearing do_interp on an exact hit. Keys must be
	''' ascending, as FillRawData's ORDER BY supplies them. Example with keys 50, 60, 70: 65 gives 2
	''' and 3, and 60 gives 2 and 2 with no interpolation.
	''' </summary>
	Public Sub InterpFindMinMax(ByRef datatype As Integer, ByRef target_values() As Single)
		Dim i As Short
		For i = 0 To 5
			idx_L(i) = 0
			idx_H(i) = 0
		Next i
		'first find which half of the graph to start the interpolation
		For i = 0 To 5
			' Starting at 1 means a key with no values (num_idx 0) keeps indices 1 and 1, so
			' Interpolate returns the low value.
			idx_L(i) = 1
			idx_H(i) = 1
			do_interp(i) = True
			Dim limit As Short = num_idx(datatype, i)
			Dim j As Short
			For j = 1 To limit
				' Each value below the target moves the low index up; the first value above it
				' sets the high index and ends the scan.
				If target_values(i) = Key_Values(datatype, i, j) Then
					idx_L(i) = j
					idx_H(i) = j
					do_interp(i) = False
					Exit For
				ElseIf target_values(i) > Key_Values(datatype, i, j) Then
					idx_L(i) = j
					idx_H(i) = j
				ElseIf target_values(i) < Key_Values(datatype, i, j) Then
					idx_H(i) = j
					Exit For
				End If
			Next j
			'BUGFIX 934 AND 954
			If do_interp(i) = True AndAlso idx_L(i) = idx_H(i) Then

				' Target outside the table leaves both indices equal, so the first or last two
				' keys are used and Interpolate extrapolates. Example: 45 gives 1 and 2, 80 gives
				' 2 and 3; with a single key both stay 1.
				If idx_L(i) = 1 Then
					'Out of range low (Fan table may not be applied yet)
					If num_idx(datatype, i) > 1 Then
						idx_H(i) = 2
					End If
				Else
					'Out of range high (Fan table may not be applied yet)
					idx_L(i) = num_idx(datatype, i) - 1
					idx_H(i) = num_idx(datatype, i)
				End If
			End If
			'BUGFIX 934 AND 954
		Next i
	End Sub

	'This code assumes that the key values are at the Lower Key Index for all unneeded keys
	Public Function InterpOnKey(ByRef datatype As Integer, ByRef target_values() As Single, _
							   ByRef KeyIndex As Short, ByRef low_value As Single, ByRef high_value As Single) As Single

		' Requires InterpFindMinMax to have run for the same datatype and targets, since it reads
		' idx_L and idx_H for this key; with equal indices it returns low_value.
		Dim tmp As Single
		tmp = Interpolate(target_values(KeyIndex), Key_Values(datatype, KeyIndex, idx_L(KeyIndex)), Key_Values(datatype, KeyIndex, idx_H(KeyIndex)), low_value, high_value)
		If PrintDebugFlag Then
			Debug.Print("InterpOnKey Interpolated Value = " & tmp & " on key=" & KeyIndex & " Between: (" & idx_L(KeyIndex) & "," & idx_H(KeyIndex) & ") Values: (" & low_value & "," & high_value & ")")
		End If
		InterpOnKey = tmp
	End Function


	''' <summary>
	''' Straight line through (x1, y1) and (x2, y2) evaluated at X, extrapolating outside the pair.
	''' Example: X 65 between 60 and 70 with values 10 and 20 gives 15. Equal x1 and x2 return y1
	''' instead of dividing by zero.
	''' </summary>
	Public Function Interpolate(ByRef X As Single, ByRef x1 As Single, ByRef x2 As Single, ByRef y1 As Single, ByRef y2 As Single) As Single
		Dim m As Single
		If x2 = x1 Then
			m = y1
		Else
			m = (y2 - y1) * ((X - x1) / (x2 - x1)) + y1
		End If
		Interpolate = m
	End Function


	''' <summary>
	''' Loads every Raw Capacity row for one unit, size, type and row count into the shared arrays
	''' and limits. Rows arrive sorted by key columns, and checkChange numbers each distinct key
	''' value within its parent group, so each value lands at QT_Values(datatype, cfm index, pct
	''' index, key 2, key 3, key 4) and its sibling arrays. Key_Values keeps one list per key that
	''' later groups overwrite, so every parent group must hold the same set of lower key values.
	''' Returns True when at least one row was read; bad parameters or any exception return False.
	''' </summary>
	Public Function FillRawData(ByRef datatype As Long, ByRef strUnit As String,
								ByRef unitSize As Integer, ByRef numRows As Integer,
								Optional ByRef iParam As Integer = 0) As Boolean

		Dim data_index As Short
		Dim str_qry As String
		Dim rstRAWData As New ADODB.Recordset
		Dim dblData As Double

		Dim miniCFM As Short
		Dim miniPCT As Short
		Dim miniSCT As Short
		Dim miniEWT As Short
		Dim miniEDB As Short
		Dim miniEWB As Short
		Dim miniSAT As Short
		Dim miniGPM As Short

		Dim lastCFM As Single = 0
		Dim lastPct As Single
		Dim lastEWT As Single
		Dim lastEDB As Single
		Dim lastEWB As Single
		Dim lastGPM As Single
		Dim lastSCT As Short
		Dim lastSAT As Short

		'init return value
		FillRawData = False

		Try
			' Make sure parameters are set before attempting to acquire raw data
			If (Len(strUnit) = 0) Or (unitSize <= 0) Or (numRows <= 0 Or ((datatype = 2) And iParam <= 0)) Then

			Else

				data_index = 0

				' DX needs a positive REF in iParam; the other types accept 0.
				Select Case datatype
					Case 2
						' Quotes in the unit name are doubled for the SQL string literal.
						str_qry = "SELECT * From [Raw Capacity] Where ((([Raw Capacity].Unit) = '" & _
						Replace(strUnit, "'", "''") & "') And (([Raw Capacity].UnitSize) = " & unitSize & ") And (([Raw Capacity].REF) = " & iParam & ") And (([Raw Capacity].Type) = " & 2 & ") And (([Raw Capacity].[ROWS]) = " & numRows & ")) ORDER BY [Raw Capacity].CFM, [Raw Capacity].SCT, [Raw Capacity].EWB, [Raw Capacity].SAT, [Raw Capacity].UnitSize, [Raw Capacity].Type, [Raw Capacity].[Rows]"
						rstRAWData.Open(str_qry, adoRAWConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

						data_index = 0

						' Lower keys start at index 1 with last value −1, so checkChange keeps the
						' first row at index 1; miniCFM starts at 0, so the first row moves it to
						' 1.
						miniEWB = 1
						miniSCT = 1
						miniSAT = 1
						miniPCT = 1
						lastEWB = -1
						lastSCT = -1
						lastSAT = -1
						lastPct = -1
						' Limits start inverted so the first row sets both ends.
						gMin_CFM = 999999
						gMax_CFM = 0
						gMin_SCT = 999999
						gMax_SCT = 0
						gMin_SAT = 999999
						gMax_SAT = 0
						gMin_COOL_EWB = 999999
						gMax_COOL_EWB = 0
						gMin_COOL_EDB = 999999
						gMax_COOL_EDB = 110
						Do While rstRAWData.EOF = False
							data_index += 1
							' A row with no wet bulb takes its dry bulb as the EWB key.
							If GetRawFieldDbl(rstRAWData, "EWB") = 0 Then
								rstRAWData.Fields("EWB").Value = GetRawFieldDbl(rstRAWData, "EDB")
							End If
							dblData = GetRawFieldDbl(rstRAWData, "CFM") : SetMinMax(dblData, gMin_CFM, gMax_CFM)
							dblData = GetRawFieldDbl(rstRAWData, "PCT") : SetMinMax(dblData, gMin_PCT, gMax_PCT)
							dblData = GetRawFieldDbl(rstRAWData, "SCT") : SetMinMax(dblData, gMin_SCT, gMax_SCT)
							dblData = GetRawFieldDbl(rstRAWData, "SAT") : SetMinMax(dblData, gMin_SAT, gMax_SAT)
							dblData = GetRawFieldDbl(rstRAWData, "EWB") : SetMinMax(dblData, gMin_COOL_EWB, gMax_COOL_EWB)
							' A change at one level resets every lower index to 0, so the next
							' checkChange on those levels starts them again at 1.
							If checkChange(2, 0, miniCFM, GetRawFieldDbl(rstRAWData, "CFM"), lastCFM) Then
								'cfm changed, set next level keys
								miniPCT = 0
								miniSCT = 0
								miniEWB = 0
								miniSAT = 0
							End If

							If checkChange(2, 1, miniPCT, GetRawFieldDbl(rstRAWData, "PCT"), lastPct) Then
								miniSCT = 0
								miniEWB = 0
								miniSAT = 0
							End If

							If checkChange(2, 2, miniSCT, GetRawFieldDbl(rstRAWData, "SCT"), lastSCT) Then
								miniEWB = 0
								miniSAT = 0
							End If

							If checkChange(2, 3, miniEWB, GetRawFieldDbl(rstRAWData, "EWB"), lastEWB) Then
								miniSAT = 0
							End If

							checkChange(2, 4, miniSAT, GetRawFieldDbl(rstRAWData, "SAT"), lastSAT)

							'store the values at the key indexes
							QT_Values(2, miniCFM, miniPCT, miniSCT, miniEWB, miniSAT) = GetRawFieldDbl(rstRAWData, "TLD")
							' For DX the PD column goes to PD_Values and WPD to APD_Values; the
							' water types store them the other way round.
							QS_Values(2, miniCFM, miniPCT, miniSCT, miniEWB, miniSAT) = GetRawFieldDbl(rstRAWData, "SLD")
							PD_Values(2, miniCFM, miniPCT, miniSCT, miniEWB, miniSAT) = GetRawFieldDbl(rstRAWData, "PD")
							LDB_Values(2, miniCFM, miniPCT, miniSCT, miniEWB, miniSAT) = GetRawFieldDbl(rstRAWData, "LDB")
							LWB_Values(2, miniCFM, miniPCT, miniSCT, miniEWB, miniSAT) = GetRawFieldDbl(rstRAWData, "LWB")
							BF_Values(2, miniCFM, miniPCT, miniSCT, miniEWB, miniSAT) = GetRawFieldDbl(rstRAWData, "bf")
							APD_Values(2, miniCFM, miniPCT, miniSCT, miniEWB, miniSAT) = GetRawFieldDbl(rstRAWData, "WPD")

							rstRAWData.MoveNext()
						Loop

						rstRAWData.Close()

					Case 1, 3
						' Water tables are keyed by CFM, PCT, EWT, EWB and GPM, in the same order
						' as the ORDER BY.
						str_qry = "SELECT * From [Raw Capacity] Where ((([Raw Capacity].Unit) = '" & _
						Replace(strUnit, "'", "''") & "') And (([Raw Capacity].UnitSize) = " & unitSize & _
						") And (([Raw Capacity].Type) = " & datatype & ") And (([Raw Capacity].[ROWS]) = " & _
						numRows & ")) ORDER BY [Raw Capacity].CFM, [Raw Capacity].PCT, [Raw Capacity].EWT, [Raw Capacity].EDB, [Raw Capacity].EWB, [Raw Capacity].GPM, [Raw Capacity].UnitSize, [Raw Capacity].Type, [Raw Capacity].[Rows]"

						rstRAWData.Open(str_qry, adoRAWConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

						data_index = 0

						miniCFM = 1
						miniEWB = 1
						miniEWT = 1
						miniGPM = 1
						miniPCT = 1
						lastCFM = -1
						lastEWB = -1
						lastEWT = -1
						lastGPM = -1
						lastPct = -1

						gMin_CFM = 999999
						gMax_CFM = 0
						' Only the limits of the selected type are reset; the other type's limits
						' keep their last values.
						If datatype = 1 Then
							gMin_COOL_EWB = 999999
							gMax_COOL_EWB = 0
							gMax_COOL_EDB = 110
							gMin_COOL_GPM = 999999
							gMax_COOL_GPM = 0
							gMin_COOL_EWT = 999999
							gMax_COOL_EWT = 0
						Else
							gMin_HEAT_GPM = 999999
							gMax_HEAT_GPM = 0
							gMin_HEAT_EWT = 999999
							gMax_HEAT_EWT = 0
							' Heating dry-bulb limits start at 40 to 60 and only widen with the
							' data.
							gMin_HEAT_EDB = 40
							gMax_HEAT_EDB = 60
						End If
						Do While rstRAWData.EOF = False
							data_index += 1
							If GetRawFieldDbl(rstRAWData, "EWB") = 0 Then
								rstRAWData.Fields("EWB").Value = GetRawFieldDbl(rstRAWData, "EDB")
							End If
							dblData = GetRawFieldDbl(rstRAWData, "CFM") : SetMinMax(dblData, gMin_CFM, gMax_CFM)
							If datatype = 1 Then
								'Cooling
								dblData = GetRawFieldDbl(rstRAWData, "GPM") : SetMinMax(dblData, gMin_COOL_GPM, gMax_COOL_GPM)
								dblData = GetRawFieldDbl(rstRAWData, "EWB") : SetMinMax(dblData, gMin_COOL_EWB, gMax_COOL_EWB)
								dblData = GetRawFieldDbl(rstRAWData, "EWT") : SetMinMax(dblData, gMin_COOL_EWT, gMax_COOL_EWT)
							Else
								dblData = GetRawFieldDbl(rstRAWData, "GPM") : SetMinMax(dblData, gMin_HEAT_GPM, gMax_HEAT_GPM)
								dblData = GetRawFieldDbl(rstRAWData, "EDB") : SetMinMax(dblData, gMin_HEAT_EDB, gMax_HEAT_EDB)
								dblData = GetRawFieldDbl(rstRAWData, "EWT") : SetMinMax(dblData, gMin_HEAT_EWT, gMax_HEAT_EWT)
							End If

							If checkChange(datatype, 0, miniCFM, GetRawFieldDbl(rstRAWData, "CFM"), lastCFM) Then
								'cfm changed, set next level keys
								miniPCT = 0
								miniEWT = 0
								miniEWB = 0
								miniGPM = 0
							End If

							If checkChange(datatype, 1, miniPCT, GetRawFieldDbl(rstRAWData, "pct"), lastPct) Then
								'pct changed, set all key values below level 2 to 0
								miniEWT = 0
								miniEWB = 0
								miniGPM = 0
							End If

							If checkChange(datatype, 2, miniEWT, GetRawFieldDbl(rstRAWData, "EWT"), lastEWT) Then
								'EWT changed, set all key values below level 3 to 0
								miniEWB = 0
								miniGPM = 0
							End If

							If checkChange(datatype, 3, miniEWB, GetRawFieldDbl(rstRAWData, "EWB"), lastEWB) Then
								'EWB changed, set all key values below level 4 to 0
								miniGPM = 0
							End If

							checkChange(datatype, 4, miniGPM, GetRawFieldDbl(rstRAWData, "GPM"), lastGPM)

							'store the values at the key indexes
							QT_Values(datatype, miniCFM, miniPCT, miniEWT, miniEWB, miniGPM) = GetRawFieldDbl(rstRAWData, "TLD")
							QS_Values(datatype, miniCFM, miniPCT, miniEWT, miniEWB, miniGPM) = GetRawFieldDbl(rstRAWData, "SLD")
							PD_Values(datatype, miniCFM, miniPCT, miniEWT, miniEWB, miniGPM) = GetRawFieldDbl(rstRAWData, "WPD")
							LDB_Values(datatype, miniCFM, miniPCT, miniEWT, miniEWB, miniGPM) = GetRawFieldDbl(rstRAWData, "LDB")
							LWB_Values(datatype, miniCFM, miniPCT, miniEWT, miniEWB, miniGPM) = GetRawFieldDbl(rstRAWData, "LWB")
							BF_Values(datatype, miniCFM, miniPCT, miniEWT, miniEWB, miniGPM) = GetRawFieldDbl(rstRAWData, "BF")
							APD_Values(datatype, miniCFM, miniPCT, miniEWT, miniEWB, miniGPM) = GetRawFieldDbl(rstRAWData, "PD")

							rstRAWData.MoveNext()
						Loop

						rstRAWData.Close()

					Case 4
						' Steam tables are filtered by REF and keyed by CFM, PCT, EWT, EDB and
						' GPM, storing only total load and leaving dry bulb.
						str_qry = "SELECT * From [Raw Capacity] Where ((([Raw Capacity].Unit) = '" & _
						Replace(strUnit, "'", "''") & "') And (([Raw Capacity].UnitSize) = " & unitSize & _
						") And (([Raw Capacity].Type) = " & datatype & ") And (([Raw Capacity].REF) = " & iParam & ") And (([Raw Capacity].[ROWS]) = " & _
						numRows & ")) ORDER BY [Raw Capacity].CFM, [Raw Capacity].EDB, [Raw Capacity].UnitSize, [Raw Capacity].Type, [Raw Capacity].[Rows]"
						rstRAWData.Open(str_qry, adoRAWConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

						data_index = 0
						miniCFM = 1

						lastCFM = -1
						miniCFM = 1
						miniEDB = 1
						miniEWT = 1
						miniGPM = 1
						miniPCT = 1
						lastCFM = -1
						lastEDB = -1
						lastEWT = -1
						lastGPM = -1
						lastPct = -1

						gMin_CFM = 999999
						gMax_CFM = 0
						gMin_HEAT_EDB = 999999
						gMax_HEAT_EDB = 0
						gMin_STEAM_PRESS = 2
						gMax_STEAM_PRESS = 6
						Do While rstRAWData.EOF = False
							data_index += 1
							dblData = GetRawFieldDbl(rstRAWData, "CFM") : SetMinMax(dblData, gMin_CFM, gMax_CFM)
							dblData = GetRawFieldDbl(rstRAWData, "EDB") : SetMinMax(dblData, gMin_HEAT_EDB, gMax_HEAT_EDB)
							If checkChange(datatype, 0, miniCFM, GetRawFieldDbl(rstRAWData, "CFM"), lastCFM) Then
								'cfm changed, set next level keys
								miniPCT = 0
								miniEWT = 0
								miniEDB = 0
								miniGPM = 0
							End If
							If checkChange(datatype, 1, miniPCT, GetRawFieldDbl(rstRAWData, "pct"), lastPct) Then
								miniEWT = 0
								miniEDB = 0
								miniGPM = 0
							End If
							If checkChange(datatype, 2, miniEWT, GetRawFieldDbl(rstRAWData, "EWT"), lastEWT) Then
								miniEDB = 0
								miniGPM = 0
							End If
							If checkChange(datatype, 3, miniEDB, GetRawFieldDbl(rstRAWData, "EDB"), lastEDB) Then
								miniGPM = 0
							End If
							checkChange(datatype, 4, miniGPM, GetRawFieldDbl(rstRAWData, "GPM"), lastGPM)
							'store the values at the key indexes
							QT_Values(datatype, miniCFM, miniPCT, miniEWT, miniEDB, miniGPM) = GetRawFieldDbl(rstRAWData, "TLD")
							LDB_Values(datatype, miniCFM, miniPCT, miniEWT, miniEDB, miniGPM) = GetRawFieldDbl(rstRAWData, "LDB")

							rstRAWData.MoveNext()
						Loop

						rstRAWData.Close()

				End Select

				' The CFM range is widened by 20 % each way, so data from 400 to 2000 allows 320
				' to 2400. This also runs when no rows were read.
				gMin_CFM = gMin_CFM * 0.8
				gMax_CFM = gMax_CFM * 1.2

				' Success means at least one row was read.
				If data_index > 0 Then
					FillRawData = True
				End If

				rstRAWData = Nothing
			End If

		Catch ex As Exception
		End Try

	End Function

	''' <summary>
	''' Assigns the index for newVal at one key level and returns True when a new index was started.
	''' The current index is kept when it is nonzero and oldVal is the −1 start marker or equals
	''' newVal; otherwise it is incremented. Example: CFM 400, 400, 800 gives indices 1, 1, 2.
	''' Key_Values and num_idx are written on every call, so num_idx counts the values of the
	''' current parent group.
	''' </summary>
	Private Function checkChange(ByRef datatype As Integer, ByRef paramNum As Integer, ByRef oldIndex As Short, ByRef newVal As Single, ByRef oldVal As Single) As Boolean
		'returns whether a reset of lower keys is needed
		'Search back from the end of a key value set to determine whether a new value is being initiated by
		' checking it's value against that set. If no value with oldIndex isn't equal to a new value then
		' a new value needs to be added at oldIndex + 1.
		If (oldIndex <> 0) And ((oldVal = -1) Or (oldVal = newVal)) Then
			'same value, do nothing
			Key_Values(datatype, paramNum, oldIndex) = newVal
			checkChange = False

		Else
			'new value hit in the database, increment key index
			checkChange = True
			oldIndex = oldIndex + 1
			Key_Values(datatype, paramNum, oldIndex) = newVal
		End If
		' Remembers this value for the next row's comparison.
		oldVal = newVal
		num_idx(datatype, paramNum) = oldIndex

	End Function

	'for raw data only
	Private Sub SetMinMax(ByRef value As Double, ByRef CurrentMinimum As Double, ByRef CurrentMaximum As Double)
		' Only widens the range; a preset range such as the heating dry bulb is never narrowed.
		If value < CurrentMinimum Then CurrentMinimum = value
		If value > CurrentMaximum Then CurrentMaximum = value
	End Sub

	''' <summary>
	''' Subtracts the enthalpy drop TLD / (4.5 × CFM) from the entering wet bulb's enthalpy and
	''' converts back; TLD must be in whole units. Example: EWB 67 gives 31.62; 60000 at 2000 CFM
	''' removes 6.67, leaving 24.95, which getWB turns into about 57.7.
	''' </summary>
	Function CalcLWB(ByRef EWB As Single, ByRef TLD As Single, ByRef CFM As Single) As Single
		Dim ewbEnth, leavingEnth As Single
		ewbEnth = getEnth(EWB)
		' leavingEnth holds the drop, not the leaving value.
		leavingEnth = TLD / (CFM * 4.5)
		CalcLWB = getWB(ewbEnth - (leavingEnth))

	End Function

	''' <summary>
	''' Returns a dew point from dry bulb, wet bulb and altitude through HDHumidityRatio_DB_WB and
	''' HDDewPoint. A wet bulb of zero or less is first replaced by one derived from the dry bulb
	''' alone.
	''' </summary>
	Function getDP(ByVal dryBulb As Double, ByVal wetBulb As Double, ByVal altitude As Double) As Double
		Const MAX_DEWPOINT_AIR_HR As Double = 3.85

		If wetBulb <= 0 Then
			' Called with the dry bulb in both temperature arguments; the result is capped at 3.85
			' or halved below it, then fed to HDWetBulb. getDP serves as a scratch variable here.
			getDP = NativeMethods.HDHumidityRatio_DB_WB(dryBulb, dryBulb, altitude)
			If getDP >= MAX_DEWPOINT_AIR_HR Then
				getDP = MAX_DEWPOINT_AIR_HR
			Else
				getDP = getDP * 0.5
			End If
			wetBulb = NativeMethods.HDWetBulb(dryBulb, getDP, altitude)
		End If

		getDP = NativeMethods.HDHumidityRatio_DB_WB(dryBulb, wetBulb, altitude)
		getDP = NativeMethods.HDDewPoint(getDP, altitude)
	End Function

	''' <summary>
	''' Looks up the enthalpy for a wet bulb by linear interpolation in 2-degree steps. Values up to
	''' 37 use the 35 to 37 segment and values above 85 use the 83 to 85 segment, extrapolating
	''' beyond the table.
	''' </summary>
	Function getEnth(ByRef EWB As Single) As Single
		Dim i As Short
		Dim j As Single
		If ENTHALPY(1) = 0 Then
			InitializeENTHALPY()
		End If
		For i = 2 To MAX_ENTHALPY
			' Wet bulb of ENTHALPY(i): i = 17 gives 67.
			j = (i - 1) * 2 + 35
			If EWB <= j Then
				getEnth = Interpolate(EWB, j - 2, j, ENTHALPY(i - 1), ENTHALPY(i))
				Exit Function
			End If
		Next i
		' Past the table, the last segment is reused.
		i = 26
		j = (i - 1) * 2 + 35
		getEnth = Interpolate(EWB, j - 2, j, ENTHALPY(i - 1), ENTHALPY(i))
	End Function

	''' <summary>
	''' Inverse of getEnth: finds the first entry not below h and interpolates the wet bulb across
	''' that entry's 2-degree step. Example: 24.95 falls between 24.48 and 25.78, giving 57 + 2 ×
	''' 0.47 / 1.30 ≈ 57.7. Values above 49.43 extrapolate on the last segment.
	''' </summary>
	Public Function getWB(ByVal h As Single) As Single
		Dim i As Short

		If ENTHALPY(1) = 0 Then
			InitializeENTHALPY()
		End If

		For i = 2 To MAX_ENTHALPY
			' Find start of Table Row
			If ENTHALPY(i) >= h Then
				' Start of Table Block
				' Let's calculate the results.
				getWB = Interpolate(h, ENTHALPY(i - 1), ENTHALPY(i), _
				  (i - 2) * 2 + BASE_ENTHALPY, (i - 2) * 2 + BASE_ENTHALPY + 2)
				Exit Function
			End If
		Next i
		' Beyond ENTHALPY(26), extrapolates on the 83 to 85 segment.
		i = 26
		getWB = Interpolate(h, ENTHALPY(i - 1), ENTHALPY(i), _
		  (i - 2) * 2 + BASE_ENTHALPY, (i - 2) * 2 + BASE_ENTHALPY + 2)
	End Function

	''' <summary>
	''' Table values at wet bulbs 35, 37, … 85; getEnth and getWB call this while ENTHALPY(1) is
	''' still 0.
	''' </summary>
	Sub InitializeENTHALPY()
		ENTHALPY(1) = 13.01
		ENTHALPY(2) = 13.87
		ENTHALPY(3) = 14.77
		ENTHALPY(4) = 15.7
		ENTHALPY(5) = 16.66
		ENTHALPY(6) = 17.65
		ENTHALPY(7) = 18.68
		ENTHALPY(8) = 19.75
		ENTHALPY(9) = 20.86
		ENTHALPY(10) = 22.02
		ENTHALPY(11) = 23.22
		ENTHALPY(12) = 24.48
		ENTHALPY(13) = 25.78
		ENTHALPY(14) = 27.15
		ENTHALPY(15) = 28.57
		ENTHALPY(16) = 30.06
		ENTHALPY(17) = 31.62
		ENTHALPY(18) = 33.25
		ENTHALPY(19) = 34.95
		ENTHALPY(20) = 36.74
		ENTHALPY(21) = 38.61
		ENTHALPY(22) = 40.57
		ENTHALPY(23) = 42.62
		ENTHALPY(24) = 44.78
		ENTHALPY(25) = 47.04
		ENTHALPY(26) = 49.43
	End Sub

	''' <summary>
	''' Bypass factor from loads and leaving air: an apparatus threshold is a line in LWB, steeper
	''' when SLD / TLD is 0.999 or more, floored at 37.3. BF = 1 − (EDB − LDB) / (EDB − threshold).
	''' Returns 0 if any input is zero.
	''' </summary>
	Public Function GetBF(ByVal TLD As Double, ByVal SLD As Double, _
						  ByVal EDB As Double, ByVal LDB As Double, _
						  ByVal LWB As Double) As Double

		Dim mShrinkFactor As Double
		Dim mAThreshold As Double
		Dim mBypassF As Double = 0
		If (TLD * SLD * EDB * LDB * LWB <> 0) Then

			If (SLD / TLD < 0.999) Then
				' Example: LWB 57.7 gives −13.504267 + 1.1780934 × 57.7 ≈ 54.47; with EDB 80 and
				' LDB 58, BF = 1 − 22 / 25.53 ≈ 0.138.
				mAThreshold = -13.504267 + (1.1780934 * LWB)
			Else
				mAThreshold = -112.04003 + (2.6200005 * LWB)
			End If

			If (mAThreshold < 37.3) Then mAThreshold = 37.3
			' Bypass Factor for Latent Calculations ( Reduced ADP based on Small Load)
			mBypassF = 1 - ((EDB - LDB) / (EDB - mAThreshold))

		End If
		GetBF = mBypassF

	End Function

	''' <summary>
	''' The sign of mGlycolPercent selects the fluid: zero or more uses the propylene set, a
	''' negative value the ethylene set, and the signed percent itself is passed on. Any runtime
	''' error returns 0.
	''' </summary>
	Function FluidDensity(ByVal dFluidTemp As Double, _
							Optional ByVal mGlycolPercent As Double = 0) As Double

		''Description: function obtains the fluid density based on the temperature
		''(F deg) and glycol percentage(default value assumes water).
		''Surface Fit Equation based on data from the 1998 ASHRAE Fundamentals
		''Handbook, Fluid Properties, Table 20(degree F and lb/ft3 for R = 98.66)
		''Fit is acheieved for Equations for Ethylene and Propylene Glycol
		''Calculated coeffichents are located in each fluid coeff array.
		On Error GoTo ErrHandler
		FluidDensity = 0

		Dim X_val As Double
		Dim Y_val As Double
		Dim Fluid_coeff() As Double
		X_val = dFluidTemp

		Dim lActiveList As Integer
		Y_val = mGlycolPercent
		If Y_val >= 0 Then
			lActiveList = ePropylene
		Else
			lActiveList = eEthylene
		End If

		Fluid_coeff = Nothing
		Select Case lActiveList
			Case eEthylene
				Fluid_coeff = EGDensity
			Case ePropylene
				Fluid_coeff = PGDensity
		End Select

		'Perform calculation only with valid coeffichents
		If Not Fluid_coeff Is Nothing Then

			' Calc10's X_Val receives the percent and its Y_Val the temperature. With the default
			' 0 % at 60 degrees only the temperature terms remain: 62.634 − 0.0684 − 0.2064 +
			' 0.0013 ≈ 62.36.
			FluidDensity = Calc10(Fluid_coeff, Y_val, X_val)

		End If
		Exit Function

ErrHandler:
	End Function

	''' <summary>
	''' Full cubic in two variables: one constant, two linear, three quadratic and four cubic terms,
	''' coef 0 to 9.
	''' </summary>
	Private Function Calc10(ByVal coef() As Double, ByVal X_Val As Double, _
							 ByVal Y_Val As Double) As Double

		'2nd through 4th order 2 variable polynomials (10 Coefficients)

		Calc10 = _
			   coef(0) + _
				   coef(1) * X_Val + coef(2) * Y_Val + _
				   coef(3) * X_Val * X_Val + _
				   coef(4) * X_Val * Y_Val + _
				   coef(5) * Y_Val * Y_Val + _
				   coef(6) * X_Val * X_Val * X_Val + _
				   coef(7) * X_Val * X_Val * Y_Val + _
				   coef(8) * X_Val * Y_Val * Y_Val + _
				   coef(9) * Y_Val * Y_Val * Y_Val
	End Function

	''' <summary>
	''' Returns the Cv for a valve code by matching seven code characters against VALVEBASIC:
	''' positions 4–5, 6–7, 9, 10, 12, 13 and 8 (1-based, as Mid counts) for BIT1 to BIT7. A code
	''' that is not exactly 15 characters, no match or any error returns 0; with several matches the
	''' last row's Cv wins.
	''' </summary>
	Function GetCvData(ByRef codestring As String) As Double
		Dim Query As String
		Dim data_index As Short
		Dim thecv As Double = 0

		GetCvData = 0
		Try
			If Len(codestring) = 15 Then
				Dim rstRefData As New ADODB.Recordset
				Query = "SELECT * FROM [VALVEBASIC]  WHERE [VALVEBASIC].BIT1 = '" & Replace(Mid(codestring, 4, 2), "'", "''") & "'" & _
								" AND [VALVEBASIC].BIT2 = '" & Replace(Mid(codestring, 6, 2), "'", "''") & "'" & _
								" AND [VALVEBASIC].BIT3 = '" & Replace(Mid(codestring, 9, 1), "'", "''") & "'" & _
								" AND [VALVEBASIC].BIT4 = '" & Replace(Mid(codestring, 10, 1), "'", "''") & "'" & _
								" AND [VALVEBASIC].BIT5 = '" & Replace(Mid(codestring, 12, 1), "'", "''") & "'" & _
								" AND [VALVEBASIC].BIT6 = '" & Replace(Mid(codestring, 13, 1), "'", "''") & "'" & _
								" AND [VALVEBASIC].BIT7 = '" & Replace(Mid(codestring, 8, 1), "'", "''") & "'"
				rstRefData.Open(Query, adoRAWConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

				data_index = 0
				Do While rstRefData.EOF = False
					data_index = data_index + 1

					'get the data
					thecv = GetRawFieldDbl(rstRefData, "Cv")
					rstRefData.MoveNext()
				Loop

				rstRefData.Close()
				GetCvData = thecv
				rstRefData = Nothing
			End If
		Catch ex As Exception
		End Try

	End Function

	''' <summary>
	''' Fills theStatements with AHRI statements for a unit type and code string. AHRIDefinitions
	''' supplies the bit definitions and the statement table for the type, and SqlBitCodeStr turns
	''' each bit into part of the WHERE clause, which always ends with the unit type test.
	''' Statements are written from index 0, and when none are found the out-of-scope message goes
	''' in index 0.
	''' </summary>
	Public Sub SetAHRIData(ByRef theUnitType As String, ByRef theCodestring As String,
						   ByRef theStatements() As String)
		Dim txtQuery As String
		Dim Bit1 As String = ""
		Dim Bit2 As String = ""
		Dim Bit3 As String = ""
		Dim Bit4 As String = ""
		Dim Bit5 As String = ""
		Dim Bit6 As String = ""
		Dim TableName As String = ""
		Dim rstRAWData As ADODB.Recordset
		Dim data_index As Short
		Dim theLine As String
		Dim theMesg As String

		'Note there are a few out of scope tests that will not be tested in Phase I of W.A.R. certification
		'W.A.R. codes that are out of scope are forced by the data to return nothing.


		For i As Integer = theStatements.GetLowerBound(0) To theStatements.GetUpperBound(0)
			theStatements(i) = ""
		Next i
		theMesg = "This unit is outside of the scope of AHRI Standard 430."

		Try
			' Too short a type or code leaves the array cleared.
			If Len(theUnitType) < 2 Or theCodestring.Length < 3 Then

			Else

				rstRAWData = New ADODB.Recordset

				'Get the bit definitions for the "theUnitType" family of products
				' - essentially a complementary global query

				txtQuery = "SELECT * FROM [AHRIDefinitions]  WHERE [AHRIDefinitions].UnitType = '" & Replace(Trim(theUnitType), "'", "''") & "'"
				rstRAWData.Open(txtQuery, adoRAWConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
				data_index = 0
				Do While rstRAWData.EOF = False
					data_index = data_index + 1
					If Not IsDBNull(GetRawFieldDbl(rstRAWData, "Bit1")) Then Bit1 = GetRawFieldStr(rstRAWData, "Bit1")
					If Not IsDBNull(GetRawFieldDbl(rstRAWData, "Bit2")) Then Bit2 = GetRawFieldStr(rstRAWData, "Bit2")
					If Not IsDBNull(GetRawFieldDbl(rstRAWData, "Bit3")) Then Bit3 = GetRawFieldStr(rstRAWData, "Bit3")
					If Not IsDBNull(GetRawFieldDbl(rstRAWData, "Bit4")) Then Bit4 = GetRawFieldStr(rstRAWData, "Bit4")
					If Not IsDBNull(GetRawFieldDbl(rstRAWData, "Bit5")) Then Bit5 = GetRawFieldStr(rstRAWData, "Bit5")
					If Not IsDBNull(GetRawFieldDbl(rstRAWData, "Bit6")) Then Bit6 = GetRawFieldStr(rstRAWData, "Bit6")
					If IsDBNull(GetRawFieldDbl(rstRAWData, "TableName")) Then
						TableName = ""
					Else
						TableName = GetRawFieldStr(rstRAWData, "TableName")
					End If
					rstRAWData.MoveNext()
				Loop
				rstRAWData.Close()

				' Exactly one definition row is required; with two or more, data_index stays
				' nonzero, so the array stays empty without the out-of-scope message.
				If data_index = 1 And TableName.Length > 0 Then

					txtQuery = "SELECT [Statement] FROM [" & TableName & "] WHERE ("
					txtQuery = txtQuery + SqlBitCodeStr(TableName, theCodestring, "Bit1", Bit1)
					txtQuery = txtQuery + SqlBitCodeStr(TableName, theCodestring, "Bit2", Bit2)
					txtQuery = txtQuery + SqlBitCodeStr(TableName, theCodestring, "Bit3", Bit3)
					txtQuery = txtQuery + SqlBitCodeStr(TableName, theCodestring, "Bit4", Bit4)
					txtQuery = txtQuery + SqlBitCodeStr(TableName, theCodestring, "Bit5", Bit5)
					txtQuery = txtQuery + SqlBitCodeStr(TableName, theCodestring, "Bit6", Bit6)
					txtQuery = txtQuery & "([" & TableName & "].[UnitType] = '" & Replace(theUnitType, "'", "''") & "'));"
					rstRAWData.Open(txtQuery, adoRAWConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

					data_index = 0
					Do While rstRAWData.EOF = False

						theLine = GetRawFieldStr(rstRAWData, "Statement")
						' More statements than the array holds raise an error that the Catch
						' swallows, keeping those already written.
						theStatements(data_index) = theLine

						data_index = data_index + 1
						rstRAWData.MoveNext()
					Loop

					rstRAWData.Close()

				End If
				rstRAWData = Nothing
				If data_index = 0 Then theStatements(data_index) = theMesg
			End If

		Catch ex As Exception
		End Try

	End Sub

	''' <summary>
	''' Returns the message text for the first row of the coded limits table whose range contains
	''' dblActualValue, or an empty string. The query comes from GetSQLBitSelectionString for the
	''' code's unit type. The long message is used when requested and its index is nonzero. Codes
	''' under 5 characters return an empty string.
	''' </summary>
	Public Function GetMinMaxWarningMesg(ByVal strCodeString As String, ByVal dblActualValue As Double, Optional ByVal strDefsTable As String = "HighLATDataDefs", Optional ByVal strDataTable As String = "HighLATData", Optional ByVal bGetLongMessage As Boolean = False) As String
		' Get the short (or long) message based on coded max/min defs table
		Dim strSQL As String
		Dim StandAlone As Boolean = False
		Dim strSqlSelection As String
		Dim iRecords As Short
		Dim strTypeFamily As String
		Dim lMsgIndex As Long
		Dim lLongMsgIndex As Long
		Dim lReturnIndex As Long
		Dim strName As String = ""

		GetMinMaxWarningMesg = ""
		strTypeFamily = GetUnitType(strCodeString, "UNITTYPE")
		Try

			If Len(strCodeString) >= 5 Then
				' Opens the database for this call only when no connection exists, and closes it
				' again at ExitAddName.
				If adoRAWConn Is Nothing Then
					Call LoadDatabase()
					StandAlone = True
				End If
				Dim rstData As New ADODB.Recordset
				strSqlSelection = GetSQLBitSelectionString(strDefsTable, strTypeFamily, strCodeString, strDataTable)
				If strSqlSelection.Length <> 0 Then
					strSQL = strSqlSelection
				Else
					GoTo ExitAddName
				End If

				' PROCESS QUERY FOR SUB TYPE PARAMETERS
				rstData.Open(strSQL, adoRAWConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
				iRecords = 0
				lReturnIndex = 0
				Do While rstData.EOF = False
					iRecords = iRecords + 1
					Dim lowerLimit As Double
					Dim upperLimit As Double
					lowerLimit = GetRawFieldDbl(rstData, "LowLimit")
					upperLimit = GetRawFieldDbl(rstData, "HighLimit")
					lMsgIndex = GetRawFieldLng(rstData, "MessageIndex")
					lLongMsgIndex = GetRawFieldLng(rstData, "LongMessageIndex")
					' Ranges exclude the low limit and include the high one: with 55 to 60, 60
					' matches and 55 does not.
					If (dblActualValue > lowerLimit) And (dblActualValue <= upperLimit) Then
						lReturnIndex = lMsgIndex
						If bGetLongMessage = True And lLongMsgIndex <> 0 Then
							lReturnIndex = lLongMsgIndex
						End If
						Exit Do
					End If
					rstData.MoveNext()
				Loop
				rstData.Close()

				' Index 0 means no range matched, so no message is looked up.
				If lReturnIndex > 0 Then
					strSQL = "SELECT * From [Messages] Where (([Messages].index) = " & _
						lReturnIndex & ")"
					rstData.Open(strSQL, adoRAWConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
					Do While rstData.EOF = False
						strName = GetRawFieldStr(rstData, "Message")
						Exit Do
					Loop
					rstData.Close()
				End If
				rstData = Nothing
				GetMinMaxWarningMesg = strName
			End If
		Catch ex As Exception
		End Try


ExitAddName:
		If StandAlone = True Then
			Call UnloadDatabase()
		End If

	End Function
End Module
