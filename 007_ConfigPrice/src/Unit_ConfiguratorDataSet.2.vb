' Defines two typed tables for the Unit_ConfiguratorDataSet: the UnitTypes table, of which only
' row removal and XML schema support appear here, and the full ValvePackage table with eleven
' columns. ValvePackageDataTable builds its columns once in InitClass and keeps a typed field for
' each one, which InitVars binds again by name whenever the base class recreates the columns
' through cloning or deserialization. Row changes go through the base DataTable handlers first and
' are then raised again as typed events. Each table's GetTypedTableSchema describes the table to
' XML serialization and adds the dataset schema to the caller's schema set at most once.
Partial Class Unit_ConfiguratorDataSet
    Inherits DataSet

    Partial Public Class UnitTypesDataTable
        Inherits TypedTableBase(Of UnitTypesRow)

        ''' <summary>
        ''' Rows.Remove takes the row out of the collection at once instead of marking it Deleted,
        ''' so no pending delete is left for a later update to send; the row must belong to this
        ''' table.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Sub RemoveUnitTypesRow(ByVal row As UnitTypesRow)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Acts as the XML schema provider for the UnitTypes table: it returns a complex type that
        ''' accepts the inline schema and a DiffGram body, and it makes sure the whole dataset
        ''' schema is present in xs.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Shared Function GetTypedTableSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
            Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
            ' A new dataset instance is created only to read its namespace and its serializable
            ' schema; nothing is loaded into it.
            Dim ds As Unit_ConfiguratorDataSet = New Unit_ConfiguratorDataSet()
            ' This wildcard accepts any number of elements from the XML Schema namespace,
            ' including none, so an inline schema may come before the data. Lax processing
            ' validates them only if a matching schema is known.
            Dim any1 As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            ' MinOccurs is 1 and MaxOccurs keeps its default of 1, so exactly one DiffGram element
            ' must follow.
            Dim any2 As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            ' The fixed "namespace" attribute ties the type to this dataset's namespace, so a
            ' reader can find the matching dataset schema in the set.
            Dim attribute1 As System.Xml.Schema.XmlSchemaAttribute = New System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            ' The fixed "tableTypeName" attribute records which typed table class this type stands
            ' for.
            Dim attribute2 As System.Xml.Schema.XmlSchemaAttribute = New System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "UnitTypesDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' A schema with the same target namespace may already be in the set, for example when
            ' another table's provider has run first. Adding the same schema again would duplicate
            ' it, so the existing ones are compared first.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
                Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
                Try
                    Dim schema As System.Xml.Schema.XmlSchema = Nothing
                    ' The dataset schema is serialized once into s1 and reused as the reference
                    ' for every comparison below.
                    dsSchema.Write(s1)
                    Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current, System.Xml.Schema.XmlSchema)
                        ' s2 is cleared before each candidate schema is written, so a longer
                        ' earlier schema cannot leave trailing bytes behind.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Schemas whose serialized lengths differ cannot be identical, so the
                        ' byte-by-byte loop runs only when both streams are the same length.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            ' The loop stops at the first byte that differs or when s1 is used up.
                            ' Because both lengths are equal, s2 never runs out before s1 does.
                            Do While ((s1.Position <> s1.Length) _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
                            ' Reaching the end of s1 means every byte matched, so an identical
                            ' schema is already registered and the type is returned without adding
                            ' anything.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    ' The finally block closes both buffers on every exit path, including the
                    ' early Return inside the loop.
                    If (Not (s1) Is Nothing) Then
                        s1.Close()
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close()
                    End If
                End Try
            End If
            ' This point is reached only when no identical schema was found, whether or not the
            ' namespace was already present, so a differing schema with the same namespace is
            ' added alongside the others.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(), _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
    Partial Public Class ValvePackageDataTable
        Inherits Global.System.Data.TypedTableBase(Of ValvePackageRow)

        ''' <summary>
        ''' Each column field is set by InitClass when the table is built and by InitVars after
        ''' cloning or deserialization. The typed properties below return these fields directly, so
        ''' they are only as current as the last of those two calls.
        ''' </summary>
        Private columnPartNumber As Global.System.Data.DataColumn

        Private columnDescription As Global.System.Data.DataColumn

        Private columnUnitType As Global.System.Data.DataColumn

        Private columnOptionCode As Global.System.Data.DataColumn

        ''' <summary>
        ''' Bit1 through Bit5 are five separate string columns of up to 255 characters, stored in
        ''' that order after OptionCode.
        ''' </summary>
        Private columnBit1 As Global.System.Data.DataColumn

        Private columnBit2 As Global.System.Data.DataColumn

        Private columnBit3 As Global.System.Data.DataColumn

        Private columnBit4 As Global.System.Data.DataColumn

        Private columnBit5 As Global.System.Data.DataColumn

        ''' <summary>
        ''' MLP and LASTMLP are the only non-string columns; they hold Single values and have no
        ''' length limit.
        ''' </summary>
        Private columnMLP As Global.System.Data.DataColumn

        Private columnLASTMLP As Global.System.Data.DataColumn

        ''' <summary>
        ''' The parameterless constructor names the table and builds its columns. BeginInit and
        ''' EndInit bracket InitClass so that the table completes its setup once, after all columns
        ''' have been added.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Sub New()
            MyBase.New()
            Me.TableName = "ValvePackage"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies settings from an existing table without building any columns. CaseSensitive,
        ''' Locale and Namespace are copied only when they differ from the source's dataset, so
        ''' otherwise this table keeps inheriting them from its own dataset. table.DataSet must not
        ''' be Nothing, because each comparison reads from it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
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

        ''' <summary>
        ''' During deserialization the base constructor restores the columns from info. InitVars
        ''' then binds the typed fields to those restored columns instead of calling InitClass,
        ''' which would add a second set of columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        ''' <summary>
        ''' The column properties give callers the DataColumn objects, for example for expressions
        ''' or for Item lookups on rows; they return Nothing if InitVars could not find a column by
        ''' name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property PartNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPartNumber
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property UnitTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUnitType
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property OptionCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOptionCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property Bit1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBit1
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property Bit2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBit2
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property Bit3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBit3
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property Bit4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBit4
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property Bit5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBit5
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property MLPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMLP
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property LASTMLPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLASTMLP
            End Get
        End Property

        ''' <summary>
        ''' Count is the number of rows in the Rows collection, including rows marked Deleted but
        ''' not yet accepted. Browsable(False) hides it from designer property grids.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
         Global.System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The index is passed to the Rows collection, so an out-of-range value throws there. The
        ''' cast cannot fail, because NewRowFromBuilder makes every row in this table a
        ''' ValvePackageRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Default Public ReadOnly Property Item(ByVal index As Integer) As ValvePackageRow
            Get
                Return CType(Me.Rows(index), ValvePackageRow)
            End Get
        End Property

        ''' <summary>
        ''' The four typed events mirror the base row events and are raised by the overrides below
        ''' with a ValvePackageRowChangeEvent that carries the row and its action.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Event ValvePackageRowChanging As ValvePackageRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Event ValvePackageRowChanged As ValvePackageRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Event ValvePackageRowDeleting As ValvePackageRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Event ValvePackageRowDeleted As ValvePackageRowChangeEventHandler

        ''' <summary>
        ''' The row must have been created by this table, for example with NewValvePackageRow, and
        ''' must not already be attached; otherwise Rows.Add throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Overloads Sub AddValvePackageRow(ByVal row As ValvePackageRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Builds, fills and attaches a row in one call. The arguments are placed by position, so
        ''' their order must match the column order in InitClass; changing either without the other
        ''' would put values in the wrong columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Overloads Function AddValvePackageRow(ByVal PartNumber As String, ByVal Description As String, ByVal UnitType As String, ByVal OptionCode As String, ByVal Bit1 As String, ByVal Bit2 As String, ByVal Bit3 As String, ByVal Bit4 As String, ByVal Bit5 As String, ByVal MLP As Single, ByVal LASTMLP As Single) As ValvePackageRow
            Dim rowValvePackageRow As ValvePackageRow = CType(Me.NewRow, ValvePackageRow)
            ' MLP and LASTMLP are boxed as Single here, which matches the column type, so no
            ' conversion happens when the array is assigned.
            Dim columnValuesArray() As Object = New Object() {PartNumber, Description, UnitType, OptionCode, Bit1, Bit2, Bit3, Bit4, Bit5, MLP, LASTMLP}
            ' Assigning ItemArray checks each value against its column, so a string longer than
            ' that column's MaxLength throws before the row is added.
            rowValvePackageRow.ItemArray = columnValuesArray
            ' The row becomes part of the table only here; until then it is detached and visible
            ' only to this method.
            Me.Rows.Add(rowValvePackageRow)
            Return rowValvePackageRow
        End Function

        ''' <summary>
        ''' The base Clone copies the schema into an instance from CreateInstance. InitVars then
        ''' re-reads the columns by name, so the clone's typed fields refer to the columns the clone
        ''' actually holds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ValvePackageDataTable = CType(MyBase.Clone, ValvePackageDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base class calls this whenever it needs a new table of the same kind, as in Clone,
        ''' so copies stay ValvePackageDataTable instances rather than plain DataTables.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ValvePackageDataTable()
        End Function

        ''' <summary>
        ''' Looks up each column by its name. A name that is not in the collection leaves the
        ''' matching field Nothing, so these names must stay the same as those used in InitClass.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Friend Sub InitVars()
            Me.columnPartNumber = MyBase.Columns("PartNumber")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnUnitType = MyBase.Columns("UnitType")
            Me.columnOptionCode = MyBase.Columns("OptionCode")
            Me.columnBit1 = MyBase.Columns("Bit1")
            Me.columnBit2 = MyBase.Columns("Bit2")
            Me.columnBit3 = MyBase.Columns("Bit3")
            Me.columnBit4 = MyBase.Columns("Bit4")
            Me.columnBit5 = MyBase.Columns("Bit5")
            Me.columnMLP = MyBase.Columns("MLP")
            Me.columnLASTMLP = MyBase.Columns("LASTMLP")
        End Sub

        ''' <summary>
        ''' Creates the eleven columns in a fixed order, nine strings followed by two Singles. That
        ''' order is the layout of ItemArray used by AddValvePackageRow. Each column is added before
        ''' its field is used again, so field and collection always point at the same object.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Private Sub InitClass()
            Me.columnPartNumber = New Global.System.Data.DataColumn("PartNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPartNumber)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnUnitType = New Global.System.Data.DataColumn("UnitType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUnitType)
            Me.columnOptionCode = New Global.System.Data.DataColumn("OptionCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOptionCode)
            Me.columnBit1 = New Global.System.Data.DataColumn("Bit1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBit1)
            Me.columnBit2 = New Global.System.Data.DataColumn("Bit2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBit2)
            Me.columnBit3 = New Global.System.Data.DataColumn("Bit3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBit3)
            Me.columnBit4 = New Global.System.Data.DataColumn("Bit4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBit4)
            Me.columnBit5 = New Global.System.Data.DataColumn("Bit5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBit5)
            Me.columnMLP = New Global.System.Data.DataColumn("MLP", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMLP)
            Me.columnLASTMLP = New Global.System.Data.DataColumn("LASTMLP", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLASTMLP)
            ' MaxLength is set only on the string columns: 50 characters for PartNumber, UnitType
            ' and OptionCode, and 255 for Description and the five Bit columns.
            Me.columnPartNumber.MaxLength = 50
            Me.columnDescription.MaxLength = 255
            Me.columnUnitType.MaxLength = 50
            Me.columnOptionCode.MaxLength = 50
            Me.columnBit1.MaxLength = 255
            Me.columnBit2.MaxLength = 255
            Me.columnBit3.MaxLength = 255
            Me.columnBit4.MaxLength = 255
            Me.columnBit5.MaxLength = 255
        End Sub

        ''' <summary>
        ''' Returns a detached row with this table's schema; it has to be passed to
        ''' AddValvePackageRow before it is part of the table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Function NewValvePackageRow() As ValvePackageRow
            Return CType(Me.NewRow, ValvePackageRow)
        End Function

        ''' <summary>
        ''' The base NewRow calls this to create each row object, which is why the casts to
        ''' ValvePackageRow in this class always succeed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ValvePackageRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base class which row type this table uses, which it needs when it builds row
        ''' arrays.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ValvePackageRow)
        End Function

        ''' <summary>
        ''' The base handler runs first, so plain RowChanged subscribers are notified before the
        ''' typed event. ValvePackageRowChangedEvent is the event's backing delegate and is Nothing
        ''' when no handler is attached, in which case no event object is created.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ValvePackageRowChangedEvent) Is Nothing) Then
                RaiseEvent ValvePackageRowChanged(Me, New ValvePackageRowChangeEvent(CType(e.Row, ValvePackageRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' The changing notification runs before the new values are committed. The typed event is
        ''' raised after the base handler with the same row and action.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ValvePackageRowChangingEvent) Is Nothing) Then
                RaiseEvent ValvePackageRowChanging(Me, New ValvePackageRowChangeEvent(CType(e.Row, ValvePackageRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' The deleted notification is raised after the row has been marked Deleted. Its typed
        ''' event still carries the row object, even though its current values can no longer be
        ''' read.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ValvePackageRowDeletedEvent) Is Nothing) Then
                RaiseEvent ValvePackageRowDeleted(Me, New ValvePackageRowChangeEvent(CType(e.Row, ValvePackageRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' The deleting notification runs before the row is marked Deleted. It follows the same
        ''' order as the other handlers: base first, then the typed event, and only when a handler
        ''' is attached.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ValvePackageRowDeletingEvent) Is Nothing) Then
                RaiseEvent ValvePackageRowDeleting(Me, New ValvePackageRowChangeEvent(CType(e.Row, ValvePackageRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Like RemoveUnitTypesRow, this takes the row out at once rather than marking it Deleted,
        ''' so nothing is left for a later update to delete from a store.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Sub RemoveValvePackageRow(ByVal row As ValvePackageRow)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Schema provider for the ValvePackage table, named by the XmlSchemaProviderAttribute on
        ''' the class. It follows the same steps as the UnitTypes version and differs only in the
        ''' fixed tableTypeName value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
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
            attribute2.FixedValue = "ValvePackageDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' Both table providers can add the same dataset schema to one set, so the existing
            ' schemas under that namespace are compared byte for byte before anything is added.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                        ' The comparison buffer is emptied before each candidate is written, so
                        ' only the current schema's bytes are compared.
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            Do While ((s1.Position <> s1.Length) _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
                            ' A full match means the dataset schema is already in xs, and the
                            ' method returns without changing the set.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close()
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close()
                    End If
                End Try
            End If
            ' The dataset schema is added when the namespace was missing or when no registered
            ' schema matched it byte for byte.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class

End Class
