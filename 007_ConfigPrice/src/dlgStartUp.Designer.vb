<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgStartUp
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgStartUp))
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cmdOpenJob = New Infragistics.Win.Misc.UltraButton()
        Me.cmdNewJob = New Infragistics.Win.Misc.UltraButton()
        Me.UltraPictureBox1 = New Infragistics.Win.UltraWinEditors.UltraPictureBox()
        Me.lblVersionDescription = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.lblVersionDescription)
        Me.UltraGroupBox1.Controls.Add(Me.cmdOpenJob)
        Me.UltraGroupBox1.Controls.Add(Me.cmdNewJob)
        Me.UltraGroupBox1.Controls.Add(Me.UltraPictureBox1)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(292, 205)
        Me.UltraGroupBox1.TabIndex = 0
        '
        'cmdOpenJob
        '
        Me.cmdOpenJob.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOpenJob.Location = New System.Drawing.Point(40, 163)
        Me.cmdOpenJob.Name = "cmdOpenJob"
        Me.cmdOpenJob.Size = New System.Drawing.Size(213, 30)
        Me.cmdOpenJob.TabIndex = 1
        Me.cmdOpenJob.Text = "Open an Existing Job"
        '
        'cmdNewJob
        '
        Me.cmdNewJob.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewJob.Location = New System.Drawing.Point(40, 127)
        Me.cmdNewJob.Name = "cmdNewJob"
        Me.cmdNewJob.Size = New System.Drawing.Size(213, 30)
        Me.cmdNewJob.TabIndex = 0
        Me.cmdNewJob.Text = "Create a New Job"
        '
        'UltraPictureBox1
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Me.UltraPictureBox1.Appearance = Appearance1
        Me.UltraPictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.UltraPictureBox1.BorderShadowColor = System.Drawing.Color.Transparent
        Me.UltraPictureBox1.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.UltraPictureBox1.Image = CType(resources.GetObject("UltraPictureBox1.Image"), Object)
        Me.UltraPictureBox1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.UltraPictureBox1.Location = New System.Drawing.Point(40, 12)
        Me.UltraPictureBox1.Name = "UltraPictureBox1"
        Me.UltraPictureBox1.Size = New System.Drawing.Size(213, 68)
        Me.UltraPictureBox1.TabIndex = 2
        '
        'lblVersionDescription
        '
        Appearance2.TextHAlignAsString = "Center"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblVersionDescription.Appearance = Appearance2
        Me.lblVersionDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersionDescription.Location = New System.Drawing.Point(0, 86)
        Me.lblVersionDescription.Name = "lblVersionDescription"
        Me.lblVersionDescription.Size = New System.Drawing.Size(289, 25)
        Me.lblVersionDescription.TabIndex = 5
        Me.lblVersionDescription.Text = "lblVersionDescription"
        '
        'dlgStartUp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 205)
        Me.ControlBox = False
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgStartUp"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TopMost = True
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cmdOpenJob As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdNewJob As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraPictureBox1 As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents lblVersionDescription As Infragistics.Win.Misc.UltraLabel
End Class
