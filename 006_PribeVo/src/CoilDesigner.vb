''' <summary>
''' Solves a finned-tube refrigerant coil with the MELTEREN heat-exchanger libraries, offering both
''' IP-unit and SI-unit entry points. CDSolveCoil converts IP inputs to SI, times a call to
''' CDSolveCoilSI and converts the SI results back to IP. CDSolveCoilSI loads coil geometry from a
''' file, sets the air-side state, and runs one of four solver modes chosen by SolverMode. It then
''' packs the overall results, or returns Nothing on failure. Both functions append error text to
''' the shared strCDErrorMessage, which only CDSolveCoil clears and copies into StatusMessage.
''' </summary>
Module CoilDesigner
    ''' <summary>
    ''' Module-wide error log that each message joins with a leading newline; calling CDSolveCoilSI
    ''' directly never clears it, so text from earlier calls stays in it.
    ''' </summary>
    Dim strCDErrorMessage As String = ""

#Region "IP Units"
    ''' <summary>
    ''' IP-unit inputs. Which fields matter depends on SolverMode: mode 1 uses P_refin, T_refin and
    ''' Mdot_ref; mode 2 uses SatDelta; mode 3 uses T_refout; mode 4 uses SCT, Subcooling, SETemp
    ''' and SatDelta.
    ''' </summary>
    Public Class CDCoilInputs
        ''' <summary>
        ''' Kept as an integer behind a string property, so the setter's CInt throws on text that
        ''' isn't numeric, such as "abc".
        ''' </summary>
        Private mSolverMode As Integer

        Public Property T_db As Double                              ' F
        Public Property T_wb As Double                              ' F
        ''' <summary>
        ''' A value of zero makes CDSolveCoilSI derive the air pressure from Altitude instead.
        ''' </summary>
        Public Property P_air As Double                             ' psi
        Public Property Altitude As Double = 0                      ' ft
        Public Property Vol_air As Double                           ' cfm
        Public Property T_refin As Double                           ' F
        Public Property P_refin As Double                           ' psi
        Public Property T_refout As Double                          ' F
        ''' <summary>
        ''' Divided by 15.85 on the way into SI and multiplied by 15.85 on the way out.
        ''' </summary>
        Public Property Mdot_ref As Double
        Public Property Refrigerant As MELTEREN.Fluids.Refrigerant
        Public Property SatDelta As Double                          ' F
        Public Property CoilFile As String
        ''' <summary>
        ''' CDSolveCoilSI compares this string against the integer cases 1 to 4, so "2" selects mode
        ''' 2.
        ''' </summary>
        Public Property SolverMode As String
            Get
                Return CStr(mSolverMode)
            End Get
            Set(value As String)
                mSolverMode = CInt(value)
            End Set
        End Property
        Public Property SCT As Double                               ' F
        Public Property SETemp As Double                            ' F
        Public Property Subcooling As Double                        ' F
    End Class
    ''' <summary>
    ''' IP-unit results filled by CDSolveCoil. nRows, FPI, NCircuits and TubeOD are copied from the
    ''' SI result without conversion, so TubeOD stays in metres here.
    ''' </summary>
    Public Class CDCoilOutputs
        Public Property nRows As Integer                            ' -
        Public Property FPI As Double
        Public Property NCircuits As Integer                        ' -
        Public Property TubeOD As Double
        Public Property FaceVelocity As Double                      ' ft / min
        Public Property Vol_air As Double                           ' cfm
        Public Property Heatload As Double                          ' Btu / hr
        Public Property SensibleHeatload As Double                  ' Btu / hr
        Public Property ADP As Double
        Public Property RDP As Double
        Public Property Tdb_out As Double                           ' F
        Public Property Twb_out As Double                           ' F
        Public Property Tref_out As Double                          ' F
        Public Property Mdot_ref As Double
        Public Property G_ref As Double                             ' lbm / ft^2*hr
        Public Property StatusMessage As String
    End Class
#End Region

#Region "SI Units"
    ''' <summary>
    ''' SI mirror of CDCoilInputs that CDSolveCoilSI reads directly, so callers already working in
    ''' SI can skip the IP conversions.
    ''' </summary>
    Public Class CDCoilInputsSI
        Private mSolverMode As Integer

        Public Property T_db As Double                              ' K
        Public Property T_wb As Double                              ' K
        Public Property P_air As Double                             ' Pa
        Public Property Altitude As Double = 0                      ' m
        Public Property Vol_air As Double                           ' m^3 / s
        Public Property T_refin As Double                           ' K
        Public Property P_refin As Double                           ' Pa
        Public Property T_refout As Double                          ' K
        Public Property Mdot_ref As Double                          ' kg / s
        Public Property Refrigerant As MELTEREN.Fluids.Refrigerant
        Public Property SatDelta As Double                          ' K
        Public Property CoilFile As String
        Public Property SolverMode As String
            Get
                Return CStr(mSolverMode)
            End Get
            Set(value As String)
                mSolverMode = CInt(value)
            End Set
        End Property
        Public Property SCT As Double                               ' K
        Public Property SETemp As Double                            ' K
        Public Property Subcooling As Double                        ' K
    End Class
    ''' <summary>
    ''' SI results that CDSolveCoilSI fills from the overall coil results and the loaded geometry.
    ''' </summary>
    Public Class CDCoilOutputsSI
        Public Property nRows As Integer                            ' -
        Public Property FPI As Double
        Public Property NCircuits As Integer                        ' -
        Public Property TubeOD As Double                            ' m
        Public Property FaceVelocity As Double                      ' m / s
        Public Property Vol_air As Double                           ' m^3 / s
        Public Property Heatload As Double                          ' W
        Public Property SensibleHeatload As Double                  ' W
        Public Property ADP As Double                               ' K
        Public Property RDP As Double                               ' K
        Public Property Tdb_out As Double                           ' K
        Public Property Twb_out As Double                           ' K
        Public Property Tref_out As Double                          ' K
        Public Property Mdot_ref As Double                          ' kg / s
        Public Property G_ref As Double                             ' kg / m^2*s
    End Class
