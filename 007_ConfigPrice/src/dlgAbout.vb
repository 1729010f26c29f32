' Fills an About dialog, shown as a child of the main MDI window, from global version settings,
' falling back to the assembly name when no title is set, and closes it on OK.
Imports System.IO
Public NotInheritable Class dlgAbout
    Inherits System.Windows.Forms.Form

    Private Sub AboutBox1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MdiParent = frmMain
        LogoPictureBox.Image = gVersionpicBannerC
        ' Set the title of the form.
        Dim ApplicationTitle As String
        ' VB treats a Nothing string as equal to "", so an unset title also takes the
        ' assembly-name fallback.
        If gVersionTitle <> "" Then
            ApplicationTitle = gVersionTitle
        Else
            ApplicationTitle = Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", ApplicationTitle)
        ' Initialize all of the text displayed on the About Box.
        lblDescription.Text = gVersionDescription
        ' The version number comes from the assembly itself rather than the global settings.
        LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        LabelCopyright.Text = gVersionCopyright
        LabelCompanyName.Text = gVersionCompanyName
        txtVersionTitle.Text = gVersionTitle
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
End Class
