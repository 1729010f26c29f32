''' <summary>
''' Start-up screen shown inside the main window, offering New Job and Open Job and keeping the main
''' window's File and Window menus in step with whether it is visible. Each time it becomes visible
''' it re-runs main initialisation, leaves only New and Open enabled, and disables both of them, on
''' the buttons and the menus, when the database has expired. When bit 256 of giProductMask is set,
''' F2 prompts for inputs, runs a fan selector object with them, and shows either its results or its
''' errors in the information popup.
''' </summary>
Public Class dlgStartUp
    Private Sub dlgStartUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Parents the dialog to the main form's default instance so it opens as an MDI child.
        Me.MdiParent = frmMain
        ' KeyPreview lets the form's KeyDown handler see F2 before the focused control does, so
        ' the key works whichever button has focus.
        Me.KeyPreview = True
        Me.UltraPictureBox1.Image = gVersionpicBannerC
        Me.lblVersionDescription.Text = gVersionDescription
    End Sub

    Private Sub cmdNewJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewJob.Click
        ' Delegates to the main form's File, New handler, passing this button as sender, so the
        ' button and the menu item behave the same.
        frmMain.mnuFileNew_Click(sender, e)
    End Sub

    Private Sub cmdOpenJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenJob.Click
        ' Delegates to the main form's File, Open handler in the same way as New Job.
        frmMain.mnuFileOpen_Click(sender, e)
    End Sub

    Private Sub dlgStartUp_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Showing the dialog returns the main window to its no-job state, and hiding it restores
        ' the Window menu.
        If Me.Visible Then
            Call frmMain.Center_dlgStartup()
            frmMain.mnuWindow.Enabled = False
            ' Initialisation runs before the menu states are set, so the states below are the ones
            ' left in effect.
            Call InitializeMain()
            With frmMain
                .mnuFileOpen.Enabled = True
                .mnuFileClose.Enabled = False
                .mnuFileNew.Enabled = True
                .mnuFilePrint.Enabled = False
                .mnuFilePrintPreview.Enabled = False
                .mnuFileSave.Enabled = False
                .mnuFileSaveAs.Enabled = False
            End With

            ' This check comes after the File menu defaults, so an expired database overrides the
            ' Open and New states enabled above; with no job possible, only the disabled buttons
            ' and menus remain.
            If gDBHasExpired Then
                cmdOpenJob.Enabled = False
                cmdNewJob.Enabled = False
                With frmMain
                    .mnuFileOpen.Enabled = False
                    .mnuFileNew.Enabled = False
                End With

            Else
                cmdOpenJob.Enabled = True
                cmdNewJob.Enabled = True
            End If
        Else
            frmMain.mnuWindow.Enabled = True
        End If
    End Sub

    Private Sub dlgStartUp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' The And mask keeps only bit 256 and compares it to 256. For example, a mask of 257 gives
        ' 256 and enables F2, while 255 gives 0 and ignores every key.
        If (giProductMask And 256) = 256 Then
            If (e.KeyCode = System.Windows.Forms.Keys.F2) Then
                Dim sMsg As String = ""
                Dim v As New LannoTix.FanSelector
                Dim sModelCode As String
                Dim sInputACFM As String
                Dim sInputAlt As String
                Dim sInputESP As String
                Dim sInputLDB As String
                Dim sInputAcc1 As String
                Dim sInputAcc2 As String
                ' These properties are zeroed before the prompts; the values typed in then replace
                ' them.
                With v
                    .Altitude = 0
                    .ACFM = 0
                    .ESP = 0
                End With

                ' Cancelling an InputBox returns an empty string, so a cancelled prompt gives an
                ' empty model code or, through Val, a number of 0.
                sModelCode = InputBox("Enter ModelCode")
                sInputACFM = InputBox("Enter ACFM")
                sInputAlt = InputBox("Enter Altitude")
                sInputESP = InputBox("Enter ESP")
                sInputLDB = InputBox("Enter LDB")
                sInputAcc1 = InputBox("Enter Acc #1")
                sInputAcc2 = InputBox("Enter Acc #2")
                With v
                    .ModelCode = sModelCode
                    ' Val reads only the leading numeric part. For example, "12.5x" becomes 12.5
                    ' and "abc" becomes 0, so bad input never raises an error here.
                    .ACFM = Val(sInputACFM)
                    .ESP = Val(sInputESP)
                    .LDB = Val(sInputLDB)
                    .Altitude = Val(sInputAlt)
                    ' AddAccessory is assigned once for each non-empty accessory entry; a blank
                    ' entry is skipped.
                    If (sInputAcc1.Length > 0) Then
                        .AddAccessory = sInputAcc1
                    End If
                    If (sInputAcc2.Length > 0) Then
                        .AddAccessory = sInputAcc2
                    End If
                End With
                Dim item As String
                ' sumItem starts at 0 for the running ISP component total and is used only on the
                ' success path.
                Dim sumItem As Double = 0
                ' Execute decides the report: on success sMsg lists model, inputs and results; on
                ' failure it lists only the error messages.
                If v.Execute Then
                    Dim iCount As Integer
                    Dim i As Integer
                    sMsg = v.ModelCode
                    sMsg = String.Format(" ModelCode   = {0}", sMsg)
                    sMsg = sMsg & vbCrLf
                    With v
                        iCount = .Accessories_Count
                        ' Accessories are read with 1-based indexes, so a count of 0 adds no
                        ' accessory lines.
                        For i = 1 To iCount
                            item = .Accessories(i)
                            item = String.Format(" Accessories = {0}", item)
                            sMsg = sMsg & item & vbCrLf
                        Next

                        ' item is a String, so each numeric property is converted to text on
                        ' assignment before it is placed into the padded label format.
                        item = .Altitude
                        item = String.Format(" Altitude    = {0}", item)
                        sMsg = sMsg & item & vbCrLf

                        item = .ACFM
                        item = String.Format(" ACFM        = {0}", item)
                        sMsg = sMsg & item & vbCrLf

                        item = .SCFM
                        item = String.Format(" SCFM        = {0}", item)
                        sMsg = sMsg & item & vbCrLf

                        item = .ESP
                        item = String.Format(" ESP         = {0}", item)
                        sMsg = sMsg & item & vbCrLf

                        item = .LDB
                        item = String.Format(" LDB         = {0}", item)
                        sMsg = sMsg & item & vbCrLf

                        item = .ISP
                        item = String.Format("          ISP = {0}", item)
                        sMsg = sMsg & item & vbCrLf
                        item = .ESP
                        item = String.Format("          ESP = {0}", item)
                        sMsg = sMsg & item & vbCrLf
                        item = .TSP
                        item = String.Format("          TSP = {0}", item)
                        sMsg = sMsg & item & vbCrLf
                        item = .RPM
                        item = String.Format("          RPM = {0}", item)
                        sMsg = sMsg & item & vbCrLf
                        item = .BHP
                        item = String.Format("          BHP = {0}", item)
                        sMsg = sMsg & item & vbCrLf
                        item = .Watts
                        item = String.Format("        Watts = {0}", item)
                        sMsg = sMsg & item & vbCrLf

                        Dim i1 As Long
                        ' Each component line shows its name and SP, and the same SP is added to
                        ' sumItem to give the total ISP line after the loop.
                        iCount = .ISP_Component_Count
                        For i1 = 0 To iCount
                            item = String.Format(" i={0}, item={1}, SP={2}", i1, .ISP_Component_Name(i1), .ISP_Component_SP(i1))
                            sMsg = sMsg & item & vbCrLf
                            sumItem = sumItem + .ISP_Component_SP(i1)
                        Next
                        item = String.Format("    total ISP = {0}", sumItem)
                        sMsg = sMsg & item & vbCrLf
                        ' Reads eight octave-band entries, indexes 0 to 7, each with its Lw and
                        ' A-weighted Lw.
                        For i1 = 0 To 7
                            item = String.Format(" sound levels i ={0}, OctaveBand={1}, SoundLw={2}, SoundLwA={3}", _
                                                 i1, .OctaveBand(i1), .SoundLw(i1), .SoundLwA(i1))
                            sMsg = sMsg & item & vbCrLf
                        Next
                        item = .WattsHigh
                        item = String.Format(" WattsHigh   = {0}", item)
                        sMsg = sMsg & item & vbCrLf
                        item = .WattsMed
                        item = String.Format(" WattsMed    = {0}", item)
                        sMsg = sMsg & item & vbCrLf
                        item = .WattsLow
                        item = String.Format(" WattsLow    = {0}", item)
                        sMsg = sMsg & item & vbCrLf

                        item = .SCFM1
                        item = String.Format(" SCFM1       = {0}", item)
                        sMsg = sMsg & item & vbCrLf
                        item = .SCFM2
                        item = String.Format(" SCFM2       = {0}", item)
                        sMsg = sMsg & item & vbCrLf
                        item = .SCFM3
                        item = String.Format(" SCFM3       = {0}", item)
                        sMsg = sMsg & item & vbCrLf
                        item = .SCFM4
                        item = String.Format(" SCFM4       = {0}", item)
                        sMsg = sMsg & item & vbCrLf
                        item = .SCFM5
                        item = String.Format(" SCFM5       = {0}", item)
                        sMsg = sMsg & item & vbCrLf

                        item = .TSPMax
                        item = String.Format(" TSPMax      = {0}", item)
                        sMsg = sMsg & item & vbCrLf
                        item = .MinESP
                        item = String.Format(" MinESP      = {0}", item)
                        sMsg = sMsg & item & vbCrLf
                        item = .DLLVersion
                        item = String.Format(" DLLVersion  = {0}", item)
                        sMsg = sMsg & item & vbCrLf
                        ' The warning count is printed first, then each warning by 1-based index
                        ' in brackets.
                        item = .OutWarnings_Count
                        item = String.Format(" Warning Messages = {0}", item)
                        sMsg = sMsg & item & vbCrLf
                        For i = 1 To .OutWarnings_Count
                            item = .OutWarnings(i)
                            item = String.Format("   WARNING {0} - [{1}]", i, item)
                            sMsg = sMsg & item & vbCrLf
                        Next
                    End With

                Else
                    With v
                        Dim i As Integer
                        ' sMsg is still empty on this path, so the popup shows only the error
                        ' count and the numbered errors.
                        item = .OutErrors_Count
                        item = String.Format(" ERROR Messages = {0}", item)
                        sMsg = sMsg & item & vbCrLf
                        For i = 1 To .OutErrors_Count
                            item = .OutErrors(i)
                            item = String.Format("   ERROR {0} - [{1}]", i, item)
                            sMsg = sMsg & item & vbCrLf
                        Next
                    End With
                End If
                ' Releases the selector before display; everything the popup needs is already
                ' copied into sMsg.
                v = Nothing
                ' Uses the popup's default instance and shows it modelessly, so the start-up
                ' dialog stays usable and pressing F2 again overwrites the popup's text.
                With dlgInfoPopup
                    .txtInformation.Text = sMsg
                    .Show()
                End With
            End If
        End If
    End Sub
End Class
