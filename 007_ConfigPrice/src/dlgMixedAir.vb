' Works out moist-air properties for an outside-air stream and, in mixed mode, for a return-air
' stream and their mix, each shown as a one-row card grid. The flow text boxes feed reCalcAll,
' which copies the flows into the grids and recalculates the outside air. In mixed mode it then
' recalculates the return air and a mixed state whose dry and wet bulb are flow-weighted averages
' of the two streams. Edits in the outside or return grid go through FlagColumn, which remembers
' the two most recently edited property keys in hidden Param1 and Param2 cells. reCalc reads those
' keys to choose which two properties are inputs and derives the rest through the modGlobal HD
' functions. Every handler shares the IsInitializing guard and the bMixedAir mode flag.
Imports ConfigPrice.ModCommonTasks
Imports Infragistics.Win.UltraWinGrid
Imports ConfigPrice.modGlobal

Public Class dlgMixedAir
    ''' <summary>
    ''' Left as Nothing, because AirDataTable takes it ByVal, so each grid's table lives only as
    ''' that grid's DataSource.
    ''' </summary>
    Private _OAairDataTable As DataTable = Nothing
    Private _RAairDataTable As DataTable = Nothing
    Private _MAairDataTable As DataTable = Nothing
    Private isFirstActivation As Boolean = False
    ''' <summary>
    ''' True when the single option is off; it gates the return and mixed calculations in reCalcAll
    ''' and shows the AirFlow row in reCalc.
    ''' </summary>
    Private bMixedAir As Boolean
    ''' <summary>
    ''' Set only while InitializeComponent runs, so ValueChanged events raised by designer property
    ''' assignments return before the grids have their tables.
    ''' </summary>
    Private IsInitializing As Boolean
    ''' <summary>
    ''' Column keys of the air table; the same strings are stored in the hidden Param1/Param2 cells
    ''' and searched with Contains in reCalc, so renaming one changes both the layout and the input
    ''' matching.
    ''' </summary>
    Private Const sAirFlow As String = "AirFlow"
    Private Const sDryBulb As String = "DryBulbTemp"
    Private Const sWetBulb As String = "WetBulbTemp"
    Private Const sRelHumidity As String = "RelativeHumidity"
    Private Const sDewPoint As String = "DewPointTemp"
    Private Const sHumidityRatio As String = "HumidityRatio"
    Private Const sEnthalpy As String = "Enthalpy"
    Private Const sBlank As String = "Blank"
    Private Const sSpecificVolume As String = "SpecificVolume"
    Private Const sDensity As String = "Density"
    Private Const sVaporPressure As String = "VaporPressure"
    ''' <summary>
    ''' Param1 holds the older and Param2 the newer of the two most recently edited column keys, as
    ''' kept by FlagColumn.
    ''' </summary>
    Private Const sParam1 As String = "Param1"
    Private Const sParam2 As String = "Param2"
    ''' <summary>
    ''' Black marks the original header colors as not yet captured: FlagColumn copies the real
    ''' colors here on the first edit, and ClearGrid only resets headers after that.
    ''' </summary>
    Private noLight As Color = Color.Black
    Private noLight2 As Color = Color.Black
    ''' <summary>
    ''' Header colors for a column currently flagged as an input.
    ''' </summary>
    Private hiLight As Color = Infragistics.Win.Office2003Colors.OutlookNavPaneHotOverflowButtonGradientLight
    Private hiLight2 As Color = Infragistics.Win.Office2003Colors.OutlookNavPaneHotOverflowButtonGradientDark

    Public Sub New()
        IsInitializing = True
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        IsInitializing = False
        ' Add any initialization after the InitializeComponent() call.
        grdOutsideAir.DataSource = AirDataTable(_OAairDataTable)
        grdReturnAir.DataSource = AirDataTable(_RAairDataTable)
        grdMixedAir.DataSource = AirDataTable(_MAairDataTable)
        ' The mixed grid is output only and has no CellChange handler, so its Param cells stay
        ' empty and reCalc always treats its dry and wet bulb as the inputs.
        grdMixedAir.Enabled = False
    End Sub
    ''' <summary>
    ''' Builds 13 string columns and one default row when given Nothing, otherwise returns the table
    ''' unchanged; the 80 °F dry bulb and 67 °F wet bulb defaults are the starting inputs, because
    ''' empty Param cells make reCalc derive everything from those two.
    ''' </summary>
    Private ReadOnly Property AirDataTable(ByVal theDatatable As DataTable) As DataTable
        Get
            If theDatatable Is Nothing Then
                theDatatable = New DataTable("AirProps")
                theDatatable.Columns.Add(sAirFlow, GetType(System.String))
                theDatatable.Columns.Add(sDryBulb, GetType(System.String))
                theDatatable.Columns.Add(sWetBulb, GetType(System.String))
                theDatatable.Columns.Add(sRelHumidity, GetType(System.String))
                theDatatable.Columns.Add(sDewPoint, GetType(System.String))
                theDatatable.Columns.Add(sHumidityRatio, GetType(System.String))
                theDatatable.Columns.Add(sEnthalpy, GetType(System.String))
                theDatatable.Columns.Add(sBlank, GetType(System.String))
                theDatatable.Columns.Add(sSpecificVolume, GetType(System.String))
                theDatatable.Columns.Add(sDensity, GetType(System.String))
                theDatatable.Columns.Add(sVaporPressure, GetType(System.String))
                theDatatable.Columns.Add(sParam1, GetType(System.String))
                theDatatable.Columns.Add(sParam2, GetType(System.String))
                ' Thirteen slots, indices 0 to 12, filled in the order the columns were added;
                ' numbers reach the String columns as their text.
                Dim row(12) As Object
                Dim i As Integer
                i = 0
                row(i) = 0
                i = i + 1
                row(i) = 80
                i = i + 1
                row(i) = 67
                i = i + 1
                row(i) = 0
                i = i + 1
                row(i) = 0
                i = i + 1
                row(i) = 0
                i = i + 1
                row(i) = 0.0F
                i = i + 1
                row(i) = ""
                i = i + 1
                row(i) = 0.0F
                i = i + 1
                row(i) = 0.0F
                i = i + 1
                row(i) = 0.0F
                i = i + 1
                row(i) = ""
                i = i + 1
                row(i) = ""
                i = i + 1
                theDatatable.Rows.Add(row)
            End If
            Return theDatatable
        End Get
    End Property
    ''' <summary>
    ''' All three grids share one layout so their cards line up property by property.
    ''' </summary>
    Private Sub grdOutsideAir_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdOutsideAir.InitializeLayout
        Dim grid As UltraGrid
        grid = CType(sender, UltraGrid)
        If Not grid Is Nothing Then
            InitPropertyGrid(e)
        End If
    End Sub

    Private Sub grdReturnAir_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdReturnAir.InitializeLayout
        Dim grid As UltraGrid
        grid = CType(sender, UltraGrid)
        If Not grid Is Nothing Then
            InitPropertyGrid(e)
        End If
    End Sub

    Private Sub grdMixedAir_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdMixedAir.InitializeLayout
        Dim grid As UltraGrid
        grid = CType(sender, UltraGrid)
        If Not grid Is Nothing Then
            InitPropertyGrid(e)
        End If
    End Sub

    ''' <summary>
    ''' Sets captions with units and turns band 0 into a single card of label/value pairs. It
    ''' disables the cells the user must not type into: AirFlow comes from the flow boxes, and
    ''' specific volume, density and vapor pressure are always recomputed by reCalc.
    ''' </summary>
    Private Sub InitPropertyGrid(ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs, Optional ByVal bHideCFM As Boolean = True)
        Dim col As Integer
        Dim usCol As UltraGridColumn
        For col = 0 To e.Layout.Bands(0).Columns.Count - 1 Step 1
            usCol = e.Layout.Bands(0).Columns(col)
            Select Case usCol.Key
                Case sAirFlow
                    usCol.Header.Caption = "Air Flow (CFM)"
                Case sDryBulb
                    usCol.Header.Caption = "Dry Bulb Temp (°F)"
                Case sWetBulb
                    usCol.Header.Caption = "Wet Bulb Temp (°F)"
                Case sRelHumidity
                    usCol.Header.Caption = "Relative Humidity (%)"
                Case sDewPoint
                    usCol.Header.Caption = "Dew Point Temp (°F)"
                Case sHumidityRatio
                    usCol.Header.Caption = "Humidity Ratio (lb/lb)"
                Case sEnthalpy
                    usCol.Header.Caption = "Enthalpy (btu/lb)"
                Case sBlank
                    usCol.Header.Caption = ""
                Case sSpecificVolume
                    usCol.Header.Caption = "Specific Volume (cu.ft./lb)"
                Case sDensity
                    usCol.Header.Caption = "Density (lb/cu.ft.)"
                Case sVaporPressure
                    usCol.Header.Caption = "Vapor Pressure (in.Hg)"
            End Select
        Next col
        With e.Layout.Bands(0)
            .CardView = True
            .CardSettings.AutoFit = True
            .CardSettings.AllowLabelSizing = False
            .CardSettings.ShowCaption = False 'no need for the card caption
            .CardSettings.CardScrollbars = CardScrollbars.None 'no need for the scrollbars
            With .Override
                .CardAreaAppearance.BackColor = noLight
                .CardAreaAppearance.BackColor2 = noLight2
                .CardAreaAppearance.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
                .HeaderAppearance.BackColor = Color.Transparent
                .HeaderAppearance.ForeColor = Infragistics.Win.Office2003Colors.ToolBorder
                .HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                .BorderStyleCardArea = Infragistics.Win.UIElementBorderStyle.None
                .BorderStyleCell = Infragistics.Win.UIElementBorderStyle.None
                .BorderStyleRow = Infragistics.Win.UIElementBorderStyle.None
            End With
            .Columns(sAirFlow).CellActivation = Activation.Disabled
            .Columns(sBlank).CellActivation = Activation.Disabled
            .Columns(sSpecificVolume).CellActivation = Activation.Disabled
            .Columns(sDensity).CellActivation = Activation.Disabled
            .Columns(sVaporPressure).CellActivation = Activation.Disabled

            .Columns(sBlank).MaxWidth = 10
            ' Param1 and Param2 stay in the table as state for FlagColumn and reCalc but are never
            ' shown.
            .Columns(sBlank).Hidden = True
            .Columns(sParam1).Hidden = True
            .Columns(sParam2).Hidden = True
        End With
    End Sub
    ''' <summary>
    ''' Runs after the constructor, so setting the option values here raises their ValueChanged
    ''' handlers with IsInitializing already false and the grids bound; when the value changes, that
    ''' lays out the form and does the first recalculation.
    ''' </summary>
    Private Sub dlgMixedAir_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.MdiParent = My.Forms.frmMain
        optSingleMixed.Value = True
        optCFMEntry.Value = True
        ' Testing the My.Forms backing field avoids creating a job dialog just to read its
        ' altitude; without one the altitude is 0.
        If Not My.Forms.m_dlgJob Is Nothing Then
            txtAltitude.Text = My.Forms.dlgJob.txtDAltitude.Text
        Else
            txtAltitude.Text = "0"
        End If
        ' Total flow starts from the configurator's SCFM when that form exists.
        If Not My.Forms.m_dlgConfigurator Is Nothing Then
            txtTotalCFM.Text = My.Forms.dlgConfigurator.txtSCFM.Text
        Else
            txtTotalCFM.Text = "0"
        End If
        txtOAPct.Text = "0"
        txtOACFM.Text = "0"
        txtRAPct.Text = "0"
        txtRACFM.Text = "0"
    End Sub

    ''' <summary>
    ''' Single mode hides the return and mixed groups and shrinks the form; mixed mode restores the
    ''' full layout.
    ''' </summary>
    Private Sub optSingleMixed_ValueChanged(sender As Object, e As EventArgs) Handles optSingleMixed.ValueChanged
        If IsInitializing Then Exit Sub
        grpMixAirEntry.Visible = Not (optSingleMixed.Value)
        grpMixedAir.Visible = Not (optSingleMixed.Value)
        grpReturnAir.Visible = Not (optSingleMixed.Value)
        Me.bMixedAir = Not (optSingleMixed.Value)

        ' Both branches overwrite these starting values with designer-unit sizes for the chosen
        ' mode.
        Dim tSize As System.Drawing.Size = New System.Drawing.Size(550, 700)
        Dim glSize As System.Drawing.Size = New System.Drawing.Size(500, 150)
        Dim ggrp As New System.Drawing.Point
        If bMixedAir Then
            tSize.Width = 550
            tSize.Height = 700
            glSize.Width = 500
            glSize.Height = 150
            ggrp.X = 12
            ggrp.Y = 168
        Else
            tSize.Width = 360
            tSize.Height = 400
            glSize.Width = 325
            glSize.Height = 70
            ggrp.X = 50
            ggrp.Y = 85
        End If

        ' The sizes are in the designer's font units (6 x 13): scaled as the form's own layout was.
        Dim k As System.Drawing.SizeF = New System.Drawing.SizeF(Me.CurrentAutoScaleDimensions.Width / 6, Me.CurrentAutoScaleDimensions.Height / 13)
        ' Example: if CurrentAutoScaleDimensions is 12 x 26, k is 2 x 2 and the single-mode 360 x
        ' 400 form becomes 720 x 800.
        Me.Size = System.Drawing.Size.Round(New System.Drawing.SizeF(tSize.Width * k.Width, tSize.Height * k.Height))
        grpFlowRate.Size = System.Drawing.Size.Round(New System.Drawing.SizeF(glSize.Width * k.Width, glSize.Height * k.Height))
        grpGrids.Location = System.Drawing.Point.Round(New System.Drawing.PointF(ggrp.X * k.Width, ggrp.Y * k.Height))
        ' Switching mode changes whether return and mixed air are computed, so everything is
        ' recalculated.
        reCalcAll()
    End Sub

    ''' <summary>
    ''' CFM entry lets the user type the outside and return flows and derives the total and
    ''' percentages; percent entry lets the user type the total and one percentage and derives the
    ''' flows.
    ''' </summary>
    Private Sub optCFMEntry_ValueChanged(sender As Object, e As EventArgs) Handles optCFMEntry.ValueChanged
        If IsInitializing Then Exit Sub
        txtTotalCFM.Enabled = Not (optCFMEntry.Value)
        txtOAPct.Enabled = Not (optCFMEntry.Value)
        txtOACFM.Enabled = optCFMEntry.Value
        txtRAPct.Enabled = Not (optCFMEntry.Value)
        txtRACFM.Enabled = optCFMEntry.Value

        reCalcAll()
    End Sub

    Private Sub txtOAPct_ValueChanged(sender As Object, e As EventArgs) Handles txtOAPct.ValueChanged
        If IsInitializing Then Exit Sub
        ' Keeps the two percentages summing to 100, so 30 % outside gives 70 % return; Val reads
        ' non-numeric text as 0.
        txtRAPct.Text = 100 - Val(txtOAPct.Text)
        If Not (optCFMEntry.Value) Then
            ' In percent mode each flow is percentage × total / 100, with RFormat rounding before
            ' the division: 30 × 4000 = 120000, giving 1200 CFM outside and 2800 return.
            txtOACFM.Text = RFormat(Val(txtOAPct.Text) * Val(txtTotalCFM.Text), 1, -1) / 100
            txtRACFM.Text = RFormat(Val(txtRAPct.Text) * Val(txtTotalCFM.Text), 1, -1) / 100
        End If
        reCalcAll()
    End Sub

    Private Sub txtRAPct_ValueChanged(sender As Object, e As EventArgs) Handles txtRAPct.ValueChanged
        If IsInitializing Then Exit Sub
        ' Mirror of txtOAPct_ValueChanged, with the return percentage as the source.
        txtOAPct.Text = 100 - Val(txtRAPct.Text)
        If Not (optCFMEntry.Value) Then
            txtOACFM.Text = RFormat(Val(txtOAPct.Text) * Val(txtTotalCFM.Text), 1, -1) / 100
            txtRACFM.Text = RFormat(Val(txtRAPct.Text) * Val(txtTotalCFM.Text), 1, -1) / 100
        End If
        reCalcAll()
    End Sub

    Private Sub txtTotalCFM_ValueChanged(sender As Object, e As EventArgs) Handles txtTotalCFM.ValueChanged
        If IsInitializing Then Exit Sub
        ' Only percent mode derives flows from the total; in CFM mode the total itself is derived
        ' from the two flows.
        If Not (optCFMEntry.Value) Then
            txtOACFM.Text = RFormat(Val(txtOAPct.Text) * Val(txtTotalCFM.Text), 1, -1) / 100
            txtRACFM.Text = RFormat(Val(txtRAPct.Text) * Val(txtTotalCFM.Text), 1, -1) / 100
        End If
        reCalcAll()
    End Sub

    Private Sub txtOACFM_ValueChanged(sender As Object, e As EventArgs) Handles txtOACFM.ValueChanged
        If IsInitializing Then Exit Sub
        If optCFMEntry.Value Then
            ' In CFM mode the total is the sum and each percentage is its share: 1000 outside and
            ' 3000 return give a 4000 total, 25 % and 75 %.
            txtTotalCFM.Text = Val(txtOACFM.Text) + Val(txtRACFM.Text)
            txtOAPct.Text = RFormat(Val(txtOACFM.Text) / Val(txtTotalCFM.Text) * 100, 1, -1)
            txtRAPct.Text = RFormat(Val(txtRACFM.Text) / Val(txtTotalCFM.Text) * 100, 1, -1)
        End If
        reCalcAll()
    End Sub

    Private Sub txtRACFM_ValueChanged(sender As Object, e As EventArgs) Handles txtRACFM.ValueChanged
        If IsInitializing Then Exit Sub
        If optCFMEntry.Value Then
            ' Same derivation as txtOACFM_ValueChanged, started from the return flow.
            txtTotalCFM.Text = Val(txtOACFM.Text) + Val(txtRACFM.Text)
            txtOAPct.Text = RFormat(Val(txtOACFM.Text) / Val(txtTotalCFM.Text) * 100, 1, -1)
            txtRAPct.Text = RFormat(Val(txtRACFM.Text) / Val(txtTotalCFM.Text) * 100, 1, -1)
        End If
        reCalcAll()
    End Sub

    Private Sub txtAltitude_ValueChanged(sender As Object, e As EventArgs) Handles txtAltitude.ValueChanged
        ' Altitude feeds every property function, so all grids are recalculated; reCalcAll applies
        ' the IsInitializing guard itself.
        reCalcAll()
    End Sub

    Private Sub cmdCalculate_Click(sender As Object, e As EventArgs) Handles cmdCalculate.Click
        reCalcAll()
    End Sub

    Private Sub cmdClear_Click(sender As Object, e As EventArgs) Handles cmdClear.Click
        ClearAll()
    End Sub
    ''' <summary>
    ''' Resets the three grids to zero without recalculating; the next flow or option change, or
    ''' Calculate, recomputes them.
    ''' </summary>
    Private Sub ClearAll()
        ClearGrid(grdOutsideAir)
        ClearGrid(grdReturnAir)
        ClearGrid(grdMixedAir)
    End Sub
    ''' <summary>
    ''' Writes "0" into every visible property of row 0 but leaves Param1 and Param2, so the
    ''' previously flagged pair still decides the inputs on the next recalculation.
    ''' </summary>
    Private Sub ClearGrid(theGrid As UltraGrid)
        theGrid.Rows(0).Cells(sAirFlow).Value = "0"
        theGrid.Rows(0).Cells(sDryBulb).Value = "0"
        theGrid.Rows(0).Cells(sWetBulb).Value = "0"
        theGrid.Rows(0).Cells(sRelHumidity).Value = "0"
        theGrid.Rows(0).Cells(sDewPoint).Value = "0"
        theGrid.Rows(0).Cells(sHumidityRatio).Value = "0"
        theGrid.Rows(0).Cells(sEnthalpy).Value = "0"
        theGrid.Rows(0).Cells(sSpecificVolume).Value = "0"
        theGrid.Rows(0).Cells(sDensity).Value = "0"
        theGrid.Rows(0).Cells(sVaporPressure).Value = "0"

        Dim aBand As UltraGridBand
        Dim cCol As UltraGridColumn
        Dim i As Integer
        ' Header colors are restored only once FlagColumn has captured the originals; before that
        ' no header has been highlighted.
        If noLight <> Color.Black Then
            aBand = theGrid.DisplayLayout.Bands(0)
            For i = 0 To (aBand.Columns.Count - 1)
                cCol = aBand.Columns(i)
                cCol.Header.Appearance.BackColor = noLight
                cCol.Header.Appearance.BackColor2 = noLight2
            Next
        End If

    End Sub
    ''' <summary>
    ''' Order matters: the outside and return grids are recalculated before their dry and wet bulb
    ''' are read for the mix, and the mixed temperatures are written before the mixed grid is
    ''' recalculated.
    ''' </summary>
    Private Sub reCalcAll()
        If IsInitializing Then Exit Sub
        Dim CFM1 = Val(txtOACFM.Text)
        Dim CFM2 = Val(txtRACFM.Text)
        Dim cfm3 = Val(txtTotalCFM.Text)
        ' Flows go into the AirFlow cells first because reCalc reads that cell and writes it back.
        grdOutsideAir.Rows(0).Cells(sAirFlow).Value = RFormat(CFM1, 1, -1)
        grdReturnAir.Rows(0).Cells(sAirFlow).Value = RFormat(CFM2, 1, -1)
        grdMixedAir.Rows(0).Cells(sAirFlow).Value = RFormat(cfm3, 1, -1)
        reCalc(Me.grdOutsideAir)
        If bMixedAir Then
            Dim DB As Double
            Dim WB As Double
            Dim DBDiv As Double
            Dim WBDiv As Double
            reCalc(Me.grdReturnAir)
            ' Mixed dry and wet bulb are flow-weighted averages: 1000 CFM at 95 °F with 3000 CFM
            ' at 75 °F over a 4000 total gives (95000 + 225000) / 4000 = 80 °F.
            If cfm3 > 0 Then
                DBDiv = (CFM1 * Val(grdOutsideAir.Rows(0).Cells(sDryBulb).Value) + CFM2 * Val(grdReturnAir.Rows(0).Cells(sDryBulb).Value)) / cfm3
                WBDiv = (CFM1 * Val(grdOutsideAir.Rows(0).Cells(sWetBulb).Value) + CFM2 * Val(grdReturnAir.Rows(0).Cells(sWetBulb).Value)) / cfm3
            Else
                DBDiv = Val(grdOutsideAir.Rows(0).Cells(sDryBulb).Value)
                WBDiv = Val(grdOutsideAir.Rows(0).Cells(sWetBulb).Value)
            End If
            grdMixedAir.Rows(0).Cells(sDryBulb).Value = RFormat(DBDiv, 1, -1)
            grdMixedAir.Rows(0).Cells(sWetBulb).Value = RFormat(WBDiv, 1, -1)
            ' The mixed grid's Param cells are empty, so this recalculation takes dry and wet bulb
            ' as its two inputs.
            reCalc(Me.grdMixedAir)
        End If
    End Sub
    ''' <summary>
    ''' Reads every cell of row 0 and picks the inputs named in Param1 and Param2. It solves for dry
    ''' bulb and humidity ratio when they are not given, derives the remaining properties from those
    ''' two, and writes all values back through RFormat.
    ''' </summary>
    Private Sub reCalc(ByVal theGrid As UltraGrid)
        If theGrid Is Nothing Then Exit Sub
        Dim theAltitude As Double
        Dim theCFM As Double
        Dim DryBulb As Double
        Dim WetBulb As Double
        Dim RH As Double
        Dim DewPointTemp As Double
        Dim HumidityRatio As Double
        Dim Enthalpy As Double
        Dim Density As Double
        Dim Specific As Double
        Dim VaporPressure As Double
        Dim Param1 As String
        Dim Param2 As String
        Dim Param12 As String

        ' CDbl throws on text that is not a number, such as an emptied cell; the empty Catch then
        ' abandons the recalculation, and because the writes come last, the row keeps its earlier
        ' values.
        Try
            theAltitude = Val(txtAltitude.Text)
            ' The flow row is shown only in mixed mode.
            theGrid.DisplayLayout.Bands(0).Columns(sAirFlow).Hidden = Not bMixedAir
            theCFM = CDbl(theGrid.Rows(0).Cells(sAirFlow).Value)
            DryBulb = CDbl(theGrid.Rows(0).Cells(sDryBulb).Value)
            WetBulb = CDbl(theGrid.Rows(0).Cells(sWetBulb).Value)
            RH = CDbl(theGrid.Rows(0).Cells(sRelHumidity).Value)
            DewPointTemp = CDbl(theGrid.Rows(0).Cells(sDewPoint).Value)
            ' Humidity ratio is handled in grains per pound in this method, so a displayed 0.0112
            ' lb/lb becomes 78.4.
            HumidityRatio = CDbl(theGrid.Rows(0).Cells(sHumidityRatio).Value) * 7000
            Enthalpy = CDbl(theGrid.Rows(0).Cells(sEnthalpy).Value)
            Specific = CDbl(theGrid.Rows(0).Cells(sSpecificVolume).Value)
            Density = CDbl(theGrid.Rows(0).Cells(sDensity).Value)
            VaporPressure = CDbl(theGrid.Rows(0).Cells(sVaporPressure).Value)
            Param1 = theGrid.Rows(0).Cells(sParam1).Value
            Param2 = theGrid.Rows(0).Cells(sParam2).Value
            Param12 = Param1 & Param2
            ' With nothing flagged, dry bulb and wet bulb are the inputs; this is the case for new
            ' tables and always for the mixed grid.
            If Param12.Length = 0 Then
                HumidityRatio = modGlobal.HDHumidityRatio_DB_WB(DryBulb, WetBulb, theAltitude)
            Else
                ' When dry bulb is not one of the flagged pair it is solved first from the pair;
                ' where more than one line below matches, the later one's result replaces the
                ' earlier.
                If Not Param12.Contains(sDryBulb) Then
                    If Param12.Contains(sHumidityRatio) Then
                        If Param12.Contains(sSpecificVolume) Then DryBulb = modGlobal.HDDryBulb(HumidityRatio, Specific, theAltitude)
                        If Param12.Contains(sRelHumidity) Then DryBulb = modGlobal.HDDryBulb_HR_RH(HumidityRatio, RH, theAltitude)
                        If Param12.Contains(sWetBulb) Then DryBulb = modGlobal.HDDryBulb_HR_WB(HumidityRatio, WetBulb, theAltitude)
                        If Param12.Contains(sEnthalpy) Then DryBulb = modGlobal.HDDryBulb_HR_E(HumidityRatio, Enthalpy, theAltitude)
                    End If
                    If Param12.Contains(sEnthalpy) Then
                        If Param12.Contains(sRelHumidity) Then DryBulb = modGlobal.HDDryBulb_E_RH(Enthalpy, RH, theAltitude)
                        If Param12.Contains(sWetBulb) Then DryBulb = modGlobal.HDDryBulb_E_WB(Enthalpy, WetBulb, theAltitude)
                        If Param12.Contains(sDewPoint) Then DryBulb = modGlobal.HDDryBulb_DP_E(DewPointTemp, Enthalpy, theAltitude)
                    End If
                    If Param12.Contains(sDewPoint) Then
                        If Param12.Contains(sRelHumidity) Then DryBulb = modGlobal.HDDryBulb_DP_RH(DewPointTemp, RH, theAltitude)
                        If Param12.Contains(sWetBulb) Then DryBulb = modGlobal.HDDryBulb_DP_WB(DewPointTemp, WetBulb, theAltitude)
                    End If
                    If Param12.Contains(sWetBulb) AndAlso Param12.Contains(sRelHumidity) Then DryBulb = modGlobal.HDDryBulb_WB_RH(WetBulb, RH, theAltitude)
                End If
                ' Humidity ratio is then solved from dry bulb and whichever flagged property is
                ' present; with a single flag such as WetBulbTemp, the dry bulb still holding its
                ' cell value pairs with it here.
                If Not Param12.Contains(sHumidityRatio) Then
                    If Param12.Contains(sRelHumidity) Then HumidityRatio = modGlobal.HDHumidityRatio_DB_RH(DryBulb, RH, theAltitude)
                    If Param12.Contains(sSpecificVolume) Then HumidityRatio = modGlobal.HDHumidityRatio_DB_SP(DryBulb, Specific, theAltitude)
                    If Param12.Contains(sWetBulb) Then HumidityRatio = modGlobal.HDHumidityRatio_DB_WB(DryBulb, WetBulb, theAltitude)
                    If Param12.Contains(sEnthalpy) Then HumidityRatio = modGlobal.HDHumidityRatio_DB_E(DryBulb, Enthalpy)
                    If Param12.Contains(sDewPoint) Then HumidityRatio = modGlobal.HDHumidityRatio_DP(DewPointTemp, theAltitude)
                End If
            End If
            ' Flagged properties keep the values the user typed, and the others are derived from
            ' dry bulb and humidity ratio; specific volume, density and vapor pressure are always
            ' recomputed.
            If Not Param12.Contains(sRelHumidity) Then RH = modGlobal.HDRelativeHumidity(DryBulb, HumidityRatio, theAltitude)
            If Not Param12.Contains(sWetBulb) Then WetBulb = modGlobal.HDWetBulb(DryBulb, HumidityRatio, theAltitude)
            If Not Param12.Contains(sDewPoint) Then DewPointTemp = modGlobal.HDDewPoint(HumidityRatio, theAltitude)
            If Not Param12.Contains(sEnthalpy) Then Enthalpy = modGlobal.HDEnthalpy(DryBulb, HumidityRatio, theAltitude)
            Specific = modGlobal.HDSpecificVolume_DB_HR(DryBulb, HumidityRatio, theAltitude)
            Density = modGlobal.HDDensity2(DryBulb, HumidityRatio, theAltitude)
            VaporPressure = modGlobal.HDVaporPressure(DewPointTemp)
            Dim GrainsPerLB As Double
            ' The value shown in the Humidity Ratio cell is this quotient (lb/lb), and it is read back
            ' times 7000 as HumidityRatio (grains/lb) on the next recalculation.
            GrainsPerLB = HumidityRatio / 7000
            theGrid.Rows(0).Cells(sAirFlow).Value = RFormat(theCFM, 1, -1)
            theGrid.Rows(0).Cells(sDryBulb).Value = RFormat(DryBulb, 1, -1)
            theGrid.Rows(0).Cells(sWetBulb).Value = RFormat(WetBulb, 1, -1)
            theGrid.Rows(0).Cells(sRelHumidity).Value = RFormat(RH, 1, -1)
            theGrid.Rows(0).Cells(sDewPoint).Value = RFormat(DewPointTemp, 1, -1)
            theGrid.Rows(0).Cells(sHumidityRatio).Value = RFormat(GrainsPerLB, 1, -1)
            theGrid.Rows(0).Cells(sEnthalpy).Value = RFormat(Enthalpy, 1, -1)
            theGrid.Rows(0).Cells(sSpecificVolume).Value = RFormat(Specific, 1, -1)
            theGrid.Rows(0).Cells(sDensity).Value = RFormat(Density, 1, -1)
            theGrid.Rows(0).Cells(sVaporPressure).Value = RFormat(VaporPressure, 1, -1)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Each edit in the outside or return grid marks its column as an input; the recalculation
    ''' itself waits for a flow change, a mode change or Calculate.
    ''' </summary>
    Private Sub grdOutsideAir_CellChange(sender As Object, e As CellEventArgs) Handles grdOutsideAir.CellChange
        FlagColumn(e.Cell.Column)
    End Sub

    Private Sub grdReturnAir_CellChange(sender As Object, e As CellEventArgs) Handles grdReturnAir.CellChange
        FlagColumn(e.Cell.Column)
    End Sub

    Private Sub grdOutsideAir_ClickCell(sender As Object, e As ClickCellEventArgs) Handles grdOutsideAir.ClickCell
        Dim aRow As UltraGridRow
        Dim aCell As UltraGridCell
        aRow = e.Cell.Row
        aCell = e.Cell
    End Sub
    ''' <summary>
    ''' Keeps the two most recently edited distinct columns, older in Param1 and newer in Param2,
    ''' highlights the edited header and restores the header of a column pushed out.
    ''' </summary>
    Private Sub FlagColumn(ByVal theColumn As UltraGridColumn)
        Dim aBand As UltraGridBand = theColumn.Band
        Dim theGrid As UltraGrid = theColumn.Layout.Grid
        Dim aCol As UltraGridColumn
        Dim NewColumn As Object
        Dim Param1, Param2, OldColumn As String
        Dim i As Integer
        NewColumn = theColumn.Key
        OldColumn = ""
        Param1 = ""
        Param2 = ""
        Param1 = theGrid.Rows(0).Cells(sParam1).Value
        Param2 = theGrid.Rows(0).Cells(sParam2).Value
        ' Re-editing the older input makes it the newer: Param1 DryBulbTemp and Param2
        ' WetBulbTemp, then a dry-bulb edit, gives WetBulbTemp then DryBulbTemp; re-editing Param2
        ' changes nothing.
        If NewColumn = Param1 Then
            If Param2 <> "" Then
                Param1 = Param2
                Param2 = NewColumn
            End If
        ElseIf NewColumn <> Param2 Then
            ' A new column fills the first empty slot; with both full the oldest is dropped, so
            ' DryBulbTemp, WetBulbTemp then RelativeHumidity gives WetBulbTemp, RelativeHumidity
            ' and un-highlights dry bulb.
            If Param1 = "" Then
                Param1 = NewColumn
            ElseIf Param2 = "" Then
                Param2 = NewColumn
            Else
                OldColumn = Param1
                Param1 = Param2
                Param2 = NewColumn
            End If
        End If
        ' The first edit captures the unhighlighted header colors, so ClearGrid and later
        ' evictions can restore them.
        If noLight = Color.Black Then
            noLight = theColumn.Header.Appearance.BackColor
            noLight2 = theColumn.Header.Appearance.BackColor2
        End If
        theColumn.Header.Appearance.BackColor = hiLight
        theColumn.Header.Appearance.BackColor2 = hiLight2
        If OldColumn <> "" Then
            For i = 0 To (aBand.Columns.Count - 1)
                aCol = aBand.Columns(i)
                If aCol.Key = OldColumn Then
                    aCol.Header.Appearance.BackColor = noLight
                    aCol.Header.Appearance.BackColor2 = noLight2
                    Exit For
                End If
            Next
        End If
        ' Stored in the hidden cells of row 0 so reCalc and the next FlagColumn call see them.
        theGrid.Rows(0).Cells(sParam1).Value = Param1
        theGrid.Rows(0).Cells(sParam2).Value = Param2
    End Sub

    Private Sub cmdDone_Click(sender As Object, e As EventArgs) Handles cmdDone.Click
        Me.Close()
    End Sub

End Class
