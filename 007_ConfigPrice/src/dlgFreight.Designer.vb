<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgFreight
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
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtZipCode = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.optFreight = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.lblStandardRate = New Infragistics.Win.Misc.UltraLabel()
        Me.lblExpeditedRate = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCustomRate = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cmdOK = New Infragistics.Win.Misc.UltraButton()
        Me.cmdCancel = New Infragistics.Win.Misc.UltraButton()
        CType(Me.txtZipCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optFreight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomRate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Location = New System.Drawing.Point(12, 15)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(110, 18)
        Me.UltraLabel1.TabIndex = 0
        Me.UltraLabel1.Text = "Ship To Zip Code:"
        '
        'txtZipCode
        '
        Me.txtZipCode.Location = New System.Drawing.Point(128, 12)
        Me.txtZipCode.Name = "txtZipCode"
        Me.txtZipCode.Size = New System.Drawing.Size(90, 21)
        Me.txtZipCode.TabIndex = 1
        '
        'optFreight
        '
        ValueListItem1.DataValue = 0
        ValueListItem1.DisplayText = "Standard"
        ValueListItem2.DataValue = 1
        ValueListItem2.DisplayText = "Expedited"
        ValueListItem3.DataValue = 2
        ValueListItem3.DisplayText = "Custom %"
        Me.optFreight.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3})
        Me.optFreight.ItemSpacingVertical = 8
        Me.optFreight.Location = New System.Drawing.Point(12, 45)
        Me.optFreight.Name = "optFreight"
        Me.optFreight.Size = New System.Drawing.Size(110, 80)
        Me.optFreight.TabIndex = 2
        '
        'lblStandardRate
        '
        Me.lblStandardRate.Location = New System.Drawing.Point(128, 46)
        Me.lblStandardRate.Name = "lblStandardRate"
        Me.lblStandardRate.Size = New System.Drawing.Size(150, 18)
        Me.lblStandardRate.TabIndex = 3
        '
        'lblExpeditedRate
        '
        Me.lblExpeditedRate.Location = New System.Drawing.Point(128, 72)
        Me.lblExpeditedRate.Name = "lblExpeditedRate"
        Me.lblExpeditedRate.Size = New System.Drawing.Size(150, 18)
        Me.lblExpeditedRate.TabIndex = 4
        '
        'txtCustomRate
        '
        Me.txtCustomRate.Location = New System.Drawing.Point(128, 96)
        Me.txtCustomRate.Name = "txtCustomRate"
        Me.txtCustomRate.Size = New System.Drawing.Size(60, 21)
        Me.txtCustomRate.TabIndex = 5
        Me.txtCustomRate.Text = "0"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(110, 140)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 26)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(198, 140)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 26)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        '
        'dlgFreight
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(290, 178)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.txtZipCode)
        Me.Controls.Add(Me.optFreight)
        Me.Controls.Add(Me.lblStandardRate)
        Me.Controls.Add(Me.lblExpeditedRate)
        Me.Controls.Add(Me.txtCustomRate)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgFreight"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Freight Rate"
        CType(Me.txtZipCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optFreight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomRate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtZipCode As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents optFreight As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents lblStandardRate As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblExpeditedRate As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtCustomRate As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents cmdOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdCancel As Infragistics.Win.Misc.UltraButton
End Class
