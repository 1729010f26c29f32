Option Strict Off
Option Explicit On

Partial Public Class Unit_ConfiguratorDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class BlowerTableDataTable
        Inherits Global.System.Data.TypedTableBase(Of BlowerTableRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPBColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPB
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPME
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMGColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMG
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPGColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPG
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMJColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMJ
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPJColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPJ
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMKColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMK
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPKColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPK
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPML
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPL
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMP
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPP
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMQColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMQ
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPQColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPQ
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMRColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPRColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMU
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPU
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMVColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMV
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPVColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPV
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMW
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPW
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
        Default Public ReadOnly Property Item(ByVal index As Integer) As BlowerTableRow
            Get
                Return CType(Me.Rows(index),BlowerTableRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event BlowerTableRowChanging As BlowerTableRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event BlowerTableRowChanged As BlowerTableRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event BlowerTableRowDeleting As BlowerTableRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event BlowerTableRowDeleted As BlowerTableRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddBlowerTableRow(ByVal row As BlowerTableRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddBlowerTableRow( _
                    ByVal Product As String,  _
                    ByVal Bit1 As String,  _
                    ByVal CFMNumber As Single,  _
                    ByVal CFM As String,  _
                    ByVal BHP0 As Single,  _
                    ByVal RPM0 As Single,  _
                    ByVal RPM1 As Single,  _
                    ByVal BHP1 As Single,  _
                    ByVal RPM2 As Single,  _
                    ByVal BHP2 As Single,  _
                    ByVal RPM3 As Single,  _
                    ByVal BHP3 As Single,  _
                    ByVal RPM4 As Single,  _
                    ByVal BHP4 As Single,  _
                    ByVal RPM5 As Single,  _
                    ByVal BHP5 As Single,  _
                    ByVal RPM6 As Single,  _
                    ByVal BHP6 As Single,  _
                    ByVal RPM7 As Single,  _
                    ByVal BHP7 As Single,  _
                    ByVal RPM8 As Single,  _
                    ByVal BHP8 As Single,  _
                    ByVal RPM9 As Single,  _
                    ByVal BHP9 As Single,  _
                    ByVal RPMA As Single,  _
                    ByVal BHPA As Single,  _
                    ByVal RPMB As Single,  _
                    ByVal BHPB As Single,  _
                    ByVal RPMC As Single,  _
                    ByVal BHPC As Single,  _
                    ByVal RPMD As Single,  _
                    ByVal BHPD As Single,  _
                    ByVal RPME As Single,  _
                    ByVal BHPE As Single,  _
                    ByVal RPMF As Single,  _
                    ByVal BHPF As Single,  _
                    ByVal RPMG As Single,  _
                    ByVal BHPG As Single,  _
                    ByVal RPMH As Single,  _
                    ByVal BHPH As Single,  _
                    ByVal RPMJ As Single,  _
                    ByVal BHPJ As Single,  _
                    ByVal RPMK As Single,  _
                    ByVal BHPK As Single,  _
                    ByVal RPML As Single,  _
                    ByVal BHPL As Single,  _
                    ByVal RPMM As Single,  _
                    ByVal BHPM As Single,  _
                    ByVal RPMN As Single,  _
                    ByVal BHPN As Single,  _
                    ByVal RPMP As Single,  _
                    ByVal BHPP As Single,  _
                    ByVal RPMQ As Single,  _
                    ByVal BHPQ As Single,  _
                    ByVal RPMR As Single,  _
                    ByVal BHPR As Single,  _
                    ByVal RPMS As Single,  _
                    ByVal BHPS As Single,  _
                    ByVal RPMT As Single,  _
                    ByVal BHPT As Single,  _
                    ByVal RPMU As Single,  _
                    ByVal BHPU As Single,  _
                    ByVal RPMV As Single,  _
                    ByVal BHPV As Single,  _
                    ByVal RPMW As Single,  _
                    ByVal BHPW As Single) As BlowerTableRow
            Dim rowBlowerTableRow As BlowerTableRow = CType(Me.NewRow,BlowerTableRow)
            Dim columnValuesArray() As Object = New Object() {Product, Bit1, CFMNumber, CFM, BHP0, RPM0, RPM1, BHP1, RPM2, BHP2, RPM3, BHP3, RPM4, BHP4, RPM5, BHP5, RPM6, BHP6, RPM7, BHP7, RPM8, BHP8, RPM9, BHP9, RPMA, BHPA, RPMB, BHPB, RPMC, BHPC, RPMD, BHPD, RPME, BHPE, RPMF, BHPF, RPMG, BHPG, RPMH, BHPH, RPMJ, BHPJ, RPMK, BHPK, RPML, BHPL, RPMM, BHPM, RPMN, BHPN, RPMP, BHPP, RPMQ, BHPQ, RPMR, BHPR, RPMS, BHPS, RPMT, BHPT, RPMU, BHPU, RPMV, BHPV, RPMW, BHPW}
            rowBlowerTableRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowBlowerTableRow)
            Return rowBlowerTableRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As BlowerTableDataTable = CType(MyBase.Clone,BlowerTableDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New BlowerTableDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnProduct = MyBase.Columns("Product")
            Me.columnBit1 = MyBase.Columns("Bit1")
            Me.columnCFMNumber = MyBase.Columns("CFMNumber")
            Me.columnCFM = MyBase.Columns("CFM")
            Me.columnBHP0 = MyBase.Columns("BHP0")
            Me.columnRPM0 = MyBase.Columns("RPM0")
            Me.columnRPM1 = MyBase.Columns("RPM1")
            Me.columnBHP1 = MyBase.Columns("BHP1")
            Me.columnRPM2 = MyBase.Columns("RPM2")
            Me.columnBHP2 = MyBase.Columns("BHP2")
            Me.columnRPM3 = MyBase.Columns("RPM3")
            Me.columnBHP3 = MyBase.Columns("BHP3")
            Me.columnRPM4 = MyBase.Columns("RPM4")
            Me.columnBHP4 = MyBase.Columns("BHP4")
            Me.columnRPM5 = MyBase.Columns("RPM5")
            Me.columnBHP5 = MyBase.Columns("BHP5")
            Me.columnRPM6 = MyBase.Columns("RPM6")
            Me.columnBHP6 = MyBase.Columns("BHP6")
            Me.columnRPM7 = MyBase.Columns("RPM7")
            Me.columnBHP7 = MyBase.Columns("BHP7")
            Me.columnRPM8 = MyBase.Columns("RPM8")
            Me.columnBHP8 = MyBase.Columns("BHP8")
            Me.columnRPM9 = MyBase.Columns("RPM9")
            Me.columnBHP9 = MyBase.Columns("BHP9")
            Me.columnRPMA = MyBase.Columns("RPMA")
            Me.columnBHPA = MyBase.Columns("BHPA")
            Me.columnRPMB = MyBase.Columns("RPMB")
            Me.columnBHPB = MyBase.Columns("BHPB")
            Me.columnRPMC = MyBase.Columns("RPMC")
            Me.columnBHPC = MyBase.Columns("BHPC")
            Me.columnRPMD = MyBase.Columns("RPMD")
            Me.columnBHPD = MyBase.Columns("BHPD")
            Me.columnRPME = MyBase.Columns("RPME")
            Me.columnBHPE = MyBase.Columns("BHPE")
            Me.columnRPMF = MyBase.Columns("RPMF")
            Me.columnBHPF = MyBase.Columns("BHPF")
            Me.columnRPMG = MyBase.Columns("RPMG")
            Me.columnBHPG = MyBase.Columns("BHPG")
            Me.columnRPMH = MyBase.Columns("RPMH")
            Me.columnBHPH = MyBase.Columns("BHPH")
            Me.columnRPMJ = MyBase.Columns("RPMJ")
            Me.columnBHPJ = MyBase.Columns("BHPJ")
            Me.columnRPMK = MyBase.Columns("RPMK")
            Me.columnBHPK = MyBase.Columns("BHPK")
            Me.columnRPML = MyBase.Columns("RPML")
            Me.columnBHPL = MyBase.Columns("BHPL")
            Me.columnRPMM = MyBase.Columns("RPMM")
            Me.columnBHPM = MyBase.Columns("BHPM")
            Me.columnRPMN = MyBase.Columns("RPMN")
            Me.columnBHPN = MyBase.Columns("BHPN")
            Me.columnRPMP = MyBase.Columns("RPMP")
            Me.columnBHPP = MyBase.Columns("BHPP")
            Me.columnRPMQ = MyBase.Columns("RPMQ")
            Me.columnBHPQ = MyBase.Columns("BHPQ")
            Me.columnRPMR = MyBase.Columns("RPMR")
            Me.columnBHPR = MyBase.Columns("BHPR")
            Me.columnRPMS = MyBase.Columns("RPMS")
            Me.columnBHPS = MyBase.Columns("BHPS")
            Me.columnRPMT = MyBase.Columns("RPMT")
            Me.columnBHPT = MyBase.Columns("BHPT")
            Me.columnRPMU = MyBase.Columns("RPMU")
            Me.columnBHPU = MyBase.Columns("BHPU")
            Me.columnRPMV = MyBase.Columns("RPMV")
            Me.columnBHPV = MyBase.Columns("BHPV")
            Me.columnRPMW = MyBase.Columns("RPMW")
            Me.columnBHPW = MyBase.Columns("BHPW")
        End Sub
        
    End Class
    
End Class
