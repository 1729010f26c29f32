' Main window and MDI parent of the configurator. Main runs the startup module, then the form
' restores its saved bounds, builds the status bar and caption, and shows the startup dialog. File
' commands from the menus and toolbar pass through the same gate. An open dlgConfigurator is
' closed first, and if it stays visible the user cancelled. dlgJob.CheckForSave must then return
' True before the job is replaced, closed or the program exits. Which job commands apply is kept
' in the Enabled state of the menu items, and toolbar buttons reuse the menu handlers. Globals
' such as the report name are set here before the form that uses them is shown.
Imports AldaNia
Imports AldaNia.Magic_Fans
Imports ConfigPrice.ModCommonTasks

Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Binds the ANSI WinHelp export of user32; wCommand selects the help action and dwData is
    ''' passed by reference.
    ''' </summary>
    Private Declare Function OSWinHelp Lib "user32" Alias "WinHelpA" (ByVal hwnd As Integer, ByVal HelpFile As String, ByVal wCommand As Short, ByRef dwData As Integer) As Short

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' Load settings from AppStyle.isl
        Try
            ' Any failure to load the style file is swallowed, so the form is still built with the
            ' default look.
            Infragistics.Win.AppStyling.StyleManager.Load(System.Windows.Forms.Application.StartupPath & "\AppStyle.isl")
        Catch ex As Exception
        End Try
        InitializeComponent()
    End Sub

    <STAThread()>
    Public Shared Sub Main()
        ' Visual styles must be enabled before the first window is created, so this stays ahead of
        ' the startup call.
        Application.EnableVisualStyles()
        ' The database version gate and the version globals come before the main form loads.
        ModMain.MainStartup()
        ' Uses the My.Forms default instance, so other code that refers to frmMain reaches this
        ' same window; the message loop ends when it closes.
        Application.Run(My.Forms.frmMain)
    End Sub

    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Modifiers is compared for equality, so Ctrl+Shift+M does not open the dialog; only
        ' Ctrl+M does.
        If (e.KeyCode = Keys.M) AndAlso (e.Modifiers = Keys.Control) Then
            dlgMixedAir.MdiParent = Me
            dlgMixedAir.Show()
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the window's top-left corner is strictly inside no screen's working area.
    ''' Because the tests are strict, a window at Left 0, Top 0 on a working area starting at 0,0
    ''' counts as off-screen (0 &gt; 0 is false).
    ''' </summary>
    Private Function NotOnScreens() As Boolean
        Dim lx As Integer = Me.Left
        Dim ly As Integer = Me.Top
        Dim scrArr() As Screen = System.Windows.Forms.Screen.AllScreens
        Dim rctSCR As Rectangle
        For Each scr As Screen In scrArr
            rctSCR = scr.WorkingArea
            If (lx > rctSCR.X And lx < rctSCR.X + rctSCR.Width) AndAlso (ly > rctSCR.Y And ly < rctSCR.Y + rctSCR.Height) Then
                Return False
            End If
        Next
        Return True
    End Function
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' GetSetting falls back to the current value, so on a first run the designer bounds stay.
        ' CShort limits each value to -32768..32767 and throws on a stored value that is not
        ' numeric.
        Me.Left = CShort(GetSetting(My.Application.Info.Title, "Settings", "MainLeft", CStr(Me.Left)))
        Me.Top = CShort(GetSetting(My.Application.Info.Title, "Settings", "MainTop", CStr(Me.Top)))
        Me.Width = CShort(GetSetting(My.Application.Info.Title, "Settings", "MainWidth", CStr(Me.Width)))
        Me.Height = CShort(GetSetting(My.Application.Info.Title, "Settings", "MainHeight", CStr(Me.Height)))
        ' The check runs after all four bounds are restored, and it moves only the corner back to
        ' 20,20, keeping the restored size.
        If NotOnScreens() Then
            Me.Left = 20 : Me.Top = 20
        End If
        Dim AppPath As String = My.Application.Info.DirectoryPath

        Me.Text = gVersionFrmMainTitle
        ' The Hide check below reads this flag after InitializeMain has run.
        gbShowPricing = False 'Deprecated by NewMagic4

        ' Cleared before InitializeMain; RevertCaption reads it later to add the expired phrase to
        ' the status text.
        gDBHasExpired = False

        Call InitializeMain()

        ' Showing and then closing dlgOptions runs its load and close handlers once without
        ' leaving the dialog open.
        dlgOptions.Show()
        dlgOptions.Close()


        'Hide
        If Not gbShowPricing Then
            mnuPrintPrevSalesOrder.Visible = False
        End If


        ' The Send item and its separator follow the same version flag, so neither is left showing
        ' alone.
        mnuFileSend.Visible = gVersionDoFileSend
        mnuFileSendSep.Visible = gVersionDoFileSend

        ' RevertCaption writes to panel 0 of sbStatusBar, so the status bar needs its panels
        ' before the caption work below.
        CreateMyStatusBar()


        'MyCaptionWork
        RevertCaption()

        'Show dlgStartUp (Company ID)
        ShowWhole(dlgStartUp)

        ' Centering runs after the startup dialog is shown as an MDI child, so its final size is
        ' used.
        Center_dlgStartup()


    End Sub

    Private Sub frmMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' Bounds are saved only in the Normal state, so closing while minimized or maximized keeps
        ' the last restored layout for the next start.
        If Me.WindowState = FormWindowState.Normal Then
            SaveSetting(My.Application.Info.Title, "Settings", "MainLeft", CStr(Me.Left))
            SaveSetting(My.Application.Info.Title, "Settings", "MainTop", CStr(Me.Top))
            SaveSetting(My.Application.Info.Title, "Settings", "MainWidth", CStr(Me.Width))
            SaveSetting(My.Application.Info.Title, "Settings", "MainHeight", CStr(Me.Height))
        End If

        End
    End Sub
    ''' <summary>
    ''' Selects the tab before Show, so dlgJob opens on that tab; only the toolbar's Customer button
    ''' calls this.
    ''' </summary>
    Private Sub mnuCustomer_Click()
        dlgJob.sstJob.SelectedTab = dlgJob.sstJob.Tabs(3) 'Customer tab
        dlgJob.Show()

    End Sub

    ''' <summary>
    ''' The configurator's own closing code decides whether it really closes; its Visible state
    ''' afterwards is the only signal read here.
    ''' </summary>
    Sub mnuFileNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileNew.Click
        'if configurator comes back Not visible, then the user chose 
        '  SAVE (didn't err or cancel), so we should continue by closing it, below
        '

        If dlgConfigurator.Visible Then
            dlgConfigurator.Close()
            'If still visible, user canceled config, get out here
            If dlgConfigurator.Visible Then
                Exit Sub 'Get out  (cancel has been chosen if dlgconfigurator still visible)
            End If
        End If

        If dlgJob.CheckForSave() Then

            If dlgJob.Visible Then dlgJob.Close()
            ' The shared job is reset and the grid adapters cleared before the job form is shown
            ' again, so the new job starts empty.
            gTheJob.ResetJob()
            dlgJob.ClearGridDataAdapters()
            dlgJob.Show()
            mnuFileNew.Enabled = True
            mnuFileClose.Enabled = True
            mnuFilePrintPreview.Enabled = True 'BuildReportsList maybe not until job loads
            mnuFilePrint.Enabled = True
            ' Save As is tied to Close, so the two are enabled and disabled together across New,
            ' Open and Close.
            mnuFileSaveAs.Enabled = mnuFileClose.Enabled

        End If

    End Sub

    Sub mnuFilePrinterSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePrinterSetup.Click
        'this will use the comm dlg to set the printer
        ' If it's changed, save the new printer name
        '
        Dim orig$
        ' ShowDialog's result is not read; the printer name stored in gstrPrinterName changes only
        ' when the dialog's name differs from the one held before.
        With dlgCommonDialogPrint
            orig$ = .PrinterSettings.PrinterName
            .AllowPrintToFile = False
            .AllowCurrentPage = False
            .AllowSelection = False
            .AllowSomePages = False
            .ShowDialog()
            If orig$ <> .PrinterSettings.PrinterName Then
                gstrPrinterName = .PrinterSettings.PrinterName
            End If

        End With

    End Sub

    Sub mnuFileSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSave.Click
        ' False requests a plain save; Save As below passes True to the same FileSave method.
        dlgJob.FileSave(False)
    End Sub

    Private Sub mnuFileSaveAs_Click(sender As Object, e As EventArgs) Handles mnuFileSaveAs.Click
        Dim bIsSaveAs As Boolean = True
        dlgJob.FileSave(bIsSaveAs)
    End Sub

    Sub mnuFileSend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSend.Click
        frmMail.Show()
    End Sub
    Sub mnuHelpAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Click
        dlgAbout.MdiParent = Me
        dlgAbout.Show()
    End Sub

    Private Sub mnuHelpUpdate_Click(sender As Object, e As EventArgs) Handles mnuHelpUpdate.Click
        InstallUpdateSyncWithInfo()
    End Sub

    Sub mnuViewOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewOptions.Click
        dlgOptions.Show()
    End Sub
    Sub mnuViewStatusBar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewStatusBar.Click
        ' The menu check mark and the bar's visibility are flipped together, so the check always
        ' shows whether the status bar is visible.
        If mnuViewStatusBar.Checked Then
            sbStatusBar.Visible = False
            mnuViewStatusBar.Checked = False
        Else
            sbStatusBar.Visible = True
            mnuViewStatusBar.Checked = True
        End If

    End Sub
    Sub mnuViewToolbar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewToolBar.Click

        ' Same pairing for the toolbar: the check mark tracks tbToolBar.Visible.
        If mnuViewToolBar.Checked Then
            tbToolBar.Visible = False
            mnuViewToolBar.Checked = False
        Else
            tbToolBar.Visible = True
            mnuViewToolBar.Checked = True
        End If

    End Sub

    Private Sub mnuHelpContents_Click()
    End Sub

    Private Sub mnuHelpSearch_Click()
    End Sub

    Sub mnuViewRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub


    ''' <summary>
    ''' Same configurator and save gate as New, but here dlgJob loads a job instead of resetting
    ''' one.
    ''' </summary>
    Sub mnuFileOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileOpen.Click
        'if configurator comes back Not visible, then the user chose 
        '  SAVE (didn't err or cancel), so we should continue by closing it, below
        '
        If dlgConfigurator.Visible Then
            dlgConfigurator.Close()
            'If still visible, user canceled config, get out here
            If dlgConfigurator.Visible Then
                Exit Sub 'Get out  (cancel has been chosen if dlgconfigurator still visible)
            End If
        End If

        If dlgJob.CheckForSave() Then
            dlgJob.FileLoad()
            ' The job menu items are enabled once FileLoad returns.
            mnuFileClose.Enabled = True
            mnuFilePrintPreview.Enabled = True 'BuildReportsList maybe not until job loads
            mnuFilePrint.Enabled = True
            mnuFileSaveAs.Enabled = mnuFileClose.Enabled
        End If

    End Sub

    ''' <summary>
    ''' If the close is cancelled, the user stays in the program with nothing lost.
    ''' </summary>
    Sub mnuFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExit.Click
        'if configurator comes back Not visible, then the user chose 
        '  SAVE (didn't err or cancel), so we should continue by closing it, below
        '
        If dlgConfigurator.Visible Then
            dlgConfigurator.Close()
            'If still visible, user canceled config, get out here
            If dlgConfigurator.Visible Then
                Exit Sub 'Get out  (cancel has been chosen if dlgconfigurator still visible)
            End If
        End If

        If dlgJob.CheckForSave() Then
            ' Me.Close normally raises FormClosed, which saves the bounds and ends the process;
            ' the End after it also ends the process if the close did not complete.
            Me.Close()
            End
        End If
    End Sub

    ''' <summary>
    ''' Same configurator gate as the other file commands.
    ''' </summary>
    Sub mnuFileClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileClose.Click
        If dlgConfigurator.Visible Then
            dlgConfigurator.Close()
            'If still visible, user canceled config, get out here
            If dlgConfigurator.Visible Then
                Exit Sub 'Get out  (cancel has been chosen if dlgconfigurator still visible)
            End If
        End If
        '
        If dlgJob.CheckForSave() Then
            ' The job menu items are disabled and the caption reverted before dlgJob closes, so
            ' the main window no longer names the job.
            mnuFileClose.Enabled = False
            mnuFilePrintPreview.Enabled = False 'BuildReportsList maybe not until job loads
            mnuFilePrint.Enabled = False
            mnuFileSaveAs.Enabled = False
            RevertCaption()
            dlgJob.Close()
        End If
    End Sub

    ''' <summary>
    ''' For a tag of "J100", the title becomes the version title plus "-J100", and panel 0 reads
    ''' "Status: J100 - Currently Open". The ByRef argument is not changed.
    ''' </summary>
    Public Sub ChangeCaption(ByRef NewCaptionTag As String)
        Me.Text = gVersionFrmMainTitle & "-" & NewCaptionTag

        sbStatusBar.Panels.Item(0).Text = "Status: " & NewCaptionTag & " - Currently Open"

    End Sub
    ''' <summary>
    ''' With gDBHasExpired True, panel 0 reads "Status: (No Job selected) SOFTWARE EXPIRED".
    ''' </summary>
    Public Sub RevertCaption()
        'Remove open job from caption/statusbar
        Dim ExpPhrase As String = ""

        Me.Text = gVersionFrmMainTitle

        If gDBHasExpired Then
            ExpPhrase = " SOFTWARE EXPIRED"
        End If
        sbStatusBar.Panels.Item(0).Text = "Status: (No Job selected)" & ExpPhrase

    End Sub

    Private Sub tbToolBar_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tbToolBar.ItemClicked
        ' Routing is by the button's text, including its & mnemonic, so changing a button caption
        ' silently cuts it off from its handler.
        Dim sState As String = e.ClickedItem.Text 'Button Caption matches button type
        Select Case sState
            Case "&New"
                ' As Print below, New and Open follow their menu items, which the expiry lock disables.
                If mnuFileNew.Enabled Then mnuFileNew_Click(sender, e)
            Case "&Open"
                If mnuFileOpen.Enabled Then mnuFileOpen_Click(mnuFileOpen, New System.EventArgs())
            Case "&Print" 'Or Preview...
                If mnuFilePrint.Enabled Then
                    mnuFilePrint_Click(mnuFilePrint, New System.EventArgs())
                End If
            ' A Delete button is matched but does nothing.
            Case "Delete"


            Case "Customer"
                mnuCustomer_Click()


            Case "Exit"
                mnuFileExit_Click(mnuFileExit, New System.EventArgs())
            ' The captions are passed on unchanged, and DoToolBarEdit matches the same three
            ' strings.
            Case "&Copy", "&Paste", "C&ut"
                DoToolBarEdit(e.ClickedItem.Text)
            Case "&Save"
                mnuFileSave_Click(mnuFileSave, New System.EventArgs())
            Case "Close"
                mnuFileClose_Click(mnuFileClose, New System.EventArgs())
        End Select
    End Sub


    ''' <summary>
    ''' Walks down the chain of active controls to the innermost TextBox. For example, if the active
    ''' child's ActiveControl is a UserControl holding a focused TextBox, the first pass sets ctl3
    ''' to that TextBox and ctl2 to Nothing, so the loop ends and the command runs on it. If the
    ''' innermost active control is not a TextBox, nothing happens.
    ''' </summary>
    Private Sub DoToolBarEdit(ByVal command As String)
        Dim ctl2 As System.Windows.Forms.ContainerControl
        Dim ctl3 As System.Windows.Forms.TextBox

        If Me.ActiveMdiChild IsNot Nothing Then
            ctl2 = TryCast(Me.ActiveMdiChild.ActiveControl, System.Windows.Forms.ContainerControl)
            ctl3 = Nothing
            ' Covers a TextBox that sits directly on the MDI child, where the loop below would not
            ' run.
            If ctl2 Is Nothing Then ctl3 = TryCast(Me.ActiveMdiChild.ActiveControl, System.Windows.Forms.TextBox)
            Do While Not ctl2 Is Nothing
                ctl3 = TryCast(ctl2.ActiveControl, System.Windows.Forms.TextBox)
                ctl2 = TryCast(ctl2.ActiveControl, System.Windows.Forms.ContainerControl)
            Loop
            If ctl3 IsNot Nothing Then
                Select Case command
                    Case "&Copy"
                        ctl3.Copy()
                    Case "&Paste"
                        ctl3.Paste()
                    Case "C&ut"
                        ctl3.Cut()
                End Select
            End If
        End If

    End Sub


    ''' <summary>
    ''' Adds a panel that shows today's long date, with the start time in its tooltip; it sizes to
    ''' its contents.
    ''' </summary>
    Private Sub CreateMyStatusBar()
        Dim Panel1 As New StatusBarPanel()

        ' Initialize StatusBarPanel.
        Panel1.BorderStyle = StatusBarPanelBorderStyle.Raised
        Panel1.ToolTipText = "Started: " & DateTime.Now.ToShortTimeString
        Panel1.Text = DateTime.Today.ToLongDateString()
        Panel1.AutoSize = StatusBarPanelAutoSize.Contents
        Panel1.Alignment = HorizontalAlignment.Center

        ' Add panel to the StatusBarPanelCollection
        sbStatusBar.Panels.Add(Panel1)

    End Sub

    Private Sub NewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewToolStripMenuItem.Click


    End Sub


    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click


    End Sub

    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click


    End Sub

    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem.Click

    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click

    End Sub

    Private Sub frmMain_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        ' A right click makes ContextMainMenu the form's context menu and attaches the item
        ' handlers.
        If e.Button = MouseButtons.Right Then
            Me.ContextMenuStrip = Me.ContextMainMenu

            AddHandler NewToolStripMenuItem.Click, AddressOf NewToolStripMenuItem_Click
            AddHandler OpenToolStripMenuItem.Click, AddressOf OpenToolStripMenuItem_Click
            AddHandler CloseToolStripMenuItem.Click, AddressOf CloseToolStripMenuItem_Click
            AddHandler SaveToolStripMenuItem.Click, AddressOf SaveToolStripMenuItem_Click
            AddHandler SaveAsToolStripMenuItem.Click, AddressOf SaveAsToolStripMenuItem_Click
            AddHandler PrintToolStripMenuItem.Click, AddressOf PrintToolStripMenuItem_Click
        End If
    End Sub

    ''' <summary>
    ''' Each print-preview item selects its report only through gstrReportName, set before
    ''' frmPrintPreview is shown.
    ''' </summary>
    Private Sub mnuPrintPrevJob_Click(sender As Object, e As EventArgs) Handles mnuPrintPrevJob.Click
        gstrReportName = "rptJob"
        frmPrintPreview.Show()
    End Sub

    Private Sub mnuPrintPrevItemsDetails_Click(sender As Object, e As EventArgs) Handles mnuPrintPrevItemsDetails.Click
        gstrReportName = "rptEquipment"
        frmPrintPreview.Show()
    End Sub
    Private Sub mnuPrintPrevPerfDetails_Click(sender As Object, e As EventArgs) Handles mnuPrintPrevPerfDetails.Click
        gstrReportName = "rptPerformance"
        frmPrintPreview.Show()
    End Sub
    Private Sub mnuPrintPrevSalesOrder_Click(sender As Object, e As EventArgs) Handles mnuPrintPrevSalesOrder.Click
        gstrReportName = "rptSalesOrder"
        frmPrintPreview.Show()

    End Sub
    Private Sub mnuPrintPrevCrossplot_Click(sender As Object, e As EventArgs) Handles mnuPrintPrevCrossplot.Click
        gstrReportName = "rptCrossplot"
        frmPrintPreview.Show()

    End Sub
    ''' <summary>
    ''' With gbSaveData True the title gains " (Modified)"; otherwise it is the bare version title.
    ''' </summary>
    Public Sub SetFormTitle()
        Dim sModified As String
        If gbSaveData Then
            sModified = " (Modified)"
        Else
            sModified = ""
        End If
        Me.Text = gVersionFrmMainTitle & sModified
    End Sub

    ''' <summary>
    ''' Re-centers the startup dialog on every resize of the main window.
    ''' </summary>
    Private Sub frmMain_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Center_dlgStartup()
    End Sub
    Public Sub Center_dlgStartup()
        Dim FormHeight As Integer = Me.Height
        Dim FormWidth As Integer = Me.Width
        ' Four status-bar heights are taken off the form's height, raising the dialog's center
        ' above the bottom bars.
        Dim StatBar4 As Integer = 4 * sbStatusBar.Height

        ' Example: a 1000 x 700 form, a 22-pixel status bar and a 400 x 300 dialog give Left = 500
        ' - 200 = 300 and Top = (700 - 88) / 2 - 150 = 156. Math.Max keeps both at 0 or above when
        ' the dialog is larger than the form, and CInt rounds the halves from "/" to even.
        Dim newLeft As Integer = CInt(Math.Max(((FormWidth / 2) - (dlgStartUp.Width / 2)), 0))
        Dim newTop As Integer = CInt(Math.Max(((FormHeight - StatBar4) / 2 - (dlgStartUp.Height / 2)), 0))
        dlgStartUp.Left = newLeft
        dlgStartUp.Top = newTop

    End Sub


    Private Sub mnuFilePrint_Click(sender As Object, e As EventArgs) Handles mnuFilePrint.Click
        ' The print dialog goes through ShowWhole like the startup dialog, so it appears at its
        ' designed size.
        ShowWhole(dlgPrint)
    End Sub

    ''' <summary>
    ''' Shows an MDI child as designed under Mono, which sizes a form without a control box by its client area and
    ''' border alone and then draws the caption inside that size (an MDI child's, too): the child first grows by its
    ''' caption, with its layout held so that its anchored controls keep their places, then by the MDI caption.
    ''' The MDI parent is set before the window exists: under Mono a parent set in Load recreates the window.
    ''' </summary>
    Private Sub ShowWhole(ByVal child As Form)
        ' Only a child that is not yet visible gets the first growth, so showing it again does not
        ' add its caption twice.
        Dim shown As Boolean = child.Visible
        child.SuspendLayout()
        ' The full frame minus two fixed borders leaves about the caption's height. For example, a
        ' 300 x 200 form with a 294 x 174 client area and 3 x 3 borders grows by 0 x 20.
        If Not shown Then child.Size += (child.Size - child.ClientSize) - SystemInformation.FixedFrameBorderSize - SystemInformation.FixedFrameBorderSize
        ' False resumes without an immediate layout pass, so anchored controls are not moved by
        ' the growth above.
        child.ResumeLayout(False)
        ' The frame is measured before the form becomes an MDI child, so the step below adds only
        ' the extra frame the MDI parent brings.
        Dim frame As Size = child.Size - child.ClientSize
        child.MdiParent = Me
        child.Show()
        ' If becoming a shown MDI child does not change the frame, this adds zero and the size
        ' stays as set above.
        child.Size += (child.Size - child.ClientSize) - frame
    End Sub
    Private Sub mnuHelpMixedAir_Click(sender As Object, e As EventArgs) Handles mnuHelpMixedAir.Click
    End Sub


End Class
