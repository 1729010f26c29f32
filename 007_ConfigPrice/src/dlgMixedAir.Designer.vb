<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgMixedAir
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.pnlAll = New Infragistics.Win.Misc.UltraPanel()
        Me.cmdDone = New Infragistics.Win.Misc.UltraButton()
        Me.grpGrids = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grpMixedAir = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdMixedAir = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.grpReturnAir = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdReturnAir = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.grpOutsideAir = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdOutsideAir = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.grpFlowRate = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cmdClear = New Infragistics.Win.Misc.UltraButton()
        Me.grpMixAirEntry = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtRACFM = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtOACFM = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtRAPct = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtOAPct = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblRACFM = New Infragistics.Win.Misc.UltraLabel()
        Me.lblOACFM = New Infragistics.Win.Misc.UltraLabel()
        Me.lblRAPct = New Infragistics.Win.Misc.UltraLabel()
        Me.lblOAPct = New Infragistics.Win.Misc.UltraLabel()
        Me.txtTotalCFM = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblTotalCFM = New Infragistics.Win.Misc.UltraLabel()
        Me.optCFMEntry = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.optSingleMixed = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.txtAltitude = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblAltitude = New Infragistics.Win.Misc.UltraLabel()
        Me.cmdCalculate = New Infragistics.Win.Misc.UltraButton()
        Me.pnlAll.ClientArea.SuspendLayout()
        Me.pnlAll.SuspendLayout()
        CType(Me.grpGrids, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGrids.SuspendLayout()
        CType(Me.grpMixedAir, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMixedAir.SuspendLayout()
        CType(Me.grdMixedAir, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpReturnAir, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpReturnAir.SuspendLayout()
        CType(Me.grdReturnAir, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpOutsideAir, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOutsideAir.SuspendLayout()
        CType(Me.grdOutsideAir, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpFlowRate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFlowRate.SuspendLayout()
        CType(Me.grpMixAirEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMixAirEntry.SuspendLayout()
        CType(Me.txtRACFM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOACFM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRAPct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOAPct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalCFM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optCFMEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optSingleMixed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAltitude, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlAll
        '
        '
        'pnlAll.ClientArea
        '
        Me.pnlAll.ClientArea.Controls.Add(Me.cmdDone)
        Me.pnlAll.ClientArea.Controls.Add(Me.grpGrids)
        Me.pnlAll.ClientArea.Controls.Add(Me.grpFlowRate)
        Me.pnlAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAll.Location = New System.Drawing.Point(0, 0)
        Me.pnlAll.Name = "pnlAll"
        Me.pnlAll.Size = New System.Drawing.Size(530, 658)
        Me.pnlAll.TabIndex = 0
        '
        'cmdDone
        '
        Me.cmdDone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDone.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdDone.Location = New System.Drawing.Point(394, 630)
        Me.cmdDone.Name = "cmdDone"
        Me.cmdDone.Size = New System.Drawing.Size(102, 20)
        Me.cmdDone.TabIndex = 2
        Me.cmdDone.Text = "Done"
        '
        'grpGrids
        '
        Me.grpGrids.BorderStyle = CType(4, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpGrids.Controls.Add(Me.grpMixedAir)
        Me.grpGrids.Controls.Add(Me.grpReturnAir)
        Me.grpGrids.Controls.Add(Me.grpOutsideAir)
        Me.grpGrids.Location = New System.Drawing.Point(12, 168)
        Me.grpGrids.Name = "grpGrids"
        Me.grpGrids.Size = New System.Drawing.Size(500, 466)
        Me.grpGrids.TabIndex = 4
        '
        'grpMixedAir
        '
        Me.grpMixedAir.BorderStyle = CType(9, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpMixedAir.Controls.Add(Me.grdMixedAir)
        Me.grpMixedAir.Location = New System.Drawing.Point(129, 238)
        Me.grpMixedAir.Name = "grpMixedAir"
        Me.grpMixedAir.Size = New System.Drawing.Size(226, 227)
        Me.grpMixedAir.TabIndex = 1
        '
        'grdMixedAir
        '
        Me.grdMixedAir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMixedAir.Location = New System.Drawing.Point(4, 4)
        Me.grdMixedAir.Name = "grdMixedAir"
        Me.grdMixedAir.Size = New System.Drawing.Size(218, 219)
        Me.grdMixedAir.TabIndex = 0
        Me.grdMixedAir.Text = "Mixed Air"
        '
        'grpReturnAir
        '
        Me.grpReturnAir.BorderStyle = CType(9, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpReturnAir.Controls.Add(Me.grdReturnAir)
        Me.grpReturnAir.Location = New System.Drawing.Point(249, 9)
        Me.grpReturnAir.Name = "grpReturnAir"
        Me.grpReturnAir.Size = New System.Drawing.Size(226, 227)
        Me.grpReturnAir.TabIndex = 1
        '
        'grdReturnAir
        '
        Me.grdReturnAir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdReturnAir.Location = New System.Drawing.Point(4, 4)
        Me.grdReturnAir.Name = "grdReturnAir"
        Me.grdReturnAir.Size = New System.Drawing.Size(218, 219)
        Me.grdReturnAir.TabIndex = 0
        Me.grdReturnAir.Text = "Return Air"
        '
        'grpOutsideAir
        '
        Me.grpOutsideAir.BorderStyle = CType(9, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpOutsideAir.Controls.Add(Me.grdOutsideAir)
        Me.grpOutsideAir.Location = New System.Drawing.Point(17, 9)
        Me.grpOutsideAir.Name = "grpOutsideAir"
        Me.grpOutsideAir.Size = New System.Drawing.Size(226, 227)
        Me.grpOutsideAir.TabIndex = 0
        '
        'grdOutsideAir
        '
        Me.grdOutsideAir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdOutsideAir.Location = New System.Drawing.Point(4, 4)
        Me.grdOutsideAir.Name = "grdOutsideAir"
        Me.grdOutsideAir.Size = New System.Drawing.Size(218, 219)
        Me.grdOutsideAir.TabIndex = 0
        Me.grdOutsideAir.Text = "Outside Air"
        '
        'grpFlowRate
        '
        Me.grpFlowRate.CaptionAlignment = Infragistics.Win.Misc.GroupBoxCaptionAlignment.Near
        Me.grpFlowRate.Controls.Add(Me.cmdClear)
        Me.grpFlowRate.Controls.Add(Me.grpMixAirEntry)
        Me.grpFlowRate.Controls.Add(Me.optSingleMixed)
        Me.grpFlowRate.Controls.Add(Me.txtAltitude)
        Me.grpFlowRate.Controls.Add(Me.lblAltitude)
        Me.grpFlowRate.Controls.Add(Me.cmdCalculate)
        Me.grpFlowRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpFlowRate.Location = New System.Drawing.Point(12, 12)
        Me.grpFlowRate.Name = "grpFlowRate"
        Me.grpFlowRate.Size = New System.Drawing.Size(500, 150)
        Me.grpFlowRate.TabIndex = 3
        Me.grpFlowRate.Text = "Mixed Air Calculator"
        '
        'cmdClear
        '
        Me.cmdClear.Location = New System.Drawing.Point(216, 19)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(93, 21)
        Me.cmdClear.TabIndex = 18
        Me.cmdClear.Text = "Clear"
        '
        'grpMixAirEntry
        '
        Me.grpMixAirEntry.Controls.Add(Me.txtRACFM)
        Me.grpMixAirEntry.Controls.Add(Me.txtOACFM)
        Me.grpMixAirEntry.Controls.Add(Me.txtRAPct)
        Me.grpMixAirEntry.Controls.Add(Me.txtOAPct)
        Me.grpMixAirEntry.Controls.Add(Me.lblRACFM)
        Me.grpMixAirEntry.Controls.Add(Me.lblOACFM)
        Me.grpMixAirEntry.Controls.Add(Me.lblRAPct)
        Me.grpMixAirEntry.Controls.Add(Me.lblOAPct)
        Me.grpMixAirEntry.Controls.Add(Me.txtTotalCFM)
        Me.grpMixAirEntry.Controls.Add(Me.lblTotalCFM)
        Me.grpMixAirEntry.Controls.Add(Me.optCFMEntry)
        Me.grpMixAirEntry.Location = New System.Drawing.Point(13, 73)
        Me.grpMixAirEntry.Name = "grpMixAirEntry"
        Me.grpMixAirEntry.Size = New System.Drawing.Size(474, 67)
        Me.grpMixAirEntry.TabIndex = 17
        '
        'txtRACFM
        '
        Me.txtRACFM.Location = New System.Drawing.Point(407, 42)
        Me.txtRACFM.Name = "txtRACFM"
        Me.txtRACFM.Size = New System.Drawing.Size(60, 21)
        Me.txtRACFM.TabIndex = 25
        Me.txtRACFM.Text = "RA CFM"
        '
        'txtOACFM
        '
        Me.txtOACFM.Location = New System.Drawing.Point(275, 42)
        Me.txtOACFM.Name = "txtOACFM"
        Me.txtOACFM.Size = New System.Drawing.Size(60, 21)
        Me.txtOACFM.TabIndex = 23
        Me.txtOACFM.Text = "OA CFM"
        '
        'txtRAPct
        '
        Me.txtRAPct.Location = New System.Drawing.Point(408, 16)
        Me.txtRAPct.Name = "txtRAPct"
        Me.txtRAPct.Size = New System.Drawing.Size(60, 21)
        Me.txtRAPct.TabIndex = 21
        Me.txtRAPct.Text = "RA %"
        '
        'txtOAPct
        '
        Me.txtOAPct.Location = New System.Drawing.Point(275, 16)
        Me.txtOAPct.Name = "txtOAPct"
        Me.txtOAPct.Size = New System.Drawing.Size(60, 21)
        Me.txtOAPct.TabIndex = 19
        Me.txtOAPct.Text = "OA %"
        '
        'lblRACFM
        '
        Appearance43.TextHAlignAsString = "Right"
        Me.lblRACFM.Appearance = Appearance43
        Me.lblRACFM.Location = New System.Drawing.Point(338, 46)
        Me.lblRACFM.Name = "lblRACFM"
        Me.lblRACFM.Size = New System.Drawing.Size(56, 13)
        Me.lblRACFM.TabIndex = 24
        Me.lblRACFM.Text = "RA CFM"
        '
        'lblOACFM
        '
        Appearance44.TextHAlignAsString = "Right"
        Me.lblOACFM.Appearance = Appearance44
        Me.lblOACFM.Location = New System.Drawing.Point(213, 46)
        Me.lblOACFM.Name = "lblOACFM"
        Me.lblOACFM.Size = New System.Drawing.Size(56, 13)
        Me.lblOACFM.TabIndex = 22
        Me.lblOACFM.Text = "OA CFM"
        '
        'lblRAPct
        '
        Appearance45.TextHAlignAsString = "Right"
        Me.lblRAPct.Appearance = Appearance45
        Me.lblRAPct.Location = New System.Drawing.Point(350, 18)
        Me.lblRAPct.Name = "lblRAPct"
        Me.lblRAPct.Size = New System.Drawing.Size(44, 17)
        Me.lblRAPct.TabIndex = 20
        Me.lblRAPct.Text = "RA %"
        '
        'lblOAPct
        '
        Appearance46.TextHAlignAsString = "Right"
        Me.lblOAPct.Appearance = Appearance46
        Me.lblOAPct.Location = New System.Drawing.Point(226, 20)
        Me.lblOAPct.Name = "lblOAPct"
        Me.lblOAPct.Size = New System.Drawing.Size(43, 15)
        Me.lblOAPct.TabIndex = 18
        Me.lblOAPct.Text = "OA %"
        '
        'txtTotalCFM
        '
        Me.txtTotalCFM.Location = New System.Drawing.Point(121, 42)
        Me.txtTotalCFM.Name = "txtTotalCFM"
        Me.txtTotalCFM.Size = New System.Drawing.Size(72, 21)
        Me.txtTotalCFM.TabIndex = 17
        Me.txtTotalCFM.Text = "txtTotalCFM"
        '
        'lblTotalCFM
        '
        Appearance47.TextHAlignAsString = "Right"
        Me.lblTotalCFM.Appearance = Appearance47
        Me.lblTotalCFM.Location = New System.Drawing.Point(18, 46)
        Me.lblTotalCFM.Name = "lblTotalCFM"
        Me.lblTotalCFM.Size = New System.Drawing.Size(97, 13)
        Me.lblTotalCFM.TabIndex = 15
        Me.lblTotalCFM.Text = "Total CFM"
        '
        'optCFMEntry
        '
        ValueListItem12.CheckState = System.Windows.Forms.CheckState.Checked
        ValueListItem12.DataValue = True
        ValueListItem12.DisplayText = "Enter CFMs"
        ValueListItem11.DataValue = False
        ValueListItem11.DisplayText = "Enter Percentages"
        Me.optCFMEntry.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem12, ValueListItem11})
        Me.optCFMEntry.ItemSpacingVertical = 5
        Me.optCFMEntry.Location = New System.Drawing.Point(11, 16)
        Me.optCFMEntry.Name = "optCFMEntry"
        Me.optCFMEntry.Size = New System.Drawing.Size(208, 24)
        Me.optCFMEntry.TabIndex = 14
        '
        'optSingleMixed
        '
        ValueListItem10.CheckState = System.Windows.Forms.CheckState.Checked
        ValueListItem10.DataValue = True
        ValueListItem10.DisplayText = "Single State"
        ValueListItem9.DataValue = False
        ValueListItem9.DisplayText = "Mixed Air"
        Me.optSingleMixed.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem10, ValueListItem9})
        Me.optSingleMixed.ItemSpacingVertical = 5
        Me.optSingleMixed.Location = New System.Drawing.Point(17, 19)
        Me.optSingleMixed.Name = "optSingleMixed"
        Me.optSingleMixed.Size = New System.Drawing.Size(164, 21)
        Me.optSingleMixed.TabIndex = 13
        '
        'txtAltitude
        '
        Me.txtAltitude.Location = New System.Drawing.Point(111, 46)
        Me.txtAltitude.Name = "txtAltitude"
        Me.txtAltitude.Size = New System.Drawing.Size(61, 21)
        Me.txtAltitude.TabIndex = 12
        Me.txtAltitude.Text = "txtAltitude"
        '
        'lblAltitude
        '
        Appearance48.TextHAlignAsString = "Right"
        Me.lblAltitude.Appearance = Appearance48
        Me.lblAltitude.Location = New System.Drawing.Point(19, 50)
        Me.lblAltitude.Name = "lblAltitude"
        Me.lblAltitude.Size = New System.Drawing.Size(84, 13)
        Me.lblAltitude.TabIndex = 1
        Me.lblAltitude.Text = "Altitude (ft):"
        '
        'cmdCalculate
        '
        Me.cmdCalculate.Location = New System.Drawing.Point(216, 43)
        Me.cmdCalculate.Name = "cmdCalculate"
        Me.cmdCalculate.Size = New System.Drawing.Size(93, 21)
        Me.cmdCalculate.TabIndex = 0
        Me.cmdCalculate.Text = "Calculate"
        '
        'dlgMixedAir
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdDone
        Me.ClientSize = New System.Drawing.Size(530, 658)
        Me.Controls.Add(Me.pnlAll)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgMixedAir"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mixed Air Calculator"
        Me.pnlAll.ClientArea.ResumeLayout(False)
        Me.pnlAll.ResumeLayout(False)
        CType(Me.grpGrids, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGrids.ResumeLayout(False)
        CType(Me.grpMixedAir, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMixedAir.ResumeLayout(False)
        CType(Me.grdMixedAir, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpReturnAir, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpReturnAir.ResumeLayout(False)
        CType(Me.grdReturnAir, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpOutsideAir, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOutsideAir.ResumeLayout(False)
        CType(Me.grdOutsideAir, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpFlowRate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFlowRate.ResumeLayout(False)
        Me.grpFlowRate.PerformLayout()
        CType(Me.grpMixAirEntry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMixAirEntry.ResumeLayout(False)
        Me.grpMixAirEntry.PerformLayout()
        CType(Me.txtRACFM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOACFM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRAPct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOAPct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalCFM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optCFMEntry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optSingleMixed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAltitude, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlAll As Infragistics.Win.Misc.UltraPanel
    Friend WithEvents grpOutsideAir As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpFlowRate As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cmdDone As Infragistics.Win.Misc.UltraButton
    Friend WithEvents grpMixedAir As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdMixedAir As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents grpReturnAir As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdReturnAir As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents grdOutsideAir As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents lblAltitude As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmdCalculate As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtAltitude As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents optSingleMixed As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents optCFMEntry As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents lblTotalCFM As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents grpMixAirEntry As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents txtTotalCFM As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtRAPct As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblRAPct As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtOAPct As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblOAPct As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtRACFM As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtOACFM As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblRACFM As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblOACFM As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmdClear As Infragistics.Win.Misc.UltraButton
    Friend WithEvents grpGrids As Infragistics.Win.Misc.UltraGroupBox
End Class
