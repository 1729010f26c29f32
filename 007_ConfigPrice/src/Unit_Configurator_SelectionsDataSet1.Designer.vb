Partial Public Class Unit_Configurator_SelectionsDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class LineItemPerformanceDataTable
        Inherits Global.System.Data.TypedTableBase(Of LineItemPerformanceRow)

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CoolSATColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCoolSAT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property VOLTAGE1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnVOLTAGE1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property KW1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnKW1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property MCA1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMCA1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property PhaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPhase
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property FrequencyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFrequency
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property MotorFLA1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMotorFLA1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property EHFLA1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnEHFLA1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property VOLTAGE2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnVOLTAGE2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property KW2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnKW2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property MotorFLA2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMotorFLA2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property EHFLA2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnEHFLA2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property MCA2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMCA2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property MOPD1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMOPD1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property MOPD2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnMOPD2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property MotorHPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMotorHP
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SortOrderIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSortOrderID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CoolLDPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCoolLDP
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property WattsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWatts
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As LineItemPerformanceRow
            Get
                Return CType(Me.Rows(index),LineItemPerformanceRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddLineItemPerformanceRow(ByVal row As LineItemPerformanceRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddLineItemPerformanceRow(ByVal parentLineItemsRowByLineItemsLineItemPerformance As LineItemsRow, ByVal Configuration As String, ByVal FanSpeed As Integer, ByVal HeatType As Integer, ByVal HeatRows As Integer, ByVal HeatEDB As Double, ByVal HeatGPM As Double, ByVal HeatGlycol As Integer, ByVal HeatEWT As Double, ByVal HeatTLD As Double, ByVal HeatWPD As Double, ByVal HeatLWT As Double, ByVal HeatLDB As Double, ByVal SteamPressure As Double, ByVal HP As Double, ByVal RPM As Double, ByVal CoolType As Integer, ByVal CoolRows As Integer, ByVal CoolEDB As Double, ByVal CoolEWB As Double, ByVal CoolGPM As Double, ByVal CoolGlycol As Integer, ByVal CoolEWT As Double, ByVal CoolSLD As Double, ByVal CoolTLD As Double, ByVal CoolLWT As Double, ByVal CoolLWB As Double, ByVal CoolWPD As Double, ByVal CoolLDB As Double, ByVal CoolSCT As Double, ByVal CoolSAT As Double, ByVal VOLTAGE1 As Double, ByVal KW1 As Double, ByVal MCA1 As Double, ByVal Phase As Integer, ByVal Frequency As Integer, ByVal MotorFLA1 As Double, ByVal EHFLA1 As Double, ByVal VOLTAGE2 As Double, ByVal KW2 As Double, ByVal MotorFLA2 As Double, ByVal EHFLA2 As Double, ByVal MCA2 As Double, ByVal MOPD1 As Double, ByVal MOPD2 As Double, ByVal MotorHP As String, ByVal SortOrderID As Integer, ByVal CoolLDP As Double, ByVal Watts As Double) As LineItemPerformanceRow
            Dim rowLineItemPerformanceRow As LineItemPerformanceRow = CType(Me.NewRow,LineItemPerformanceRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Nothing, Configuration, FanSpeed, HeatType, HeatRows, HeatEDB, HeatGPM, HeatGlycol, HeatEWT, HeatTLD, HeatWPD, HeatLWT, HeatLDB, SteamPressure, HP, RPM, CoolType, CoolRows, CoolEDB, CoolEWB, CoolGPM, CoolGlycol, CoolEWT, CoolSLD, CoolTLD, CoolLWT, CoolLWB, CoolWPD, CoolLDB, CoolSCT, CoolSAT, VOLTAGE1, KW1, MCA1, Phase, Frequency, MotorFLA1, EHFLA1, VOLTAGE2, KW2, MotorFLA2, EHFLA2, MCA2, MOPD1, MOPD2, MotorHP, SortOrderID, CoolLDP, Watts}
            If (Not (parentLineItemsRowByLineItemsLineItemPerformance) Is Nothing) Then
                columnValuesArray(1) = parentLineItemsRowByLineItemsLineItemPerformance(0)
            End If
            rowLineItemPerformanceRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowLineItemPerformanceRow)
            Return rowLineItemPerformanceRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByLineItemID(ByVal LineItemID As Integer) As LineItemPerformanceRow
            Return CType(Me.Rows.Find(New Object() {LineItemID}),LineItemPerformanceRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As LineItemPerformanceDataTable = CType(MyBase.Clone,LineItemPerformanceDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New LineItemPerformanceDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnPerfRecordID = MyBase.Columns("PerfRecordID")
            Me.columnLineItemID = MyBase.Columns("LineItemID")
            Me.columnConfiguration = MyBase.Columns("Configuration")
            Me.columnFanSpeed = MyBase.Columns("FanSpeed")
            Me.columnHeatType = MyBase.Columns("HeatType")
            Me.columnHeatRows = MyBase.Columns("HeatRows")
            Me.columnHeatEDB = MyBase.Columns("HeatEDB")
            Me.columnHeatGPM = MyBase.Columns("HeatGPM")
            Me.columnHeatGlycol = MyBase.Columns("HeatGlycol")
            Me.columnHeatEWT = MyBase.Columns("HeatEWT")
            Me.columnHeatTLD = MyBase.Columns("HeatTLD")
            Me.columnHeatWPD = MyBase.Columns("HeatWPD")
            Me.columnHeatLWT = MyBase.Columns("HeatLWT")
            Me.columnHeatLDB = MyBase.Columns("HeatLDB")
            Me.columnSteamPressure = MyBase.Columns("SteamPressure")
            Me.columnHP = MyBase.Columns("HP")
            Me.columnRPM = MyBase.Columns("RPM")
            Me.columnCoolType = MyBase.Columns("CoolType")
            Me.columnCoolRows = MyBase.Columns("CoolRows")
            Me.columnCoolEDB = MyBase.Columns("CoolEDB")
            Me.columnCoolEWB = MyBase.Columns("CoolEWB")
            Me.columnCoolGPM = MyBase.Columns("CoolGPM")
            Me.columnCoolGlycol = MyBase.Columns("CoolGlycol")
            Me.columnCoolEWT = MyBase.Columns("CoolEWT")
            Me.columnCoolSLD = MyBase.Columns("CoolSLD")
            Me.columnCoolTLD = MyBase.Columns("CoolTLD")
            Me.columnCoolLWT = MyBase.Columns("CoolLWT")
            Me.columnCoolLWB = MyBase.Columns("CoolLWB")
            Me.columnCoolWPD = MyBase.Columns("CoolWPD")
            Me.columnCoolLDB = MyBase.Columns("CoolLDB")
            Me.columnCoolSCT = MyBase.Columns("CoolSCT")
            Me.columnCoolSAT = MyBase.Columns("CoolSAT")
            Me.columnVOLTAGE1 = MyBase.Columns("VOLTAGE1")
            Me.columnKW1 = MyBase.Columns("KW1")
            Me.columnMCA1 = MyBase.Columns("MCA1")
            Me.columnPhase = MyBase.Columns("Phase")
            Me.columnFrequency = MyBase.Columns("Frequency")
            Me.columnMotorFLA1 = MyBase.Columns("MotorFLA1")
            Me.columnEHFLA1 = MyBase.Columns("EHFLA1")
            Me.columnVOLTAGE2 = MyBase.Columns("VOLTAGE2")
            Me.columnKW2 = MyBase.Columns("KW2")
            Me.columnMotorFLA2 = MyBase.Columns("MotorFLA2")
            Me.columnEHFLA2 = MyBase.Columns("EHFLA2")
            Me.columnMCA2 = MyBase.Columns("MCA2")
            Me.columnMOPD1 = MyBase.Columns("MOPD1")
            Me.columnMOPD2 = MyBase.Columns("MOPD2")
            Me.columnMotorHP = MyBase.Columns("MotorHP")
            Me.columnSortOrderID = MyBase.Columns("SortOrderID")
            Me.columnCoolLDP = MyBase.Columns("CoolLDP")
            Me.columnWatts = MyBase.Columns("Watts")
        End Sub
        
    End Class
    
End Class
