<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgDrawings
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
        Me.components = New System.ComponentModel.Container()
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraDataColumn1 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("View")
        Dim UltraDataColumn2 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("GenDrawing")
        Dim UltraDataColumn3 As Infragistics.Win.UltraWinDataSource.UltraDataColumn = New Infragistics.Win.UltraWinDataSource.UltraDataColumn("Filename")
        Me.UltraPanel1 = New Infragistics.Win.Misc.UltraPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Done_Button = New System.Windows.Forms.Button()
        Me.panelBase = New Infragistics.Win.Misc.UltraPanel()
        Me.grpExport = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cmbExportFileType = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.lblFileType = New Infragistics.Win.Misc.UltraLabel()
        Me.cmdCreateDrawings = New Infragistics.Win.Misc.UltraButton()
        Me.chkLaunchDrawingFile = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.grpJobItem = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lblTag = New Infragistics.Win.Misc.UltraLabel()
        Me.lblModelCode = New Infragistics.Win.Misc.UltraLabel()
        Me.lblComment = New Infragistics.Win.Misc.UltraLabel()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.txtTag = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cmbJobItems = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.grdViews = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.ViewDataSource = New Infragistics.Win.UltraWinDataSource.UltraDataSource(Me.components)
        Me.SaveDrawingFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.UltraPanel1.ClientArea.SuspendLayout()
        Me.UltraPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.panelBase.ClientArea.SuspendLayout()
        Me.panelBase.SuspendLayout()
        CType(Me.grpExport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpExport.SuspendLayout()
        CType(Me.cmbExportFileType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkLaunchDrawingFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpJobItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpJobItem.SuspendLayout()
        CType(Me.txtTag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbJobItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdViews, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ViewDataSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraPanel1
        '
        '
        'UltraPanel1.ClientArea
        '
        Me.UltraPanel1.ClientArea.Controls.Add(Me.TableLayoutPanel1)
        Me.UltraPanel1.ClientArea.Controls.Add(Me.panelBase)
        Me.UltraPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraPanel1.Location = New System.Drawing.Point(0, 0)
        Me.UltraPanel1.Name = "UltraPanel1"
        Me.UltraPanel1.Size = New System.Drawing.Size(477, 511)
        Me.UltraPanel1.TabIndex = 183
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Done_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(390, 473)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(75, 26)
        Me.TableLayoutPanel1.TabIndex = 184
        '
        'Done_Button
        '
        Me.Done_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Done_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Done_Button.Location = New System.Drawing.Point(4, 3)
        Me.Done_Button.Name = "Done_Button"
        Me.Done_Button.Size = New System.Drawing.Size(67, 20)
        Me.Done_Button.TabIndex = 1
        Me.Done_Button.Text = "Done"
        '
        'panelBase
        '
        '
        'panelBase.ClientArea
        '
        Me.panelBase.ClientArea.Controls.Add(Me.grpExport)
        Me.panelBase.ClientArea.Controls.Add(Me.grpJobItem)
        Me.panelBase.ClientArea.Controls.Add(Me.grdViews)
        Me.panelBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelBase.Location = New System.Drawing.Point(0, 0)
        Me.panelBase.Name = "panelBase"
        Me.panelBase.Size = New System.Drawing.Size(477, 511)
        Me.panelBase.TabIndex = 188
        '
        'grpExport
        '
        Me.grpExport.BorderStyle = CType(13, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpExport.Controls.Add(Me.cmbExportFileType)
        Me.grpExport.Controls.Add(Me.lblFileType)
        Me.grpExport.Controls.Add(Me.cmdCreateDrawings)
        Me.grpExport.Controls.Add(Me.chkLaunchDrawingFile)
        Me.grpExport.Location = New System.Drawing.Point(64, 399)
        Me.grpExport.Name = "grpExport"
        Me.grpExport.Size = New System.Drawing.Size(353, 61)
        Me.grpExport.TabIndex = 196
        '
        'cmbExportFileType
        '
        ValueListItem1.DataValue = ".DXF"
        ValueListItem1.DisplayText = "DXF"
        ValueListItem2.DataValue = ".PDF"
        ValueListItem2.DisplayText = "PDF"
        Me.cmbExportFileType.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2})
        Me.cmbExportFileType.Location = New System.Drawing.Point(123, 4)
        Me.cmbExportFileType.Name = "cmbExportFileType"
        Me.cmbExportFileType.Size = New System.Drawing.Size(63, 21)
        Me.cmbExportFileType.TabIndex = 195
        '
        'lblFileType
        '
        Appearance4.TextHAlignAsString = "Right"
        Me.lblFileType.Appearance = Appearance4
        Me.lblFileType.Location = New System.Drawing.Point(14, 7)
        Me.lblFileType.Name = "lblFileType"
        Me.lblFileType.Size = New System.Drawing.Size(103, 18)
        Me.lblFileType.TabIndex = 193
        Me.lblFileType.Text = "Exported File Type:"
        '
        'cmdCreateDrawings
        '
        Me.cmdCreateDrawings.Location = New System.Drawing.Point(218, 4)
        Me.cmdCreateDrawings.Name = "cmdCreateDrawings"
        Me.cmdCreateDrawings.Size = New System.Drawing.Size(98, 22)
        Me.cmdCreateDrawings.TabIndex = 188
        Me.cmdCreateDrawings.Text = "Create Drawings"
        '
        'chkLaunchDrawingFile
        '
        Me.chkLaunchDrawingFile.Location = New System.Drawing.Point(171, 31)
        Me.chkLaunchDrawingFile.Name = "chkLaunchDrawingFile"
        Me.chkLaunchDrawingFile.Size = New System.Drawing.Size(145, 22)
        Me.chkLaunchDrawingFile.TabIndex = 183
        Me.chkLaunchDrawingFile.Text = "Open file after creation."
        '
        'grpJobItem
        '
        Me.grpJobItem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpJobItem.Controls.Add(Me.lblTag)
        Me.grpJobItem.Controls.Add(Me.lblModelCode)
        Me.grpJobItem.Controls.Add(Me.lblComment)
        Me.grpJobItem.Controls.Add(Me.txtComments)
        Me.grpJobItem.Controls.Add(Me.txtTag)
        Me.grpJobItem.Controls.Add(Me.cmbJobItems)
        Me.grpJobItem.Location = New System.Drawing.Point(26, 12)
        Me.grpJobItem.Name = "grpJobItem"
        Me.grpJobItem.Size = New System.Drawing.Size(432, 169)
        Me.grpJobItem.TabIndex = 191
        Me.grpJobItem.Text = "Current Job Item"
        '
        'lblTag
        '
        Me.lblTag.Location = New System.Drawing.Point(217, 20)
        Me.lblTag.Name = "lblTag"
        Me.lblTag.Size = New System.Drawing.Size(92, 18)
        Me.lblTag.TabIndex = 191
        Me.lblTag.Text = "Tag"
        '
        'lblModelCode
        '
        Me.lblModelCode.Location = New System.Drawing.Point(15, 19)
        Me.lblModelCode.Name = "lblModelCode"
        Me.lblModelCode.Size = New System.Drawing.Size(92, 18)
        Me.lblModelCode.TabIndex = 190
        Me.lblModelCode.Text = "Model Code"
        '
        'lblComment
        '
        Me.lblComment.Location = New System.Drawing.Point(15, 66)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(92, 13)
        Me.lblComment.TabIndex = 189
        Me.lblComment.Text = "Comment"
        '
        'txtComments
        '
        Me.txtComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComments.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.Location = New System.Drawing.Point(15, 85)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.ReadOnly = True
        Me.txtComments.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtComments.Size = New System.Drawing.Size(403, 78)
        Me.txtComments.TabIndex = 188
        Me.txtComments.Text = "txtComments"
        Me.txtComments.WordWrap = False
        '
        'txtTag
        '
        Me.txtTag.Location = New System.Drawing.Point(217, 38)
        Me.txtTag.Name = "txtTag"
        Me.txtTag.ReadOnly = True
        Me.txtTag.Size = New System.Drawing.Size(196, 21)
        Me.txtTag.TabIndex = 187
        Me.txtTag.Text = "txtTag"
        '
        'cmbJobItems
        '
        Me.cmbJobItems.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cmbJobItems.LimitToList = True
        Me.cmbJobItems.Location = New System.Drawing.Point(15, 38)
        Me.cmbJobItems.Name = "cmbJobItems"
        Me.cmbJobItems.Size = New System.Drawing.Size(196, 22)
        Me.cmbJobItems.TabIndex = 186
        '
        'grdViews
        '
        Me.grdViews.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdViews.DisplayLayout.EmptyRowSettings.Style = CType(3, Infragistics.Win.UltraWinGrid.EmptyRowStyle)
        Me.grdViews.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.grdViews.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grdViews.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdViews.Location = New System.Drawing.Point(41, 187)
        Me.grdViews.Name = "grdViews"
        Me.grdViews.Size = New System.Drawing.Size(403, 204)
        Me.grdViews.TabIndex = 185
        Me.grdViews.Text = "Available Views"
        '
        'ViewDataSource
        '
        UltraDataColumn2.DataType = GetType(Object)
        Me.ViewDataSource.Band.Columns.AddRange(New Object() {UltraDataColumn1, UltraDataColumn2, UltraDataColumn3})
        Me.ViewDataSource.Rows.AddRange(New Object() {New Infragistics.Win.UltraWinDataSource.UltraDataRow(New Object() {"View", "Right", "GenDrawing", "Y"})})
        '
        'SaveDrawingFileDialog
        '
        Me.SaveDrawingFileDialog.DefaultExt = "DXF"
        Me.SaveDrawingFileDialog.Filter = "Drawing Files (*.dxf)|*.dxf|All Files (*.*)|*.*"
        '
        'dlgDrawings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(477, 511)
        Me.Controls.Add(Me.UltraPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgDrawings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Submittal Drawings"
        Me.UltraPanel1.ClientArea.ResumeLayout(False)
        Me.UltraPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.panelBase.ClientArea.ResumeLayout(False)
        Me.panelBase.ResumeLayout(False)
        CType(Me.grpExport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpExport.ResumeLayout(False)
        Me.grpExport.PerformLayout()
        CType(Me.cmbExportFileType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkLaunchDrawingFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpJobItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpJobItem.ResumeLayout(False)
        Me.grpJobItem.PerformLayout()
        CType(Me.txtTag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbJobItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdViews, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ViewDataSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraPanel1 As Infragistics.Win.Misc.UltraPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Done_Button As System.Windows.Forms.Button
    Friend WithEvents panelBase As Infragistics.Win.Misc.UltraPanel
    Friend WithEvents grdViews As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ViewDataSource As Infragistics.Win.UltraWinDataSource.UltraDataSource
    Friend WithEvents chkLaunchDrawingFile As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents cmdCreateDrawings As Infragistics.Win.Misc.UltraButton
    Friend WithEvents SaveDrawingFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents grpJobItem As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents lblTag As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblModelCode As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblComment As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents txtTag As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents cmbJobItems As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblFileType As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbExportFileType As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents grpExport As Infragistics.Win.Misc.UltraGroupBox
End Class
