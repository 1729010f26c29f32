' Computes fan performance for belt-drive and direct-drive units from coefficient records and raw
' operating points read from the fan database. FillDBFanData has to run first. It fills gBDFanData
' or gDDFanData for the drive type, the CachedRawBDFanECMData list and gAPDOptions, and every
' calculation routine reads those. Belt-drive results come from two paths. RPMCalc calls
' CalcBDFan, which bisects on flow against a fifth-degree pressure polynomial and scales BHP with
' fan laws. CalcBDFanECM instead interpolates RPM, BHP and watts inside a triangle of nearby raw
' points. Direct-drive flow comes from StaticCalc, a quadratic in static pressure per speed that
' iterates with the option pressure drops from GetSPOptions. Results and limits pass between
' routines through the module-level g* fields, which MinMaxCheck reads to build a warning text.
Option Strict Off
Option Explicit On
Imports System.Drawing
Imports ADODB
Module modCalcsFan
    'Direct Drive Scale Fan Coefficients
    Dim C1 As Double
    ''' <summary>
    ''' slope, Intercept and C1 are module-level on purpose: StaticCalc fills them for the chosen
    ''' speed and passes them to StaticCFM. An unrecognised speed therefore reuses whatever the
    ''' previous call left here.
    ''' </summary>
    Dim slope As Double
    Dim Intercept As Double
    ''' <summary>
    ''' One raw ECM operating point loaded by FillDBFanData. distance is scratch space: CalcBDFanECM
    ''' fills it on its local copies to sort points by nearness to the target.
    ''' </summary>
    Public Structure BDFanECMDataRecord
        Dim scfm As Double
        Dim tsp As Double
        Dim rpm As Double
        Dim bhp As Double
        Dim watts As Double
        Dim distance As Double
    End Structure

    'APD Values
    Public gESP_Min As Double
    ''' <summary>
    ''' Upper pressure limit. CalcBDFan and CalcBDFanECM set it from gBDFanData.MaxTSP; StaticCalc
    ''' sets it from MaxSP, but only for high speed.
    ''' </summary>
    Public gSP_High As Double
    ''' <summary>
    ''' System-line pressure limit set by CalcBDFan. FillDBFanData zeroes it when ECM data is
    ''' loaded, and MinMaxCheck only runs its system-line checks while it is above 0.
    ''' </summary>
    Public gSP_LimitSysLine As Double
    ''' <summary>
    ''' gSPCoilAdj and gSPOptions are never assigned in this module; StaticCalc and MinMaxCheck read
    ''' them as pressure allowances.
    ''' </summary>
    Public gSPCoilAdj As Double
    Public gSPOptions As Double
    'Results
    Public gTSP As Double
    ''' <summary>
    ''' gBHP and gRPM are written only by RPMCalc, after clamping to 0 or more, and MinMaxCheck
    ''' compares them to the catalog limits.
    ''' </summary>
    Public gBHP As Double
    Public gRPM As Double
    ''' <summary>
    ''' Read by MinMaxCheck to separate the external part of gTSP from the rest.
    ''' </summary>
    Public gESP As Double
    'Output Options
    Public Const HIGH_SPEED = 0
    Public Const MED_SPEED = 1
    Public Const LOW_SPEED = 2
    ' Cached raw data for predicting what the current unit will do
    Public CachedRawBDFanECMData As New List(Of BDFanECMDataRecord)

    ''' <summary>
    ''' When baseCFM is 0 or less, neither the ByRef outputs nor the globals are touched, so callers
    ''' keep their earlier values.
    ''' </summary>
    Public Sub RPMCalc(ByVal baseCFM As Double, ByVal SP As Double, ByRef RPM_Val As Double, ByRef BHP_Val As Double)
        Dim theBHP, theRPM As Double
        If baseCFM > 0 Then
            ' CalcBDFan returns 0 for both values whenever the flow is out of range, convergence
            ' fails or an error occurs.
            CalcBDFan(baseCFM, SP, theBHP, theRPM)
            'universal fix
            'if RPM less than zero then RPM =0 
            If theRPM < 0 Then theRPM = 0
            RPM_Val = theRPM
            If theBHP < 0 Then theBHP = 0
            BHP_Val = theBHP
            gBHP = theBHP
            gRPM = theRPM
        End If
    End Sub

    ''' <summary>
    ''' Interpolates RPM, BHP and WATTS for a target flow and pressure from CachedRawBDFanECMData.
    ''' It narrows the cache to points near the target, sorts them by scaled distance, searches for
    ''' a triangle of them that contains the target, then interpolates linearly across that
    ''' triangle. All three outputs stay 0 when no triangle is found. As side effects it sets
    ''' gSP_High and gESP_Min from the data.
    ''' </summary>
    Public Sub CalcBDFanECM(ByVal SCFM As Double, ByVal SP As Double, ByRef BHP As Double, ByRef RPM As Double, ByRef WATTS As Double)
        Dim maxTSPFound As Double
        Dim minTSPFound As Double
        Dim lstdata As New List(Of BDFanECMDataRecord)
        ' If the SP is less than the smallest TSP, then increase the RPM
        ' by lowering the pressure. This eases the load.
        ' From here on they are using TSP as it probably should have been in
        ' the first place
        Dim RecCount As Integer
        Dim maxAttempts As Integer
        Dim rec As BDFanECMDataRecord
        ' Holds how far the pressure the data supports lies above the requested SP. Its last
        ' value, clipped at 0, becomes gESP_Min.
        Dim TSPAdjuster As Double = 0.0
        Dim myTSP As Double = SP
        ' Starting windows are ±10% of the flow and ±0.2 of pressure. The search loop below widens
        ' both.
        Dim CFMWindowFraction As Double = 0.1
        Dim SPWindow As Double = 0.2
        ' The loop compares this to the number of points found, so it stops as soon as the window
        ' holds at least 20 points.
        maxAttempts = 20

        Try
            ' Initialize outputs
            BHP = 0
            RPM = 0
            WATTS = 0
            ' Find the ones within the window
            lstdata = (From recs In CachedRawBDFanECMData
                       Where recs.scfm < (SCFM * (1 + CFMWindowFraction)) _
                       And recs.scfm > (SCFM * (1 - CFMWindowFraction))).ToList()
            ' The double condition takes care of some weird points that
            ' are in the data.
            If lstdata.Count > 0 Then
                ' These bounds come from points within ±10% of the flow only, exclusive. For SCFM
                ' 1000 that means points strictly between 900 and 1100.
                maxTSPFound = (From recs In lstdata Select recs.tsp).Max()
                minTSPFound = (From recs In lstdata Select recs.tsp).Min()
                ' A target pressure below every nearby measured pressure is lifted just inside the
                ' data, to the minimum plus 0.05. The shortfall goes into TSPAdjuster.
                If (myTSP < minTSPFound) Then
                    'handles low coolant temp
                    TSPAdjuster = minTSPFound - SP
                    myTSP = minTSPFound + 0.05
                End If
            Else
                ' With no nearby points the maximum is 0, so the interpolation below only runs for
                ' a negative SP.
                maxTSPFound = 0
            End If
            ' The highest measured pressure near this flow becomes the published upper limit.
            gBDFanData.MaxTSP = maxTSPFound
            gSP_High = gBDFanData.MaxTSP
            ' A target at or above the highest nearby pressure skips the interpolation, and the
            ' outputs stay 0.
            If myTSP < maxTSPFound Then
                RecCount = 0
                ' Each pass re-filters with the current windows and then widens them by 0.02 of
                ' flow and 0.05 of pressure. After three passes the next filter uses ±16% and
                ' ±0.35. The list kept is the one from the last filter, made before the final
                ' widening. The loop also ends once the flow fraction passes 0.5, after about
                ' twenty widenings.
                Do While RecCount < maxAttempts
                    lstdata = (From recs In CachedRawBDFanECMData
                               Where recs.scfm < (SCFM * (1 + CFMWindowFraction)) _
                               And recs.scfm > (SCFM * (1 - CFMWindowFraction)) _
                               And recs.tsp < (myTSP + SPWindow) _
                               And recs.tsp > (myTSP - SPWindow)).ToList()
                    RecCount = lstdata.Count
                    CFMWindowFraction = CFMWindowFraction + 0.02
                    SPWindow = SPWindow + 0.05
                    If CFMWindowFraction > 0.5 Then
                        Exit Do
                    End If
                Loop
                ' At least three points are needed to form a triangle; with fewer, the outputs
                ' stay 0.
                If lstdata.Count >= 3 Then
                    maxTSPFound = (From recs In lstdata Select recs.tsp).Max()
                    minTSPFound = (From recs In lstdata Select recs.tsp).Min()
                    ' The check is repeated against the pressures of the wider set, this time
                    ' lifting the target 0.1 above the minimum.
                    If (myTSP < minTSPFound) Then
                        'handles low coolant temp
                        TSPAdjuster = minTSPFound - SP
                        myTSP = minTSPFound + 0.1
                    End If
                    'Calculate distance from random point to each Raw BDFan ECM data point in list
                    Dim gHorizontalScale As Double = 1600# 'stretch ESP measurements to make them more heavily weighted
                    For RecCount = 1 To lstdata.Count
                        rec = CType(lstdata.Item(RecCount - 1), BDFanECMDataRecord)
                        ' A point at exactly the target flow is moved by 1 CFM in this local list,
                        ' so no point is at zero flow distance.
                        If (rec.scfm = SCFM) Then rec.scfm = SCFM + 1
                        ' Worked example: target 1000 CFM at 1.0, point 1050 CFM at 0.9. That
                        ' gives sqrt((0.1×1600)² + 50²) = sqrt(25600 + 2500) ≈ 167.6.
                        rec.distance = Math.Sqrt((Math.Abs(myTSP - rec.tsp) * gHorizontalScale) ^ 2 + (Math.Abs(SCFM - rec.scfm)) ^ 2) 'distance between points
                        lstdata.Item(RecCount - 1) = rec
                    Next
                    ' Nearest first. Index 0 is the fixed first vertex of every triangle tried
                    ' below.
                    lstdata = (From x In lstdata Order By x.distance).ToList()

                    Dim i2, i3 As Integer
                    Dim ptin, pt0, pt1, pt2 As PointF
                    Dim foundTriangles As List(Of Integer)
                    ' i2 is the index of the candidate second vertex. Points after it are tried as
                    ' the third vertex.
                    i2 = 1
                    ' Points are X = flow and Y = pressure, held in single precision by PointF.
                    ptin = New PointF(CSng(SCFM), CSng(myTSP))
                    pt0 = New PointF(0, 0)
                    pt1 = New PointF(0, 0)
                    pt2 = New PointF(0, 0)
                    foundTriangles = New List(Of Integer)

                    ' For each i2, the nearest point and point i2 form an edge, and later points
                    ' are tried until one closes a triangle around the target. The search ends
                    ' when i2 reaches the next-to-last index.
                    While i2 < lstdata.Count - 1 And foundTriangles.Count < 3
                        foundTriangles.Clear()
                        ' Each new pass restarts TSPAdjuster from the nearest point's pressure, so
                        ' it reflects the latest edge or triangle tried.
                        pt0.X = lstdata.Item(0).scfm : pt0.Y = lstdata.Item(0).tsp
                        foundTriangles.Add(0)
                        TSPAdjuster = pt0.Y - SP
                        For i3 = i2 To lstdata.Count - 1
                            If foundTriangles.Count = 1 Then
                                pt1.X = lstdata.Item(i3).scfm : pt1.Y = lstdata.Item(i3).tsp
                                foundTriangles.Add(i3)
                                ' Pressure where the vertical line at the target flow crosses the
                                ' line through pt0 and pt1. A value of 9999 or more means the
                                ' crossing is unusable and is ignored.
                                Dim edgeY As Double = getMyPoint(ptin, pt0, pt1)
                                If edgeY < 9999 Then TSPAdjuster = edgeY - SP
                            Else
                                pt2.X = lstdata.Item(i3).scfm : pt2.Y = lstdata.Item(i3).tsp
                                Dim minY As Double
                                ' minY comes back as the lowest usable edge crossing at the target
                                ' flow. It becomes the pressure shortfall for gESP_Min.
                                If ptInTriangle(ptin, pt0, pt1, pt2, minY) Then
                                    foundTriangles.Add(i3)
                                    TSPAdjuster = minY - SP
                                    ' Exit While leaves both loops with three indices recorded,
                                    ' which is the only way the interpolation below runs.
                                    Exit While
                                End If
                            End If

                        Next i3
                        i2 += 1
                    End While
                    ' interpolate coordinates
                    If foundTriangles.Count = 3 Then
                        ' Interpolation works in two steps. Values are first taken along edges 1–2
                        ' and 1–3 at the target flow, then interpolated between those two results
                        ' by pressure.
                        Dim the1 As Integer = foundTriangles.Item(0)
                        Dim the2 As Integer = foundTriangles.Item(1)
                        Dim the3 As Integer = foundTriangles.Item(2)
                        Dim x1 As Double = lstdata.Item(the1).scfm
                        Dim x2 As Double = lstdata.Item(the2).scfm
                        Dim x3 As Double = lstdata.Item(the3).scfm
                        ' Vertices at the same flow get 1 CFM of separation to avoid dividing by
                        ' zero.
                        If x1 = x2 Then x2 = x1 + 1
                        If x1 = x3 Then x3 = x1 + 1
                        ' Example: x1 = 1000, x2 = 1100, SCFM = 1050 gives a fraction of 0.5. With
                        ' pressures 1.0 and 1.4, tsp_cfm1 is 1.2.
                        Dim tsp_cfm1 As Double = lstdata.Item(the1).tsp + ((SCFM - x1) / (x2 - x1)) * (lstdata.Item(the2).tsp - lstdata.Item(the1).tsp)
                        Dim tsp_cfm2 As Double = lstdata.Item(the1).tsp + ((SCFM - x1) / (x3 - x1)) * (lstdata.Item(the3).tsp - lstdata.Item(the1).tsp)
                        Dim rpm_cfm1 As Double = lstdata.Item(the1).rpm + ((SCFM - x1) / (x2 - x1)) * (lstdata.Item(the2).rpm - lstdata.Item(the1).rpm)
                        Dim rpm_cfm2 As Double = lstdata.Item(the1).rpm + ((SCFM - x1) / (x3 - x1)) * (lstdata.Item(the3).rpm - lstdata.Item(the1).rpm)
                        Dim bhp_cfm1 As Double = lstdata.Item(the1).bhp + ((SCFM - x1) / (x2 - x1)) * (lstdata.Item(the2).bhp - lstdata.Item(the1).bhp)
                        Dim bhp_cfm2 As Double = lstdata.Item(the1).bhp + ((SCFM - x1) / (x3 - x1)) * (lstdata.Item(the3).bhp - lstdata.Item(the1).bhp)
                        Dim watts_cfm1 As Double = lstdata.Item(the1).watts + ((SCFM - x1) / (x2 - x1)) * (lstdata.Item(the2).watts - lstdata.Item(the1).watts)
                        Dim watts_cfm2 As Double = lstdata.Item(the1).watts + ((SCFM - x1) / (x3 - x1)) * (lstdata.Item(the3).watts - lstdata.Item(the1).watts)
                        ' calculate for the specific CFM
                        If tsp_cfm1 = tsp_cfm2 Then
                            ' Keeps the pressure interpolation below from dividing by zero when
                            ' both edge pressures match.
                            tsp_cfm2 = tsp_cfm1 + 0.000005
                        End If
                        ' Example: tsp_cfm1 = 1.2, tsp_cfm2 = 0.8, myTSP = 1.0 gives (1.0 − 1.2) /
                        ' (0.8 − 1.2) = 0.5. With rpm_cfm1 = 900 and rpm_cfm2 = 1100, RPM = 1000.
                        RPM = rpm_cfm1 + ((myTSP - tsp_cfm1) / (tsp_cfm2 - tsp_cfm1) * (rpm_cfm2 - rpm_cfm1))
                        BHP = bhp_cfm1 + ((myTSP - tsp_cfm1) / (tsp_cfm2 - tsp_cfm1) * (bhp_cfm2 - bhp_cfm1))
                        WATTS = watts_cfm1 + ((myTSP - tsp_cfm1) / (tsp_cfm2 - tsp_cfm1) * (watts_cfm2 - watts_cfm1))
                    End If
                End If
            End If
            ' A requested pressure at or above what the data supports gives a negative adjuster,
            ' which is reported as 0.
            gESP_Min = Math.Max(0, TSPAdjuster)
        Catch ex As Exception
            ' WATTS keeps the 0 it was given at entry unless the interpolation already ran.
            BHP = 0
            RPM = 0
        End Try

    End Sub

    ''' <summary>
    ''' Sign test on scaled barycentric coordinates measured from p2. D is twice the signed triangle
    ''' area; its sign depends on vertex order, so the comparisons flip with it, and points on an
    ''' edge count as inside. Example: triangle (0,0), (2,0), (0,2) and p = (0.5, 0.5) give D = 4, s
    ''' = 2 and t = 1. Then s + t = 3 ≤ 4, so p is inside.
    ''' </summary>
    Function ptInTriangle(ByVal p As PointF, ByVal p0 As PointF, ByVal p1 As PointF, ByVal p2 As PointF, ByRef minY As Double)
        Dim bPtInTriangle As Boolean
        Try
            Dim dX As Double = p.X - p2.X
            Dim dY As Double = p.Y - p2.Y
            Dim dX21 As Double = p2.X - p1.X
            Dim dY12 As Double = p1.Y - p2.Y
            Dim D As Double = dY12 * (p0.X - p2.X) + dX21 * (p0.Y - p2.Y)
            Dim s As Double = dY12 * dX + dX21 * dY
            Dim t As Double = (p2.Y - p0.Y) * dX + (p0.X - p2.X) * dY
            If D < 0 Then 'D = Determinate of dX21 and dY12
                bPtInTriangle = (s <= 0) And (t <= 0) And (s + t >= D)
            Else
                bPtInTriangle = (s >= 0) And (t >= 0) And (s + t <= D)
            End If
            ' A point outside the triangle reports minY 0.
            minY = 0
            If bPtInTriangle Then
                ' find the min y on the line where point intercepts
                Dim minYtemp As Double = 9999
                ' Starting at 9999 means an edge whose crossing is flagged as unusable (9999 or
                ' 1E+38) never lowers the result. Only real crossings compete.
                minYtemp = Math.Min(minYtemp, getMyPoint(p, p0, p1))
                minYtemp = Math.Min(minYtemp, getMyPoint(p, p1, p2))
                minYtemp = Math.Min(minYtemp, getMyPoint(p, p2, p0))
                minY = minYtemp
            End If
        Catch ex As Exception
            ' Any arithmetic failure counts as outside.
            bPtInTriangle = False
        End Try
        Return bPtInTriangle
    End Function
    ''' <summary>
    ''' Builds a vertical line at p.X from pressure 0 to 20 and intersects it with the line through
    ''' p2 and p3. Only the Y result is returned. Example: edge (1000, 1.0)–(1100, 1.4) at p.X =
    ''' 1050 gives 1.2.
    ''' </summary>
    Function getMyPoint(ByVal p As PointF, ByVal p2 As PointF, ByVal p3 As PointF) As Double
        Dim x As Double
        Dim y As Double
        'From the point, get a line segment of ESP parallel to the X axis
        'and find the earliest intersection with the triangle's
        'edges. Connect the line to the corresponding
        'triangle point and determine the ESP at that corresponding
        'CFM
        FindLineIntersection(p.X, 0, p.X, 20, p2.X, p2.Y, p3.X, p3.Y, x, y)
        getMyPoint = y
    End Function
    ''' <summary>
    ''' Intersects two infinite lines, each given by two points, using the parametric solution for
    ''' t1 on the first line. Parallel lines, including two vertical ones, return 1E+38. A crossing
    ''' below the lower end of the second segment returns 9999 in inter_y only. Nothing rejects a
    ''' crossing above the segment's upper end.
    ''' </summary>
    Sub FindLineIntersection(ByVal x11 As Double, ByVal y11 As Double, ByVal x12 As Double, ByVal y12 As Double, ByVal x21 As Double, ByVal y21 As Double, ByVal x22 As Double, ByVal y22 As Double, ByRef inter_x As Double, ByRef inter_y As Double)
        ' Calculate t1 and t2 to see where the lines cross
        ' the X and Y axes.
        Dim dx1, dy1 As Double
        Dim dx2, dy2 As Double
        Dim t1, t2 As Double
        Dim denominator As Double
        dx1 = x12 - x11
        dy1 = y12 - y11
        dx2 = x22 - x21
        dy2 = y22 - y21
        ' Double division by zero does not raise an error in .NET, so the explicit denominator = 0
        ' test is what catches parallel lines.
        On Error Resume Next
        denominator = dy1 * dx2 - dx1 * dy2
        t1 = ((x11 - x21) * dy2 + (y21 - y11) * dx2) / denominator
        If Err.Number <> 0 Or denominator = 0 Then
            inter_x = 1.0E+38
            inter_y = 1.0E+38
        Else
            ' Normal error handling is restored before the remaining arithmetic.
            On Error GoTo 0
            t2 = ((x21 - x11) * dy1 + (y11 - y21) * dx1) / -denominator
            ' See where the lines cross.
            inter_x = x11 + dx1 * t1
            inter_y = y11 + dy1 * t1
            'check to see if inter_y less than min of line2
            If (inter_y < Math.Min(y21, y22)) Then
                ' return large number so that this point not used
                inter_y = 9999
            End If
        End If
    End Sub
    ''' <summary>
    ''' An empty array returns 0 rather than Double.MinValue.
    ''' </summary>
    Public Function MyMax(ByVal Numbers() As Double) As Double
        Dim i As Integer
        Dim m As Double
        m = Double.MinValue
        If Numbers.Count > 0 Then
            For i = 0 To Numbers.Count - 1
                If Numbers(i) > m Then m = Numbers(i)
            Next
            MyMax = m
        Else : MyMax = 0
        End If
    End Function
    ''' <summary>
    ''' An empty array returns 0 rather than Double.MaxValue.
    ''' </summary>
    Public Function MyMin(ByVal Numbers() As Double) As Double
        Dim i As Integer
        Dim m As Double
        m = Double.MaxValue
        If Numbers.Count > 0 Then
            For i = 0 To Numbers.Count - 1
                If Numbers(i) < m Then m = Numbers(i)
            Next
            MyMin = m
        Else : MyMin = 0
        End If
    End Function

    ' reference the x## values
    Public Sub CalcBDFan(ByVal ACFM As Double, ByVal SP As Double, ByRef BHP As Double, ByRef RPM As Double)
        'convert cfm into SCFM
        Dim BHP2 As Double
        ' BHP2 and RPM1 start at 0, so any path that does not converge hands back zeros.
        Dim RPM1 As Double
        ' Every runtime error, and the iteration cap below, lands on err_catch, which zeroes both
        ' outputs.
        On Error GoTo err_catch
        BHP = 0
        RPM = 0
        ' A negative pressure or a flow of 0 or less exits with zero outputs before any globals
        ' change.
        If (SP < 0 Or ACFM <= 0) Then Exit Sub
        ' Limits are reset here, before the range checks, so an out-of-range flow still leaves
        ' them updated.
        gESP_Min = 0
        gSP_High = gBDFanData.MaxTSP
        With gBDFanData
            Dim cnt As Integer
            Dim TSP As Double
            Dim SCFM As Double
            Dim CFMC As Double
            Dim CFMP As Double
            Dim SPCOUNT As Integer
            Dim BHP1 As Double
            Dim BaseRPM As Double
            ' Assign incoming variables
            BaseRPM = .BaseRPM
            TSP = SP
            Dim CFMMIN As Double
            Dim CFMMAX As Double
            ' The search range spans both the calculated and the catalog limits. With CalcMinCFM
            ' 800 and MinCFM 700, the lower bound is 700.
            CFMMIN = .CalcMinCFM
            If CFMMIN > .MinCFM Then CFMMIN = .MinCFM
            CFMMAX = .CalcMaxCFM
            If CFMMAX < .MaxCFM Then CFMMAX = .MaxCFM
            ' A minimum above 40000 CFM ends the calculation with zero outputs.
            If CFMMIN > 40000.0# Then Exit Sub
            If ACFM < CFMMIN Or ACFM > CFMMAX Then Exit Sub
            ' The system line grows with the square of flow. With MaxTSP 3, ACFM 1200 and
            ' CalcMinCFM 800, it is 3 × 1.5² = 6.75.
            gSP_LimitSysLine = .MaxTSP * (ACFM / .CalcMinCFM) ^ 2
            ' Converge on the correct CFM
            cnt = 0
            ' ConvergeCFM reports 3 to keep going, 2 when the bracket is exhausted at a limit and
            ' 1 on convergence. Starting at 5 just enters the loop.
            SPCOUNT = 5
            While SPCOUNT > 2
                cnt = cnt + 1        ' limit iterations
                ' Bisection step. The polynomial gives the pressure at midpoint flow CFMP at base
                ' speed, and the fan law scales that flow by the square root of the pressure
                ' ratio. Example: CFMP 1000 at pressure 1.0 with TSP 1.44 gives SCFM 1200.
                CFMP = (CFMMAX + CFMMIN) / 2
                CFMC = CalcCFMPoint(CFMP, .SPx0, .SPx1, .SPx2, .SPx3, .SPx4, .SPx5)
                ' Keeps the square root and the division defined when the polynomial goes
                ' negative.
                If CFMC < 0 Then CFMC = 0.0001
                ' More than 100 passes without an answer is treated as a failure, giving zero
                ' outputs.
                If cnt > 100 Then GoTo err_catch
                SCFM = CFMP * (TSP / CFMC) ^ (0.5)
                ' The scaled flow goes in as ConvergeCFM's CFMC argument and is compared with ACFM
                ' to move one bracket end.
                ConvergeCFM(CFMMIN, CFMMAX, CFMP, SCFM, ACFM, SPCOUNT, .CalcMinCFM, .CalcMaxCFM)
            End While
