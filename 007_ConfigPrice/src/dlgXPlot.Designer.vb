<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgXPlot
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
        Dim PaintElement1 As Infragistics.UltraChart.Resources.Appearance.PaintElement = New Infragistics.UltraChart.Resources.Appearance.PaintElement()
        Dim XYSeries1 As Infragistics.UltraChart.Resources.Appearance.XYSeries = New Infragistics.UltraChart.Resources.Appearance.XYSeries()
        Dim XYDataPoint1 As Infragistics.UltraChart.Resources.Appearance.XYDataPoint = New Infragistics.UltraChart.Resources.Appearance.XYDataPoint()
        Dim PaintElement2 As Infragistics.UltraChart.Resources.Appearance.PaintElement = New Infragistics.UltraChart.Resources.Appearance.PaintElement()
        Dim XYDataPoint2 As Infragistics.UltraChart.Resources.Appearance.XYDataPoint = New Infragistics.UltraChart.Resources.Appearance.XYDataPoint()
        Dim PaintElement3 As Infragistics.UltraChart.Resources.Appearance.PaintElement = New Infragistics.UltraChart.Resources.Appearance.PaintElement()
        Dim XYSeries2 As Infragistics.UltraChart.Resources.Appearance.XYSeries = New Infragistics.UltraChart.Resources.Appearance.XYSeries()
        Dim XYDataPoint3 As Infragistics.UltraChart.Resources.Appearance.XYDataPoint = New Infragistics.UltraChart.Resources.Appearance.XYDataPoint()
        Dim PaintElement4 As Infragistics.UltraChart.Resources.Appearance.PaintElement = New Infragistics.UltraChart.Resources.Appearance.PaintElement()
        Dim XYDataPoint4 As Infragistics.UltraChart.Resources.Appearance.XYDataPoint = New Infragistics.UltraChart.Resources.Appearance.XYDataPoint()
        Dim PaintElement5 As Infragistics.UltraChart.Resources.Appearance.PaintElement = New Infragistics.UltraChart.Resources.Appearance.PaintElement()
        Dim XYSeries3 As Infragistics.UltraChart.Resources.Appearance.XYSeries = New Infragistics.UltraChart.Resources.Appearance.XYSeries()
        Dim XYDataPoint5 As Infragistics.UltraChart.Resources.Appearance.XYDataPoint = New Infragistics.UltraChart.Resources.Appearance.XYDataPoint()
        Dim PaintElement6 As Infragistics.UltraChart.Resources.Appearance.PaintElement = New Infragistics.UltraChart.Resources.Appearance.PaintElement()
        Dim XYDataPoint6 As Infragistics.UltraChart.Resources.Appearance.XYDataPoint = New Infragistics.UltraChart.Resources.Appearance.XYDataPoint()
        Dim PaintElement7 As Infragistics.UltraChart.Resources.Appearance.PaintElement = New Infragistics.UltraChart.Resources.Appearance.PaintElement()
        Dim XYDataPoint7 As Infragistics.UltraChart.Resources.Appearance.XYDataPoint = New Infragistics.UltraChart.Resources.Appearance.XYDataPoint()
        Dim PaintElement8 As Infragistics.UltraChart.Resources.Appearance.PaintElement = New Infragistics.UltraChart.Resources.Appearance.PaintElement()
        Dim GradientEffect1 As Infragistics.UltraChart.Resources.Appearance.GradientEffect = New Infragistics.UltraChart.Resources.Appearance.GradientEffect()
        Dim ScatterChartAppearance1 As Infragistics.UltraChart.Resources.Appearance.ScatterChartAppearance = New Infragistics.UltraChart.Resources.Appearance.ScatterChartAppearance()
        Dim GridBagConstraint1 As Infragistics.Win.Layout.GridBagConstraint = New Infragistics.Win.Layout.GridBagConstraint()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chartCrossplot = New Infragistics.Win.UltraWinChart.UltraChart()
        Me.grpCoilParams = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lblLineLoss = New Infragistics.Win.Misc.UltraLabel()
        Me.txtLineLoss = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtBalAdjCap = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtBalAdjTemp = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblBalancePTAdj = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtBalCap = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtBalTemp = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtXPStatus = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.grpCondenser = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtCondDescription = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtCondC2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCondC1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCondT2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCondT1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblCondPt1 = New Infragistics.Win.Misc.UltraLabel()
        Me.grpEvaporator = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtEvapC2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtEvapC1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtEvapT2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtEvapT1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.LayoutManager = New Infragistics.Win.Misc.UltraGridBagLayoutManager(Me.components)
        Me.cmdPrint = New Infragistics.Win.Misc.UltraButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.chartCrossplot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpCoilParams, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCoilParams.SuspendLayout()
        CType(Me.txtLineLoss, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBalAdjCap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBalAdjTemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBalCap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBalTemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtXPStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpCondenser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCondenser.SuspendLayout()
        CType(Me.txtCondDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCondC2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCondC1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCondT2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCondT1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpEvaporator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEvaporator.SuspendLayout()
        CType(Me.txtEvapC2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEvapC1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEvapT2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEvapT1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(427, 570)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chartCrossplot)
        Me.Panel1.Controls.Add(Me.grpCoilParams)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(585, 549)
        Me.Panel1.TabIndex = 2
        '
        'chartCrossplot
        '
        Me.chartCrossplot.ChartType = Infragistics.UltraChart.Shared.Styles.ChartType.ScatterChart
        Me.chartCrossplot.Axis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(220, Byte), Integer))
        PaintElement1.ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.None
        PaintElement1.Fill = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.chartCrossplot.Axis.PE = PaintElement1
        Me.chartCrossplot.Axis.X.Extent = 25
        Me.chartCrossplot.Axis.X.Labels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chartCrossplot.Axis.X.Labels.FontColor = System.Drawing.Color.DimGray
        Me.chartCrossplot.Axis.X.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartCrossplot.Axis.X.Labels.ItemFormatString = "<DATA_VALUE:00.##>"
        Me.chartCrossplot.Axis.X.Labels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chartCrossplot.Axis.X.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
        Me.chartCrossplot.Axis.X.Labels.SeriesLabels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chartCrossplot.Axis.X.Labels.SeriesLabels.FontColor = System.Drawing.Color.DimGray
        Me.chartCrossplot.Axis.X.Labels.SeriesLabels.FormatString = ""
        Me.chartCrossplot.Axis.X.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartCrossplot.Axis.X.Labels.SeriesLabels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chartCrossplot.Axis.X.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
        Me.chartCrossplot.Axis.X.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartCrossplot.Axis.X.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartCrossplot.Axis.X.LineThickness = 1
        Me.chartCrossplot.Axis.X.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartCrossplot.Axis.X.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chartCrossplot.Axis.X.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartCrossplot.Axis.X.MajorGridLines.Visible = True
        Me.chartCrossplot.Axis.X.Margin.Far.Value = 5.6338028169014089R
        Me.chartCrossplot.Axis.X.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartCrossplot.Axis.X.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chartCrossplot.Axis.X.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartCrossplot.Axis.X.MinorGridLines.Visible = True
        Me.chartCrossplot.Axis.X.RangeMax = 20.0R
        Me.chartCrossplot.Axis.X.RangeMin = 9.0R
        Me.chartCrossplot.Axis.X.StripLines.Interval = 5
        Me.chartCrossplot.Axis.X.TickmarkInterval = 20.0R
        Me.chartCrossplot.Axis.X.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Smart
        Me.chartCrossplot.Axis.X.Visible = True
        Me.chartCrossplot.Axis.X2.Labels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chartCrossplot.Axis.X2.Labels.FontColor = System.Drawing.Color.Gray
        Me.chartCrossplot.Axis.X2.Labels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.chartCrossplot.Axis.X2.Labels.ItemFormatString = "<DATA_VALUE:00.##>"
        Me.chartCrossplot.Axis.X2.Labels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chartCrossplot.Axis.X2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
        Me.chartCrossplot.Axis.X2.Labels.SeriesLabels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chartCrossplot.Axis.X2.Labels.SeriesLabels.FontColor = System.Drawing.Color.Gray
        Me.chartCrossplot.Axis.X2.Labels.SeriesLabels.FormatString = ""
        Me.chartCrossplot.Axis.X2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.chartCrossplot.Axis.X2.Labels.SeriesLabels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chartCrossplot.Axis.X2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
        Me.chartCrossplot.Axis.X2.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartCrossplot.Axis.X2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartCrossplot.Axis.X2.Labels.Visible = False
        Me.chartCrossplot.Axis.X2.LineThickness = 1
        Me.chartCrossplot.Axis.X2.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartCrossplot.Axis.X2.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chartCrossplot.Axis.X2.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartCrossplot.Axis.X2.MajorGridLines.Visible = True
        Me.chartCrossplot.Axis.X2.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartCrossplot.Axis.X2.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chartCrossplot.Axis.X2.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartCrossplot.Axis.X2.MinorGridLines.Visible = False
        Me.chartCrossplot.Axis.X2.TickmarkInterval = 20.0R
        Me.chartCrossplot.Axis.X2.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Smart
        Me.chartCrossplot.Axis.X2.Visible = False
        Me.chartCrossplot.Axis.Y.Extent = 21
        Me.chartCrossplot.Axis.Y.Labels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chartCrossplot.Axis.Y.Labels.FontColor = System.Drawing.Color.DimGray
        Me.chartCrossplot.Axis.Y.Labels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.chartCrossplot.Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:00.##>"
        Me.chartCrossplot.Axis.Y.Labels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chartCrossplot.Axis.Y.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chartCrossplot.Axis.Y.Labels.SeriesLabels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chartCrossplot.Axis.Y.Labels.SeriesLabels.FontColor = System.Drawing.Color.DimGray
        Me.chartCrossplot.Axis.Y.Labels.SeriesLabels.FormatString = ""
        Me.chartCrossplot.Axis.Y.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.chartCrossplot.Axis.Y.Labels.SeriesLabels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chartCrossplot.Axis.Y.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chartCrossplot.Axis.Y.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartCrossplot.Axis.Y.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartCrossplot.Axis.Y.LineThickness = 1
        Me.chartCrossplot.Axis.Y.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartCrossplot.Axis.Y.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chartCrossplot.Axis.Y.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartCrossplot.Axis.Y.MajorGridLines.Visible = True
        Me.chartCrossplot.Axis.Y.Margin.Far.Value = 6.4285714285714288R
        Me.chartCrossplot.Axis.Y.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartCrossplot.Axis.Y.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chartCrossplot.Axis.Y.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartCrossplot.Axis.Y.MinorGridLines.Visible = False
        Me.chartCrossplot.Axis.Y.RangeMax = 60.0R
        Me.chartCrossplot.Axis.Y.RangeMin = 30.0R
        Me.chartCrossplot.Axis.Y.TickmarkInterval = 20.0R
        Me.chartCrossplot.Axis.Y.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Smart
        Me.chartCrossplot.Axis.Y.Visible = True
        Me.chartCrossplot.Axis.Y2.Labels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chartCrossplot.Axis.Y2.Labels.FontColor = System.Drawing.Color.Gray
        Me.chartCrossplot.Axis.Y2.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartCrossplot.Axis.Y2.Labels.ItemFormatString = "<DATA_VALUE:00.##>"
        Me.chartCrossplot.Axis.Y2.Labels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chartCrossplot.Axis.Y2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chartCrossplot.Axis.Y2.Labels.SeriesLabels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chartCrossplot.Axis.Y2.Labels.SeriesLabels.FontColor = System.Drawing.Color.Gray
        Me.chartCrossplot.Axis.Y2.Labels.SeriesLabels.FormatString = ""
        Me.chartCrossplot.Axis.Y2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartCrossplot.Axis.Y2.Labels.SeriesLabels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chartCrossplot.Axis.Y2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chartCrossplot.Axis.Y2.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartCrossplot.Axis.Y2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartCrossplot.Axis.Y2.Labels.Visible = False
        Me.chartCrossplot.Axis.Y2.LineThickness = 1
        Me.chartCrossplot.Axis.Y2.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartCrossplot.Axis.Y2.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chartCrossplot.Axis.Y2.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartCrossplot.Axis.Y2.MajorGridLines.Visible = True
        Me.chartCrossplot.Axis.Y2.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartCrossplot.Axis.Y2.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chartCrossplot.Axis.Y2.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartCrossplot.Axis.Y2.MinorGridLines.Visible = False
        Me.chartCrossplot.Axis.Y2.TickmarkInterval = 20.0R
        Me.chartCrossplot.Axis.Y2.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Smart
        Me.chartCrossplot.Axis.Y2.Visible = False
        Me.chartCrossplot.Axis.Z.Labels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chartCrossplot.Axis.Z.Labels.FontColor = System.Drawing.Color.DimGray
        Me.chartCrossplot.Axis.Z.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartCrossplot.Axis.Z.Labels.ItemFormatString = "<ITEM_LABEL>"
        Me.chartCrossplot.Axis.Z.Labels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chartCrossplot.Axis.Z.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chartCrossplot.Axis.Z.Labels.SeriesLabels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chartCrossplot.Axis.Z.Labels.SeriesLabels.FontColor = System.Drawing.Color.DimGray
        Me.chartCrossplot.Axis.Z.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartCrossplot.Axis.Z.Labels.SeriesLabels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chartCrossplot.Axis.Z.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chartCrossplot.Axis.Z.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartCrossplot.Axis.Z.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartCrossplot.Axis.Z.Labels.Visible = False
        Me.chartCrossplot.Axis.Z.LineThickness = 1
        Me.chartCrossplot.Axis.Z.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartCrossplot.Axis.Z.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chartCrossplot.Axis.Z.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartCrossplot.Axis.Z.MajorGridLines.Visible = True
        Me.chartCrossplot.Axis.Z.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartCrossplot.Axis.Z.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chartCrossplot.Axis.Z.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartCrossplot.Axis.Z.MinorGridLines.Visible = False
        Me.chartCrossplot.Axis.Z.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Smart
        Me.chartCrossplot.Axis.Z.Visible = False
        Me.chartCrossplot.Axis.Z2.Labels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chartCrossplot.Axis.Z2.Labels.FontColor = System.Drawing.Color.Gray
        Me.chartCrossplot.Axis.Z2.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartCrossplot.Axis.Z2.Labels.ItemFormatString = "<ITEM_LABEL>"
        Me.chartCrossplot.Axis.Z2.Labels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chartCrossplot.Axis.Z2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chartCrossplot.Axis.Z2.Labels.SeriesLabels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.chartCrossplot.Axis.Z2.Labels.SeriesLabels.FontColor = System.Drawing.Color.Gray
        Me.chartCrossplot.Axis.Z2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartCrossplot.Axis.Z2.Labels.SeriesLabels.Layout.Behavior = Infragistics.UltraChart.Shared.Styles.AxisLabelLayoutBehaviors.Auto
        Me.chartCrossplot.Axis.Z2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chartCrossplot.Axis.Z2.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartCrossplot.Axis.Z2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartCrossplot.Axis.Z2.Labels.Visible = False
        Me.chartCrossplot.Axis.Z2.LineThickness = 1
        Me.chartCrossplot.Axis.Z2.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartCrossplot.Axis.Z2.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.chartCrossplot.Axis.Z2.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartCrossplot.Axis.Z2.MajorGridLines.Visible = True
        Me.chartCrossplot.Axis.Z2.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.chartCrossplot.Axis.Z2.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.chartCrossplot.Axis.Z2.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.chartCrossplot.Axis.Z2.MinorGridLines.Visible = False
        Me.chartCrossplot.Axis.Z2.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Smart
        Me.chartCrossplot.Axis.Z2.Visible = False
        Me.chartCrossplot.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.chartCrossplot.ColorModel.AlphaLevel = CType(150, Byte)
        Me.chartCrossplot.ColorModel.ColorBegin = System.Drawing.Color.Pink
        Me.chartCrossplot.ColorModel.ColorEnd = System.Drawing.Color.DarkRed
        Me.chartCrossplot.ColorModel.ModelStyle = Infragistics.UltraChart.Shared.Styles.ColorModels.CustomLinear
        Me.chartCrossplot.ColorModel.Scaling = Infragistics.UltraChart.Shared.Styles.ColorScaling.SeriesLinear
        XYSeries1.Data.ValueXColumn = ""
        XYSeries1.Data.ValueYColumn = ""
        XYSeries1.Key = "seriesCondPerf"
        XYSeries1.Label = "Condensing Unit"
        XYDataPoint1.Label = "Point 1"
        PaintElement2.ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.None
        XYDataPoint1.PE = PaintElement2
        XYDataPoint1.ValueX = 81.299999999999997R
        XYDataPoint1.ValueY = 38.0R
        XYDataPoint2.Label = "Point 2"
        PaintElement3.ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.None
        XYDataPoint2.PE = PaintElement3
        XYDataPoint2.ValueX = 107.3R
        XYDataPoint2.ValueY = 55.0R
        XYSeries1.Points.Add(XYDataPoint1)
        XYSeries1.Points.Add(XYDataPoint2)
        XYSeries2.Data.ValueXColumn = ""
        XYSeries2.Data.ValueYColumn = ""
        XYSeries2.Key = "seriesEvapPerf"
        XYSeries2.Label = "DX Coil"
        XYDataPoint3.Label = "Point 1"
        PaintElement4.ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.None
        XYDataPoint3.PE = PaintElement4
        XYDataPoint3.ValueX = 167.0R
        XYDataPoint3.ValueY = 38.0R
        XYDataPoint4.Label = "Point 2"
        PaintElement5.ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.None
        XYDataPoint4.PE = PaintElement5
        XYDataPoint4.ValueX = 88.849999999999994R
        XYDataPoint4.ValueY = 50.0R
        XYSeries2.Points.Add(XYDataPoint3)
        XYSeries2.Points.Add(XYDataPoint4)
        XYSeries3.Data.ValueXColumn = ""
        XYSeries3.Data.ValueYColumn = ""
        XYSeries3.Key = "seriesBalance"
        XYSeries3.Label = "Balance Point"
        PaintElement6.ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.None
        XYDataPoint5.PE = PaintElement6
        XYDataPoint5.ValueX = 50.700000000000003R
        XYDataPoint5.ValueY = 0.59999999999999998R
        PaintElement7.ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.None
        XYDataPoint6.PE = PaintElement7
        XYDataPoint6.ValueX = 50.700000000000003R
        XYDataPoint6.ValueY = 10.6R
        PaintElement8.ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.None
        XYDataPoint7.PE = PaintElement8
        XYDataPoint7.ValueX = 50.700000000000003R
        XYDataPoint7.ValueY = 112.6R
        XYSeries3.Points.Add(XYDataPoint5)
        XYSeries3.Points.Add(XYDataPoint6)
        XYSeries3.Points.Add(XYDataPoint7)
        Me.chartCrossplot.CompositeChart.Series.AddRange(New Infragistics.UltraChart.Data.Series.ISeries() {XYSeries1, XYSeries2, XYSeries3})
        Me.chartCrossplot.Data.UseMinMax = True
        Me.chartCrossplot.Data.ZeroAligned = True
        Me.chartCrossplot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartCrossplot.Effects.Effects.Add(GradientEffect1)
        Me.chartCrossplot.Legend.BorderThickness = 0
        Me.chartCrossplot.Legend.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chartCrossplot.Legend.SpanPercentage = 30
        Me.chartCrossplot.Legend.Visible = True
        Me.chartCrossplot.Location = New System.Drawing.Point(0, 239)
        Me.chartCrossplot.Name = "chartCrossplot"
        ScatterChartAppearance1.ConnectWithLines = True
        ScatterChartAppearance1.IconSize = Infragistics.UltraChart.Shared.Styles.SymbolIconSize.Small
        Me.chartCrossplot.ScatterChart = ScatterChartAppearance1
        Me.chartCrossplot.Size = New System.Drawing.Size(585, 310)
        Me.chartCrossplot.TabIndex = 5
        Me.chartCrossplot.TitleBottom.HorizontalAlign = System.Drawing.StringAlignment.Center
        Me.chartCrossplot.TitleBottom.Text = "Saturated Suction Temp (F)"
        Me.chartCrossplot.TitleLeft.HorizontalAlign = System.Drawing.StringAlignment.Center
        Me.chartCrossplot.TitleLeft.Text = "Total Cooling Capacity (MBH)"
        Me.chartCrossplot.TitleLeft.Visible = True
        Me.chartCrossplot.TitleTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.chartCrossplot.TitleTop.HorizontalAlign = System.Drawing.StringAlignment.Center
        Me.chartCrossplot.TitleTop.Text = "DX Coil Cross-Plot"
        Me.chartCrossplot.Tooltips.HighlightFillColor = System.Drawing.Color.DimGray
        Me.chartCrossplot.Tooltips.HighlightOutlineColor = System.Drawing.Color.DarkGray
        '
        'grpCoilParams
        '
        Me.grpCoilParams.Controls.Add(Me.lblLineLoss)
        Me.grpCoilParams.Controls.Add(Me.txtLineLoss)
        Me.grpCoilParams.Controls.Add(Me.txtBalAdjCap)
        Me.grpCoilParams.Controls.Add(Me.txtBalAdjTemp)
        Me.grpCoilParams.Controls.Add(Me.lblBalancePTAdj)
        Me.grpCoilParams.Controls.Add(Me.UltraLabel9)
        Me.grpCoilParams.Controls.Add(Me.UltraLabel10)
        Me.grpCoilParams.Controls.Add(Me.txtBalCap)
        Me.grpCoilParams.Controls.Add(Me.txtBalTemp)
        Me.grpCoilParams.Controls.Add(Me.UltraLabel8)
        Me.grpCoilParams.Controls.Add(Me.txtXPStatus)
        Me.grpCoilParams.Controls.Add(Me.grpCondenser)
        Me.grpCoilParams.Controls.Add(Me.grpEvaporator)
        Me.grpCoilParams.Dock = System.Windows.Forms.DockStyle.Top
        GridBagConstraint1.Anchor = Infragistics.Win.Layout.AnchorType.NorthEast
        GridBagConstraint1.Fill = Infragistics.Win.Layout.FillType.Both
        GridBagConstraint1.OriginX = 0
        GridBagConstraint1.OriginY = 0
        Me.LayoutManager.SetGridBagConstraint(Me.grpCoilParams, GridBagConstraint1)
        Me.grpCoilParams.Location = New System.Drawing.Point(0, 0)
        Me.grpCoilParams.Name = "grpCoilParams"
        Me.LayoutManager.SetPreferredSize(Me.grpCoilParams, New System.Drawing.Size(612, 244))
        Me.grpCoilParams.Size = New System.Drawing.Size(585, 239)
        Me.grpCoilParams.TabIndex = 1
        Me.grpCoilParams.Text = "Coil Performance"
        '
        'lblLineLoss
        '
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblLineLoss.Appearance = Appearance1
        Me.lblLineLoss.Location = New System.Drawing.Point(441, 158)
        Me.lblLineLoss.Name = "lblLineLoss"
        Me.lblLineLoss.Size = New System.Drawing.Size(91, 15)
        Me.lblLineLoss.TabIndex = 46
        Me.lblLineLoss.Text = "Line Loss (F)"
        '
        'txtLineLoss
        '
        Appearance2.TextHAlignAsString = "Center"
        Me.txtLineLoss.Appearance = Appearance2
        Me.txtLineLoss.Location = New System.Drawing.Point(441, 175)
        Me.txtLineLoss.Name = "txtLineLoss"
        Me.txtLineLoss.Size = New System.Drawing.Size(91, 21)
        Me.txtLineLoss.TabIndex = 61
        Me.txtLineLoss.Text = "txtLineLoss"
        '
        'txtBalAdjCap
        '
        Appearance3.TextHAlignAsString = "Center"
        Me.txtBalAdjCap.Appearance = Appearance3
        Me.txtBalAdjCap.Enabled = False
        Me.txtBalAdjCap.Location = New System.Drawing.Point(339, 176)
        Me.txtBalAdjCap.Name = "txtBalAdjCap"
        Me.txtBalAdjCap.ReadOnly = True
        Me.txtBalAdjCap.Size = New System.Drawing.Size(91, 21)
        Me.txtBalAdjCap.TabIndex = 44
        Me.txtBalAdjCap.TabStop = False
        Me.txtBalAdjCap.Text = "txtAdjBalCap"
        '
        'txtBalAdjTemp
        '
        Appearance4.TextHAlignAsString = "Center"
        Me.txtBalAdjTemp.Appearance = Appearance4
        Me.txtBalAdjTemp.Enabled = False
        Me.txtBalAdjTemp.Location = New System.Drawing.Point(242, 176)
        Me.txtBalAdjTemp.Name = "txtBalAdjTemp"
        Me.txtBalAdjTemp.ReadOnly = True
        Me.txtBalAdjTemp.Size = New System.Drawing.Size(91, 21)
        Me.txtBalAdjTemp.TabIndex = 43
        Me.txtBalAdjTemp.Text = "txtAdjBalTemp"
        '
        'lblBalancePTAdj
        '
        Appearance5.TextHAlignAsString = "Right"
        Appearance5.TextVAlignAsString = "Middle"
        Me.lblBalancePTAdj.Appearance = Appearance5
        Me.lblBalancePTAdj.Location = New System.Drawing.Point(27, 175)
        Me.lblBalancePTAdj.Name = "lblBalancePTAdj"
        Me.lblBalancePTAdj.Size = New System.Drawing.Size(195, 24)
        Me.lblBalancePTAdj.TabIndex = 42
        Me.lblBalancePTAdj.Text = "Balance Point, Adjusted 2F:  "
        '
        'UltraLabel9
        '
        Appearance6.TextHAlignAsString = "Center"
        Appearance6.TextVAlignAsString = "Middle"
        Me.UltraLabel9.Appearance = Appearance6
        Me.UltraLabel9.Location = New System.Drawing.Point(339, 137)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(91, 15)
        Me.UltraLabel9.TabIndex = 41
        Me.UltraLabel9.Text = "Capacity (MBH)"
        '
        'UltraLabel10
        '
        Appearance7.TextHAlignAsString = "Center"
        Appearance7.TextVAlignAsString = "Middle"
        Me.UltraLabel10.Appearance = Appearance7
        Me.UltraLabel10.Location = New System.Drawing.Point(242, 137)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(91, 15)
        Me.UltraLabel10.TabIndex = 40
        Me.UltraLabel10.Text = "Temperature (F)"
        '
        'txtBalCap
        '
        Appearance8.TextHAlignAsString = "Center"
        Me.txtBalCap.Appearance = Appearance8
        Me.txtBalCap.Enabled = False
        Me.txtBalCap.Location = New System.Drawing.Point(339, 158)
        Me.txtBalCap.Name = "txtBalCap"
        Me.txtBalCap.ReadOnly = True
        Me.txtBalCap.Size = New System.Drawing.Size(91, 21)
        Me.txtBalCap.TabIndex = 39
        Me.txtBalCap.TabStop = False
        Me.txtBalCap.Text = "txtBalCap"
        '
        'txtBalTemp
        '
        Appearance9.TextHAlignAsString = "Center"
        Me.txtBalTemp.Appearance = Appearance9
        Me.txtBalTemp.Enabled = False
        Me.txtBalTemp.Location = New System.Drawing.Point(242, 158)
        Me.txtBalTemp.Name = "txtBalTemp"
        Me.txtBalTemp.ReadOnly = True
        Me.txtBalTemp.Size = New System.Drawing.Size(91, 21)
        Me.txtBalTemp.TabIndex = 38
        Me.txtBalTemp.TabStop = False
        Me.txtBalTemp.Text = "txtBalTemp"
        '
        'UltraLabel8
        '
        Appearance10.TextHAlignAsString = "Right"
        Appearance10.TextVAlignAsString = "Middle"
        Me.UltraLabel8.Appearance = Appearance10
        Me.UltraLabel8.Location = New System.Drawing.Point(27, 157)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(195, 24)
        Me.UltraLabel8.TabIndex = 37
        Me.UltraLabel8.Text = "Balance Point, Unadjusted:"
        '
        'txtXPStatus
        '
        Me.txtXPStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance11.TextHAlignAsString = "Center"
        Me.txtXPStatus.Appearance = Appearance11
        Me.txtXPStatus.Location = New System.Drawing.Point(16, 212)
        Me.txtXPStatus.Name = "txtXPStatus"
        Me.txtXPStatus.ReadOnly = True
        Me.txtXPStatus.Size = New System.Drawing.Size(554, 21)
        Me.txtXPStatus.TabIndex = 36
        Me.txtXPStatus.TabStop = False
        Me.txtXPStatus.Text = "txtXPStatus - Crossplot Status Line"
        '
        'grpCondenser
        '
        Me.grpCondenser.Controls.Add(Me.txtCondDescription)
        Me.grpCondenser.Controls.Add(Me.UltraLabel11)
        Me.grpCondenser.Controls.Add(Me.txtCondC2)
        Me.grpCondenser.Controls.Add(Me.txtCondC1)
        Me.grpCondenser.Controls.Add(Me.txtCondT2)
        Me.grpCondenser.Controls.Add(Me.txtCondT1)
        Me.grpCondenser.Controls.Add(Me.UltraLabel3)
        Me.grpCondenser.Controls.Add(Me.UltraLabel2)
        Me.grpCondenser.Controls.Add(Me.UltraLabel1)
        Me.grpCondenser.Controls.Add(Me.lblCondPt1)
        Me.grpCondenser.Location = New System.Drawing.Point(21, 19)
        Me.grpCondenser.Name = "grpCondenser"
        Me.grpCondenser.Size = New System.Drawing.Size(257, 112)
        Me.grpCondenser.TabIndex = 1
        Me.grpCondenser.Text = "Condenser"
        '
        'txtCondDescription
        '
        Me.txtCondDescription.Location = New System.Drawing.Point(72, 20)
        Me.txtCondDescription.Name = "txtCondDescription"
        Me.txtCondDescription.Size = New System.Drawing.Size(154, 21)
        Me.txtCondDescription.TabIndex = 1
        Me.txtCondDescription.Text = "txtCondDescription"
        Me.txtCondDescription.UseAppStyling = False
        '
        'UltraLabel11
        '
        Appearance12.TextHAlignAsString = "Right"
        Appearance12.TextVAlignAsString = "Middle"
        Me.UltraLabel11.Appearance = Appearance12
        Me.UltraLabel11.Location = New System.Drawing.Point(0, 19)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(66, 24)
        Me.UltraLabel11.TabIndex = 8
        Me.UltraLabel11.Text = "Description"
        '
        'txtCondC2
        '
        Appearance13.TextHAlignAsString = "Center"
        Me.txtCondC2.Appearance = Appearance13
        Me.txtCondC2.Location = New System.Drawing.Point(153, 83)
        Me.txtCondC2.Name = "txtCondC2"
        Me.txtCondC2.Size = New System.Drawing.Size(85, 21)
        Me.txtCondC2.TabIndex = 5
        Me.txtCondC2.Text = "txtCondC2"
        '
        'txtCondC1
        '
        Appearance14.TextHAlignAsString = "Center"
        Me.txtCondC1.Appearance = Appearance14
        Me.txtCondC1.Location = New System.Drawing.Point(153, 62)
        Me.txtCondC1.Name = "txtCondC1"
        Me.txtCondC1.Size = New System.Drawing.Size(85, 21)
        Me.txtCondC1.TabIndex = 3
        Me.txtCondC1.Text = "txtCondC1"
        '
        'txtCondT2
        '
        Appearance15.TextHAlignAsString = "Center"
        Me.txtCondT2.Appearance = Appearance15
        Me.txtCondT2.Location = New System.Drawing.Point(62, 83)
        Me.txtCondT2.Name = "txtCondT2"
        Me.txtCondT2.Size = New System.Drawing.Size(85, 21)
        Me.txtCondT2.TabIndex = 4
        Me.txtCondT2.Text = "txtCondT2"
        '
        'txtCondT1
        '
        Appearance16.TextHAlignAsString = "Center"
        Me.txtCondT1.Appearance = Appearance16
        Me.txtCondT1.Location = New System.Drawing.Point(62, 62)
        Me.txtCondT1.Name = "txtCondT1"
        Me.txtCondT1.Size = New System.Drawing.Size(85, 21)
        Me.txtCondT1.TabIndex = 2
        Me.txtCondT1.Text = "txtCondT1"
        '
        'UltraLabel3
        '
        Appearance17.TextHAlignAsString = "Center"
        Appearance17.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance17
        Me.UltraLabel3.Location = New System.Drawing.Point(150, 43)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(88, 24)
        Me.UltraLabel3.TabIndex = 3
        Me.UltraLabel3.Text = "Capacity (MBH)"
        '
        'UltraLabel2
        '
        Appearance18.TextHAlignAsString = "Center"
        Appearance18.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance18
        Me.UltraLabel2.Location = New System.Drawing.Point(53, 43)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(94, 24)
        Me.UltraLabel2.TabIndex = 2
        Me.UltraLabel2.Text = "Suct. Temp (F)"
        '
        'UltraLabel1
        '
        Appearance19.TextHAlignAsString = "Right"
        Appearance19.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance19
        Me.UltraLabel1.Location = New System.Drawing.Point(6, 82)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(50, 24)
        Me.UltraLabel1.TabIndex = 1
        Me.UltraLabel1.Text = "Point 2:"
        '
        'lblCondPt1
        '
        Appearance20.TextHAlignAsString = "Right"
        Appearance20.TextVAlignAsString = "Middle"
        Me.lblCondPt1.Appearance = Appearance20
        Me.lblCondPt1.Location = New System.Drawing.Point(6, 61)
        Me.lblCondPt1.Name = "lblCondPt1"
        Me.lblCondPt1.Size = New System.Drawing.Size(50, 24)
        Me.lblCondPt1.TabIndex = 0
        Me.lblCondPt1.Text = "Point 1:"
        '
        'grpEvaporator
        '
        Me.grpEvaporator.Controls.Add(Me.txtEvapC2)
        Me.grpEvaporator.Controls.Add(Me.txtEvapC1)
        Me.grpEvaporator.Controls.Add(Me.txtEvapT2)
        Me.grpEvaporator.Controls.Add(Me.txtEvapT1)
        Me.grpEvaporator.Controls.Add(Me.UltraLabel4)
        Me.grpEvaporator.Controls.Add(Me.UltraLabel5)
        Me.grpEvaporator.Controls.Add(Me.UltraLabel6)
        Me.grpEvaporator.Controls.Add(Me.UltraLabel7)
        Me.grpEvaporator.Location = New System.Drawing.Point(297, 19)
        Me.grpEvaporator.Name = "grpEvaporator"
        Me.grpEvaporator.Size = New System.Drawing.Size(257, 112)
        Me.grpEvaporator.TabIndex = 0
        Me.grpEvaporator.Text = "Evaporator"
        '
        'txtEvapC2
        '
        Appearance21.TextHAlignAsString = "Center"
        Me.txtEvapC2.Appearance = Appearance21
        Me.txtEvapC2.Enabled = False
        Me.txtEvapC2.Location = New System.Drawing.Point(157, 70)
        Me.txtEvapC2.Name = "txtEvapC2"
        Me.txtEvapC2.ReadOnly = True
        Me.txtEvapC2.Size = New System.Drawing.Size(85, 21)
        Me.txtEvapC2.TabIndex = 15
        Me.txtEvapC2.TabStop = False
        Me.txtEvapC2.Text = "txtEvapC2"
        '
        'txtEvapC1
        '
        Appearance22.TextHAlignAsString = "Center"
        Me.txtEvapC1.Appearance = Appearance22
        Me.txtEvapC1.Enabled = False
        Me.txtEvapC1.Location = New System.Drawing.Point(157, 43)
        Me.txtEvapC1.Name = "txtEvapC1"
        Me.txtEvapC1.ReadOnly = True
        Me.txtEvapC1.Size = New System.Drawing.Size(85, 21)
        Me.txtEvapC1.TabIndex = 14
        Me.txtEvapC1.TabStop = False
        Me.txtEvapC1.Text = "txtEvapC1"
        '
        'txtEvapT2
        '
        Appearance23.TextHAlignAsString = "Center"
        Me.txtEvapT2.Appearance = Appearance23
        Me.txtEvapT2.Enabled = False
        Me.txtEvapT2.Location = New System.Drawing.Point(66, 70)
        Me.txtEvapT2.Name = "txtEvapT2"
        Me.txtEvapT2.ReadOnly = True
        Me.txtEvapT2.Size = New System.Drawing.Size(85, 21)
        Me.txtEvapT2.TabIndex = 13
        Me.txtEvapT2.TabStop = False
        Me.txtEvapT2.Text = "txtEvapT2"
        '
        'txtEvapT1
        '
        Appearance24.TextHAlignAsString = "Center"
        Me.txtEvapT1.Appearance = Appearance24
        Me.txtEvapT1.Enabled = False
        Me.txtEvapT1.Location = New System.Drawing.Point(66, 43)
        Me.txtEvapT1.Name = "txtEvapT1"
        Me.txtEvapT1.ReadOnly = True
        Me.txtEvapT1.Size = New System.Drawing.Size(85, 21)
        Me.txtEvapT1.TabIndex = 12
        Me.txtEvapT1.TabStop = False
        Me.txtEvapT1.Text = "txtEvapT1"
        '
        'UltraLabel4
        '
        Appearance25.TextHAlignAsString = "Center"
        Appearance25.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance25
        Me.UltraLabel4.Location = New System.Drawing.Point(157, 19)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(88, 24)
        Me.UltraLabel4.TabIndex = 11
        Me.UltraLabel4.Text = "Capacity (MBH)"
        '
        'UltraLabel5
        '
        Appearance26.TextHAlignAsString = "Center"
        Appearance26.TextVAlignAsString = "Middle"
        Me.UltraLabel5.Appearance = Appearance26
        Me.UltraLabel5.Location = New System.Drawing.Point(66, 19)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(85, 24)
        Me.UltraLabel5.TabIndex = 10
        Me.UltraLabel5.Text = "Evap. Temp (F)"
        '
        'UltraLabel6
        '
        Appearance27.TextHAlignAsString = "Right"
        Appearance27.TextVAlignAsString = "Middle"
        Me.UltraLabel6.Appearance = Appearance27
        Me.UltraLabel6.Location = New System.Drawing.Point(10, 69)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(50, 24)
        Me.UltraLabel6.TabIndex = 9
        Me.UltraLabel6.Text = "Point 2:"
        '
        'UltraLabel7
        '
        Appearance28.TextHAlignAsString = "Right"
        Appearance28.TextVAlignAsString = "Middle"
        Me.UltraLabel7.Appearance = Appearance28
        Me.UltraLabel7.Location = New System.Drawing.Point(10, 42)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(50, 24)
        Me.UltraLabel7.TabIndex = 8
        Me.UltraLabel7.Text = "Point 1:"
        '
        'LayoutManager
        '
        Me.LayoutManager.ContainerControl = Me.Panel1
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(242, 573)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(99, 22)
        Me.cmdPrint.TabIndex = 3
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.Visible = False
        '
        'dlgXPlot
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(585, 611)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgXPlot"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cross-Plot Information"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.chartCrossplot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpCoilParams, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCoilParams.ResumeLayout(False)
        Me.grpCoilParams.PerformLayout()
        CType(Me.txtLineLoss, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBalAdjCap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBalAdjTemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBalCap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBalTemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtXPStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpCondenser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCondenser.ResumeLayout(False)
        Me.grpCondenser.PerformLayout()
        CType(Me.txtCondDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCondC2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCondC1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCondT2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCondT1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpEvaporator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEvaporator.ResumeLayout(False)
        Me.grpEvaporator.PerformLayout()
        CType(Me.txtEvapC2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEvapC1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEvapT2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEvapT1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents chartCrossplot As Infragistics.Win.UltraWinChart.UltraChart
    Friend WithEvents grpCoilParams As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents LayoutManager As Infragistics.Win.Misc.UltraGridBagLayoutManager
    Friend WithEvents grpCondenser As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents lblCondPt1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents grpEvaporator As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtCondC2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtCondC1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtCondT2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtCondT1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtEvapC2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtEvapC1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtEvapT2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtEvapT1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtXPStatus As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtBalAdjCap As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtBalAdjTemp As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblBalancePTAdj As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtBalCap As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtBalTemp As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtLineLoss As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblLineLoss As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmdPrint As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtCondDescription As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel11 As Infragistics.Win.Misc.UltraLabel

End Class
