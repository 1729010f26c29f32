<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgPrint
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
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdApply = New Infragistics.Win.Misc.UltraButton()
        Me.cmdPrint = New Infragistics.Win.Misc.UltraButton()
        Me.cmdCancel = New Infragistics.Win.Misc.UltraButton()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grpPerformanceDetails = New Infragistics.Win.Misc.UltraGroupBox()
        Me.chkIncludeSound = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkIncludeElectrical = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.optSubmittalAction = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.chkProcessSubmittals = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkPrintSummary = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkPrintSalesOrder = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.optReportSelection = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.chkIncludeCrossplot = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.grpPerformanceDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPerformanceDetails.SuspendLayout()
        CType(Me.chkIncludeSound, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIncludeElectrical, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optSubmittalAction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkProcessSubmittals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintSalesOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optReportSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIncludeCrossplot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 64.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cmdApply, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdPrint, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(187, 376)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(194, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'cmdApply
        '
        Me.cmdApply.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdApply.Enabled = False
        Me.cmdApply.Location = New System.Drawing.Point(68, 3)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(59, 23)
        Me.cmdApply.TabIndex = 4
        Me.cmdApply.Text = "Apply"
        '
        'cmdPrint
        '
        Me.cmdPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdPrint.Location = New System.Drawing.Point(3, 3)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(59, 23)
        Me.cmdPrint.TabIndex = 1
        Me.cmdPrint.Text = "Print"
        '
        'cmdCancel
        '
        Me.cmdCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCancel.Location = New System.Drawing.Point(133, 3)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(58, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.UltraGroupBox2)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(393, 417)
        Me.UltraGroupBox1.TabIndex = 1
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.Controls.Add(Me.grpPerformanceDetails)
        Me.UltraGroupBox2.Controls.Add(Me.optSubmittalAction)
        Me.UltraGroupBox2.Controls.Add(Me.chkProcessSubmittals)
        Me.UltraGroupBox2.Controls.Add(Me.chkPrintSummary)
        Me.UltraGroupBox2.Controls.Add(Me.chkPrintSalesOrder)
        Me.UltraGroupBox2.Controls.Add(Me.optReportSelection)
        Me.UltraGroupBox2.Location = New System.Drawing.Point(12, 29)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(371, 341)
        Me.UltraGroupBox2.TabIndex = 0
        Me.UltraGroupBox2.Text = "Print Job Details"
        '
        'grpPerformanceDetails
        '
        Me.grpPerformanceDetails.Controls.Add(Me.chkIncludeCrossplot)
        Me.grpPerformanceDetails.Controls.Add(Me.chkIncludeSound)
        Me.grpPerformanceDetails.Controls.Add(Me.chkIncludeElectrical)
        Me.grpPerformanceDetails.Location = New System.Drawing.Point(81, 165)
        Me.grpPerformanceDetails.Name = "grpPerformanceDetails"
        Me.grpPerformanceDetails.Size = New System.Drawing.Size(236, 82)
        Me.grpPerformanceDetails.TabIndex = 5
        Me.grpPerformanceDetails.Text = "Performance Details"
        '
        'chkIncludeSound
        '
        Me.chkIncludeSound.Checked = True
        Me.chkIncludeSound.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeSound.Location = New System.Drawing.Point(26, 37)
        Me.chkIncludeSound.Name = "chkIncludeSound"
        Me.chkIncludeSound.Size = New System.Drawing.Size(143, 22)
        Me.chkIncludeSound.TabIndex = 5
        Me.chkIncludeSound.Text = "Include Sound Data"
        '
        'chkIncludeElectrical
        '
        Me.chkIncludeElectrical.Checked = True
        Me.chkIncludeElectrical.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeElectrical.Location = New System.Drawing.Point(26, 19)
        Me.chkIncludeElectrical.Name = "chkIncludeElectrical"
        Me.chkIncludeElectrical.Size = New System.Drawing.Size(143, 22)
        Me.chkIncludeElectrical.TabIndex = 4
        Me.chkIncludeElectrical.Text = "Include Electrical Data"
        '
        'optSubmittalAction
        '
        Me.optSubmittalAction.CheckedIndex = 0
        ValueListItem1.DataValue = "optPrintSubmittals"
        ValueListItem1.DisplayText = "Print .PDF Submittal Files"
        ValueListItem2.DataValue = "optOpenSubmittals"
        ValueListItem2.DisplayText = "Open .PDF Submittal Files..."
        Me.optSubmittalAction.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2})
        Me.optSubmittalAction.ItemSpacingHorizontal = 5
        Me.optSubmittalAction.ItemSpacingVertical = 5
        Me.optSubmittalAction.Location = New System.Drawing.Point(57, 281)
        Me.optSubmittalAction.Name = "optSubmittalAction"
        Me.optSubmittalAction.Size = New System.Drawing.Size(260, 41)
        Me.optSubmittalAction.TabIndex = 4
        Me.optSubmittalAction.Text = "Print .PDF Submittal Files"
        Me.optSubmittalAction.Visible = False
        '
        'chkProcessSubmittals
        '
        Me.chkProcessSubmittals.Location = New System.Drawing.Point(32, 253)
        Me.chkProcessSubmittals.Name = "chkProcessSubmittals"
        Me.chkProcessSubmittals.Size = New System.Drawing.Size(237, 22)
        Me.chkProcessSubmittals.TabIndex = 3
        Me.chkProcessSubmittals.Text = "Open Available Submittals"
        '
        'chkPrintSummary
        '
        Me.chkPrintSummary.Location = New System.Drawing.Point(32, 49)
        Me.chkPrintSummary.Name = "chkPrintSummary"
        Me.chkPrintSummary.Size = New System.Drawing.Size(237, 22)
        Me.chkPrintSummary.TabIndex = 2
        Me.chkPrintSummary.Text = "Job Summary..."
        '
        'chkPrintSalesOrder
        '
        Me.chkPrintSalesOrder.Location = New System.Drawing.Point(32, 28)
        Me.chkPrintSalesOrder.Name = "chkPrintSalesOrder"
        Me.chkPrintSalesOrder.Size = New System.Drawing.Size(237, 22)
        Me.chkPrintSalesOrder.TabIndex = 1
        Me.chkPrintSalesOrder.Text = "Sales Order"
        '
        'optReportSelection
        '
        ValueListItem3.DataValue = "rptJob"
        ValueListItem3.DisplayText = "Full Job - Equipment and Performance Details"
        ValueListItem4.DataValue = "rptEquipment"
        ValueListItem4.DisplayText = "     Equipment Details Only"
        ValueListItem5.DataValue = "rptPerformance"
        ValueListItem5.DisplayText = "     Performance Details Only "
        Me.optReportSelection.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem3, ValueListItem4, ValueListItem5})
        Me.optReportSelection.ItemSpacingHorizontal = 5
        Me.optReportSelection.ItemSpacingVertical = 5
        Me.optReportSelection.Location = New System.Drawing.Point(57, 77)
        Me.optReportSelection.Name = "optReportSelection"
        Me.optReportSelection.Size = New System.Drawing.Size(260, 78)
        Me.optReportSelection.TabIndex = 0
        '
        'chkIncludeCrossplot
        '
        Me.chkIncludeCrossplot.Checked = True
        Me.chkIncludeCrossplot.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeCrossplot.Location = New System.Drawing.Point(26, 54)
        Me.chkIncludeCrossplot.Name = "chkIncludeCrossplot"
        Me.chkIncludeCrossplot.Size = New System.Drawing.Size(143, 22)
        Me.chkIncludeCrossplot.TabIndex = 6
        Me.chkIncludeCrossplot.Text = "Include CrossPlot Data"
        '
        'dlgPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(393, 417)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(450, 600)
        Me.MinimizeBox = False
        Me.Name = "dlgPrint"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Reports"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        CType(Me.grpPerformanceDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPerformanceDetails.ResumeLayout(False)
        CType(Me.chkIncludeSound, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIncludeElectrical, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optSubmittalAction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkProcessSubmittals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintSummary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintSalesOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optReportSelection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIncludeCrossplot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents optReportSelection As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents chkPrintSalesOrder As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkProcessSubmittals As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkPrintSummary As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents cmdPrint As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents optSubmittalAction As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents grpPerformanceDetails As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents chkIncludeSound As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkIncludeElectrical As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents cmdApply As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chkIncludeCrossplot As Infragistics.Win.UltraWinEditors.UltraCheckEditor
End Class
