'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("Unit_ConfiguratorDataSet"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class Unit_ConfiguratorDataSet
    Inherits Global.System.Data.DataSet
    
    Private tableActuator As ActuatorDataTable
    
    Private tableActuatorControl As ActuatorControlDataTable
    
    Private tableBasicUnit As BasicUnitDataTable
    
    Private tableBill_of_Material As Bill_of_MaterialDataTable
    
    Private tableBlowerTable As BlowerTableDataTable
    
    Private tableCFM As CFMDataTable
    
    Private tableCoil1 As Coil1DataTable
    
    Private tableCoil2 As Coil2DataTable
    
    Private tableCoilConfig As CoilConfigDataTable
    
    Private tableCoilTreatment As CoilTreatmentDataTable
    
    Private tableControls As ControlsDataTable
    
    Private tableCoolValve As CoolValveDataTable
    
    Private tableCoolValvePackage As CoolValvePackageDataTable
    
    Private tableDBValidate As DBValidateDataTable
    
    Private tableDefinitions As DefinitionsDataTable
    
    Private tableDischarge As DischargeDataTable
    
    Private tableDischargeAir As DischargeAirDataTable
    
    Private tableDrainPan As DrainPanDataTable
    
    Private tableDuctHeightB As DuctHeightBDataTable
    
    Private tableDuctHeightF As DuctHeightFDataTable
    
    Private tableDuctHeightL As DuctHeightLDataTable
    
    Private tableDuctHeightR As DuctHeightRDataTable
    
    Private tableEndPanel As EndPanelDataTable
    
    Private tableFaceBypass As FaceBypassDataTable
    
    Private tableFilter As FilterDataTable
    
    Private tableFrontPanel As FrontPanelDataTable
    
    Private tableGPM As GPMDataTable
    
    Private tableGrade As GradeDataTable
    
    Private tableHeatValve As HeatValveDataTable
    
    Private tableHeatValvePackage As HeatValvePackageDataTable
    
    Private tableHeight As HeightDataTable
    
    Private tableInletAir As InletAirDataTable
    
    Private tableInsulation As InsulationDataTable
    
    Private tableLabels As LabelsDataTable
    
    Private tableMotor As MotorDataTable
    
    Private tableMotorStarter As MotorStarterDataTable
    
    Private tableOADamper As OADamperDataTable
    
    Private tableOccupancy As OccupancyDataTable
    
    Private tableOEM As OEMDataTable
    
    Private tablePaint As PaintDataTable
    
    Private tablePopUps As PopUpsDataTable
    
    Private tablePowerSupply As PowerSupplyDataTable
    
    Private tablePreHeat As PreHeatDataTable
    
    Private tablePriceAdjust As PriceAdjustDataTable
    
    Private tablePump As PumpDataTable
    
    Private tableRows As RowsDataTable
    
    Private tableSelections As SelectionsDataTable
    
    Private tableSwitchboard_Items As Switchboard_ItemsDataTable
    
    Private tableSystemType As SystemTypeDataTable
    
    Private tableTempTable As TempTableDataTable
    
    Private tableTSP As TSPDataTable
    
    Private tableTXV As TXVDataTable
    
    Private tableUnitType As UnitTypeDataTable
    
    Private tableUnitTypes As UnitTypesDataTable
    
    Private tableValvePackage As ValvePackageDataTable
    
    Private tableValveType As ValveTypeDataTable
    
    Private tableWallThickness As WallThicknessDataTable
    
    Private tableWarranty As WarrantyDataTable
    
    Private tableWidth1B As Width1BDataTable
    
    Private tableWidth1F As Width1FDataTable
    
    Private tableWidth1L As Width1LDataTable
    
    Private tableWidth1R As Width1RDataTable
    
    Private tableWidth2B As Width2BDataTable
    
    Private tableWidth2F As Width2FDataTable
    
    Private tableWidth2L As Width2LDataTable
    
    Private tableWidth2R As Width2RDataTable
    
    Private tableAccessories As AccessoriesDataTable
    
    Private tablePricingValidate As PricingValidateDataTable
    
    Private tableABModelCodes As ABModelCodesDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("Actuator")) Is Nothing) Then
                MyBase.Tables.Add(New ActuatorDataTable(ds.Tables("Actuator")))
            End If
            If (Not (ds.Tables("ActuatorControl")) Is Nothing) Then
                MyBase.Tables.Add(New ActuatorControlDataTable(ds.Tables("ActuatorControl")))
            End If
            If (Not (ds.Tables("BasicUnit")) Is Nothing) Then
                MyBase.Tables.Add(New BasicUnitDataTable(ds.Tables("BasicUnit")))
            End If
            If (Not (ds.Tables("Bill of Material")) Is Nothing) Then
                MyBase.Tables.Add(New Bill_of_MaterialDataTable(ds.Tables("Bill of Material")))
            End If
            If (Not (ds.Tables("BlowerTable")) Is Nothing) Then
                MyBase.Tables.Add(New BlowerTableDataTable(ds.Tables("BlowerTable")))
            End If
            If (Not (ds.Tables("CFM")) Is Nothing) Then
                MyBase.Tables.Add(New CFMDataTable(ds.Tables("CFM")))
            End If
            If (Not (ds.Tables("Coil1")) Is Nothing) Then
                MyBase.Tables.Add(New Coil1DataTable(ds.Tables("Coil1")))
            End If
            If (Not (ds.Tables("Coil2")) Is Nothing) Then
                MyBase.Tables.Add(New Coil2DataTable(ds.Tables("Coil2")))
            End If
            If (Not (ds.Tables("CoilConfig")) Is Nothing) Then
                MyBase.Tables.Add(New CoilConfigDataTable(ds.Tables("CoilConfig")))
            End If
            If (Not (ds.Tables("CoilTreatment")) Is Nothing) Then
                MyBase.Tables.Add(New CoilTreatmentDataTable(ds.Tables("CoilTreatment")))
            End If
            If (Not (ds.Tables("Controls")) Is Nothing) Then
                MyBase.Tables.Add(New ControlsDataTable(ds.Tables("Controls")))
            End If
            If (Not (ds.Tables("CoolValve")) Is Nothing) Then
                MyBase.Tables.Add(New CoolValveDataTable(ds.Tables("CoolValve")))
            End If
            If (Not (ds.Tables("CoolValvePackage")) Is Nothing) Then
                MyBase.Tables.Add(New CoolValvePackageDataTable(ds.Tables("CoolValvePackage")))
            End If
            If (Not (ds.Tables("DBValidate")) Is Nothing) Then
                MyBase.Tables.Add(New DBValidateDataTable(ds.Tables("DBValidate")))
            End If
            If (Not (ds.Tables("Definitions")) Is Nothing) Then
                MyBase.Tables.Add(New DefinitionsDataTable(ds.Tables("Definitions")))
            End If
            If (Not (ds.Tables("Discharge")) Is Nothing) Then
                MyBase.Tables.Add(New DischargeDataTable(ds.Tables("Discharge")))
            End If
            If (Not (ds.Tables("DischargeAir")) Is Nothing) Then
                MyBase.Tables.Add(New DischargeAirDataTable(ds.Tables("DischargeAir")))
            End If
            If (Not (ds.Tables("DrainPan")) Is Nothing) Then
                MyBase.Tables.Add(New DrainPanDataTable(ds.Tables("DrainPan")))
            End If
            If (Not (ds.Tables("DuctHeightB")) Is Nothing) Then
                MyBase.Tables.Add(New DuctHeightBDataTable(ds.Tables("DuctHeightB")))
            End If
            If (Not (ds.Tables("DuctHeightF")) Is Nothing) Then
                MyBase.Tables.Add(New DuctHeightFDataTable(ds.Tables("DuctHeightF")))
            End If
            If (Not (ds.Tables("DuctHeightL")) Is Nothing) Then
                MyBase.Tables.Add(New DuctHeightLDataTable(ds.Tables("DuctHeightL")))
            End If
            If (Not (ds.Tables("DuctHeightR")) Is Nothing) Then
                MyBase.Tables.Add(New DuctHeightRDataTable(ds.Tables("DuctHeightR")))
            End If
            If (Not (ds.Tables("EndPanel")) Is Nothing) Then
                MyBase.Tables.Add(New EndPanelDataTable(ds.Tables("EndPanel")))
            End If
            If (Not (ds.Tables("FaceBypass")) Is Nothing) Then
                MyBase.Tables.Add(New FaceBypassDataTable(ds.Tables("FaceBypass")))
            End If
            If (Not (ds.Tables("Filter")) Is Nothing) Then
                MyBase.Tables.Add(New FilterDataTable(ds.Tables("Filter")))
            End If
            If (Not (ds.Tables("FrontPanel")) Is Nothing) Then
                MyBase.Tables.Add(New FrontPanelDataTable(ds.Tables("FrontPanel")))
            End If
            If (Not (ds.Tables("GPM")) Is Nothing) Then
                MyBase.Tables.Add(New GPMDataTable(ds.Tables("GPM")))
            End If
            If (Not (ds.Tables("Grade")) Is Nothing) Then
                MyBase.Tables.Add(New GradeDataTable(ds.Tables("Grade")))
            End If
            If (Not (ds.Tables("HeatValve")) Is Nothing) Then
                MyBase.Tables.Add(New HeatValveDataTable(ds.Tables("HeatValve")))
            End If
            If (Not (ds.Tables("HeatValvePackage")) Is Nothing) Then
                MyBase.Tables.Add(New HeatValvePackageDataTable(ds.Tables("HeatValvePackage")))
            End If
            If (Not (ds.Tables("Height")) Is Nothing) Then
                MyBase.Tables.Add(New HeightDataTable(ds.Tables("Height")))
            End If
            If (Not (ds.Tables("InletAir")) Is Nothing) Then
                MyBase.Tables.Add(New InletAirDataTable(ds.Tables("InletAir")))
            End If
            If (Not (ds.Tables("Insulation")) Is Nothing) Then
                MyBase.Tables.Add(New InsulationDataTable(ds.Tables("Insulation")))
            End If
            If (Not (ds.Tables("Labels")) Is Nothing) Then
                MyBase.Tables.Add(New LabelsDataTable(ds.Tables("Labels")))
            End If
            If (Not (ds.Tables("Motor")) Is Nothing) Then
                MyBase.Tables.Add(New MotorDataTable(ds.Tables("Motor")))
            End If
            If (Not (ds.Tables("MotorStarter")) Is Nothing) Then
                MyBase.Tables.Add(New MotorStarterDataTable(ds.Tables("MotorStarter")))
            End If
            If (Not (ds.Tables("OADamper")) Is Nothing) Then
                MyBase.Tables.Add(New OADamperDataTable(ds.Tables("OADamper")))
            End If
            If (Not (ds.Tables("Occupancy")) Is Nothing) Then
                MyBase.Tables.Add(New OccupancyDataTable(ds.Tables("Occupancy")))
            End If
            If (Not (ds.Tables("OEM")) Is Nothing) Then
                MyBase.Tables.Add(New OEMDataTable(ds.Tables("OEM")))
            End If
            If (Not (ds.Tables("Paint")) Is Nothing) Then
                MyBase.Tables.Add(New PaintDataTable(ds.Tables("Paint")))
            End If
            If (Not (ds.Tables("PopUps")) Is Nothing) Then
                MyBase.Tables.Add(New PopUpsDataTable(ds.Tables("PopUps")))
            End If
            If (Not (ds.Tables("PowerSupply")) Is Nothing) Then
                MyBase.Tables.Add(New PowerSupplyDataTable(ds.Tables("PowerSupply")))
            End If
            If (Not (ds.Tables("PreHeat")) Is Nothing) Then
                MyBase.Tables.Add(New PreHeatDataTable(ds.Tables("PreHeat")))
            End If
            If (Not (ds.Tables("PriceAdjust")) Is Nothing) Then
                MyBase.Tables.Add(New PriceAdjustDataTable(ds.Tables("PriceAdjust")))
            End If
            If (Not (ds.Tables("Pump")) Is Nothing) Then
                MyBase.Tables.Add(New PumpDataTable(ds.Tables("Pump")))
            End If
            If (Not (ds.Tables("Rows")) Is Nothing) Then
                MyBase.Tables.Add(New RowsDataTable(ds.Tables("Rows")))
            End If
            If (Not (ds.Tables("Selections")) Is Nothing) Then
                MyBase.Tables.Add(New SelectionsDataTable(ds.Tables("Selections")))
            End If
            If (Not (ds.Tables("Switchboard Items")) Is Nothing) Then
                MyBase.Tables.Add(New Switchboard_ItemsDataTable(ds.Tables("Switchboard Items")))
            End If
            If (Not (ds.Tables("SystemType")) Is Nothing) Then
                MyBase.Tables.Add(New SystemTypeDataTable(ds.Tables("SystemType")))
            End If
            If (Not (ds.Tables("TempTable")) Is Nothing) Then
                MyBase.Tables.Add(New TempTableDataTable(ds.Tables("TempTable")))
            End If
            If (Not (ds.Tables("TSP")) Is Nothing) Then
                MyBase.Tables.Add(New TSPDataTable(ds.Tables("TSP")))
            End If
            If (Not (ds.Tables("TXV")) Is Nothing) Then
                MyBase.Tables.Add(New TXVDataTable(ds.Tables("TXV")))
            End If
            If (Not (ds.Tables("UnitType")) Is Nothing) Then
                MyBase.Tables.Add(New UnitTypeDataTable(ds.Tables("UnitType")))
            End If
            If (Not (ds.Tables("UnitTypes")) Is Nothing) Then
                MyBase.Tables.Add(New UnitTypesDataTable(ds.Tables("UnitTypes")))
            End If
            If (Not (ds.Tables("ValvePackage")) Is Nothing) Then
                MyBase.Tables.Add(New ValvePackageDataTable(ds.Tables("ValvePackage")))
            End If
            If (Not (ds.Tables("ValveType")) Is Nothing) Then
                MyBase.Tables.Add(New ValveTypeDataTable(ds.Tables("ValveType")))
            End If
            If (Not (ds.Tables("WallThickness")) Is Nothing) Then
                MyBase.Tables.Add(New WallThicknessDataTable(ds.Tables("WallThickness")))
            End If
            If (Not (ds.Tables("Warranty")) Is Nothing) Then
                MyBase.Tables.Add(New WarrantyDataTable(ds.Tables("Warranty")))
            End If
            If (Not (ds.Tables("Width1B")) Is Nothing) Then
                MyBase.Tables.Add(New Width1BDataTable(ds.Tables("Width1B")))
            End If
            If (Not (ds.Tables("Width1F")) Is Nothing) Then
                MyBase.Tables.Add(New Width1FDataTable(ds.Tables("Width1F")))
            End If
            If (Not (ds.Tables("Width1L")) Is Nothing) Then
                MyBase.Tables.Add(New Width1LDataTable(ds.Tables("Width1L")))
            End If
            If (Not (ds.Tables("Width1R")) Is Nothing) Then
                MyBase.Tables.Add(New Width1RDataTable(ds.Tables("Width1R")))
            End If
            If (Not (ds.Tables("Width2B")) Is Nothing) Then
                MyBase.Tables.Add(New Width2BDataTable(ds.Tables("Width2B")))
            End If
            If (Not (ds.Tables("Width2F")) Is Nothing) Then
                MyBase.Tables.Add(New Width2FDataTable(ds.Tables("Width2F")))
            End If
            If (Not (ds.Tables("Width2L")) Is Nothing) Then
                MyBase.Tables.Add(New Width2LDataTable(ds.Tables("Width2L")))
            End If
            If (Not (ds.Tables("Width2R")) Is Nothing) Then
                MyBase.Tables.Add(New Width2RDataTable(ds.Tables("Width2R")))
            End If
            If (Not (ds.Tables("Accessories")) Is Nothing) Then
                MyBase.Tables.Add(New AccessoriesDataTable(ds.Tables("Accessories")))
            End If
            If (Not (ds.Tables("PricingValidate")) Is Nothing) Then
                MyBase.Tables.Add(New PricingValidateDataTable(ds.Tables("PricingValidate")))
            End If
            If (Not (ds.Tables("ABModelCodes")) Is Nothing) Then
                MyBase.Tables.Add(New ABModelCodesDataTable(ds.Tables("ABModelCodes")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Actuator() As ActuatorDataTable
        Get
            Return Me.tableActuator
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ActuatorControl() As ActuatorControlDataTable
        Get
            Return Me.tableActuatorControl
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property BasicUnit() As BasicUnitDataTable
        Get
            Return Me.tableBasicUnit
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Bill_of_Material() As Bill_of_MaterialDataTable
        Get
            Return Me.tableBill_of_Material
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property BlowerTable() As BlowerTableDataTable
        Get
            Return Me.tableBlowerTable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CFM() As CFMDataTable
        Get
            Return Me.tableCFM
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Coil1() As Coil1DataTable
        Get
            Return Me.tableCoil1
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Coil2() As Coil2DataTable
        Get
            Return Me.tableCoil2
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CoilConfig() As CoilConfigDataTable
        Get
            Return Me.tableCoilConfig
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CoilTreatment() As CoilTreatmentDataTable
        Get
            Return Me.tableCoilTreatment
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Controls() As ControlsDataTable
        Get
            Return Me.tableControls
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CoolValve() As CoolValveDataTable
        Get
            Return Me.tableCoolValve
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CoolValvePackage() As CoolValvePackageDataTable
        Get
            Return Me.tableCoolValvePackage
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property DBValidate() As DBValidateDataTable
        Get
            Return Me.tableDBValidate
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Definitions() As DefinitionsDataTable
        Get
            Return Me.tableDefinitions
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Discharge() As DischargeDataTable
        Get
            Return Me.tableDischarge
        End Get
    End Property
    
End Class
