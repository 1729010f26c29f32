<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptDetailAHRI
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        'This call is required by the ActiveReports Designer
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptDetailAHRI))
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.txtAHRI1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtAHRI2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtAHRI3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.txtAHRI4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.picAHRI430Mark = New GrapeCity.ActiveReports.SectionReportModel.Picture()
        Me.Unit_Configurator_SelectionsDataSet1 = New ConfigPrice.Unit_Configurator_SelectionsDataSet()
        Me.components = New System.ComponentModel.Container()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.ghDetails = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.gfDetails = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.LineItemPerformanceTableAdapter1 = New ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemPerformanceTableAdapter()
        CType(Me.txtAHRI1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAHRI2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAHRI3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAHRI4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAHRI430Mark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail1
        '
        Me.Detail1.CanShrink = True
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.txtAHRI1, Me.txtAHRI2, Me.txtAHRI3, Me.txtAHRI4, Me.picAHRI430Mark})
        Me.Detail1.Height = 1.28125!
        Me.Detail1.KeepTogether = True
        Me.Detail1.Name = "Detail1"
        '
        'txtAHRI1
        '
        Me.txtAHRI1.CanShrink = True
        Me.txtAHRI1.Height = 0.188!
        Me.txtAHRI1.Left = 0.0!
        Me.txtAHRI1.Name = "txtAHRI1"
        Me.txtAHRI1.Style = "text-align: center"
        Me.txtAHRI1.Text = "AHRI Statement 1"
        Me.txtAHRI1.Top = 0.0625!
        Me.txtAHRI1.Width = 7.75!
        '
        'txtAHRI2
        '
        Me.txtAHRI2.CanShrink = True
        Me.txtAHRI2.Height = 0.188!
        Me.txtAHRI2.Left = 0.0!
        Me.txtAHRI2.Name = "txtAHRI2"
        Me.txtAHRI2.Style = "text-align: center"
        Me.txtAHRI2.Text = "AHRI Statement 2"
        Me.txtAHRI2.Top = 0.375!
        Me.txtAHRI2.Width = 7.75!
        '
        'txtAHRI3
        '
        Me.txtAHRI3.CanShrink = True
        Me.txtAHRI3.Height = 0.188!
        Me.txtAHRI3.Left = 0.0!
        Me.txtAHRI3.Name = "txtAHRI3"
        Me.txtAHRI3.Style = "text-align: center"
        Me.txtAHRI3.Text = "AHRI Statement 3"
        Me.txtAHRI3.Top = 0.6875!
        Me.txtAHRI3.Width = 7.75!
        '
        'txtAHRI4
        '
        Me.txtAHRI4.CanShrink = True
        Me.txtAHRI4.Height = 0.188!
        Me.txtAHRI4.Left = 0.0!
        Me.txtAHRI4.Name = "txtAHRI4"
        Me.txtAHRI4.Style = "text-align: center"
        Me.txtAHRI4.Text = "AHRI Statement 4"
        Me.txtAHRI4.Top = 1.0!
        Me.txtAHRI4.Width = 7.75!
        '
        'picAHRI430Mark
        '
        Me.picAHRI430Mark.DataField = ""
        Me.picAHRI430Mark.Height = 0.927!
        Me.picAHRI430Mark.ImageData = CType(resources.GetObject("picAHRI430Mark.ImageData"), System.IO.Stream)
        Me.picAHRI430Mark.Left = 8.104!
        Me.picAHRI430Mark.Name = "picAHRI430Mark"
        Me.picAHRI430Mark.SizeMode = GrapeCity.ActiveReports.SectionReportModel.SizeModes.Stretch
        Me.picAHRI430Mark.Top = 0.0!
        Me.picAHRI430Mark.Width = 1.896!
        '
        'Unit_Configurator_SelectionsDataSet1
        '
        Me.Unit_Configurator_SelectionsDataSet1.DataSetName = "Unit_Configurator_SelectionsDataSet"
        Me.Unit_Configurator_SelectionsDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'BindingSource1
        '
        Me.BindingSource1.DataMember = "LineItemDetails"
        Me.BindingSource1.DataSource = Me.Unit_Configurator_SelectionsDataSet1
        '
        'ghDetails
        '
        Me.ghDetails.CanShrink = True
        Me.ghDetails.DataField = "LineItemID"
        Me.ghDetails.GroupKeepTogether = GrapeCity.ActiveReports.SectionReportModel.GroupKeepTogether.All
        Me.ghDetails.Height = 0.1145833!
        Me.ghDetails.KeepTogether = True
        Me.ghDetails.Name = "ghDetails"
        '
        'gfDetails
        '
        Me.gfDetails.CanShrink = True
        Me.gfDetails.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Line1})
        Me.gfDetails.Height = 0.1876668!
        Me.gfDetails.Name = "gfDetails"
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.0!
        Me.Line1.LineWeight = 5.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.0625!
        Me.Line1.Width = 10.0!
        Me.Line1.X1 = 0.0!
        Me.Line1.X2 = 10.0!
        Me.Line1.Y1 = 0.0625!
        Me.Line1.Y2 = 0.0625!
        '
        'LineItemPerformanceTableAdapter1
        '
        Me.LineItemPerformanceTableAdapter1.ClearBeforeFill = True
        '
        'rptAHRI
        '
        Me.MasterReport = False
        Me.DataMember = "LineItemPerformance"
        Me.DataSource = Me.Unit_Configurator_SelectionsDataSet1
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 10.0!
        Me.Sections.Add(Me.ghDetails)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.gfDetails)
        Me.ShowParameterUI = False
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
            "l; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" &
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtAHRI1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAHRI2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAHRI3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAHRI4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAHRI430Mark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Unit_Configurator_SelectionsDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Unit_Configurator_SelectionsDataSet1 As ConfigPrice.Unit_Configurator_SelectionsDataSet
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents ghDetails As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Friend WithEvents gfDetails As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Friend WithEvents LineItemPerformanceTableAdapter1 As ConfigPrice.Unit_Configurator_SelectionsDataSetTableAdapters.LineItemPerformanceTableAdapter
    Friend WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Friend WithEvents txtAHRI1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtAHRI2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtAHRI3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents txtAHRI4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents picAHRI430Mark As GrapeCity.ActiveReports.SectionReportModel.Picture
End Class
