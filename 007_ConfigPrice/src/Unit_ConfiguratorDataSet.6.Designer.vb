Option Strict Off
Option Explicit On

Partial Public Class Unit_ConfiguratorDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Bill_of_MaterialDataTable
        Inherits Global.System.Data.TypedTableBase(Of Bill_of_MaterialRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event Bill_of_MaterialRowChanged As Bill_of_MaterialRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event Bill_of_MaterialRowDeleting As Bill_of_MaterialRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event Bill_of_MaterialRowDeleted As Bill_of_MaterialRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddBill_of_MaterialRow(ByVal row As Bill_of_MaterialRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddBill_of_MaterialRow(ByVal SysID As String, ByVal Part_Number As String, ByVal Description As String, ByVal ItemNo As Short, ByVal Labor As Single) As Bill_of_MaterialRow
            Dim rowBill_of_MaterialRow As Bill_of_MaterialRow = CType(Me.NewRow,Bill_of_MaterialRow)
            Dim columnValuesArray() As Object = New Object() {SysID, Part_Number, Description, ItemNo, Labor}
            rowBill_of_MaterialRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowBill_of_MaterialRow)
            Return rowBill_of_MaterialRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As Bill_of_MaterialDataTable = CType(MyBase.Clone,Bill_of_MaterialDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New Bill_of_MaterialDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnSysID = MyBase.Columns("SysID")
            Me.columnPart_Number = MyBase.Columns("Part Number")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnItemNo = MyBase.Columns("ItemNo")
            Me.columnLabor = MyBase.Columns("Labor")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnSysID = New Global.System.Data.DataColumn("SysID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSysID)
            Me.columnPart_Number = New Global.System.Data.DataColumn("Part Number", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPart_Number)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnItemNo = New Global.System.Data.DataColumn("ItemNo", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnItemNo)
            Me.columnLabor = New Global.System.Data.DataColumn("Labor", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLabor)
            Me.columnSysID.MaxLength = 50
            Me.columnPart_Number.MaxLength = 50
            Me.columnDescription.MaxLength = 85
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewBill_of_MaterialRow() As Bill_of_MaterialRow
            Return CType(Me.NewRow,Bill_of_MaterialRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New Bill_of_MaterialRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(Bill_of_MaterialRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.Bill_of_MaterialRowChangedEvent) Is Nothing) Then
                RaiseEvent Bill_of_MaterialRowChanged(Me, New Bill_of_MaterialRowChangeEvent(CType(e.Row,Bill_of_MaterialRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.Bill_of_MaterialRowChangingEvent) Is Nothing) Then
                RaiseEvent Bill_of_MaterialRowChanging(Me, New Bill_of_MaterialRowChangeEvent(CType(e.Row,Bill_of_MaterialRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.Bill_of_MaterialRowDeletedEvent) Is Nothing) Then
                RaiseEvent Bill_of_MaterialRowDeleted(Me, New Bill_of_MaterialRowChangeEvent(CType(e.Row,Bill_of_MaterialRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.Bill_of_MaterialRowDeletingEvent) Is Nothing) Then
                RaiseEvent Bill_of_MaterialRowDeleting(Me, New Bill_of_MaterialRowChangeEvent(CType(e.Row,Bill_of_MaterialRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveBill_of_MaterialRow(ByVal row As Bill_of_MaterialRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As Unit_ConfiguratorDataSet = New Unit_ConfiguratorDataSet()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "Bill_of_MaterialDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class BlowerTableDataTable
        Inherits Global.System.Data.TypedTableBase(Of BlowerTableRow)
        
        Private columnProduct As Global.System.Data.DataColumn
        
        Private columnBit1 As Global.System.Data.DataColumn
        
        Private columnCFMNumber As Global.System.Data.DataColumn
        
        Private columnCFM As Global.System.Data.DataColumn
        
        Private columnBHP0 As Global.System.Data.DataColumn
        
        Private columnRPM0 As Global.System.Data.DataColumn
        
        Private columnRPM1 As Global.System.Data.DataColumn
        
        Private columnBHP1 As Global.System.Data.DataColumn
        
        Private columnRPM2 As Global.System.Data.DataColumn
        
        Private columnBHP2 As Global.System.Data.DataColumn
        
        Private columnRPM3 As Global.System.Data.DataColumn
        
        Private columnBHP3 As Global.System.Data.DataColumn
        
        Private columnRPM4 As Global.System.Data.DataColumn
        
        Private columnBHP4 As Global.System.Data.DataColumn
        
        Private columnRPM5 As Global.System.Data.DataColumn
        
        Private columnBHP5 As Global.System.Data.DataColumn
        
        Private columnRPM6 As Global.System.Data.DataColumn
        
        Private columnBHP6 As Global.System.Data.DataColumn
        
        Private columnRPM7 As Global.System.Data.DataColumn
        
        Private columnBHP7 As Global.System.Data.DataColumn
        
        Private columnRPM8 As Global.System.Data.DataColumn
        
        Private columnBHP8 As Global.System.Data.DataColumn
        
        Private columnRPM9 As Global.System.Data.DataColumn
        
        Private columnBHP9 As Global.System.Data.DataColumn
        
        Private columnRPMA As Global.System.Data.DataColumn
        
        Private columnBHPA As Global.System.Data.DataColumn
        
        Private columnRPMB As Global.System.Data.DataColumn
        
        Private columnBHPB As Global.System.Data.DataColumn
        
        Private columnRPMC As Global.System.Data.DataColumn
        
        Private columnBHPC As Global.System.Data.DataColumn
        
        Private columnRPMD As Global.System.Data.DataColumn
        
        Private columnBHPD As Global.System.Data.DataColumn
        
        Private columnRPME As Global.System.Data.DataColumn
        
        Private columnBHPE As Global.System.Data.DataColumn
        
        Private columnRPMF As Global.System.Data.DataColumn
        
        Private columnBHPF As Global.System.Data.DataColumn
        
        Private columnRPMG As Global.System.Data.DataColumn
        
        Private columnBHPG As Global.System.Data.DataColumn
        
        Private columnRPMH As Global.System.Data.DataColumn
        
        Private columnBHPH As Global.System.Data.DataColumn
        
        Private columnRPMJ As Global.System.Data.DataColumn
        
        Private columnBHPJ As Global.System.Data.DataColumn
        
        Private columnRPMK As Global.System.Data.DataColumn
        
        Private columnBHPK As Global.System.Data.DataColumn
        
        Private columnRPML As Global.System.Data.DataColumn
        
        Private columnBHPL As Global.System.Data.DataColumn
        
        Private columnRPMM As Global.System.Data.DataColumn
        
        Private columnBHPM As Global.System.Data.DataColumn
        
        Private columnRPMN As Global.System.Data.DataColumn
        
        Private columnBHPN As Global.System.Data.DataColumn
        
        Private columnRPMP As Global.System.Data.DataColumn
        
        Private columnBHPP As Global.System.Data.DataColumn
        
        Private columnRPMQ As Global.System.Data.DataColumn
        
        Private columnBHPQ As Global.System.Data.DataColumn
        
        Private columnRPMR As Global.System.Data.DataColumn
        
        Private columnBHPR As Global.System.Data.DataColumn
        
        Private columnRPMS As Global.System.Data.DataColumn
        
        Private columnBHPS As Global.System.Data.DataColumn
        
        Private columnRPMT As Global.System.Data.DataColumn
        
        Private columnBHPT As Global.System.Data.DataColumn
        
        Private columnRPMU As Global.System.Data.DataColumn
        
        Private columnBHPU As Global.System.Data.DataColumn
        
        Private columnRPMV As Global.System.Data.DataColumn
        
        Private columnBHPV As Global.System.Data.DataColumn
        
        Private columnRPMW As Global.System.Data.DataColumn
        
        Private columnBHPW As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "BlowerTable"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ProductColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProduct
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Bit1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBit1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CFMNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCFMNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CFMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCFM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHP0Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHP0
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPM0Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPM0
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPM1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPM1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHP1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHP1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPM2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPM2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHP2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHP2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPM3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPM3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHP3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHP3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPM4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPM4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHP4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHP4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPM5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPM5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHP5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHP5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPM6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPM6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHP6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHP6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPM7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPM7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHP7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHP7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPM8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPM8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHP8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHP8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPM9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPM9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHP9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHP9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BHPAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBHPA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RPMBColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPMB
            End Get
        End Property
        
    End Class
    
End Class
