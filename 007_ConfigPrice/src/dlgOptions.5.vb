' Applies the FTP base date typed in the options dialog, then reinitializes FTP and reloads unit
' types and the queued-files summary.
Partial Public Class dlgOptions
    Inherits System.Windows.Forms.Form

    Private Sub cmdFTPUnitListUpdate_Click(sender As Object, e As EventArgs) Handles cmdFTPUnitListUpdate.Click

        Try
            gFtpClient.BaseDate = txtFTPBaseDate.Text

        Catch ex As Exception
            Call MyMsgBox("Bad BASE DATE entered.  Please correct...", MsgBoxStyle.OkOnly, Nothing)
            ' Restoring the stored date makes the text match it, so the next line always hides the
            ' button.
            txtFTPBaseDate.Text = gFtpClient.BaseDate.ToShortDateString
            cmdFTPUnitListUpdate.Visible = gFtpClient.BaseDate.ToShortDateString <> txtFTPBaseDate.Text And CBool(gFtpClient.FTPAvailable)
            Exit Sub

        End Try

        Me.Cursor = Cursors.WaitCursor

        Call FTPInitialization()

        Call OptionsLoadUnitTypes()
        Call UpdateQueuedFilesSummary()

        ' The button stays visible only while the text differs from the stored date and FTP is
        ' available.
        cmdFTPUnitListUpdate.Visible = gFtpClient.BaseDate.ToShortDateString <> txtFTPBaseDate.Text And CBool(gFtpClient.FTPAvailable)

        Me.Cursor = Cursors.Default

    End Sub

End Class
