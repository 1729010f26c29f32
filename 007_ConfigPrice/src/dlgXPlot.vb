''' <summary>
''' Lets the user edit the crossplot data for the selected line item's DX coil, computes the balance
''' point where the condenser and evaporator capacity lines cross, and plots both lines on a chart.
''' On load, the evaporator points are produced by running the coil's Execute at two saturation
''' temperatures, after which the original temperature is restored. ReCalc is shared by Load and the
''' condenser and line-loss ValueChanged handlers. It fills the balance-point boxes, the eight-row
''' table bound to the chart, the axis ranges and a status message. OK writes the field values and a
''' PNG of the chart, as a string, back to the coil; Cancel closes without writing. IsInitializing
''' keeps ReCalc idle while controls are being filled.
''' </summary>
Public Class dlgXPlot
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        ' Set before InitializeComponent so that ValueChanged events raised while the controls are
        ' built make ReCalc return an empty string instead of reading half-filled fields and an
        ' empty table.
        IsInitializing = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        IsInitializing = False

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region
    'Holds the restored Num circuits and tube dia.
    Dim dblNumCir As Double
    ''' <summary>
    ''' Captured in Load from the coil and used later by ReCalc's tube-loading check.
    ''' </summary>
    Dim dblTubeDia As Double

    'Controls whether data validation occurs at form load
    Dim IsInitializing As Boolean

    ''' <summary>
    ''' Bound to the chart in Load. ReCalc addresses its rows by fixed index, so the row order added
    ''' in Load must not change.
    ''' </summary>
    Private theDataTable As New Data.DataTable

    'Assign the new crossplot info when OK button clicked
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The balance-point values are read back from the text boxes that ReCalc last filled, not
        ' recomputed here.
        With oSelectedLineItem.Coil1.DXCoil
            'Condenser Crossplot Data
            .XPCondT1 = txtCondT1.Value
            .XPCondT2 = txtCondT2.Value
            .XPCondC1 = txtCondC1.Value
            .XPCondC2 = txtCondC2.Value

            'Evap Crossplot Data
            .XPEvapT1 = txtEvapT1.Value
            .XPEvapT2 = txtEvapT2.Value
            .XPEvapC1 = txtEvapC1.Value
            .XPEvapC2 = txtEvapC2.Value

            'Balance Point Data
            .XPBPTemp = txtBalTemp.Value
            .XPBPCap = txtBalCap.Value
            .XPBPAdjTemp = txtBalAdjTemp.Value
            .XPBPAdjCap = txtBalAdjCap.Value

            'LineLoss
            .XPLineLoss = txtLineLoss.Value

            'Condenser Description
            .XPCondDescription = txtCondDescription.Text

            ' Holds the string form of the chart's PNG image, or an empty string if saving failed.
            .XPChartImage = Me.SaveTheChart
        End With

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    'Initailize form controls
    Private Sub dlgXPlot_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Keeps the text assignments below from triggering ReCalc once per field with a partial
        ' set of inputs.
        IsInitializing = True
        Dim cLocSel As PribeVo.clsEvap

        ' This is the live coil object, so the SAT changes and Execute calls below alter it. That
        ' is why the original SAT is restored afterwards.
        cLocSel = oSelectedLineItem.Coil1.DXCoil

        dblNumCir = cLocSel.NumCircuits
        dblTubeDia = cLocSel.TubeDiameter
        Dim dblOrigSAT As Double = cLocSel.SAT

        'Temp of 38.0 doens't exist for all models.  Thus:
        cLocSel.SAT = Math.Max(38.0, cLocSel.SATMin)
        ' Execute recomputes TLD for the new SAT. TLD divided by 1000 becomes the capacity, so a
        ' TLD of 48000 shows as 48.0.
        cLocSel.Execute()

        'Evap T1 and C1
        txtEvapT1.Text = RFormat(cLocSel.SAT, 1, -1)
        txtEvapC1.Text = RFormat(cLocSel.TLD / 1000, 1, -1)

        'Evap T2 and C2
        cLocSel.SAT = Math.Min(50, cLocSel.SATMax)
        cLocSel.Execute()
        txtEvapT2.Text = RFormat(cLocSel.SAT, 1, -1)
        txtEvapC2.Text = RFormat(cLocSel.TLD / 1000, 1, -1)
        ' Reruns Execute at the original SAT so the coil's computed results match the user's
        ' selection again before the dialog returns.
        cLocSel.SAT = dblOrigSAT
        cLocSel.Execute()

        'Condenser T1 and C1
        txtCondT1.Text = RFormat(cLocSel.XPCondT1, 1, -1)
        txtCondT2.Text = RFormat(cLocSel.XPCondT2, 1, -1)

        txtCondC1.Text = RFormat(cLocSel.XPCondC1, 1, -1)

        txtCondC2.Text = RFormat(cLocSel.XPCondC2, 1, -1)

        'Line Loss
        txtLineLoss.Text = RFormat(cLocSel.XPLineLoss, 1, -1)

        'Condenser Description
        txtCondDescription.Text = cLocSel.XPCondDescription

        cLocSel = Nothing
        '=================================
        IsInitializing = False

        'Crossplot Code Added 11.2007
        chartCrossplot.ScatterChart.GroupByColumn = 0
        chartCrossplot.ScatterChart.UseGroupByColumn = True
        chartCrossplot.ScatterChart.ColumnX = 1
        chartCrossplot.ScatterChart.ColumnY = 2
        chartCrossplot.ScatterChart.ConnectWithLines = True

        chartCrossplot.ScatterChart.GroupByColumn = 0
        chartCrossplot.Axis.X.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Percentage
        chartCrossplot.Axis.X.TickmarkInterval = 5
        chartCrossplot.Axis.X.RangeType = Infragistics.UltraChart.Shared.Styles.AxisRangeType.Custom
        chartCrossplot.Axis.Y.RangeType = Infragistics.UltraChart.Shared.Styles.AxisRangeType.Custom

        ' Columns and rows are created only once per form instance, so reloading does not add
        ' duplicate columns.
        If theDataTable.Columns.Count = 0 Then
            theDataTable.Columns.Add("Series", GetType(System.String))
            theDataTable.Columns.Add("X", GetType(System.Double))
            theDataTable.Columns.Add("Y", GetType(System.Double))

            'two sets of condenser coordinates, two for evap, two for extended setpoints, two for balance point.
            theDataTable.Rows.Add(New Object() {"Condenser", 0, 0})
            theDataTable.Rows.Add(New Object() {"Condenser", 0, 0})
            theDataTable.Rows.Add(New Object() {"Evaporator", 0, 0})
            theDataTable.Rows.Add(New Object() {"Evaporator", 0, 0})
            ' Rows 4–5 become a vertical line at the adjusted temperature from the Y minimum up to
            ' the adjusted capacity. Rows 6–7 become a horizontal line from the adjusted point to
            ' the X minimum.
            theDataTable.Rows.Add(New Object() {"Adj. Temp", 0, 0})
            theDataTable.Rows.Add(New Object() {"Adj. Temp", 0, 0})
            theDataTable.Rows.Add(New Object() {"Adj. Balance Point", 0, 0})
            theDataTable.Rows.Add(New Object() {"Adj. Balance Point", 0, 0})
        End If
        chartCrossplot.DataSource = theDataTable

        ' populate the text box values and calculate the first time.
        chartCrossplot.Axis.X.RangeMin = 25
        chartCrossplot.Axis.X.RangeMax = 60

        chartCrossplot.Axis.Y.RangeMin = 0
        chartCrossplot.Axis.Y.RangeMax = 180


        ' Shows ReCalc's message, which is empty when there is no problem.
        txtXPStatus.Text = ReCalc()
    End Sub


    Private Sub chartCrossplot_FillSceneGraph(ByVal sender As Object, ByVal e As Infragistics.UltraChart.Shared.Events.FillSceneGraphEventArgs) Handles chartCrossplot.FillSceneGraph
    End Sub

    ''' <summary>
    ''' Returns a status message, or an empty string when there is nothing to report or while
    ''' initializing. Valid results go into the balance-point boxes, the chart table and the axes;
    ''' any exception is swallowed, leaving whatever was already shown.
    ''' </summary>
    Private Function ReCalc() As String
        Dim ReturnVal As String
        Dim code As String
        code = ""


        'Calculate the Balance Points
        Dim dblCT1 As Double
        Dim dblCT2 As Double
        Dim dblCC1 As Double
        Dim dblCC2 As Double
        Dim dblET1 As Double
        Dim dblET2 As Double
        Dim dblEC1 As Double
        Dim dblEC2 As Double
        Dim dblLines As Double = 2
        Dim dblR As Double
        Dim dblM As Double
        Dim dblB As Double
        Dim dblERet As Double
        Dim dblBalApT As Double
        Dim dblBalApC As Double
        Dim dblBalT As Double
        Dim dblBalC As Double
        Dim bGoOn As Boolean = True

        'Calculate the Balance Points
        ReturnVal = code

        ' Without this guard, ValueChanged events fired during Load would calculate from
        ' incomplete inputs.
        If Not IsInitializing Then
            Try
                'Validate and read inputs
                If txtCondT1.Value IsNot Nothing Then
                    dblCT1 = txtCondT1.Value
                    dblCT2 = txtCondT2.Value
                    dblCC1 = txtCondC1.Value
                    dblCC2 = txtCondC2.Value
                    dblET1 = txtEvapT1.Value
                    dblET2 = txtEvapT2.Value
                    dblEC1 = txtEvapC1.Value
                    dblEC2 = txtEvapC2.Value
                    dblLines = Val(txtLineLoss.Text)

                    ' Only the condenser points are checked: temperature and capacity must both
                    ' rise from point 1 to point 2. A negative line loss sets its message
                    ' afterwards, so it wins when both fail.
                    If dblCT1 >= dblCT2 Or dblCC1 >= dblCC2 Then
                        code = "Correct inputs for condensing unit."
                        bGoOn = False
                    End If

                    If dblLines < 0 Then
                        code = "Illegal Line Loss."
                        bGoOn = False
                    End If

                    If bGoOn Then

                        'Do the solution
                        dblR = dblCC1 - (((dblCC2 - dblCC1) / (dblCT2 - dblCT1)) * dblCT1)
                        dblERet = dblEC1 - (((dblEC2 - dblEC1) / (dblET2 - dblET1)) * dblET1)
                        dblM = (dblCC2 - dblCC1) / (dblCT2 - dblCT1)
                        dblB = (dblEC2 - dblEC1) / (dblET2 - dblET1)


                        'Balance Point Unadjusted for Line Loss
                        dblBalT = (dblR - dblERet) / (dblB - dblM)
                        dblBalC = (dblB * dblBalT) + dblERet

                        'Balance Point Adjusted for Line Loss
                        dblBalApT = dblBalT + dblLines
                        dblBalApC = dblBalApT * dblB + dblERet

                        'Format Balance Point output in the form
                        '33.33 F
                        txtBalAdjTemp.Text = RFormat(dblBalApT, 1, -1)
                        txtBalAdjCap.Text = RFormat(dblBalApC, 1, -1)
                        txtBalTemp.Text = RFormat(dblBalT, 1, -1)
                        txtBalCap.Text = RFormat(dblBalC, 1, -1)
                    Else
                        txtBalAdjTemp.Text = "???"
                        txtBalAdjCap.Text = "???"
                        txtBalTemp.Text = "???"
                        txtBalCap.Text = "???"
                    End If
                End If

                ' The label is rebuilt on every pass so it shows the current line-loss text.
                lblBalancePTAdj.Text = "Balance Point, Adjusted " + Trim(txtLineLoss.Text) + "F:"

                'Page Settings to adjust X and Y ranges
                Dim XRangeMin As Double
                Dim XRangeMax As Double
                Dim YRangeMin As Double
                Dim YRangeMax As Double

                ' The lower X bound leaves 5 degrees of room left of the adjusted point and is
                ' floored to a multiple of 5, so 32 becomes 30.
                XRangeMin = Math.Min(Math.Min(Math.Min(Math.Min(dblCT1, dblET1), dblCT2), dblET2), dblBalApT - 5)
                XRangeMin = Int(XRangeMin / 5) * 5

                XRangeMax = Math.Max(Math.Max(Math.Max(Math.Max(dblCT1, dblET1), dblCT2), dblET2), dblBalApT)
                ' The upper bound always rounds up to the next multiple of 5, even when the value
                ' is already one: 50 becomes 55.
                XRangeMax = (Int(XRangeMax / 5) + 1) * 5

                YRangeMin = 0
                YRangeMax = Math.Max(Math.Max(Math.Max(Math.Max(dblCC1, dblEC1), dblCC2), dblEC2), dblBalApC)
                YRangeMax = (Int(YRangeMax / 5) + 1) * 5


                Me.chartCrossplot.Axis.X.RangeMin = XRangeMin
                Me.chartCrossplot.Axis.X.RangeMax = XRangeMax

                Me.chartCrossplot.Axis.Y.RangeMin = YRangeMin
                Me.chartCrossplot.Axis.Y.RangeMax = YRangeMax

                ' Row indexes follow the order the rows were added in Load: condenser, evaporator,
                ' vertical marker, horizontal marker.
                theDataTable.Rows(0)(1) = dblCT1
                theDataTable.Rows(0)(2) = dblCC1
                theDataTable.Rows(1)(1) = dblCT2
                theDataTable.Rows(1)(2) = dblCC2
                theDataTable.Rows(2)(1) = dblET1
                theDataTable.Rows(2)(2) = dblEC1
                theDataTable.Rows(3)(1) = dblET2
                theDataTable.Rows(3)(2) = dblEC2
                theDataTable.Rows(4)(1) = dblBalApT
                theDataTable.Rows(4)(2) = YRangeMin
                theDataTable.Rows(5)(1) = dblBalApT
                theDataTable.Rows(5)(2) = dblBalApC
                theDataTable.Rows(6)(1) = dblBalApT
                theDataTable.Rows(6)(2) = dblBalApC
                theDataTable.Rows(7)(1) = XRangeMin
                theDataTable.Rows(7)(2) = dblBalApC

                ' Code changed per QA.  Warning statement now appears if proposed tube loading is >1.8 for 3/8 tube, and >2.0 ton/circuit for 1/2" tube.
                If (dblBalApC * dblNumCir) > 0 Then
                    Dim evapCFM As Double = ((dblBalApC * 1000.0) / dblNumCir)

                    'Tonnage in tube
                    Dim evapTonInTube As Double = (evapCFM / 12000.0)

                    ' Only exact diameters of 0.375 and 0.5 are checked; any other diameter
                    ' produces no loading message.
                    If dblTubeDia = 0.375 Then
                        If evapTonInTube < 0.4 Then
                            code = "Tube loading is < 0.4 ton/circuit.  Reselect condensing unit or evaporator to increase tube loading."
                        End If

                        If evapTonInTube > 1.8 Then
                            code = "Tube loading is > 1.8 ton/circuit.  Reselect condensing unit or evaporator to decrease loading."
                        End If

                    ElseIf dblTubeDia = 0.5 Then
                        If evapTonInTube < 0.6 Then
                            code = "Tube loading is < 0.6 ton/circuit.  Reselect condensing unit or evaporator to increase tube loading."
                        End If

                        If evapTonInTube > 2.0 Then
                            code = "Tube loading is > 2.0 ton/circuit.  Reselect condensing unit or evaporator to decrease loading."
                        End If
                    End If

                ElseIf dblNumCir = 0 Then
                    code = "Number of Circuits is not available. Tube loading cannot be calculated."
                End If

                ReturnVal = code
                ' The status box is shown only while there is a message.
                txtXPStatus.Visible = (code.Length <> 0)
            Catch ex As Exception
                'If a error happened something illegal was input
                'Just don'tdo nothing...
            End Try
        End If

        Return ReturnVal
    End Function

    ''' <summary>
    ''' ReCalc reruns when any of the four condenser fields or the line loss changes.
    ''' </summary>
    Private Sub txtCondT1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCondT1.ValueChanged
        txtXPStatus.Text = ReCalc()
    End Sub
    Private Sub txtCondT2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCondT2.ValueChanged
        txtXPStatus.Text = ReCalc()
    End Sub
    Private Sub txtCondC1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCondC1.ValueChanged
        txtXPStatus.Text = ReCalc()
    End Sub
    Private Sub txtCondC2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCondC2.ValueChanged
        txtXPStatus.Text = ReCalc()
    End Sub
    Private Sub txtLineLoss_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLineLoss.ValueChanged
        txtXPStatus.Text = ReCalc()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        ' Sends the chart as currently drawn to the printer.
        chartCrossplot.PrintChart()
    End Sub

    ''' <summary>
    ''' Renders the chart as PNG into a memory stream and converts it to a string with MSToString.
    ''' Any failure is swallowed and an empty string is returned.
    ''' </summary>
    Private Function SaveTheChart() As String
        Dim lsPic As String
        lsPic = ""

        ' Saving the chart
        Dim s As System.IO.MemoryStream = New System.IO.MemoryStream()

        Try
            chartCrossplot.SaveTo(s, System.Drawing.Imaging.ImageFormat.Png)
            lsPic = MSToString(s)
            s.Close()
        Catch ex As Exception

        End Try

        SaveTheChart = lsPic
    End Function

End Class