300:
            ' Only convergence produces values. RPM scales with the flow ratio and BHP with its
            ' cube. Example: BaseRPM 1000, ACFM 1200 and CFMP 1000 give RPM 1200, and a base BHP
            ' of 0.5 becomes 0.5 × 1.728 = 0.864.
            If SPCOUNT = 1 Then ' converged
                ' Calculate the BHP of the BaseRPM
                BHP1 = CalcCFMPoint(CFMP, .BHPx0, .BHPx1, .BHPx2, .BHPx3, .BHPx4, .BHPx5)
                ' Calculate the RPM
                RPM1 = BaseRPM * (ACFM / CFMP) '*
                ' Calculate the higher precision BHP
                BHP2 = BHP1 * ((RPM1 / BaseRPM) ^ 3)
            End If
        End With
        BHP = BHP2
        RPM = RPM1
        Exit Sub
err_catch:
        BHP = 0
        RPM = 0
    End Sub
    'x() 0-5 are coefficients of equation
    Public Function CalcCFMPoint(ByVal tCFMP As Double, ByVal x0 As Double, ByVal x1 As Double, ByVal x2 As Double, ByVal x3 As Double, ByVal x4 As Double, ByVal x5 As Double) As Double
        ' Evaluates a fifth-degree polynomial. CalcBDFan uses it for both the SP and the BHP
        ' coefficient sets.
        Dim Y As Double
        ' Example: x0 = 1, x1 = 0.001 and the rest 0, at tCFMP = 1000, gives 2.
        Y = x0 + x1 * tCFMP + x2 * tCFMP ^ 2 + x3 * tCFMP ^ 3 + x4 * tCFMP ^ 4 + x5 * tCFMP ^ 5
        CalcCFMPoint = Y
    End Function
    ' Converge through a man made bifurcation algorithim to get the CFM point
    Sub ConvergeCFM(ByRef CFMMN, ByRef CFMMX, ByRef CFMP, ByRef CFMC, ByRef ACFM, ByRef i, ByVal CFMMIN, ByVal CFMMAX)
        ' If these two match up then the SCFM achieved (CFMC) is the
        ' same as the CFM input.
        If Math.Abs(CFMC - ACFM) <= 0.0005 * ACFM Then GoTo CFM_Converged

        ' Otherwise set up the next iteration of a bifurcation algorithim
        If CFMMX - CFMMN < (0.0001 * ACFM) Then GoTo CFM_Limit
        ' A low scaled flow raises the lower bound and a high one lowers the upper bound. Equal
        ' values were already caught as converged above.
        If CFMC < ACFM Then CFMMN = CFMP
        If CFMC > ACFM Then CFMMX = CFMP
        ' 3 tells the caller's loop to run another pass.
        i = 3
        Exit Sub
