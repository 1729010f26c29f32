Imports ADODB
Imports LannoTix.LannoTix
Partial Public Class dlgOptions
    Inherits System.Windows.Forms.Form

#Region "Form Control"

    ''' <summary>
    ''' Runs however the dialog was closed, including cancel or the close box, so the start-up
    ''' window is redrawn even when no setting was saved.
    ''' </summary>
    Private Sub dlgOptions_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' If dlgStartUp dialog is visible, redo it to reflect changes in the configuration
        If dlgStartUp.Visible Then
            ' The order matters: setting Visible to True on a window that is already showing
            ' changes nothing, so it is hidden first. Hiding and reshowing raises VisibleChanged
            ' twice, so any handlers the start-up window runs when shown run again. A plain
            ' repaint would not re-run them. The window may flicker briefly.
            dlgStartUp.Visible = False
            dlgStartUp.Visible = True
        End If
    End Sub

#End Region

End Class
