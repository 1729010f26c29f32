<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgInfoPopup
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
    Friend WithEvents txtPopupKey As Infragistics.Win.UltraWinEditors.UltraTextEditor

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtPopupKey = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.txtInformation = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.chkDontShow = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        CType(Me.txtPopupKey, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.txtInformation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPopupKey
        '
        Me.txtPopupKey.Location = New System.Drawing.Point(151, 388)
        Me.txtPopupKey.Name = "txtPopupKey"
        Me.txtPopupKey.Size = New System.Drawing.Size(106, 21)
        Me.txtPopupKey.TabIndex = 3
        Me.txtPopupKey.Text = "txtPopupKey"
        Me.txtPopupKey.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(9, 9)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtInformation)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.chkDontShow)
        Me.SplitContainer1.Size = New System.Drawing.Size(330, 219)
        Me.SplitContainer1.SplitterDistance = 190
        Me.SplitContainer1.TabIndex = 6
        '
        'txtInformation
        '
        Me.txtInformation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInformation.Location = New System.Drawing.Point(0, 0)
        Me.txtInformation.MinimumSize = New System.Drawing.Size(150, 75)
        Me.txtInformation.Multiline = True
        Me.txtInformation.Name = "txtInformation"
        Me.txtInformation.ReadOnly = True
        Me.txtInformation.Size = New System.Drawing.Size(330, 190)
        Me.txtInformation.TabIndex = 5
        Me.txtInformation.TabStop = False
        Me.txtInformation.Text = "txtInformation"
        '
        'chkDontShow
        '
        Me.chkDontShow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkDontShow.Location = New System.Drawing.Point(0, 0)
        Me.chkDontShow.Name = "chkDontShow"
        Me.chkDontShow.Size = New System.Drawing.Size(330, 25)
        Me.chkDontShow.TabIndex = 6
        Me.chkDontShow.Text = "Don't Show this Information..."
        '
        'dlgInfoPopup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(348, 237)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.txtPopupKey)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgInfoPopup"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Feature Information"
        Me.TopMost = True
        CType(Me.txtPopupKey, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.txtInformation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents txtInformation As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkDontShow As Infragistics.Win.UltraWinEditors.UltraCheckEditor
End Class
