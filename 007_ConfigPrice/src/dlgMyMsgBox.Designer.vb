<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgMyMsgBox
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
        Me.UltraPanel2 = New Infragistics.Win.Misc.UltraPanel()
        Me.txtResponse = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.pnlButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdButton3 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdButton1 = New Infragistics.Win.Misc.UltraButton()
        Me.cmdButton2 = New Infragistics.Win.Misc.UltraButton()
        Me.txtMessage = New Infragistics.Win.Misc.UltraLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.UltraPanel2.ClientArea.SuspendLayout()
        Me.UltraPanel2.SuspendLayout()
        CType(Me.txtResponse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraPanel2
        '
        '
        'UltraPanel2.ClientArea
        '
        Me.UltraPanel2.ClientArea.Controls.Add(Me.txtResponse)
        Me.UltraPanel2.ClientArea.Controls.Add(Me.pnlButtons)
        Me.UltraPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraPanel2.Location = New System.Drawing.Point(3, 144)
        Me.UltraPanel2.Name = "UltraPanel2"
        Me.UltraPanel2.Size = New System.Drawing.Size(358, 66)
        Me.UltraPanel2.TabIndex = 2
        '
        'txtResponse
        '
        Me.txtResponse.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtResponse.Location = New System.Drawing.Point(9, 6)
        Me.txtResponse.MaxLength = 10
        Me.txtResponse.Name = "txtResponse"
        Me.txtResponse.Size = New System.Drawing.Size(346, 21)
        Me.txtResponse.TabIndex = 11
        Me.txtResponse.Text = "txtResponse"
        '
        'pnlButtons
        '
        Me.pnlButtons.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlButtons.BackColor = System.Drawing.Color.Transparent
        Me.pnlButtons.ColumnCount = 3
        Me.pnlButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.pnlButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.pnlButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.pnlButtons.Controls.Add(Me.cmdButton3, 2, 0)
        Me.pnlButtons.Controls.Add(Me.cmdButton1, 0, 0)
        Me.pnlButtons.Controls.Add(Me.cmdButton2, 1, 0)
        Me.pnlButtons.Location = New System.Drawing.Point(39, 30)
        Me.pnlButtons.MaximumSize = New System.Drawing.Size(252, 32)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.RowCount = 1
        Me.pnlButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlButtons.Size = New System.Drawing.Size(252, 32)
        Me.pnlButtons.TabIndex = 10
        '
        'cmdButton3
        '
        Me.cmdButton3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdButton3.Location = New System.Drawing.Point(171, 3)
        Me.cmdButton3.Name = "cmdButton3"
        Me.cmdButton3.Size = New System.Drawing.Size(78, 26)
        Me.cmdButton3.TabIndex = 2
        Me.cmdButton3.Text = "UltraButton3"
        '
        'cmdButton1
        '
        Me.cmdButton1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdButton1.Location = New System.Drawing.Point(3, 3)
        Me.cmdButton1.Name = "cmdButton1"
        Me.cmdButton1.Size = New System.Drawing.Size(78, 26)
        Me.cmdButton1.TabIndex = 0
        Me.cmdButton1.Text = "UltraButton1"
        '
        'cmdButton2
        '
        Me.cmdButton2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdButton2.Location = New System.Drawing.Point(87, 3)
        Me.cmdButton2.Name = "cmdButton2"
        Me.cmdButton2.Size = New System.Drawing.Size(78, 26)
        Me.cmdButton2.TabIndex = 1
        Me.cmdButton2.Text = "UltraButton2"
        '
        'txtMessage
        '
        Appearance1.FontData.BoldAsString = "True"
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.txtMessage.Appearance = Appearance1
        Me.txtMessage.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.RaisedSoft
        Me.txtMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMessage.Location = New System.Drawing.Point(3, 3)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New System.Drawing.Size(358, 135)
        Me.txtMessage.TabIndex = 5
        Me.txtMessage.Text = "txtMessage"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtMessage, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.UltraPanel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 66.51982!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.48018!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(364, 213)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'dlgMyMsgBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 213)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgMyMsgBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dialog1"
        Me.UltraPanel2.ClientArea.ResumeLayout(False)
        Me.UltraPanel2.ClientArea.PerformLayout()
        Me.UltraPanel2.ResumeLayout(False)
        CType(Me.txtResponse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraPanel2 As Infragistics.Win.Misc.UltraPanel
    Friend WithEvents txtResponse As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents pnlButtons As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdButton3 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdButton1 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdButton2 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtMessage As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class
