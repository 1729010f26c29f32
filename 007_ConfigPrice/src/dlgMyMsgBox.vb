' Shows a custom message box whose caller sets the public fields (prompt, title, style, whether a
' masked response is wanted) before showing it, then reads the outcome from theButton and
' theResponse. Load records the form's designed size and positions it over frmMain. Activated and
' Shown apply the fields, size the form and map the style to up to three buttons through
' theButtonResult. Each button click stores its mapped result and calls HandleButton, which ends
' the modal showing but keeps the instance alive. bResponseSet lets the preset response reach the
' text box once per showing and is cleared when the form hides.
Imports MA.Setup
Imports MA.ToolShared

Public Class dlgMyMsgBox
    Public thePrompt As String
    Public theResponse As String
    Public bNeedResponse As Boolean = False
    Public theTitle As String
    Public theStyle As MsgBoxStyle
    Public theButton As MsgBoxResult
    ''' <summary>
    ''' Indexes 1 to 3 hold the results for cmdButton1 to cmdButton3; index 0 is not used.
    ''' </summary>
    Dim theButtonResult(3) As MsgBoxResult
    ''' <summary>
    ''' Designed size captured in Load, restored on every activation and after a button press.
    ''' </summary>
    Dim CurrentHeight As Single
    Dim CurrentWidth As Single
    ''' <summary>
    ''' Activated can fire again when the form regains focus, so this flag keeps text the user has
    ''' typed from being overwritten by theResponse.
    ''' </summary>
    Dim bResponseSet As Boolean = False

    Private Sub OK_Button_Click()
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click()
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ' Also on Shown: a modal dialog is shown without being activated where no window manager runs (Mono under Xvfb).
    Private Sub dlgMyMsgBox_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        If theTitle <> "" Then
            Me.Text = theTitle
        Else
            Me.Text = gVersionTitle
        End If

        txtMessage.Text = thePrompt
        ' Long prompts widen the form by a fifth, so a designed width of 400 becomes 480, while
        ' the height stays the same.
        If thePrompt.Length > 250 Then
            Me.Height = CurrentHeight
            Me.Width = CurrentWidth * 1.2
        Else
            Me.Height = CurrentHeight
            Me.Width = CurrentWidth
        End If

        If bNeedResponse Then
            If Not bResponseSet Then txtResponse.Text = theResponse
            bResponseSet = True
            txtResponse.Visible = True
            txtResponse.PasswordChar = "*"
        Else
            txtResponse.Text = ""
            txtResponse.Visible = False
            txtResponse.PasswordChar = Nothing
        End If

        cmdButton1.Visible = False
        cmdButton2.Visible = False
        cmdButton3.Visible = False
        ' Resetting every slot to Ignore keeps a hidden button from carrying a result left over
        ' from an earlier style.
        theButtonResult(1) = MsgBoxResult.Ignore
        theButtonResult(2) = MsgBoxResult.Ignore
        theButtonResult(3) = MsgBoxResult.Ignore

        ' Masking with &HF keeps only the button-group bits, so icon flags do not block a match:
        ' YesNo (4) Or Question (32) is 36, and 36 And &HF gives 4.
        Select Case theStyle And &HF
            Case MsgBoxStyle.OkOnly
                cmdButton3.Visible = True
                cmdButton3.Text = "OK"
                theButtonResult(3) = MsgBoxResult.Ok

            Case MsgBoxStyle.YesNo
                cmdButton2.Visible = True
                cmdButton3.Visible = True
                cmdButton2.Text = "Yes"
                cmdButton3.Text = "No"
                theButtonResult(2) = MsgBoxResult.Yes
                theButtonResult(3) = MsgBoxResult.No

            Case MsgBoxStyle.YesNoCancel
                cmdButton1.Visible = True
                cmdButton2.Visible = True
                cmdButton3.Visible = True
                cmdButton1.Text = "Yes"
                cmdButton2.Text = "No"
                cmdButton3.Text = "Cancel"
                theButtonResult(1) = MsgBoxResult.Yes
                theButtonResult(2) = MsgBoxResult.No
                theButtonResult(3) = MsgBoxResult.Cancel


            Case MsgBoxStyle.OkCancel
                cmdButton2.Visible = True
                cmdButton3.Visible = True
                cmdButton2.Text = "OK"
                cmdButton3.Text = "Cancel"
                theButtonResult(2) = MsgBoxResult.Ok
                theButtonResult(3) = MsgBoxResult.Cancel

            Case MsgBoxStyle.AbortRetryIgnore

        End Select
    End Sub


    Private Sub dlgMyMsgBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CurrentHeight = Me.Height
        CurrentWidth = Me.Width
        Center_dlg()
    End Sub

    Private Sub cmdButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdButton1.Click
        theButton = theButtonResult(1)
        HandleButton()
    End Sub
    Private Sub cmdButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdButton2.Click
        theButton = theButtonResult(2)
        HandleButton()
    End Sub

    Private Sub cmdButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdButton3.Click
        theButton = theButtonResult(3)
        HandleButton()

    End Sub
    Private Sub HandleButton()
        ' Only OK copies the typed text back, so No, Cancel and Alt+F11 leave theResponse as it
        ' was.
        If theButton = MsgBoxResult.Ok Then theResponse = txtResponse.Text
        Me.Height = CurrentHeight
        Me.Width = CurrentWidth
        ' Hidden rather than closed, so the caller can still read theButton and theResponse and
        ' show the same instance again. The result hides the modal form as Hide does, and under Mono
        ' it also enables again the windows the dialog disabled (MsgBoxResult values are DialogResult's).
        Me.DialogResult = CType(theButton, DialogResult)
    End Sub
    Private Sub Center_dlg()
        Dim libHeight As Integer, libLeft As Integer, libTop As Integer
        ' The height used for centring excludes four status-bar heights, and frmMain's own Left
        ' and Top are not added. A main form 800 wide with a 400-wide dialog gives Left 200;
        ' negative results are clamped to 0.
        libHeight = frmMain.Height - 4 * frmMain.sbStatusBar.Height
        libLeft = CInt(frmMain.Width / 2 - Me.Width / 2)
        libTop = CInt(libHeight / 2 - Me.Height / 2)
        libLeft = CInt(IIf(libLeft < 0, 0, libLeft))
        libTop = CInt(IIf(libTop < 0, 0, libTop))
        Me.Left = libLeft
        Me.Top = libTop
    End Sub

    Private Sub dlgMyMsgBox_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Clearing the flag on hide lets the next showing load theResponse into the text box
        ' again.
        If Not Me.Visible Then bResponseSet = False
    End Sub

    Private Sub dlgMyMsgBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Alt+F11 dismisses the dialog as if Cancel had been chosen, whichever buttons are
        ' visible.
        If e.KeyCode = Keys.F11 And e.Alt Then
            theButton = MsgBoxResult.Cancel
            HandleButton()
        End If

    End Sub

End Class
