#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

Imports System.IO
Imports System.Net.Mail

Friend Class frmMail

#Region " Event Procedures "

    Private Sub frmMail_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' The recipient is reset on every load and is never written back by SaveDialogParameters.
        Me.txtSubmittalEmail.Text = JobSubmittalAddress

        ' Settings must be restored before grpAccount visibility is synced below, because that
        ' reads the restored chkLoginRequired.
        LoadDialogParameters()

        ' the account parameters group will hide \ collapse when chkLoginRequired.Checked = False.
        Me.grpAccount.Visible = Me.chkLoginRequired.Checked

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdSubmit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSubmit.Click

        ' Submitting needs a non-empty path that names an existing file; Dir returns an empty
        ' string when nothing matches.
        If Me.txtSubmittalFilename.Text.Length <> 0 And Dir(Me.txtSubmittalFilename.Text) <> "" Then

            If SendMail(Me.txtSubmittalFilename.Text) = True Then

                ' Settings are saved only after a successful send, so a failed attempt leaves the
                ' stored values unchanged.
                SaveDialogParameters()
                Me.Close()

            End If

        Else

            MyMsgBox("You must select a Job File to Submit...")

        End If

    End Sub

    Private Sub cmdSelectJobFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelectJobFile.Click

        ' This is frmMain's shared open dialog, so the Title and Filter set here stay in place for
        ' its other callers.
        With frmMain.dlgCommonDialogOpen

            .Title = "Select File to Submit"
            .Filter = "Job File (*" & gVersionSaveFileExt & ")|*" & gVersionSaveFileExt & "|All files (*.*)|*.*"

            If .ShowDialog = Windows.Forms.DialogResult.OK Then

                Me.txtSubmittalFilename.Text = .FileName

            End If

        End With

    End Sub

    Private Sub SaveDialogParameters()

        '*******************************************************************************
        ' Save ALL parameters for the Mail Settings Group
        '*******************************************************************************

        SaveSetting(My.Application.Info.Title, "MailSettings", _
            "Account", Me.txtAccountName.Text)

        SaveSetting(My.Application.Info.Title, "MailSettings", _
            "SMTPClient", Me.txtSMTPClient.Text)

        SaveSetting(My.Application.Info.Title, "MailSettings", _
            "LoginRequired", Me.chkLoginRequired.Checked.ToString)

        SaveSetting(My.Application.Info.Title, "MailSettings", _
            "SavePassword", Me.chkSavePassword.Checked.ToString)

        If Me.chkSavePassword.Checked = True Then

            SaveSetting(My.Application.Info.Title, "MailSettings", _
                "Password", encrypt(Me.txtAccountPassword.Text))

        Else

            ' When saving is off, the stored password is overwritten, so one saved earlier does
            ' not survive.
            SaveSetting(My.Application.Info.Title, "MailSettings", _
                "Password", encrypt(""))

        End If

    End Sub

    Private Sub LoadDialogParameters()

        '*******************************************************************************
        ' Load ALL parameters for the Mail Settings Group
        '*******************************************************************************

        Me.txtAccountName.Text = _
        GetSetting(My.Application.Info.Title, "MailSettings", "Account", "")

        Me.txtSMTPClient.Text = _
            GetSetting(My.Application.Info.Title, "MailSettings", _
            "SMTPClient", "")

        ' The stored value comes from Boolean.ToString ("True" or "False"). A value that will not
        ' convert throws InvalidCastException here.
        Me.chkLoginRequired.Checked = _
            CType(GetSetting(My.Application.Info.Title, "MailSettings", _
                "LoginRequired", "False"), Boolean)

        Me.chkSavePassword.Checked = _
            CType(GetSetting(My.Application.Info.Title, "MailSettings", _
                "SavePassword", "False"), Boolean)

        Me.txtAccountPassword.Text = _
            decrypt(GetSetting(My.Application.Info.Title, _
            "MailSettings", "Password", ""))

    End Sub

    Private Sub chkLoginRequired_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkLoginRequired.CheckedChanged

        Me.grpAccount.Visible = Me.chkLoginRequired.Checked

    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click

        ' OK refuses to close while a valid job file is still selected, so a chosen file is not
        ' silently left unsent. With no file, or a missing one, it just saves the settings.
        If Me.txtSubmittalFilename.Text.Length <> 0 And Dir(Me.txtSubmittalFilename.Text) <> "" Then

            MyMsgBox("You have NOT submitted the file you chose.")

        Else

            SaveDialogParameters()
            Me.Close()

        End If


    End Sub

    Private Sub txtSubmittalFilename_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSubmittalFilename.ValueChanged

        ' Submit only checks that the text is non-empty; whether the file exists is checked when
        ' it is clicked.
        If Me.txtSubmittalFilename.Text.Length <> 0 Then
            Me.cmdSubmit.Enabled = True
        Else
            Me.cmdSubmit.Enabled = False
        End If

    End Sub

