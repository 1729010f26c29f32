' Shows an MDI child window with the stored text for the key in txtPopupKey, read from the Popups
' table over OLE DB. Each change to the key's text runs FillInformation, which hides the window
' first and shows it again only when a matching row exists. The window's position and size are
' read from the registry under the application title on load and written back on close.
' IsInitializing keeps the designer's own text changes from triggering a query.
#Region "Imports statements"
Option Strict On

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports System.Data.OleDb

#End Region
Public NotInheritable Class dlgInfoPopup
#Region "Class level bariables"
    ''' <summary>
    ''' Stays True until InitializeComponent returns, so TextChanged raised while the designer sets
    ''' up controls is ignored.
    ''' </summary>
    Private IsInitializing As Boolean = True
#End Region
#Region "Constructors"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        IsInitializing = False
        ' The MDI parent is set before the window exists: under Mono a tool window given its parent in Load fails.
        Me.MdiParent = frmMain
    End Sub
#End Region

#Region "Actions"

    Private Sub dlgInfoPopup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Called when control is loaded                   
        '''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Restore position from registry.
        Me.Visible = False
        Me.MdiParent = frmMain

        ' Stored values go through Short, so a stored string that is not a number in the Short
        ' range throws here; left and top default to 0, width and height to the designer size.
        Me.Left = CType(GetSetting(My.Application.Info.Title, "Settings", "dlgInfoPopupLeft", CStr(0)), Short)
        Me.Top = CType(GetSetting(My.Application.Info.Title, "Settings", "dlgInfoPopupTop", CStr(0)), Short)
        Me.Width = CType(GetSetting(My.Application.Info.Title, "Settings", "dlgInfoPopupWidth", CStr(Me.Width)), Short)
        Me.Height = CType(GetSetting(My.Application.Info.Title, "Settings", "dlgInfoPopupHeight", CStr(Me.Height)), Short)

        ' Makes sure the restored bounds apply to a normal, not maximized, window.
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
        End If

    End Sub

    Private Sub dlgInfoPopup_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Called when the form is closed.
        '''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Save position to registry.
        If Not Me.WindowState = FormWindowState.Minimized And Not Me.WindowState = FormWindowState.Maximized Then
            SaveSetting(My.Application.Info.Title, "Settings", "dlgInfoPopupLeft", CStr(Me.Left))
            SaveSetting(My.Application.Info.Title, "Settings", "dlgInfoPopupTop", CStr(Me.Top))
            SaveSetting(My.Application.Info.Title, "Settings", "dlgInfoPopupWidth", CStr(Me.Width))
            SaveSetting(My.Application.Info.Title, "Settings", "dlgInfoPopupHeight", CStr(Me.Height))
        End If
    End Sub

    Private Sub FillInformation()
        '''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Reads the database and displays the information
        ' for the selected text key.
        '''''''''''''''''''''''''''''''''''''''''''''''''''
        Me.Visible = False

        ' An empty key leaves the window hidden and the previous text unchanged.
        If txtPopupKey.Text.Length = 0 Then
            Return
        End If

        Dim sSQL As String
        ' OLE DB binds ? placeholders by position, so the parameter name given below plays no part
        ' in matching.
        sSQL = "SELECT * FROM [Popups] WHERE PopupKey = ?;"

        Using cn As New OleDbConnection(My.Settings.Unit_ConfiguratorConnectionString)
            Dim cmd As OleDbCommand = New OleDbCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@PopupKey", txtPopupKey.Text)

            cn.Open()
            Dim reader As OleDbDataReader = cmd.ExecuteReader

            If reader.HasRows Then
                ' If several rows share a key, the text of the last row read is the one shown.
                Do While reader.Read
                    txtInformation.Text = CStr(reader("PopUpText"))
                Loop
                Me.Visible = True
                ' Lets the newly shown window paint before control returns.
                My.Application.DoEvents()
            Else
                ' The message is written but the window stays hidden, because Visible was set
                ' False above.
                txtInformation.Text = "Missing PopUp Text.  Key=(" & txtPopupKey.Text & ")"
            End If

            reader.Close()
            cn.Close()
        End Using

    End Sub

    Private Sub txtPopupKey_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPopupKey.TextChanged
        '''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Display the text for the new key.
        '''''''''''''''''''''''''''''''''''''''''''''''''''
        If IsInitializing = True Then Exit Sub
        ' Every keystroke or programmatic change to the key runs a fresh database query.
        FillInformation()
    End Sub

#End Region

End Class
