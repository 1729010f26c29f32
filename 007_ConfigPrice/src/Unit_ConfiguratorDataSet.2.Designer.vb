Option Strict Off
Option Explicit On

Partial Public Class Unit_ConfiguratorDataSet
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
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
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableActuator = CType(MyBase.Tables("Actuator"),ActuatorDataTable)
        If (initTable = true) Then
            If (Not (Me.tableActuator) Is Nothing) Then
                Me.tableActuator.InitVars
            End If
        End If
        Me.tableActuatorControl = CType(MyBase.Tables("ActuatorControl"),ActuatorControlDataTable)
        If (initTable = true) Then
            If (Not (Me.tableActuatorControl) Is Nothing) Then
                Me.tableActuatorControl.InitVars
            End If
        End If
        Me.tableBasicUnit = CType(MyBase.Tables("BasicUnit"),BasicUnitDataTable)
        If (initTable = true) Then
            If (Not (Me.tableBasicUnit) Is Nothing) Then
                Me.tableBasicUnit.InitVars
            End If
        End If
        Me.tableBill_of_Material = CType(MyBase.Tables("Bill of Material"),Bill_of_MaterialDataTable)
        If (initTable = true) Then
            If (Not (Me.tableBill_of_Material) Is Nothing) Then
                Me.tableBill_of_Material.InitVars
            End If
        End If
        Me.tableBlowerTable = CType(MyBase.Tables("BlowerTable"),BlowerTableDataTable)
        If (initTable = true) Then
            If (Not (Me.tableBlowerTable) Is Nothing) Then
                Me.tableBlowerTable.InitVars
            End If
        End If
        Me.tableCFM = CType(MyBase.Tables("CFM"),CFMDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCFM) Is Nothing) Then
                Me.tableCFM.InitVars
            End If
        End If
        Me.tableCoil1 = CType(MyBase.Tables("Coil1"),Coil1DataTable)
        If (initTable = true) Then
            If (Not (Me.tableCoil1) Is Nothing) Then
                Me.tableCoil1.InitVars
            End If
        End If
        Me.tableCoil2 = CType(MyBase.Tables("Coil2"),Coil2DataTable)
        If (initTable = true) Then
            If (Not (Me.tableCoil2) Is Nothing) Then
                Me.tableCoil2.InitVars
            End If
        End If
        Me.tableCoilConfig = CType(MyBase.Tables("CoilConfig"),CoilConfigDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCoilConfig) Is Nothing) Then
                Me.tableCoilConfig.InitVars
            End If
        End If
        Me.tableCoilTreatment = CType(MyBase.Tables("CoilTreatment"),CoilTreatmentDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCoilTreatment) Is Nothing) Then
                Me.tableCoilTreatment.InitVars
            End If
        End If
        Me.tableControls = CType(MyBase.Tables("Controls"),ControlsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableControls) Is Nothing) Then
                Me.tableControls.InitVars
            End If
        End If
        Me.tableCoolValve = CType(MyBase.Tables("CoolValve"),CoolValveDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCoolValve) Is Nothing) Then
                Me.tableCoolValve.InitVars
            End If
        End If
        Me.tableCoolValvePackage = CType(MyBase.Tables("CoolValvePackage"),CoolValvePackageDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCoolValvePackage) Is Nothing) Then
                Me.tableCoolValvePackage.InitVars
            End If
        End If
        Me.tableDBValidate = CType(MyBase.Tables("DBValidate"),DBValidateDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDBValidate) Is Nothing) Then
                Me.tableDBValidate.InitVars
            End If
        End If
        Me.tableDefinitions = CType(MyBase.Tables("Definitions"),DefinitionsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDefinitions) Is Nothing) Then
                Me.tableDefinitions.InitVars
            End If
        End If
        Me.tableDischarge = CType(MyBase.Tables("Discharge"),DischargeDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDischarge) Is Nothing) Then
                Me.tableDischarge.InitVars
            End If
        End If
        Me.tableDischargeAir = CType(MyBase.Tables("DischargeAir"),DischargeAirDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDischargeAir) Is Nothing) Then
                Me.tableDischargeAir.InitVars
            End If
        End If
        Me.tableDrainPan = CType(MyBase.Tables("DrainPan"),DrainPanDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDrainPan) Is Nothing) Then
                Me.tableDrainPan.InitVars
            End If
        End If
        Me.tableDuctHeightB = CType(MyBase.Tables("DuctHeightB"),DuctHeightBDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDuctHeightB) Is Nothing) Then
                Me.tableDuctHeightB.InitVars
            End If
        End If
        Me.tableDuctHeightF = CType(MyBase.Tables("DuctHeightF"),DuctHeightFDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDuctHeightF) Is Nothing) Then
                Me.tableDuctHeightF.InitVars
            End If
        End If
        Me.tableDuctHeightL = CType(MyBase.Tables("DuctHeightL"),DuctHeightLDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDuctHeightL) Is Nothing) Then
                Me.tableDuctHeightL.InitVars
            End If
        End If
        Me.tableDuctHeightR = CType(MyBase.Tables("DuctHeightR"),DuctHeightRDataTable)
        If (initTable = true) Then
            If (Not (Me.tableDuctHeightR) Is Nothing) Then
                Me.tableDuctHeightR.InitVars
            End If
        End If
        Me.tableEndPanel = CType(MyBase.Tables("EndPanel"),EndPanelDataTable)
        If (initTable = true) Then
            If (Not (Me.tableEndPanel) Is Nothing) Then
                Me.tableEndPanel.InitVars
            End If
        End If
        Me.tableFaceBypass = CType(MyBase.Tables("FaceBypass"),FaceBypassDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFaceBypass) Is Nothing) Then
                Me.tableFaceBypass.InitVars
            End If
        End If
        Me.tableFilter = CType(MyBase.Tables("Filter"),FilterDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFilter) Is Nothing) Then
                Me.tableFilter.InitVars
            End If
        End If
        Me.tableFrontPanel = CType(MyBase.Tables("FrontPanel"),FrontPanelDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFrontPanel) Is Nothing) Then
                Me.tableFrontPanel.InitVars
            End If
        End If
        Me.tableGPM = CType(MyBase.Tables("GPM"),GPMDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGPM) Is Nothing) Then
                Me.tableGPM.InitVars
            End If
        End If
        Me.tableGrade = CType(MyBase.Tables("Grade"),GradeDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGrade) Is Nothing) Then
                Me.tableGrade.InitVars
            End If
        End If
        Me.tableHeatValve = CType(MyBase.Tables("HeatValve"),HeatValveDataTable)
        If (initTable = true) Then
            If (Not (Me.tableHeatValve) Is Nothing) Then
                Me.tableHeatValve.InitVars
            End If
        End If
        Me.tableHeatValvePackage = CType(MyBase.Tables("HeatValvePackage"),HeatValvePackageDataTable)
        If (initTable = true) Then
            If (Not (Me.tableHeatValvePackage) Is Nothing) Then
                Me.tableHeatValvePackage.InitVars
            End If
        End If
        Me.tableHeight = CType(MyBase.Tables("Height"),HeightDataTable)
        If (initTable = true) Then
            If (Not (Me.tableHeight) Is Nothing) Then
                Me.tableHeight.InitVars
            End If
        End If
        Me.tableInletAir = CType(MyBase.Tables("InletAir"),InletAirDataTable)
        If (initTable = true) Then
            If (Not (Me.tableInletAir) Is Nothing) Then
                Me.tableInletAir.InitVars
            End If
        End If
        Me.tableInsulation = CType(MyBase.Tables("Insulation"),InsulationDataTable)
        If (initTable = true) Then
            If (Not (Me.tableInsulation) Is Nothing) Then
                Me.tableInsulation.InitVars
            End If
        End If
        Me.tableLabels = CType(MyBase.Tables("Labels"),LabelsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableLabels) Is Nothing) Then
                Me.tableLabels.InitVars
            End If
        End If
        Me.tableMotor = CType(MyBase.Tables("Motor"),MotorDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMotor) Is Nothing) Then
                Me.tableMotor.InitVars
            End If
        End If
        Me.tableMotorStarter = CType(MyBase.Tables("MotorStarter"),MotorStarterDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMotorStarter) Is Nothing) Then
                Me.tableMotorStarter.InitVars
            End If
        End If
        Me.tableOADamper = CType(MyBase.Tables("OADamper"),OADamperDataTable)
        If (initTable = true) Then
            If (Not (Me.tableOADamper) Is Nothing) Then
                Me.tableOADamper.InitVars
            End If
        End If
        Me.tableOccupancy = CType(MyBase.Tables("Occupancy"),OccupancyDataTable)
        If (initTable = true) Then
            If (Not (Me.tableOccupancy) Is Nothing) Then
                Me.tableOccupancy.InitVars
            End If
        End If
        Me.tableOEM = CType(MyBase.Tables("OEM"),OEMDataTable)
        If (initTable = true) Then
            If (Not (Me.tableOEM) Is Nothing) Then
                Me.tableOEM.InitVars
            End If
        End If
        Me.tablePaint = CType(MyBase.Tables("Paint"),PaintDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePaint) Is Nothing) Then
                Me.tablePaint.InitVars
            End If
        End If
        Me.tablePopUps = CType(MyBase.Tables("PopUps"),PopUpsDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePopUps) Is Nothing) Then
                Me.tablePopUps.InitVars
            End If
        End If
        Me.tablePowerSupply = CType(MyBase.Tables("PowerSupply"),PowerSupplyDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePowerSupply) Is Nothing) Then
                Me.tablePowerSupply.InitVars
            End If
        End If
        Me.tablePreHeat = CType(MyBase.Tables("PreHeat"),PreHeatDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePreHeat) Is Nothing) Then
                Me.tablePreHeat.InitVars
            End If
        End If
        Me.tablePriceAdjust = CType(MyBase.Tables("PriceAdjust"),PriceAdjustDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePriceAdjust) Is Nothing) Then
                Me.tablePriceAdjust.InitVars
            End If
        End If
        Me.tablePump = CType(MyBase.Tables("Pump"),PumpDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePump) Is Nothing) Then
                Me.tablePump.InitVars
            End If
        End If
        Me.tableRows = CType(MyBase.Tables("Rows"),RowsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableRows) Is Nothing) Then
                Me.tableRows.InitVars
            End If
        End If
        Me.tableSelections = CType(MyBase.Tables("Selections"),SelectionsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSelections) Is Nothing) Then
                Me.tableSelections.InitVars
            End If
        End If
        Me.tableSwitchboard_Items = CType(MyBase.Tables("Switchboard Items"),Switchboard_ItemsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSwitchboard_Items) Is Nothing) Then
                Me.tableSwitchboard_Items.InitVars
            End If
        End If
        Me.tableSystemType = CType(MyBase.Tables("SystemType"),SystemTypeDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSystemType) Is Nothing) Then
                Me.tableSystemType.InitVars
            End If
        End If
        Me.tableTempTable = CType(MyBase.Tables("TempTable"),TempTableDataTable)
        If (initTable = true) Then
            If (Not (Me.tableTempTable) Is Nothing) Then
                Me.tableTempTable.InitVars
            End If
        End If
        Me.tableTSP = CType(MyBase.Tables("TSP"),TSPDataTable)
        If (initTable = true) Then
            If (Not (Me.tableTSP) Is Nothing) Then
                Me.tableTSP.InitVars
            End If
        End If
        Me.tableTXV = CType(MyBase.Tables("TXV"),TXVDataTable)
        If (initTable = true) Then
            If (Not (Me.tableTXV) Is Nothing) Then
                Me.tableTXV.InitVars
            End If
        End If
        Me.tableUnitType = CType(MyBase.Tables("UnitType"),UnitTypeDataTable)
        If (initTable = true) Then
            If (Not (Me.tableUnitType) Is Nothing) Then
                Me.tableUnitType.InitVars
            End If
        End If
        Me.tableUnitTypes = CType(MyBase.Tables("UnitTypes"),UnitTypesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableUnitTypes) Is Nothing) Then
                Me.tableUnitTypes.InitVars
            End If
        End If
        Me.tableValvePackage = CType(MyBase.Tables("ValvePackage"),ValvePackageDataTable)
        If (initTable = true) Then
            If (Not (Me.tableValvePackage) Is Nothing) Then
                Me.tableValvePackage.InitVars
            End If
        End If
        Me.tableValveType = CType(MyBase.Tables("ValveType"),ValveTypeDataTable)
        If (initTable = true) Then
            If (Not (Me.tableValveType) Is Nothing) Then
                Me.tableValveType.InitVars
            End If
        End If
        Me.tableWallThickness = CType(MyBase.Tables("WallThickness"),WallThicknessDataTable)
        If (initTable = true) Then
            If (Not (Me.tableWallThickness) Is Nothing) Then
                Me.tableWallThickness.InitVars
            End If
        End If
        Me.tableWarranty = CType(MyBase.Tables("Warranty"),WarrantyDataTable)
        If (initTable = true) Then
            If (Not (Me.tableWarranty) Is Nothing) Then
                Me.tableWarranty.InitVars
            End If
        End If
        Me.tableWidth1B = CType(MyBase.Tables("Width1B"),Width1BDataTable)
        If (initTable = true) Then
            If (Not (Me.tableWidth1B) Is Nothing) Then
                Me.tableWidth1B.InitVars
            End If
        End If
        Me.tableWidth1F = CType(MyBase.Tables("Width1F"),Width1FDataTable)
        If (initTable = true) Then
            If (Not (Me.tableWidth1F) Is Nothing) Then
                Me.tableWidth1F.InitVars
            End If
        End If
        Me.tableWidth1L = CType(MyBase.Tables("Width1L"),Width1LDataTable)
        If (initTable = true) Then
            If (Not (Me.tableWidth1L) Is Nothing) Then
                Me.tableWidth1L.InitVars
            End If
        End If
        Me.tableWidth1R = CType(MyBase.Tables("Width1R"),Width1RDataTable)
        If (initTable = true) Then
            If (Not (Me.tableWidth1R) Is Nothing) Then
                Me.tableWidth1R.InitVars
            End If
        End If
        Me.tableWidth2B = CType(MyBase.Tables("Width2B"),Width2BDataTable)
        If (initTable = true) Then
            If (Not (Me.tableWidth2B) Is Nothing) Then
                Me.tableWidth2B.InitVars
            End If
        End If
        Me.tableWidth2F = CType(MyBase.Tables("Width2F"),Width2FDataTable)
        If (initTable = true) Then
            If (Not (Me.tableWidth2F) Is Nothing) Then
                Me.tableWidth2F.InitVars
            End If
        End If
        Me.tableWidth2L = CType(MyBase.Tables("Width2L"),Width2LDataTable)
        If (initTable = true) Then
            If (Not (Me.tableWidth2L) Is Nothing) Then
                Me.tableWidth2L.InitVars
            End If
        End If
        Me.tableWidth2R = CType(MyBase.Tables("Width2R"),Width2RDataTable)
        If (initTable = true) Then
            If (Not (Me.tableWidth2R) Is Nothing) Then
                Me.tableWidth2R.InitVars
            End If
        End If
        Me.tableAccessories = CType(MyBase.Tables("Accessories"),AccessoriesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAccessories) Is Nothing) Then
                Me.tableAccessories.InitVars
            End If
        End If
        Me.tablePricingValidate = CType(MyBase.Tables("PricingValidate"),PricingValidateDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePricingValidate) Is Nothing) Then
                Me.tablePricingValidate.InitVars
            End If
        End If
        Me.tableABModelCodes = CType(MyBase.Tables("ABModelCodes"),ABModelCodesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableABModelCodes) Is Nothing) Then
                Me.tableABModelCodes.InitVars
            End If
        End If
    End Sub
    
End Class
