' Stand-in for the Microsoft Jet / ACE OLE DB database engine, shared by the System.Data.OleDb
' stand-in (stubs/Jet) and the ADODB stand-in. The Access databases are SQLite files under the
' names the code expects; this module opens the file that a connection string's Data Source
' names through Mono.Data.Sqlite, registers the Jet functions that the program's SQL uses and
' SQLite lacks, and turns Jet SQL into SQLite SQL. Self-contained so that any VB project can link it.
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports Mono.Data.Sqlite

' In the global namespace, so that it is found under this name whatever the linking project's root namespace.
Namespace Global

Friend Module JetSqlite

    Private ReadOnly registerLock As New Object
    Private functionsRegistered As Boolean

    ''' <summary>The full path of the file that an OLE DB / ADO connection string's Data Source names.</summary>
    Public Function DataSourcePath(ByVal connectionString As String) As String
        Dim builder As New DbConnectionStringBuilder()
        builder.ConnectionString = connectionString
        Dim source As String = ""
        For Each key As String In New String() {"Data Source", "DataSource", "DBQ"}
            If builder.ContainsKey(key) Then
                source = CStr(builder(key))
                Exit For
            End If
        Next
        If source = "" Then Throw New ArgumentException("The connection string names no Data Source.")
        If source.StartsWith("|DataDirectory|", StringComparison.OrdinalIgnoreCase) Then
            Dim dataDir As String = TryCast(AppDomain.CurrentDomain.GetData("DataDirectory"), String)
            If String.IsNullOrEmpty(dataDir) Then dataDir = AppDomain.CurrentDomain.BaseDirectory
            source = dataDir.TrimEnd("\"c, "/"c) & "/" & source.Substring("|DataDirectory|".Length).TrimStart("\"c, "/"c)
        End If
        source = source.Replace("\"c, Path.DirectorySeparatorChar).Replace("/"c, Path.DirectorySeparatorChar)
        Return Path.GetFullPath(source)
    End Function

    ''' <summary>Opens the database file like Jet does: an error when the file is not there.</summary>
    Public Function OpenConnection(ByVal connectionString As String) As SqliteConnection
        RegisterFunctions()
        Dim file As String = DataSourcePath(connectionString)
        If Not System.IO.File.Exists(file) Then
            Throw New FileNotFoundException("Could not find file '" & file & "'.", file)
        End If
        Dim connection As New SqliteConnection("Data Source=" & file & ";Version=3")
        connection.Open()
        Return connection
    End Function

    ''' <summary>Turns Jet SQL into SQLite SQL: "text" literals, #dates#, &amp; joins, True/False, * and ?
    ''' wildcards in LIKE patterns and keyword column names after "table.". [names], `names` and ?
    ''' parameters stand as they are.</summary>
    Public Function Translate(ByVal sql As String) As String
        If sql Is Nothing Then Return Nothing
        Dim result As New StringBuilder(sql.Length + 16)
        Dim lastWord As String = ""
        Dim i As Integer = 0
        While i < sql.Length
            Dim c As Char = sql(i)
            If c = "'"c OrElse c = """"c Then
                ' A string literal, either quote; a doubled quote stands for itself.
                Dim text As New StringBuilder()
                Dim j As Integer = i + 1
                While j < sql.Length
                    If sql(j) = c Then
                        If j + 1 < sql.Length AndAlso sql(j + 1) = c Then
                            text.Append(c)
                            j += 2
                            Continue While
                        End If
                        Exit While
                    End If
                    text.Append(sql(j))
                    j += 1
                End While
                Dim value As String = text.ToString()
                If lastWord = "LIKE" AndAlso value.IndexOf("%"c) < 0 AndAlso value.IndexOf("_"c) < 0 Then
                    value = value.Replace("*"c, "%"c).Replace("?"c, "_"c)
                End If
                result.Append("'"c).Append(value.Replace("'", "''")).Append("'"c)
                lastWord = ""
                i = j + 1
            ElseIf c = "["c OrElse c = "`"c Then
                Dim close As Char = If(c = "["c, "]"c, "`"c)
                Dim j As Integer = sql.IndexOf(close, i + 1)
                If j < 0 Then j = sql.Length - 1
                result.Append(sql, i, j - i + 1)
                lastWord = ""
                i = j + 1
            ElseIf c = "#"c AndAlso sql.IndexOf("#"c, i + 1) > i Then
                Dim j As Integer = sql.IndexOf("#"c, i + 1)
                Dim d As DateTime
                If DateTime.TryParse(sql.Substring(i + 1, j - i - 1), CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then
                    result.Append("'"c).Append(DateText(d)).Append("'"c)
                    i = j + 1
                Else
                    result.Append(c)
                    i += 1
                End If
                lastWord = ""
            ElseIf c = "&"c Then
                result.Append("||")
                lastWord = ""
                i += 1
            ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                Dim j As Integer = i
                While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                    j += 1
                End While
                Dim word As String = sql.Substring(i, j - i)
                Dim prior As Char = If(i > 0, sql(i - 1), " "c)
                lastWord = word.ToUpperInvariant()
                If prior <> "."c AndAlso lastWord = "TRUE" Then
                    result.Append("-1")
                ElseIf prior <> "."c AndAlso lastWord = "FALSE" Then
                    result.Append("0")
                ElseIf prior = "."c AndAlso Not Char.IsDigit(sql(Math.Max(i - 2, 0))) Then
                    ' A column after "table." may be an SQLite keyword (Messages.index): bracket it.
                    result.Append("["c).Append(word).Append("]"c)
                Else
                    result.Append(word)
                End If
                i = j
            Else
                If Not Char.IsWhiteSpace(c) Then lastWord = ""
                result.Append(c)
                i += 1
            End If
        End While
        Return result.ToString()
    End Function

    ''' <summary>A value as SQLite stores it for Access: Yes/No as -1/0, dates as ISO text, Nothing as Null.</summary>
    Public Function ParameterValue(ByVal value As Object) As Object
        If value Is Nothing Then Return DBNull.Value
        If TypeOf value Is Boolean Then Return If(CBool(value), -1, 0)
        If TypeOf value Is DateTime Then Return DateText(CDate(value))
        If TypeOf value Is Decimal OrElse TypeOf value Is Single Then Return Convert.ToDouble(value)
        Return value
    End Function

    ''' <summary>Adds the values to the command in order as nameless parameters, which SQLite binds to the ? marks by position.</summary>
    Public Sub BindByPosition(ByVal command As SqliteCommand, ByVal values As IEnumerable(Of Object))
        command.Parameters.Clear()
        For Each value As Object In values
            Dim parameter As New SqliteParameter()
            parameter.Value = ParameterValue(value)
            command.Parameters.Add(parameter)
        Next
    End Sub

    Private Function DateText(ByVal d As DateTime) As String
        If d.TimeOfDay = TimeSpan.Zero Then Return d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
        Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
    End Function

    Private Sub RegisterFunctions()
        SyncLock registerLock
            If functionsRegistered Then Return
            For Each t As Type In New Type() {GetType(JetVal), GetType(JetIIf), GetType(JetNz1), GetType(JetNz2), GetType(JetUCase),
                                              GetType(JetLCase), GetType(JetLen), GetType(JetMid2), GetType(JetMid3), GetType(JetFormat)}
                SqliteFunction.RegisterFunction(t)
            Next
            functionsRegistered = True
        End SyncLock
    End Sub

    Private Function IsNull(ByVal value As Object) As Boolean
        Return value Is Nothing OrElse TypeOf value Is DBNull
    End Function

    ' The Jet functions, with the VB functions of the same names behind them.

    <SqliteFunction(Name:="Val", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Private Class JetVal
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) Then Return DBNull.Value
            Return Microsoft.VisualBasic.Conversion.Val(Convert.ToString(args(0), CultureInfo.InvariantCulture))
        End Function
    End Class

    <SqliteFunction(Name:="IIf", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Private Class JetIIf
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim test As Boolean = Not IsNull(args(0)) AndAlso Convert.ToDouble(args(0), CultureInfo.InvariantCulture) <> 0
            Return If(test, args(1), args(2))
        End Function
    End Class

    <SqliteFunction(Name:="Nz", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Private Class JetNz1
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return If(IsNull(args(0)), CObj(""), args(0))
        End Function
    End Class

    <SqliteFunction(Name:="Nz", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Private Class JetNz2
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return If(IsNull(args(0)), args(1), args(0))
        End Function
    End Class

    <SqliteFunction(Name:="UCase", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Private Class JetUCase
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) Then Return DBNull.Value
            Return Convert.ToString(args(0), CultureInfo.InvariantCulture).ToUpper()
        End Function
    End Class

    <SqliteFunction(Name:="LCase", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Private Class JetLCase
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) Then Return DBNull.Value
            Return Convert.ToString(args(0), CultureInfo.InvariantCulture).ToLower()
        End Function
    End Class

    <SqliteFunction(Name:="Len", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Private Class JetLen
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) Then Return DBNull.Value
            Return Convert.ToString(args(0), CultureInfo.InvariantCulture).Length
        End Function
    End Class

    <SqliteFunction(Name:="Mid", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Private Class JetMid2
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) Then Return DBNull.Value
            Return Microsoft.VisualBasic.Strings.Mid(Convert.ToString(args(0), CultureInfo.InvariantCulture), CInt(args(1)))
        End Function
    End Class

    <SqliteFunction(Name:="Mid", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Private Class JetMid3
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) Then Return DBNull.Value
            Return Microsoft.VisualBasic.Strings.Mid(Convert.ToString(args(0), CultureInfo.InvariantCulture), CInt(args(1)), CInt(args(2)))
        End Function
    End Class

    <SqliteFunction(Name:="Format", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Private Class JetFormat
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsNull(args(0)) Then Return DBNull.Value
            Return Microsoft.VisualBasic.Strings.Format(args(0), Convert.ToString(args(1), CultureInfo.InvariantCulture))
        End Function
    End Class

End Module

End Namespace