CFM_Converged:
        ' 1 tells CalcBDFan to compute BHP and RPM at the final midpoint.
        i = 1
        Exit Sub
CFM_Limit:
        ' An exhausted bracket counts as converged when neither bound equals the calculated limits
        ' passed in. Otherwise 2 signals that the answer sits at an end of the range.
        If CFMMN <> CFMMIN And CFMMX <> CFMMAX Then GoTo CFM_Converged
        i = 2
    End Sub

    ''' <summary>
    ''' Watts use the same quadratic-and-rounding rule as flow, through StaticCFM, so results are
    ''' whole multiples of 5. The coefficients stay in locals, which leaves the module-level fields
    ''' for StaticCalc alone. A speed outside 0 to 3 leaves all coefficients 0, and the result
    ''' rounds to 0.
    ''' </summary>
    Public Function WattsCalc(ByVal theSP As Double, ByVal Speed As Integer) As Double
        ' Calculate the slopes and intercepts of the SCFM curves
        ' First set them to the high speed
        Dim theSCFM As Double
        Dim aSlope As Double
        Dim aIntercept As Double
        Dim aC1 As Double
        Dim SP As Double
        SP = theSP
        ' Speed 3 exits here with 0.
        WattsCalc = 0
        Try
            With gDDFanData
                Select Case Speed
                    Case HIGH_SPEED
                        aC1 = .HWATTS3
                        aSlope = .HWATTS2
                        aIntercept = .HWATTS1
                    Case MED_SPEED
                        aC1 = .MWATTS3
                        aSlope = .MWATTS2
                        aIntercept = .MWATTS1
                    Case LOW_SPEED
                        aC1 = .LWATTS3
                        aSlope = .LWATTS2
                        aIntercept = .LWATTS1
                    Case 3
                        Exit Function
                End Select
                ' Call routine to actually calculate the Scaled CFM
                theSCFM = StaticCFM(SP, aSlope, aIntercept, aC1)
            End With
        Catch ex As Exception
            ' Any failure while reading coefficients yields 0 watts.
            theSCFM = 0
        End Try
        WattsCalc = theSCFM
    End Function
    ' Where theSP is in inches water and Speed takes on constants
    ' HIGH_SPEED, MED_SPEED, LO_SPEED. Returns SCFM.
    Public Function StaticCalc(ByVal theSP As Double, ByVal Speed As Integer) As Int64
        ' Calculate the slopes and intercepts of the SCFM curves
        ' First set them to the high speed
        Dim theSCFM As Double
        ' SP is the working pressure. It grows by the option drops before the final flow is
        ' computed.
        Dim SP As Double
        SP = theSP
        ' Speed 3 exits with this 0, without touching gTSP or the limits.
        StaticCalc = 0
        With gDDFanData
            Select Case Speed
                Case HIGH_SPEED
                    ' Writes the module-level coefficients; they are not reset per call.
                    C1 = .HCFM3
                    slope = .HCFM2
                    Intercept = .HCFM1
                Case MED_SPEED
                    C1 = .MCFM3
                    slope = .MCFM2
                    Intercept = .MCFM1
                Case LOW_SPEED
                    C1 = .LCFM3
                    slope = .LCFM2
                    Intercept = .LCFM1
                Case 3
                    Exit Function
            End Select
            ' Call routine to actually calculate the Scaled CFM
            theSCFM = StaticCFM(SP, slope, Intercept, C1)
            ' A positive flow starts a fixed-point iteration. Option drops depend on flow, and
            ' flow depends on total pressure including those drops.
            If theSCFM > 0 Then
                Dim countr As Int64
                Dim dalast, daext, daprev1, daprev2 As Double
                Dim dlasterr As Double
                countr = 0
                dalast = 0.0#
                ' The change from the previous pass is tracked so that a growing difference can
                ' stop the iteration.
                dlasterr = 10000.0#
                ' Adjust the SP to account for options
                daext = GetSPOptions(theSCFM)
                ' Stops when the offset and the recomputed drop differ by 0.005 or less, or after
                ' 100 passes.
                Do While (Math.Abs(dalast - daext) > 0.005 And countr < CLng(100))
                    Converge(dalast, daext, daprev1, daprev2, countr, 0.001)
                    ' Calculate the SCFM based on the coefficients
                    daext = GetSPOptions(StaticCFM(SP + dalast, slope, Intercept, C1))
                    ' When the gap grows instead of shrinking, the previous estimate is kept and
                    ' the counter is pushed past the limit to end the loop.
                    If Math.Abs(dalast - daext) > dlasterr Then
                        daext = daprev1
                        countr = CLng(101)
                    End If
                    dlasterr = Math.Abs(dalast - daext)
                Loop
                ' The final flow and gTSP both include the converged option drop.
                SP = SP + daext
                theSCFM = StaticCFM(SP, slope, Intercept, C1)
                gTSP = SP
            Else
                ' With no positive flow there is no iteration. gTSP instead takes the coil and
                ' option allowances held in the globals.
                theSCFM = 0
                gTSP = SP + gSPCoilAdj + gSPOptions
            End If
            ' Only high speed updates the upper pressure limit, clamped to 0 or more.
            If Speed = HIGH_SPEED Then
                gSP_High = gDDFanData.MaxSP
                If (gSP_High < 0) Then gSP_High = 0
            End If
            ' Direct-drive units report no minimum ESP. The return converts the rounded Double to
            ' Int64.
            gESP_Min = 0
            StaticCalc = theSCFM
            Exit Function
        End With
    End Function

    ''' <summary>
    ''' Flow is C1·SP² + slope·SP + Intercept, rounded to the nearest 5 by Int((v + 2.5) / 5) × 5.
    ''' Example: C1 = −50, slope = −200, Intercept = 1500 and SP = 0.5 give 1387.5, which rounds to
    ''' 1390.
    ''' </summary>
    Public Function StaticCFM(ByVal theSP As Double, ByVal slope As Double, ByVal Intercept As Double, ByVal C1 As Double) As Double
        Dim Y As Double
        Dim mult As Double
        Dim Add As Double
        ' Round to the nearest 5 by adding half of mult, then truncating.
        mult = 5 ' Round to nearest 5
        Add = mult / 2
        ' A runtime error jumps to Err_Calc and returns what StaticCFM holds, which is 0 unless
        ' the negative branch already set it.
        On Error GoTo Err_Calc
        Y = theSP
        ' A negative pressure is mirrored around the zero-pressure flow. With the numbers above
        ' and SP = −0.5, the curve gives 1390, and 1500 + |1500 − 1390| = 1610 is returned.
        If Y < 0 Then
            ' So theses travelling pressures always slow the speed
            Y = -Y
            StaticCFM = Int((C1 * Y ^ 2 + Y * slope + Intercept + Add) / mult) * mult
            Return (Int((Intercept + Math.Abs(Intercept - StaticCFM) + Add) / mult) * mult)
        Else
            Return (Int((C1 * Y ^ 2 + Y * slope + Intercept + Add) / mult) * mult)
        End If
Err_Calc:
    End Function
    '' Compute the sum of all the extra options filter drops at the
    '' proposed CFM. Note that the options table has all opt filter
    '' drops stored as 0 at the highest filter area
    Public Function GetSPOptions(ByVal CFM As Double) As Double
        ' Sums each option's pressure drop at its face velocity, CFM divided by FaceArea. Example:
        ' CFM 2000 over FaceArea 4 is 500; with A1 = 0.0002 and A0 = A2 = 0 the drop is 0.1.
        GetSPOptions = 0.0#
        Dim result As Double = 0.0#
        Dim i As Long
        Try
            ' gAPDOptions is indexed from 1 through Count here. An exception returns the sum built
            ' so far.
            For i = 1 To gAPDOptions.Count
                With gAPDOptions.Item(i)
                    If (.FaceArea > 0) Then
                        Dim tempres As Double
                        ' mult is −1 for InBase rows and +1 for selected options, so InBase drops
                        ' are subtracted.
                        tempres = CalcEquipAPD(CFM / .FaceArea, .Coefficient0, .Coefficient1, .Coefficient2) * .mult
                        result = result + tempres
                    End If
                End With
            Next i
        Catch ex As Exception
            ' pass
        End Try
        GetSPOptions = result
    End Function

    ''' <summary>
    ''' Quadratic in face velocity fv with coefficients A0 to A2, used for each APD option.
    ''' </summary>
    Public Function CalcEquipAPD(ByVal fv As Double, ByVal A0 As Double, ByVal A1 As Double, ByVal A2 As Double) As Double
        CalcEquipAPD = A0 + fv * A1 + fv ^ 2 * A2
    End Function
    ' THE FOLLOWING are the fan data related routines
    ' FillDBFanData fills the fan data from the database
    '
    Public Function FillDBFanData(ByRef strDriveType As String, ByRef strUnit As String, ByRef unitSize As Integer,
                                  ByRef strLongCodestring As String, Optional dblESP As Double = -1,
                                  Optional strCodeString As String = "") As Boolean
        ' recCount counts rows from the latest query. It decides both whether the belt retry runs
        ' and the True/False result.
        Dim recCount As Short
        Dim str As String
        Dim BitSelected As String
        ' The result stays False unless a fan query returns rows. Any exception is swallowed and
        ' keeps the value set so far.
        FillDBFanData = False
        Try ' Don't fail
            ' A blank unit or a size of 0 or less returns False before any global is changed.
            If Len(strUnit) = 0 Or unitSize <= 0 Then Exit Try
            Dim BDFanecmRS As New Recordset
            ' Single quotes are doubled so the unit name stays inside the SQL string literal.
            Dim safeUnit As String = strUnit.Replace("'", "''")
            ' Belt data comes from the ECM raw-point source or the coefficient table. Direct data
            ' comes from the DDFan table. Any other drive type only loads APD options.
            If (strDriveType = "Belt") Then
                ' ACCESSING BDFanECMRS Begin
                ' Clear the cached version
                CachedRawBDFanECMData.Clear()

                ' Two attempts: First will return an empty string if BDFan ECM
                ' cannot be found in the Raw BDFan DataDefs table.
                ' In second attempt, get Raw BDFan Data file
                recCount = 0
                ' tempstring controls at most two passes. The first uses the ECM table name; the
                ' second runs only when the first returned no rows, and passes an empty name.
                Dim tempstring As String
                tempstring = "Raw BDFan ECM Data"
                Do While recCount = 0
                    BitSelected = GetSQLBitSelectionString("Raw BDFan DataDefs", strUnit, strCodeString, tempstring, "")
                    If BitSelected.Length <> 0 Then
                        str = BitSelected
                    Else
                        ' Fallback query by unit type and size. A bit-selection string for the
                        ' coefficient table replaces it when one is returned.
                        str = "SELECT * From [Raw BDFan Data] Where (([Raw BDFan Data].UnitType) = '" & safeUnit & "') And (([Raw BDFan Data].UnitSize) = " & unitSize & ")"
                        Dim strbit As String = GetSQLBitSelectionString("Raw BDFan DataDefs", strUnit, strCodeString, "Raw BDFan Data", "")
                        If strbit.Length > 0 Then
                            str = strbit
                        End If
                    End If
                    ' Each pass resets MinCFM to 99999 and MaxCFM to 0, so that ECM rows can
                    ' narrow them with Min and Max.
                    BDFanecmRS.Open(str, adoFanConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    gbUsingBDFanECMData = False
                    gBDFanData.MinCFM = 99999
                    gBDFanData.MaxCFM = 0
                    Do While Not BDFanecmRS.EOF
                        recCount = recCount + 1
                        ' The query text decides how rows are read. Text containing "BDFan ECM"
                        ' means raw points are appended to the cache; otherwise each row
                        ' overwrites the coefficient record, so the last row wins.
                        If str.Contains("BDFan ECM") Then
                            'Create list of x,y,z values to run predictions on
                            Dim myECMData As New BDFanECMDataRecord
                            myECMData.rpm = GetRawFieldDbl(BDFanecmRS, "RPM")
                            myECMData.scfm = GetRawFieldDbl(BDFanecmRS, "SCFM")
                            myECMData.bhp = GetRawFieldDbl(BDFanecmRS, "BHP")
                            myECMData.tsp = GetRawFieldDbl(BDFanecmRS, "TSP")
                            myECMData.watts = GetRawFieldDbl(BDFanecmRS, "WATTS")
                            myECMData.distance = 0
                            CachedRawBDFanECMData.Add(myECMData)
                            With gBDFanData
                                .MinCFM = Math.Min(.MinCFM, myECMData.scfm)
                                .MaxCFM = Math.Max(.MaxCFM, myECMData.scfm)
                            End With
                            ' ECM data sets fixed defaults: BHPFactor 1 and BaseRPM 1000. It also
                            ' zeroes the system-line limit, which turns off MinMaxCheck's
                            ' system-line branch.
                            gBDFanData.BHPFactor = 1
                            gBDFanData.BaseRPM = 1000
                            gbUsingBDFanECMData = True
                            gBDFanData.UnitType = strUnit
                            gBDFanData.UnitSize = unitSize
                            gSP_LimitSysLine = 0
                        Else
                            With gBDFanData
                                .UnitType = GetRawFieldStr(BDFanecmRS, "UnitType")
                                .UnitSize = GetRawFieldDbl(BDFanecmRS, "UnitSize")
                                .BlowerPN = GetRawFieldStr(BDFanecmRS, "BlowerPN")
                                .BlowerModel = GetRawFieldStr(BDFanecmRS, "BlowerModel")
                                .BlowerOpening = GetRawFieldStr(BDFanecmRS, "BlowerOpening")
                                .Family = GetRawFieldDbl(BDFanecmRS, "Family")

                                ' Default coefficients for a given CFM
                                .BHPx5 = GetRawFieldDbl(BDFanecmRS, "BHPx5")
                                .BHPx4 = GetRawFieldDbl(BDFanecmRS, "BHPx4")
                                .BHPx3 = GetRawFieldDbl(BDFanecmRS, "BHPx3")
                                .BHPx2 = GetRawFieldDbl(BDFanecmRS, "BHPx2")
                                .BHPx1 = GetRawFieldDbl(BDFanecmRS, "BHPx1")
                                .BHPx0 = GetRawFieldDbl(BDFanecmRS, "BHPx0")
                                .BaseRPM = GetRawFieldDbl(BDFanecmRS, "BaseRPM")
                                .SPx5 = GetRawFieldDbl(BDFanecmRS, "SPx5")
                                .SPx4 = GetRawFieldDbl(BDFanecmRS, "SPx4")
                                .SPx3 = GetRawFieldDbl(BDFanecmRS, "SPx3")
                                .SPx2 = GetRawFieldDbl(BDFanecmRS, "SPx2")
                                .SPx1 = GetRawFieldDbl(BDFanecmRS, "SPx1")
                                .SPx0 = GetRawFieldDbl(BDFanecmRS, "SPx0")
                                .CalcMinCFM = GetRawFieldDbl(BDFanecmRS, "CalcMinCFM")
                                .CalcMaxCFM = GetRawFieldDbl(BDFanecmRS, "CalcMaxCFM")
                                .MinRPM = GetRawFieldDbl(BDFanecmRS, "MinRPM")
                                .MaxRPM = GetRawFieldDbl(BDFanecmRS, "MaxRPM")
                                .MinHP = GetRawFieldDbl(BDFanecmRS, "MinHP")
                                .MaxHP = GetRawFieldDbl(BDFanecmRS, "MaxHP")
                                .MinCFM = GetRawFieldDbl(BDFanecmRS, "MinCFM")
                                .MaxCFM = GetRawFieldDbl(BDFanecmRS, "MaxCFM")
                                .MaxTSP = GetRawFieldDbl(BDFanecmRS, "MaxTSP")
                                .BHPFactor = GetRawFieldDbl(BDFanecmRS, "BHPFactor")
                                ' A missing BHPFactor defaults to 1.05.
                                If (.BHPFactor = 0) Then .BHPFactor = 1.05
                            End With
                        End If

                        BDFanecmRS.MoveNext()
                    Loop
                    BDFanecmRS.Close()
                    ' Ends after the second pass even if that pass also found nothing.
                    If tempstring = "" Then
                        Exit Do
                    End If
                    tempstring = ""
                Loop

                If recCount > 0 Then
                    FillDBFanData = True
                Else
                    ' No rows: every belt field is cleared, but BHPFactor is then restored to 1.05
                    ' by the same rule used when loading.
                    With gBDFanData
                        .UnitType = ""
                        .UnitSize = 0
                        .BlowerPN = ""
                        .BlowerModel = ""
                        .BlowerOpening = ""
                        .Family = 0
                        .BHPx5 = 0
                        .BHPx4 = 0
                        .BHPx3 = 0
                        .BHPx2 = 0
                        .BHPx1 = 0
                        .BHPx0 = 0
                        .BaseRPM = 0
                        .SPx5 = 0
                        .SPx4 = 0
                        .SPx3 = 0
                        .SPx2 = 0
                        .SPx1 = 0
                        .SPx0 = 0
                        .CalcMinCFM = 0
                        .CalcMaxCFM = 0
                        .MinRPM = 0
                        .MaxRPM = 0
                        .MinHP = 0
                        .MaxHP = 0
                        .MinCFM = 0
                        .MaxCFM = 0
                        .MaxTSP = 0
                        .BHPFactor = 0
                        If (.BHPFactor = 0) Then .BHPFactor = 1.05
                    End With
                End If
            ElseIf (strDriveType = "Direct") Then
                ' ACCESSING ddFanRS NOTE: need certain amount of B until false
                ' Define variables used in Main ddFanRS loop
                Dim CT, CR, FT, FR As String
                ' Each DDFan row is scored by comparing the four colon-separated parts of its
                ' Specials field with the Coil1, Coil2 and Motor option values and the ESP. The
                ' best-scoring row is copied into gDDFanData.
                CT = ""
                CR = ""
                FT = ""
                FR = ""
                Dim mainBVal As Double
                Dim CEstr, FEstr As String
                CEstr = ""
                FEstr = ""
                Dim motEstr As String
                motEstr = ""
                Dim BVal As Double
                Dim eslocal As Double
                str = "SELECT * From [Raw DDFan Data] Where (([Raw DDFan Data].UnitType) = '" & safeUnit & "') And (([Raw DDFan Data].UnitSize) = " & unitSize & ")"
                BDFanecmRS.Open(str, adoFanConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                recCount = 0
                mainBVal = 0.0#
                ' Values looked up under Coil1, Coil2 and Motor in the long code string. They are
                ' matched against the first three Specials parts.
                CEstr = GetStrOption(strLongCodestring, "Coil1", ":")
                FEstr = GetStrOption(strLongCodestring, "Coil2", ":")
                motEstr = GetStrOption(strLongCodestring, "Motor", ":")
                eslocal = dblESP
                Do While Not BDFanecmRS.EOF
                    BVal = 0.0#
                    recCount = recCount + 1
                    Dim tmp As String
                    tmp = GetRawFieldStr(BDFanecmRS, "Specials")
                    CT = GetStrPart(tmp, 1, ":")
                    CR = GetStrPart(tmp, 2, ":")
                    FT = GetStrPart(tmp, 3, ":")
                    FR = GetStrPart(tmp, 4, ":")
                    ' Scoring for the first three parts: an empty part adds 0.95, a matching part
                    ' adds 1 (1.1 for the motor part) and a non-matching part adds nothing. A
                    ' blank part therefore scores just below a match.
                    If CT.Length > 0 Then
                        If (InStr(CT, CEstr) > 0) Then BVal = BVal + 1
                    Else
                        BVal = BVal + 0.95
                    End If
                    If CR.Length > 0 Then
                        If (InStr(CR, FEstr) > 0) Then BVal = BVal + 1
                    Else
                        BVal = BVal + 0.95
                    End If
                    If FT.Length > 0 Then
                        If (InStr(FT, motEstr) > 0) Then BVal = BVal + 1.1
                    Else
                        BVal = BVal + 0.95
                    End If
                    ' An ESP that fits under the fourth part's limit adds 6 minus that limit, so
                    ' the tightest fitting limit scores highest. At ESP 0.5, a limit of 1.0 adds 5
                    ' and 2.0 adds 4. The default ESP of −1 skips this bonus.
                    If eslocal >= 0.0# AndAlso eslocal <= Val(FR) Then
                        BVal = BVal + 6 - Val(FR)
                    End If
                    ' Because the test is >=, a tie goes to the later row. With mainBVal starting
                    ' at 0, the first row scoring 0 or more is taken.
                    If BVal >= mainBVal Then
                        With gDDFanData
                            .UnitType = strUnit
                            .UnitSize = unitSize
                            .Specials = GetRawFieldStr(BDFanecmRS, "Specials")
                            .HCFM1 = GetRawFieldDbl(BDFanecmRS, "HCFM1")
                            .HCFM2 = GetRawFieldDbl(BDFanecmRS, "HCFM2")
                            .HCFM3 = GetRawFieldDbl(BDFanecmRS, "HCFM3")
                            .MCFM1 = GetRawFieldDbl(BDFanecmRS, "MCFM1")
                            .MCFM2 = GetRawFieldDbl(BDFanecmRS, "MCFM2")
                            .MCFM3 = GetRawFieldDbl(BDFanecmRS, "MCFM3")
                            .LCFM1 = GetRawFieldDbl(BDFanecmRS, "LCFM1")
                            .LCFM2 = GetRawFieldDbl(BDFanecmRS, "LCFM2")
                            .LCFM3 = GetRawFieldDbl(BDFanecmRS, "LCFM3")
                            .DefCT = GetRawFieldStr(BDFanecmRS, "DefCT")
                            .DefCR = GetRawFieldStr(BDFanecmRS, "DefCR")
                            .DefFT = GetRawFieldStr(BDFanecmRS, "DefFT")
                            .DeffR = GetRawFieldStr(BDFanecmRS, "DeffR")
                            .MaxSP = GetRawFieldDbl(BDFanecmRS, "MaxSP")
                            .HWATTS1 = GetRawFieldDbl(BDFanecmRS, "HWATTS1")
                            .HWATTS2 = GetRawFieldDbl(BDFanecmRS, "HWATTS2")
                            .HWATTS3 = GetRawFieldDbl(BDFanecmRS, "HWATTS3")
                            .MWATTS1 = GetRawFieldDbl(BDFanecmRS, "MWATTS1")
                            .MWATTS2 = GetRawFieldDbl(BDFanecmRS, "MWATTS2")
                            .MWATTS3 = GetRawFieldDbl(BDFanecmRS, "MWATTS3")
                            .LWATTS1 = GetRawFieldDbl(BDFanecmRS, "LWATTS1")
                            .LWATTS2 = GetRawFieldDbl(BDFanecmRS, "LWATTS2")
                            .LWATTS3 = GetRawFieldDbl(BDFanecmRS, "LWATTS3")
                        End With
                        mainBVal = BVal
                    End If
                    BDFanecmRS.MoveNext()
                Loop
                BDFanecmRS.Close()
                ' No rows clears every direct-drive field, leaving coefficients that StaticCFM
                ' turns into 0 flow.
                If recCount > 0 Then
                    FillDBFanData = True
                Else
                    With gDDFanData
                        .UnitType = ""
                        .UnitSize = 0
                        .Specials = ""
                        .HCFM1 = 0
                        .HCFM2 = 0
                        .HCFM3 = 0
                        .MCFM1 = 0
                        .MCFM2 = 0
                        .MCFM3 = 0
                        .LCFM1 = 0
                        .LCFM2 = 0
                        .LCFM3 = 0
                        .DefCT = ""
                        .DefCR = ""
                        .DefFT = ""
                        .DeffR = ""
                        .MaxSP = 0
                        .HWATTS1 = 0
                        .HWATTS2 = 0
                        .HWATTS3 = 0
                        .MWATTS1 = 0
                        .MWATTS2 = 0
                        .MWATTS3 = 0
                        .LWATTS1 = 0
                        .LWATTS2 = 0
                        .LWATTS3 = 0
                    End With
                End If
            End If
            BDFanecmRS = Nothing
            ' APD options are rebuilt only when a long code string is given. Otherwise gAPDOptions
            ' keeps its previous contents.
            If strLongCodestring <> "" Then
                BDFanecmRS = New Recordset
                ' Joins coefficients to face areas on type, size, unit type and row. The unit
                ' matches as a prefix through LIKE.
                str = "SELECT APDCoefficients.*, FaceAreas.FaceArea" _
                    & " FROM APDCoefficients INNER JOIN FaceAreas ON (APDCoefficients.Type = FaceAreas.Type) AND (APDCoefficients.UnitSize = FaceAreas.UnitSize) AND (APDCoefficients.UnitType = FaceAreas.UnitType) AND (APDCoefficients.Row = FaceAreas.Row)" _
                    & " WHERE ((APDCoefficients.UnitType) LIKE '" & safeUnit & "%') And ((APDCoefficients.UnitSize) = " & unitSize & ")"
                BDFanecmRS.Open(str, adoFanConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                recCount = 0
                gAPDOptions.Clear()
                ' Use a collection to store APD Options
                Do While Not BDFanecmRS.EOF
                    Dim newline As APDOptionRecord

                    recCount = recCount + 1
                    Dim tempstring As String = GetRawFieldStr(BDFanecmRS, "Screen")
                    Dim gasPointer As String ' support for Coil1:xxxx:Coil2:yyyy compound calcs.
                    Dim lcode As String = GetRawFieldStr(BDFanecmRS, "OptionCode")
                    ' InBase rows are always added with mult −1, so their drop is subtracted in
                    ' GetSPOptions.
                    If (GetRawFieldStr(BDFanecmRS, "InBase") = "Y") Then
                        newline.Screen = GetRawFieldStr(BDFanecmRS, "Screen")
                        newline.FaceArea = GetRawFieldDbl(BDFanecmRS, "FaceArea")
                        newline.Coefficient0 = GetRawFieldDbl(BDFanecmRS, "A0")
                        newline.Coefficient1 = GetRawFieldDbl(BDFanecmRS, "A1")
                        newline.Coefficient2 = GetRawFieldDbl(BDFanecmRS, "A2")
                        newline.mult = -1
                        gAPDOptions.Add(newline)
                    End If
                    '' handle coil pointer case
                    If (tempstring.ToUpper() = "COILX") Then
                        tempstring = "Coil1"
                        gasPointer = "Coil2"
                    Else
                        gasPointer = ""
                    End If
                    ' Each option code in the colon-separated OptionCode list is tried as
                    ' "Screen:code" inside the long code string. Screen Filter with codes "A:B"
                    ' tries "Filter:A" and then "Filter:B".
                    Do While tempstring.Length > 0
                        Do While lcode.Length > 0
                            ' get the first
                            Dim calcstring As String = GetStrPart(lcode, 1, ":")
                            Dim findstr As String = tempstring + ":" + calcstring
                            If InStr(strLongCodestring, findstr.Trim) Then
                                newline.Screen = tempstring
                                newline.FaceArea = GetRawFieldDbl(BDFanecmRS, "FaceArea")
                                newline.Coefficient0 = GetRawFieldDbl(BDFanecmRS, "A0")
                                newline.Coefficient1 = GetRawFieldDbl(BDFanecmRS, "A1")
                                newline.Coefficient2 = GetRawFieldDbl(BDFanecmRS, "A2")
                                newline.mult = 1
                                Dim lfound As Boolean = False
                                ' Apart from Discharge and Accessories, a screen is added only
                                ' once. A screen already present, including from its own InBase
                                ' row, blocks later matches.
                                If newline.Screen <> "Discharge" And newline.Screen <> "Accessories" Then
                                    For Each z As APDOptionRecord In gAPDOptions
                                        If z.Screen = newline.Screen Then
                                            lfound = True
                                            Exit For
                                        End If
                                    Next z
                                End If
                                If Not lfound Then
                                    ' handle air handler case -- filter & discharge
                                    gAPDOptions.Add(newline)
                                End If
                            End If
                            ' Drops the first code and its separator: "A:B" becomes "B", then "".
                            If lcode.Length > (calcstring.Length) Then
                                lcode = lcode.Substring(calcstring.Length + 1)
                            Else
                                lcode = ""
                            End If
                        Loop
                        'gasPointer handling enables check of Coil2
                        tempstring = gasPointer
                        ' The second screen pass uses the Coil2 name, and the emptied gasPointer
                        ' ends the loop after it. lcode is reloaded for that pass.
                        gasPointer = ""
                        lcode = GetRawFieldStr(BDFanecmRS, "OptionCode")
                    Loop
                    BDFanecmRS.MoveNext()
                Loop
                BDFanecmRS.Close()
            End If
            BDFanecmRS = Nothing
        Catch
        End Try
    End Function
    ''' <summary>
    ''' Returns the message for the first HighLATData row whose range holds dblLAT: above LowTemp
    ''' and at or below HighTemp. With 100 and 120, a LAT of 100 misses and 120 matches. Returns an
    ''' empty string for a blank unit, no match, index 0 or any exception.
    ''' </summary>
    Public Function GetHighLATMesg(ByRef strUnit As String, ByRef unitSize As Integer, ByRef strLongCodestring As String,
                                   ByVal strCodeString As String, ByVal dblLAT As Double) As String
        ' return blank if no message
        Dim str As String
        Dim BDFanecmRS As Recordset
        Dim recCount As Short
        Dim response As String = ""
        Dim MsgSelected As String = ""
        Dim BitSelected As String
        Try ' Don't fail
            If Len(strUnit) = 0 Or unitSize <= 0 Then Return MsgSelected
            BDFanecmRS = New Recordset
            BitSelected = GetSQLBitSelectionString("HighLATDataDefs", strUnit, strCodeString, "HighLATData", "")
            If BitSelected.Length <> 0 Then
                str = BitSelected
            Else
                str = "SELECT * From [HighLATDataDefs] Where (([HighLATDataDefs].UnitType) = '" & strUnit.Replace("'", "''") & "') And (([HighLATDataDefs].UnitSize) = " & unitSize & ")"
            End If
            BDFanecmRS.Open(str, adoFanConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            recCount = 0
            Dim msgIndex As Long = 0
            Do While Not BDFanecmRS.EOF
                recCount = recCount + 1
                Dim lowtemp As Double = GetRawFieldDbl(BDFanecmRS, "LowTemp")
                Dim hightemp As Double = GetRawFieldDbl(BDFanecmRS, "HighTemp")
                ' The string field converts implicitly to Long under Option Strict Off. A
                ' non-numeric value raises an error, and the result is an empty string.
                Dim thismsg As Long = GetRawFieldStr(BDFanecmRS, "MessageIndex")
                If dblLAT > lowtemp And dblLAT <= hightemp Then
                    msgIndex = thismsg
                    Exit Do
                End If
                BDFanecmRS.MoveNext()
            Loop
            BDFanecmRS.Close()
            ' An index of 0 means no range matched, so no message is looked up.
            If (msgIndex > 0) Then
                str = "SELECT * From [Messages] Where (([Messages].index) = " & msgIndex & ")"
                BDFanecmRS.Open(str, adoFanConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                ' Only the first matching message row is read.
                Do While Not BDFanecmRS.EOF
                    response = GetRawFieldStr(BDFanecmRS, "Message")
                    Exit Do
                Loop
                BDFanecmRS.Close()
            End If
            BDFanecmRS = Nothing
            MsgSelected = response
        Catch
        End Try
        Return MsgSelected
    End Function

    ''' <summary>
    ''' Returns the first applicable warning, or an empty string. Direct drive checks gTSP against
    ''' MaxSP. Belt drive checks the system line, then the RPM and HP limits, then MaxTSP, with the
    ''' earlier checks returning first.
    ''' </summary>
    Public Function MinMaxCheck(ByRef strDriveType As String) As String
        MinMaxCheck = ""
        Dim excessTSP As Single
        If strDriveType = "Direct" Then
            With gDDFanData
                If gTSP > .MaxSP Then
                    ' The allowed ESP is MaxSP minus the coil and option allowances. With 1.5, 0.3
                    ' and 0.2 it is 1.0, and no message is given unless it is positive.
                    excessTSP = (.MaxSP - (gSPCoilAdj + gSPOptions))
                    If (excessTSP > 0) Then MinMaxCheck = "The ESP (" & RFormat(gTSP, 1, -1) & ") is too High at this CFM. (MAX = " & RFormat(excessTSP, 1, -1) & ")"
                End If
            End With
        Else ' belts!!!
            With gBDFanData
                If gSP_LimitSysLine > 0 Then
                    If (gTSP > gSP_LimitSysLine) Then
                        ' The allowed ESP is the system-line limit minus the non-ESP part of TSP,
                        ' less 0.0005. Limit 2.0, gTSP 2.3 and gESP 1.0 give 0.6995.
                        excessTSP = gSP_LimitSysLine - (gTSP - gESP) - 0.0005
                        If (excessTSP >= 0) Then
                            MinMaxCheck = "The ESP is too High at this CFM. (MAX = " & Format(Str(excessTSP), "#0.##0") & ")" & " (system line)"
                            Return MinMaxCheck
                        Else
                            ' With no room left, the text of gESP decides the result. If it ends
                            ' in the four characters tested, a string of diagnostic values is
                            ' returned; otherwise the fixed "ANY ESP" message is returned.
                            Dim tempstring As String = Str(gESP)
                            If Right(tempstring, 4) = "8585" Then
                                tempstring = "(system line)"
                                tempstring = tempstring & " TSP=" & Format(Str(gTSP), "#0.##0")
                                tempstring = tempstring & " SysLine Lim=" & Format(Str(gSP_LimitSysLine), "#0.##0")
                                tempstring = tempstring & " ESP=" & Format(Str(gESP), "#0.##0")
                                tempstring = tempstring & " MaxTSP=" & Format(Str(excessTSP), "#0.##0")
                            Else : tempstring = "ANY ESP is too High at this CFM. (system line)"
                            End If
                            MinMaxCheck = tempstring
                            Return MinMaxCheck
                        End If
                    ElseIf (gRPM * gBHP > 0) Then
                        If gRPM < .MinRPM Then
                            MinMaxCheck = "The Minimum Recommended RPM is " & .MinRPM & "." : Return MinMaxCheck
                        ElseIf gBHP < .MinHP Then
                            MinMaxCheck = " The Minimum Recommended HP is " & .MinHP & "." : Return MinMaxCheck
                        ElseIf gRPM > .MaxRPM Then
                            MinMaxCheck = "The Maximum Recommended RPM is " & .MaxRPM & "." : Return MinMaxCheck
                        ElseIf gBHP > .MaxHP Then
                            MinMaxCheck = "The Maximum Recommended HP is" & .MaxHP & "." : Return MinMaxCheck
                        End If
                    End If
                End If
                ' Reached when no earlier belt check returned. It replaces any earlier text with
                ' the MaxTSP message.
                If gTSP > .MaxTSP Then
                    MinMaxCheck = "The Maximum Recommended TSP is " & .MaxTSP & "."
                End If
            End With
        End If
    End Function
End Module
