Imports System.Data.OleDb
Imports System.Data.OleDb.OleDbConnection
Imports System.Data.OleDb.OleDbCommand
Imports System.Data.OleDb.OleDbDataAdapter

Module datEnvironment

    ''' <summary>
    ''' One connection shared by every query in this module.
    ''' </summary>
    Public WithEvents ConnectionClient As New OleDbConnection

    Private Sub EstablishCon()
        ' Any error from the setting or Open jumps to the end, so the sub returns quietly and the
        ' connection stays closed.
        On Error GoTo ErrHandler
        ConnectionClient.ConnectionString = My.Settings.ClientConnectionString
        ConnectionClient.Open()
ErrHandler:
    End Sub

    Public Function ChangeRecordset(ByRef Sqlstr As String) As DataTable
        On Error GoTo ErrHandler
        Dim resultsDataSet As DataSet

        resultsDataSet = RunQuery(Sqlstr)
        ' A failed query yields zero tables, which makes this return Nothing.
        If resultsDataSet.Tables.Count > 0 Then
            Return resultsDataSet.Tables(0)
        Else
            Return Nothing
        End If
ErrHandler:
        ' Reached only through an error, since both branches above return; the function then
        ' returns Nothing.
        MyMsgBox(Err.Description & ", " & CStr(Err.Number) & ", " & Err.Source & ", " & CStr(Err.LastDllError), MsgBoxStyle.OkOnly, Nothing)
    End Function


    Public Function RunQuery(ByVal sqlString As String) As DataSet
        Dim sqlDataAdapter As New OleDbDataAdapter
        Dim sqlCommand As OleDbCommand
        Dim resultsDataSet As DataSet

        ' If the connection isn't open, open it for this object.
        If Not ConnectionClient Is Nothing AndAlso ConnectionClient.State = ConnectionState.Closed Then
            EstablishCon()
        End If

        ' Create the command and set its properties.
        sqlCommand = New OleDbCommand(sqlString, ConnectionClient)

        ' Set the SelectCommand of the data adapter.
        sqlDataAdapter.SelectCommand = sqlCommand

        ' Create and fill the DataSet.
        resultsDataSet = New DataSet

        Try
            ' On failure the message is shown and the DataSet comes back with no tables, so
            ' callers get an empty result instead of an exception.
            sqlDataAdapter.Fill(resultsDataSet)
        Catch ex As Exception
            MyMsgBox("RunQuery - Error:" & ex.Message & vbCrLf & " sqlString=" & sqlString, MsgBoxStyle.OkOnly, Nothing)
        End Try

        ' Return the dataset.
        RunQuery = resultsDataSet
    End Function


    Private Sub DataEnvironment_Initialize()
        ' Open the connection by setting the ConnectionString and
        ' calling Open.
        EstablishCon()
    End Sub

    Private Sub DataEnvironment_Terminate()
        ' Close the connection if it is open.
        On Error Resume Next
        ConnectionClient.Close()
    End Sub

End Module
