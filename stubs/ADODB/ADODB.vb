' Stand-in for the ADODB COM library (Microsoft ActiveX Data Objects) as the fan and coil
' libraries use it on their Access databases. Jet can't be had, so the databases are SQLite files
' under the names the code expects: a Connection opens the file that its connection string's
' Data Source names, and a Recordset runs the code's SQL there through the same engine as the
' System.Data.OleDb stand-in (JetSqlite, stubs/Jet/JetSqlite.vb) and holds the rows it returns.
' Only the members the code calls are here.
Imports System.Collections
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
        adLockBatchOptimistic = 4
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Enum DataTypeEnum
        adEmpty = 0
        adSmallInt = 2
        adInteger = 3
        adSingle = 4
        adDouble = 5
        adDate = 7
        adBoolean = 11
        adVariant = 12
        adBigInt = 20
        adVarWChar = 202
        adLongVarWChar = 203
    End Enum

    Public Enum ParameterDirectionEnum
        adParamUnknown = 0
        adParamInput = 1
    End Enum

    Public Class Connection
        Friend Sqlite As SqliteConnection

        ''' <summary>
        ''' UserID, Password and Options are ignored here; ADO hands the credentials to the
        ''' provider.
        ''' </summary>
        Public Sub Open(Optional ByVal ConnectionString As String = "", Optional ByVal UserID As String = "", Optional ByVal Password As String = "", Optional ByVal Options As Integer = -1)
            If Sqlite IsNot Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            Sqlite = JetSqlite.OpenConnection(ConnectionString)
        End Sub

        Public Sub Close()
            If Sqlite Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Sqlite.Close()
            Sqlite = Nothing
        End Sub

        Public ReadOnly Property State As Integer
            Get
                Return If(Sqlite Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property
    End Class

    Public Class Parameter
        Public Property Name As String
        Public Property Type As DataTypeEnum
        Public Property Direction As ParameterDirectionEnum
        Public Property Size As Integer
        Public Property Value As Object
    End Class

    Public Class Parameters
        Implements IEnumerable
        Private ReadOnly items As New List(Of Parameter)

        Public Sub Append(ByVal Object1 As Parameter)
            items.Add(Object1)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator()
        End Function
    End Class

    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String = ""
        Public ReadOnly Property Parameters As New Parameters

        Public Function CreateParameter(Optional ByVal Name As String = "", Optional ByVal Type As DataTypeEnum = DataTypeEnum.adEmpty, Optional ByVal Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput, Optional ByVal Size As Integer = 0, Optional ByVal Value As Object = Nothing) As Parameter
            Return New Parameter With {.Name = Name, .Type = Type, .Direction = Direction, .Size = Size, .Value = Value}
        End Function
    End Class

    ''' <summary>A static cursor: all rows of the query are read on Open.</summary>
    Public Class Recordset
        Friend Names As New List(Of String)
        Friend Types As New List(Of DataTypeEnum)
        Friend Rows As New List(Of Object())
        Friend Position As Integer
        Private isOpen As Boolean
        Private ReadOnly fieldList As New Fields(Me)

        ''' <summary>
        ''' CursorType, LockType and Options are ignored, so every recordset is a fully read static
        ''' cursor whatever was asked. ADO defaults to a forward-only, read-only cursor.
        ''' </summary>
        Public Sub Open(Optional ByVal Source As Object = Nothing, Optional ByVal ActiveConnection As Object = Nothing, Optional ByVal CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional ByVal LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional ByVal Options As Integer = -1)
            If isOpen Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            Dim sql As String
            Dim values As New List(Of Object)
            Dim conn As Connection = TryCast(ActiveConnection, Connection)
            If TypeOf Source Is Command Then
                Dim cmd As Command = DirectCast(Source, Command)
                sql = cmd.CommandText
                If conn Is Nothing Then conn = cmd.ActiveConnection
                For Each p As Parameter In cmd.Parameters
                    values.Add(p.Value)
                Next
            Else
                sql = CStr(Source)
            End If
            If conn Is Nothing OrElse conn.Sqlite Is Nothing Then
                Throw New InvalidOperationException("The connection cannot be used to perform this operation. It is either closed or invalid in this context.")
            End If
            Names.Clear()
            Types.Clear()
            Rows.Clear()
            Using command As SqliteCommand = conn.Sqlite.CreateCommand()
                command.CommandText = JetSqlite.Translate(sql)
                JetSqlite.BindByPosition(command, values)
                Using reader As SqliteDataReader = command.ExecuteReader()
                    For i As Integer = 0 To reader.FieldCount - 1
                        Names.Add(reader.GetName(i))
                        Types.Add(FieldType(reader.GetDataTypeName(i)))
                    Next
                    While reader.Read()
                        Dim row(reader.FieldCount - 1) As Object
                        reader.GetValues(row)
                        Rows.Add(row)
                    End While
                End Using
            End Using
            Position = 0
            isOpen = True
        End Sub

        Private Shared Function FieldType(ByVal declared As String) As DataTypeEnum
            Select Case UCase(If(declared, ""))
                Case "MEMO", "LONGTEXT", "NOTE", "NTEXT" : Return DataTypeEnum.adLongVarWChar
                Case "TEXT", "VARCHAR", "NVARCHAR", "CHAR", "STRING" : Return DataTypeEnum.adVarWChar
                Case "INTEGER", "INT", "LONG" : Return DataTypeEnum.adInteger
                Case "SMALLINT", "SHORT" : Return DataTypeEnum.adSmallInt
                Case "DOUBLE", "REAL", "FLOAT", "NUMERIC" : Return DataTypeEnum.adDouble
                Case "SINGLE" : Return DataTypeEnum.adSingle
                Case "BIT", "YESNO", "BOOLEAN" : Return DataTypeEnum.adBoolean
                Case "DATETIME", "DATE" : Return DataTypeEnum.adDate
                Case Else : Return DataTypeEnum.adVariant
            End Select
        End Function

        Public Sub Close()
            If Not isOpen Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            isOpen = False
            Rows.Clear()
        End Sub

        Public ReadOnly Property State As Integer
            Get
                Return If(isOpen, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return Position >= Rows.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                Return Position < 0 OrElse Rows.Count = 0
            End Get
        End Property

        Public Sub MoveNext()
            If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            Position += 1
        End Sub

        Public ReadOnly Property RecordCount As Integer
            Get
                ' Gives the row count even when a forward-only cursor was asked for, where ADO
                ' gives -1.
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Return fieldList
            End Get
        End Property
    End Class

    Public Class Fields
        Implements IEnumerable
        Private ReadOnly owner As Recordset

        Friend Sub New(ByVal recordset As Recordset)
            owner = recordset
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Dim i As Integer
                If TypeOf Index Is String Then
                    i = owner.Names.FindIndex(Function(n) String.Equals(n, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Else
                    i = CInt(Index)
                End If
                If i < 0 OrElse i >= owner.Names.Count Then
                    Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
                End If
                ' A new Field is made on every lookup, so a GetChunk offset carries on only while
                ' the caller keeps the same Field object. In ADO, successive GetChunk calls on a
                ' field of the current record go on from where the last one left off.
                Return New Field(owner, i)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return owner.Names.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim list As New List(Of Field)
            For i As Integer = 0 To owner.Names.Count - 1
                list.Add(New Field(owner, i))
            Next
            Return list.GetEnumerator()
        End Function
    End Class

    ''' <summary>One column of the current row; a changed Value stays with the recordset.</summary>
    Public Class Field
        Private ReadOnly owner As Recordset
        Private ReadOnly ordinal As Integer
        Private chunkOffset As Integer

        Friend Sub New(ByVal recordset As Recordset, ByVal index As Integer)
            owner = recordset
            ordinal = index
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return owner.Names(ordinal)
            End Get
        End Property

        Public ReadOnly Property Type As DataTypeEnum
            Get
                Return owner.Types(ordinal)
            End Get
        End Property

        Public Property Value As Object
            Get
                Return CurrentRow()(ordinal)
            End Get
            Set(ByVal v As Object)
                ' Writes go straight into the cached row, need no Update call and ignore LockType.
                ' ADO refuses them on a read-only recordset.
                CurrentRow()(ordinal) = If(v, DBNull.Value)
            End Set
        End Property

        ''' <summary>The length in bytes, two to a character for text as in ADO.</summary>
        Public ReadOnly Property ActualSize As Integer
            Get
                Dim v As Object = Value
                If TypeOf v Is DBNull Then Return 0
                If TypeOf v Is String Then Return 2 * CStr(v).Length
                ' Non-text values give the length of their text form, so 12345 gives 5, where ADO
                ' gives the field's size in bytes.
                Return Convert.ToString(v).Length
            End Get
        End Property

        ''' <summary>The next Length characters of a long text value, from where the last call left off.</summary>
        Public Function GetChunk(ByVal Length As Integer) As Object
            Dim v As Object = Value
            If TypeOf v Is DBNull Then Return DBNull.Value
            Dim text As String = CStr(v)
            If chunkOffset >= text.Length Then Return DBNull.Value
            Dim part As String = Mid(text, chunkOffset + 1, Length)
            chunkOffset += part.Length
            Return part
        End Function

        Private Function CurrentRow() As Object()
            If owner.EOF OrElse owner.Position < 0 Then
                Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            End If
            Return owner.Rows(owner.Position)
        End Function
    End Class

End Namespace