#End Region

#Region "IP Function"
    ''' <summary>
    ''' Converts IP inputs to SI, runs the SI solver and converts the results back. It always
    ''' returns an object; on failure the numeric fields keep their defaults and StatusMessage holds
    ''' the accumulated errors.
    ''' </summary>
    Public Function CDSolveCoil(ByVal Inputs As CDCoilInputs) As CDCoilOutputs
        Dim SI_In As New CDCoilInputsSI
        Dim SI_Out As CDCoilOutputsSI
        Dim result As New CDCoilOutputs()

        Dim sw As New System.Diagnostics.Stopwatch()

        Try
            ' Clears the shared log first, so this call's StatusMessage can't carry messages left
            ' over from a previous solve.
            strCDErrorMessage = ""
            With SI_In
                ' Copied as a string; the SI setter parses it again with CInt.
                .SolverMode = Inputs.SolverMode
                .CoilFile = Inputs.CoilFile
                .Refrigerant = Inputs.Refrigerant
                ' Conversions to SI below
                .Altitude = Inputs.Altitude / 3.28084                                   ' ft to m
                .Mdot_ref = Inputs.Mdot_ref / 15.85
                .P_air = Inputs.P_air * 6894.76                                         ' psia to Pa
                .P_refin = Inputs.P_refin * 6894.76                                     ' psia to Pa
                ' Absolute temperatures need the Rankine offset, e.g. 95 F gives (95 + 459.67) * 5
                ' / 9 = 308.15 K.
                .SCT = (Inputs.SCT + 459.67) * 5 / 9                                    ' absF to K
                .SETemp = (Inputs.SETemp + 459.67) * 5 / 9                              ' absF to K
                ' Subcooling and SatDelta are temperature differences, so they are only scaled
                ' with no offset, e.g. 10 F becomes 5.56 K.
                .Subcooling = Inputs.Subcooling / 1.8                                   ' degF to K
                .SatDelta = Inputs.SatDelta / 1.8                                       ' degF to K
                .T_db = (Inputs.T_db + 459.67) * 5 / 9                                  ' absF to K
                .T_refin = (Inputs.T_refin + 459.67) * 5 / 9                            ' absF to K
                .T_refout = (Inputs.T_refout + 459.67) * 5 / 9                          ' absF to K
                .T_wb = (Inputs.T_wb + 459.67) * 5 / 9                                  ' absF to K
                ' E.g. 1000 cfm / 2118.88 = 0.472 m^3/s.
                .Vol_air = Inputs.Vol_air / 2118.88                                     ' cfm to m^3/s
            End With

            ' Only the SI solve is timed, not the unit conversions.
            sw.Restart()
            SI_Out = CDSolveCoilSI(SI_In)
            sw.Stop()
            Dim timeSpan As TimeSpan = sw.Elapsed
            Dim strRunTime As String
            ' Gives minutes:seconds.hundredths; Milliseconds / 10 is a Double that the "00" format
            ' rounds, so 456 ms shows as 46.
            strRunTime = String.Format("{0:00}:{1:00}.{2:00}",
                                       timeSpan.Minutes, timeSpan.Seconds,
                                       timeSpan.Milliseconds / 10)


            ' SI_Out is Nothing whenever the SI solver logged a failure or caught an exception;
            ' the outputs then stay at zero.
            If (Not SI_Out Is Nothing) Then
                With result
                    .nRows = SI_Out.nRows
                    .FPI = SI_Out.FPI
                    .NCircuits = SI_Out.NCircuits
                    .TubeOD = SI_Out.TubeOD
                    ' E.g. 2.5 m/s * 196.85 = 492 ft/min.
                    .FaceVelocity = SI_Out.FaceVelocity * 196.85                            ' ft/min
                    .Vol_air = SI_Out.Vol_air * 2118.88                                     ' cfm
                    ' E.g. 1000 W * 3.415179 = 3415 Btu/hr.
                    .Heatload = SI_Out.Heatload * 3.415179                                  ' Btu/hr
                    .SensibleHeatload = SI_Out.SensibleHeatload * 3.415179                  ' Btu/hr
                    .ADP = SI_Out.ADP * 0.00401865
                    .RDP = SI_Out.RDP * 0.000334552565551
                    ' Kelvin to Fahrenheit, e.g. 300 K gives 26.85 * 1.8 + 32 = 80.33 F.
                    .Tdb_out = (SI_Out.Tdb_out - 273.15) * 1.8 + 32                         ' F
                    .Twb_out = (SI_Out.Twb_out - 273.15) * 1.8 + 32                         ' F
                    .Tref_out = (SI_Out.Tref_out - 273.15) * 1.8 + 32                       ' F
                    .Mdot_ref = SI_Out.Mdot_ref * 15.85
                    .G_ref = SI_Out.G_ref * 737.321
                End With
            End If

            ' Output error message; each message is appended after a line break, so the first one is
            ' trimmed off to keep the text from opening on an empty line.
            result.StatusMessage = strCDErrorMessage.TrimStart()

        Catch e As Exception
            ' Reads the legacy Err object rather than e, then returns the partly filled result so
            ' the caller still gets a status message.
            Dim strErr As String = ""
            strErr = ">>>>>  ERROR <<<<<< " & Err.Description & ", " & Err.Number & ", " & Err.Source & ", " & Err.LastDllError
            strCDErrorMessage &= ControlChars.NewLine & String.Format("INTERNAL ERROR: Exception in CDSolveCoil. [{0}]", strErr)

            result.StatusMessage = strCDErrorMessage.TrimStart()

            Return result
        End Try

        ' Reached after a normal solve, whether or not SI_Out was Nothing.
        Return result
    End Function
#End Region

    '*******************************************************************************************
    ' SOLVES THE COIL IN SI UNITS
    Public Function CDSolveCoilSI(ByVal Inputs As CDCoilInputsSI) As CDCoilOutputsSI

        ' HXData holds all coil state: it is filled from the coil file and then changed by each
        ' setup step below, so the order of those steps matters.
        Dim HXData As New MELTEREN.IXSATOR.HXData()
        Dim result As New CDCoilOutputsSI()

        Try

            ' Load the input from a file
            Dim strHXFile As String
            strHXFile = Inputs.CoilFile
            Dim objLoader As New MELTEREN.IXSATOR.JalveRix.HXXmlDOMReader()

            ' A failed load ends the solve before any library setup; the caller sees Nothing plus
            ' the logged message.
            If (objLoader.Load(strHXFile, HXData) = False) Then
                strCDErrorMessage &= ControlChars.NewLine & String.Format("ERROR: Could not load HX file:[{0}]", strHXFile)
                ' Return Nothing, display error message below
                Return Nothing
            End If

            ' Set the property library path
            HXData.LibraryPaths.PropertyLibraryPath = ".\properties9\refprop.dll"
            ' These relative paths depend on the process working directory. Because they are set
            ' after Load, they replace whatever paths the coil file supplied.
            HXData.LibraryPaths.PropertyLibraryDataPath = ".\properties9"
            HXData.ApplicationData.PropertyLibraryType = MELTEREN.Fluids.LibraryName.Refprop


            ' additional setup data
            HXData.AirSideData.SetTemperature(Inputs.T_db)

            ' A zero pressure selects the standard-atmosphere formula. The base 1 - 0.0000225577 *
            ' h reaches zero near 44330 m, and above that the fractional power has no real result,
            ' hence the altitude limit.
            If (Inputs.P_air = 0) Then
                ' So we can set the inlet pressure by altitude pressure
                If (Inputs.Altitude > 44330) Then
                    strCDErrorMessage &= ControlChars.NewLine & String.Format("ERROR: Altitude too high:[{0}]", RFormat(Inputs.Altitude, 1, -1))
                    ' Return Nothing, display error message below
                    Return Nothing
                End If
                ' E.g. h = 1000 m gives 101325 * 0.97744^5.25588, about 89,900 Pa.
                HXData.AirSideData.Pressure = 101325 * ((1 - (0.0000225577 * (Inputs.Altitude))) ^ (5.25588))
            Else
                HXData.AirSideData.Pressure = Inputs.P_air
            End If

            ' Vol_air is taken as a volume flow at inlet density, spread uniformly over the face.
            ' This step runs after the inlet temperature and pressure have been set.
            HXData.AirSideData.FlowConfiguration.SetAirFlowRate(MELTEREN.IXSATOR.AirFlowRateType.InletDensity,
                                                                MELTEREN.IXSATOR.AirVelocityDistribution.Uniform,
                                                                Inputs.Vol_air,
                                                                HXData.AirSideDimensions)

            Dim moistAir As New MELTEREN.Fluids.CAIRITF()
            moistAir.Initialize()
            ' Relative humidity is found from dry bulb, pressure and wet bulb, so this step must
            ' come after the pressure is set above.
            HXData.AirSideData.SetMoisture(moistAir.RH_TPTw(Inputs.T_db, HXData.AirSideData.Pressure, Inputs.T_wb,
                                                            MELTEREN.Units.UnitSystem.SI))
            HXData.FlowData.TubeSideFluid = Inputs.Refrigerant


            ' Intermediate setup
            Dim dblMdotGuess As Double
            Dim Sys As New MELTEREN.Fluids.BRITERIOProps()
            ' Uses the library paths set above; only mode 4 queries these properties.
            Sys.Initialize(HXData.LibraryPaths.PropertyLibraryPath, HXData.LibraryPaths.PropertyLibraryDataPath)

            Dim TpftfSolver As New MELTEREN.IXSATOR.HXSolvers.HXFTFSolver()

            ' Recomputes air velocities from the flow rate just set, before any solve reads them.
            HXData.AirSideData.UpdateVelocities(HXData.AirSideDimensions)

            Dim strJtaError As String = ""
            ' A creation failure is only logged and the solve still continues.
            Dim creationStatus As Boolean = HXData.CreateJTA(strJtaError)
            If (Not creationStatus) Then
                strCDErrorMessage &= ControlChars.NewLine &
                                String.Format("INTERNAL ERROR: CoilDesigner - error creating jta : {0}", strJtaError)
            End If

            Dim TPFTPResult As New MELTEREN.IXSATOR.HXCoilResults()

            ' Output variables (may or may not apply to Subcooling solver)
            Dim G_ref As Double

            ' Case depends on operating mode
            Select Case Inputs.SolverMode
                Case 1
                    ' Mode 1 runs the coil once from a known refrigerant inlet temperature,
                    ' pressure and mass flow.
                    HXData.SetFullCoilInletCondition(MELTEREN.IXSATOR.FluidStateParameter.T, Inputs.P_refin, Inputs.T_refin, 0, Inputs.Mdot_ref)
                    TpftfSolver.SetCoilInputs(HXData)
                    TPFTPResult = CType(TpftfSolver.Run(), MELTEREN.IXSATOR.HXCoilResults)
                Case 2
                    ' Mode 2 searches for the mass flow that gives the outlet the requested
                    ' SatDelta. It seeds a first run with a guessed flow, then iterates by secant
                    ' to a tolerance of 0.00001.
                    dblMdotGuess = MELTEREN.IXSATOR.HXSolvers.HXIterativeSolver.GetMdotGuessForSatDelta(HXData, Inputs.SatDelta, 0)
                    HXData.SetFullCoilInletCondition(MELTEREN.IXSATOR.FluidStateParameter.T, Inputs.P_refin, Inputs.T_refin, 0, dblMdotGuess)
                    TpftfSolver.SetCoilInputs(HXData)
                    TPFTPResult = CType(TpftfSolver.Run(), MELTEREN.IXSATOR.HXCoilResults)

                    Dim SCOTIterativeSolver As New MELTEREN.IXSATOR.HXSolvers.HXIterativeSolver()
                    TPFTPResult = SCOTIterativeSolver.SolveSubcoolingSuperheat(TpftfSolver, HXData,
                                                                               Inputs.SatDelta, dblMdotGuess,
                                                                               MELTEREN.HX.HXNLSolver.Secant, 0.00001, Nothing, Nothing)
                Case 3
                    ' Mode 3 searches for the mass flow that gives the target outlet temperature
                    ' T_refout, starting from a single-phase guess.
                    dblMdotGuess = MELTEREN.IXSATOR.HXSolvers.HXIterativeSolver.GetMdotGuessForOutletTFor1Phase(HXData, Inputs.T_refout)
                    HXData.SetFullCoilInletCondition(MELTEREN.IXSATOR.FluidStateParameter.T, Inputs.P_refin, Inputs.T_refin, 0, dblMdotGuess)
                    TpftfSolver.SetCoilInputs(HXData)
                    TPFTPResult = CType(TpftfSolver.Run(), MELTEREN.IXSATOR.HXCoilResults)

                    Dim TSATIterativeSolver As New MELTEREN.IXSATOR.HXSolvers.HXIterativeSolver()
                    TPFTPResult = TSATIterativeSolver.SolveTargetOutletTemperature(TpftfSolver, HXData, Inputs.T_refout,
                                                                            dblMdotGuess,
                                                                            MELTEREN.HX.HXNLSolver.Secant, 0.00001, Nothing, Nothing)
                    ' If the secant search fails, it retries with ModifiedNewton and then
                    ' DirectSubstitution. Each retry starts from a fresh guess taken from the
                    ' current HXData.
                    If (Not TPFTPResult.Success()) Then
                        Dim dblMdotGuess3 As Double = MELTEREN.IXSATOR.HXSolvers.HXIterativeSolver.GetMdotGuessForOutletTFor1Phase(HXData, Inputs.T_refout)
                        TPFTPResult = New MELTEREN.IXSATOR.HXSolvers.HXIterativeSolver().SolveTargetOutletTemperature(TpftfSolver, HXData, Inputs.T_refout,
                                                                dblMdotGuess3,
                                                                MELTEREN.HX.HXNLSolver.ModifiedNewton, 0.00001, Nothing, Nothing)
                        If (Not TPFTPResult.Success()) Then
                            Dim dblMdotGuess4 As Double = MELTEREN.IXSATOR.HXSolvers.HXIterativeSolver.GetMdotGuessForOutletTFor1Phase(HXData, Inputs.T_refout)
                            TPFTPResult = New MELTEREN.IXSATOR.HXSolvers.HXIterativeSolver().SolveTargetOutletTemperature(TpftfSolver, HXData, Inputs.T_refout,
                                                                   dblMdotGuess4,
                                                                   MELTEREN.HX.HXNLSolver.DirectSubstitution, 0.00001, Nothing, Nothing)
                            If (Not TPFTPResult.Success()) Then
                                ' A final failure here is only printed; the Success check after
                                ' the Select then logs it and returns Nothing.
                                Console.WriteLine("Coil cannot be solved. Contact support for assistance.")
                            End If
                        End If
                    End If

                Case 4
                    ' Case for fan performance that contains a coil
                    ' Next to get the outlet condensing state from inlet state
                    Dim dblInputTSat As Double = Inputs.SCT - Inputs.Subcooling
                    Dim dblInputH As Double = Sys.hfT(dblInputTSat, Inputs.Refrigerant, MELTEREN.Units.UnitSystem.SI)
                    Dim dblInputX As Double = Sys.xTh(Inputs.SETemp, dblInputH, Inputs.Refrigerant)
                    ' Inlet pressure is the dew pressure at the evaporating temperature SETemp.
                    Dim dblInputP As Double = Sys.Pdew(Inputs.SETemp, Inputs.Refrigerant)
                    ' Sets the inlet state first with zero mass flow so the guess function can
                    ' read it. The inlet is then set again with the guessed flow, and the
                    ' iterative solver finally solves for the SatDelta outlet condition.
                    HXData.SetFullCoilInletCondition(MELTEREN.IXSATOR.FluidStateParameter.Quality, dblInputP, dblInputX, 0, 0)
                    dblMdotGuess = MELTEREN.IXSATOR.HXSolvers.HXIterativeSolver.GetMdotGuessForSatDelta(HXData, Inputs.SatDelta, 0)
                    ' set full coil inlet condition
                    HXData.SetFullCoilInletCondition(MELTEREN.IXSATOR.FluidStateParameter.TQuality, Inputs.SETemp, dblInputX, 0, dblMdotGuess)
                    ' Set up for solving
                    TpftfSolver.SetCoilInputs(HXData)
                    ' Then solve the coil
                    TPFTPResult =
                        CType(TpftfSolver.Run(), MELTEREN.IXSATOR.HXCoilResults)
                    ' Solve for evaporator outlet superheat
                    TPFTPResult = New MELTEREN.IXSATOR.HXSolvers.HXIterativeSolver().SolveForEvaporatorOutlet(TpftfSolver, HXData, dblInputP, Inputs.SatDelta, dblInputX, dblMdotGuess, dblInputP, MELTEREN.HX.HXNLSolver.Secant, Nothing, Nothing)

                ' An unknown mode is logged, and the result's Success check decides the rest.
                Case Else
                    strCDErrorMessage &= ControlChars.NewLine &
                                        String.Format("INTERNAL ERROR: CoilDesigner incorrect solver mode value.")
            End Select

            ' A shared check for every mode: any unsolved result leads to Nothing, with this
            ' message added to the log.
            If Not TPFTPResult.Success() Then
                strCDErrorMessage &= ControlChars.NewLine &
                                        String.Format("INTERNAL ERROR: CHX Coil cannot be solved.")
                Return Nothing
            End If


            ' Mass flux per circuit over the full tube OD circle. E.g. 0.05 kg/s, 4 circuits and
            ' OD 0.00952 m give 0.05 / (4 * 7.118e-5) = 175.6 kg/m^2-s.
            G_ref = TPFTPResult.OverallResults.RefrigerantMassflowRate /
                    (HXData.InletStreams.Count * HXData.TubeFinGeometryData.TubeOD ^ 2 * Math.PI / 4)

            result.nRows = HXData.TubeFinGeometryData.NColumns
            result.FPI = HXData.FinData.FPI
            result.NCircuits = HXData.InletStreams.Count
            result.TubeOD = HXData.TubeFinGeometryData.TubeOD                               ' m
            result.FaceVelocity = HXData.AirSideData.GetAverageVelocity()                   ' m/s
            ' Echoes the input flow instead of reading one back from the solver.
            result.Vol_air = Inputs.Vol_air                                                 ' m^3/s
            result.Heatload = TPFTPResult.OverallResults.HeatLoad                           ' W
            result.SensibleHeatload = TPFTPResult.OverallResults.SensibleHeatLoad           ' W
            result.ADP = TPFTPResult.OverallResults.AvgADP                                  ' K
            result.RDP = TPFTPResult.OverallResults.AvgRDP                                  ' K
            result.Tdb_out = TPFTPResult.OverallResults.AvgAOutTemperature                  ' K
            result.Twb_out = TPFTPResult.OverallResults.AvgAOutWetBulb                      ' K
            result.Tref_out = TPFTPResult.OverallResults.AvgROutTemperature                 ' K
            result.Mdot_ref = TPFTPResult.OverallResults.RefrigerantMassflowRate            ' kg/s
            result.G_ref = G_ref                                                            ' kg/m^2-s

            Return result

        Catch e As Exception
            ' Exceptions are logged with the legacy Err fields, and control then falls through to
            ' Return Nothing.
            Dim strErr As String = ""
            strErr = ">>>>>  ERROR <<<<<< " & Err.Description & ", " & Err.Number & ", " & Err.Source & ", " & Err.LastDllError
            strCDErrorMessage &= ControlChars.NewLine & String.Format("INTERNAL ERROR: Exception in CDSolveCoilSI. [{0}]", strErr)
        End Try

        ' Reached only after a caught exception; the other failure paths return inside the Try.
        Return Nothing

    End Function

End Module