#End Region

#Region " Private Functions "

    Private Function SendMail(ByVal strAttachment As String) As Boolean

        '*******************************************************************************
        '
        ' Function:     SendMail
        '
        ' Description:  Send the job file by email through the SMTP server
        '
        '
        ' Parameters:   strAttachment - the file to attach
        '
        '
        ' Returns:      False - upon failure
        '
        '               True  - upon success
        '
        '*******************************************************************************

        SendMail = False

        Dim strMessage As New System.Net.Mail.MailMessage
        Dim Mail As SmtpClient

        'Create the msg object to be sent

        With strMessage

            ' The sender is fixed and does not follow txtAccountName.
            .From = New MailAddress("submitter@mailhost.example", "Job Sender (NewMagic4)")

            If Me.txtSubmittalEmail.Text.Length <> 0 Then

                Try
                    .To.Add(Me.txtSubmittalEmail.Text)
                Catch ex As FormatException
                    MyMsgBox("You must supply a valid Email Address.")
                    strMessage.Dispose()
                    Exit Function
                End Try

                'Specify the Subject of the Email msg
                .Subject = "Job Submittal"

                'Specify the Message Text.
                'A multiline msg can be specified here 
                .Body = "This is the text for the body of the message"

                'Headers are name-value pairs that can be 
                'used to specify what application created 
                'the msg, and what numeric character set 
                'encoding is used.  Again this is not 
                'required
                .Headers.Add("X-Company", My.User.Name)
                .Headers.Add("X-ComputerName", My.Computer.Name)

                'Optionally send an attachment
                If Dir(strAttachment) = Path.GetFileName(strAttachment) Then
                    ' The file is attached only when Dir returns its own file name, so the path
                    ' must name one existing file. Otherwise the mail goes out without an
                    ' attachment.
                    .Attachments.Add(New System.Net.Mail.Attachment(strAttachment))
                End If

                'This section actually sends the msg, using the SMTP server 
                'specified.
                If Me.txtSMTPClient.Text.Length = 0 Then

                    ' Ver. 4.0.8.35e: Added code to force the user to Set up the  eMail
                    ' connection.

                    MyMsgBox("Your Email Connection Parameters are Incorrect.  Please check and retry.")

                    ' throw open the DOCK area restricting input until page is validated with
                    ' correct values.
                    If Me.grpParameters.Expanded = False Then Me.grpParameters.Expanded = True

                Else

                    Try

                        Mail = New SmtpClient(Me.txtSMTPClient.Text)


                        ' if login is required, then check for the password setting.

                        If chkLoginRequired.Checked Then

                            Dim strPassword As String

                            ' if NO password was entered, ask for one
                            If txtAccountPassword.Text = "" Then

                                ' check for password disabled from dialog settings
                                strPassword = InputBox("Password:", "Login to Email")

                            Else

                                ' check for password enabled from dialog settings
                                strPassword = txtAccountPassword.Text

                            End If

                            ' A password typed into the prompt is used for this send only and is
                            ' never saved. If the prompt is cancelled, InputBox returns an empty
                            ' string, which is then sent as the password.
                            Mail.Credentials = New System.Net.NetworkCredential(txtAccountName.Text, _
                                                strPassword)
                            ' The login goes out only over STARTTLS, so the account name and
                            ' password are never sent in cleartext.
                            Mail.EnableSsl = True
                        End If

                        Mail.Send(strMessage)
                        ' This is set only after Send returns. Any SmtpException leaves it False,
                        ' so cmdSubmit_Click keeps the dialog open and skips saving.
                        SendMail = True

                        MyMsgBox("Mail Sent.")

                    Catch ex As SmtpException

                        ' ClientNotPermitted is reported as a bad account name or password. Every
                        ' other SMTP status is reported as a connection setup problem.
                        If ex.StatusCode = SmtpStatusCode.ClientNotPermitted Then
                            MyMsgBox("Bad Account name or password. Reenter and try again.")
                        Else
                            MyMsgBox("Your Email Connection Parameters are Incorrect.  Please check and retry.")
                        End If

                        ' throw open the DOCK area restricting input until page is validated with
                        ' correct values.
                        If Me.grpParameters.Expanded = False Then Me.grpParameters.Expanded = True

                    End Try

                End If

            Else

                MyMsgBox("You must supply an Email Address.")

            End If

        End With

        strMessage.Dispose()

    End Function

#End Region

End Class
