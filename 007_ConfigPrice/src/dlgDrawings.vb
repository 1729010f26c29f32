' Lets the user pick one line item of the open job, see the drawing views available for its model
' number, and write the ticked views to files. Load copies the job's line-item grid into the items
' combo and builds the first views list. Changing the combo selects the line item, sets
' needRefreshDrawingsGrid and invalidates the views grid, whose Invalidated handler then rebuilds
' it. The ticks in the Create column enable the export group, and Create Drawings asks for a save
' path for each ticked view. F12 swaps the comments box for the drawings file summary, and closing
' brings dlgJob back.
Imports ConfigPrice.ModGlobal
Imports Infragistics.Win.UltraWinGrid
Imports System.IO
Imports PribeVo

Public Class dlgDrawings
    ''' <summary>
    ''' The FormClosing handler restores dlgJob, so that also happens when the dialog is closed
    ''' through this button.
    ''' </summary>
    Private Sub Done_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Done_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stays True while InitializeComponent runs, so grid events raised as designer properties are
    ''' set do not try to rebuild the views grid.
    ''' </summary>
    Private IsInitializing As Boolean
    ''' <summary>
    ''' FillJobItemsCombo adds this table's columns, and Load runs that method once for each dialog
    ''' instance.
    ''' </summary>
    Private ItemsTable As New DataTable("ItemsTable")
    ''' <summary>
    ''' Line item whose drawings are shown. The combo's ValueChanged handler sets it, and
    ''' RefreshDrawingsGrid also sets it when it is still Nothing.
    ''' </summary>
    Private theJobLineItem As clsJobLineItem
    ''' <summary>
    ''' Set by the combo's ValueChanged handler and cleared by RefreshDrawingsGrid. While it is set,
    ''' the next Invalidated event on the grid rebuilds the views.
    ''' </summary>
    Private needRefreshDrawingsGrid As Boolean
    Private strDebugText As String
    ''' <summary>
    ''' Comments of the selected item, restored when the F12 debug view is turned off.
    ''' </summary>
    Private strSavedComments As String
    ''' <summary>
    ''' Width captured in Load, before any F12 toggle widens the form to 1000.
    ''' </summary>
    Private lngSavedWidth As Long
    Private bShowDebugText As Boolean
    Private fntDebugText As Font

    Public Sub New()
        IsInitializing = True

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        IsInitializing = False
        ' The MDI parent is set before the window exists: under Mono a parent set in Load recreates the window.
        Me.MdiParent = frmMain
    End Sub

    ''' <summary>
    ''' Shows dlgJob in its normal state however the dialog is closed.
    ''' </summary>
    Private Sub dlgDrawings_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        dlgJob.Show()
        dlgJob.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' F12 toggles a debug view. On the first press the comments box shows Drawings.FileSummary in
    ''' Courier New 9 and the form widens to 1000. On the second press the saved comments, txtTag's
    ''' font and the width from Load come back.
    ''' </summary>
    Private Sub dlgDrawings_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.F12 Then
            bShowDebugText = Not bShowDebugText
            If bShowDebugText = True Then
                ' The debug font is created once and reused on every later toggle.
                If fntDebugText Is Nothing Then fntDebugText = New Font("Courier New", 9)
                Me.strDebugText = Me.theJobLineItem.Drawings.FileSummary
                Me.txtComments.Text = Me.strDebugText
                Me.txtComments.Font = fntDebugText
                Me.Width = 1000
            Else
                Me.txtComments.Text = Me.strSavedComments
                Me.txtComments.Font = Me.txtTag.Font
                Me.Width = CInt(Me.lngSavedWidth)
            End If
        End If
        Return
    End Sub

    Private Sub dlgDrawings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.MdiParent = frmMain
            If Me.WindowState = FormWindowState.Minimized Then
                Me.WindowState = FormWindowState.Normal
            End If
            Me.lngSavedWidth = Me.Width

            ' Set the items combo
            FillJobItemsCombo()
            ' Selects the first export type, so the file extension used by Create Drawings is
            ' never blank when the list has entries.
            Me.cmbExportFileType.SelectedIndex = 0
            ' Called with the default -1, so if no item is chosen yet it falls back to
            ' oSelectedLineItem.
            RefreshDrawingsGrid()
            Me.Show()


        Catch ex As Exception
            MyMsgBox("There was an Error Opening dlgDrawings_Load:", MsgBoxStyle.OkOnly, Nothing)
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Builds a new DataTable on every call and makes it the grid's data source, which resets all
    ''' ticks, Status and Filename cells. theLineItemId is only read while theJobLineItem is
    ''' Nothing: -1 means oSelectedLineItem, any other value fetches that record.
    ''' </summary>
    Private Sub RefreshDrawingsGrid(Optional ByVal theLineItemId As Integer = -1)

        Dim sOptionValue As String
        Dim arlViews As ArrayList

        'NOTE: Adding ReadOnly StatusText does NOT allow formatting datagrid columns 
        Dim rdgViews_Table As New DataTable("TableTest")
        Try
            If IsInitializing = True Then Exit Sub
            ' Cleared before the rebuild, so any invalidation caused by the new data source below
            ' does not start a second rebuild.
            needRefreshDrawingsGrid = False

            If theJobLineItem Is Nothing Then
                If theLineItemId < 0 Then
                    'use the selected item from the list view
                    theJobLineItem = oSelectedLineItem
                Else
                    'use the selected item from the job entry dialog
                    theJobLineItem = GetJobLineItemRecord(theLineItemId)
                End If
            End If
            Dim rowAvailableView As DataRow
            Dim i As Integer
            With theJobLineItem
                ' Get the model codestring
                sOptionValue = .ModelNumber
                ' With an empty model number the table keeps no columns, the grid is left empty
                ' and the caption ends in " - ".
                If sOptionValue <> "" Then
                    With .Drawings
                        ' The Codestring is set before Views is read, so the list belongs to this
                        ' model.
                        .Codestring = sOptionValue
                        ' Get the array of views
                        arlViews = .Views
                    End With
                    Dim rowViewColumn As New DataColumn("View", GetType(String))

                    rowViewColumn.MaxLength = 20
                    rowViewColumn.ReadOnly = True
                    rdgViews_Table.Columns.Add(rowViewColumn)

                    ' Boolean column shown with the caption Create. Its values decide whether the
                    ' export group is enabled and which views get a drawing.
                    rowViewColumn = New DataColumn("chkGenDrawing", GetType(Boolean))
                    rowViewColumn.Caption = "Create"
                    rdgViews_Table.Columns.Add(rowViewColumn)

                    rowViewColumn = New DataColumn("Status", GetType(String))
                    rowViewColumn.MaxLength = 10
                    rdgViews_Table.Columns.Add(rowViewColumn)

                    rowViewColumn = New DataColumn("Filename", GetType(String))
                    rowViewColumn.MaxLength = 200
                    rdgViews_Table.Columns.Add(rowViewColumn)

                    ' Adds one unticked row with an empty status for each view.
                    For i = 0 To arlViews.Count - 1
                        rowAvailableView = rdgViews_Table.NewRow()
                        rowAvailableView("View") = arlViews(i)
                        rowAvailableView("Status") = ""
                        rowAvailableView("chkGenDrawing") = False
                        rdgViews_Table.Rows.Add(rowAvailableView)
                    Next

                End If
            End With
            ' No row is ticked after a rebuild, so export stays off until a Create cell is
            ' checked.
            grpExport.Enabled = False
            Me.grdViews.DataSource = rdgViews_Table
            Me.grdViews.Text = "Available Views" & " - " & sOptionValue

        Catch ex As Exception
            MyMsgBox("There was an Error refreshing the drawings grid: " & ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Copies each row of dlgJob's line-item grid into ItemsTable and chooses the combo's starting
    ''' value. For example, with ids 5, 7 and 9 and a selected item of 7 the value is 7; with a
    ''' selected item of 12 it stays at the first id, 5. With no rows it is -1. Any error is
    ''' swallowed.
    ''' </summary>
    Private Sub FillJobItemsCombo()
        Dim theRow As DataRow
        Dim currentItemNumber As Integer = -1

        Try
            Dim column As New DataColumn("ModelCode", GetType(String))
            Me.ItemsTable.Columns.Add(column)
            column = New DataColumn("Tag", GetType(String))
            Me.ItemsTable.Columns.Add(column)
            column = New DataColumn("LineItemID", GetType(String))
            Me.ItemsTable.Columns.Add(column)
            column = New DataColumn("Comments", GetType(String))
            Me.ItemsTable.Columns.Add(column)

            ' loop through the job, adding the items
            Dim i As Integer
            Dim JobItemRow As Infragistics.Win.UltraWinGrid.UltraGridRow
            Dim itemNumber As Integer
            For i = 0 To dlgJob.grdLineItems.Rows.Count - 1
                JobItemRow = dlgJob.grdLineItems.Rows(i)
                itemNumber = CInt(JobItemRow.Cells("LineItemID").Value)
                theRow = Me.ItemsTable.NewRow()
                theRow("ModelCode") = JobItemRow.Cells("ModelCode").Value
                theRow("Tag") = JobItemRow.Cells("Tag").Value
                theRow("LineItemID") = itemNumber
                theRow("Comments") = JobItemRow.Cells("Comments").Value
                Me.ItemsTable.Rows.Add(theRow)
                ' The first row's id is the fallback when no row matches the selected item.
                If currentItemNumber < 0 Then
                    currentItemNumber = itemNumber
                End If
                If oSelectedLineItem.ItemNumber = itemNumber Then
                    currentItemNumber = itemNumber
                End If

            Next

            With Me.cmbJobItems
                .DataSource = Me.ItemsTable
                .DisplayMember = "ModelCode"
                .ValueMember = "LineItemID"
                .AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Suggest
                .AutoSuggestFilterMode = Infragistics.Win.AutoSuggestFilterMode.Contains
                ' The id is the combo's value but is hidden from the dropdown.
                .DisplayLayout.Bands(0).Columns("LineItemID").Hidden = True
                .Value = currentItemNumber
            End With

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reuses the shared oSelectedLineItem when the id is negative or matches it, and otherwise
    ''' fetches the record. It fills Tag and Comments from the chosen row and keeps the comments for
    ''' the F12 toggle. The grid rebuild is then left to the Invalidated handler.
    ''' </summary>
    Private Sub cmbJobItems_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJobItems.ValueChanged

        Dim theJobItemRow As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim lineItemId As Integer
        Dim theModelNumber As String
        Dim iRowIndex As Integer

        Try
            theJobItemRow = Me.cmbJobItems.SelectedRow
            lineItemId = CInt(Me.cmbJobItems.Value)
            iRowIndex = theJobItemRow.Index
            theModelNumber = CStr(theJobItemRow.Cells("ModelCode").Value)

            ' VB's Or is not short-circuit, so both comparisons are always evaluated.
            If lineItemId < 0 Or lineItemId = oSelectedLineItem.ItemNumber Then
                Me.theJobLineItem = oSelectedLineItem
            Else
                Me.theJobLineItem = GetJobLineItemRecord(lineItemId)
            End If

            Me.txtTag.Text = CStr(theJobItemRow.Cells("Tag").Value)
            Me.txtComments.Text = CStr(theJobItemRow.Cells("Comments").Value)
            Me.strSavedComments = Me.txtComments.Text
            Me.needRefreshDrawingsGrid = True
            ' This invalidation is what makes grdViews_Invalidated rebuild the views for the new
            ' item.
            Me.grdViews.Invalidate()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Scans every row after each cell edit, so grpExport is enabled exactly when at least one
    ''' Create box is ticked.
    ''' </summary>
    Private Sub grdViews_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdViews.AfterCellUpdate
        ' Check to see if at least one item is selected to print
        ' if not, disable the Create Drawings section

        Dim bItemsSelected As Boolean = False
        Dim i As Integer

        For i = 0 To grdViews.Rows.Count - 1
            If CBool(Me.grdViews.Rows(i).Cells("chkGenDrawing").Value) Then
                bItemsSelected = True
            End If
        Next
        grpExport.Enabled = bItemsSelected
    End Sub

    Private Sub grdViews_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdViews.MouseUp
        Me.grdViews.PerformAction(CType(44, UltraGridAction))
    End Sub

    ''' <summary>
    ''' Plain repaints do nothing, because a rebuild runs only when the combo has set
    ''' needRefreshDrawingsGrid and a line item exists. Errors are swallowed.
    ''' </summary>
    Private Sub grdViews_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles grdViews.Invalidated
        If Me.IsInitializing = True Then Exit Sub
        Try
            If theJobLineItem Is Nothing Then Exit Sub
            If Me.needRefreshDrawingsGrid Then
                Me.RefreshDrawingsGrid()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdCreateDrawings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateDrawings.Click
        Dim i As Integer
        Dim theRow As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim sFilename As String
        Dim theModelNumber As String
        Dim sFullPathFilename As String
        Dim ViewName As String
        Dim sTagName As String = ""
        Dim sFileType As String
        Dim sUserInput As String
        Dim bGenerateDrawing As Boolean
        Dim sBasicUnit As String = ""

        Try
            ' The model number is the combo's display text (ModelCode), and it also becomes the
            ' Codestring below.
            theModelNumber = cmbJobItems.Text

            With theJobLineItem
                .Drawings.AddSubstPairs("@DATE", Today.Date)
                .Drawings.AddSubstPairs("@ModelNo", theModelNumber)
                .Drawings.AddSubstPairs("@DBVersion", gDBVersion)
                .Drawings.AddSubstPairs("@JobName", dlgJob.txtFileName.Text.Trim)
                .Drawings.AddSubstPairs("@TagNo", .Tag)
                'Add basic blower unit -needed for 80xx duct else discharge is incorrect
                sBasicUnit = GetStrOption(.LongCodestring, "BasicUnit", ":")
                .Drawings.AddSubstPairs("@BasicUnit", sBasicUnit)

                .Drawings.AddSubstPairs("@PriCoil", .Coil1.Description.Trim)
                .Drawings.AddSubstPairs("@SecCoil", .Coil2.Description.Trim)
                .Drawings.AddSubstPairs("@Arrangement", .CoilConfig.Trim)
                .Drawings.SaveFileName = gsJobFileDir

                .Drawings.Codestring = theModelNumber
                ' See which ones need drawings
                For i = 0 To Me.grdViews.Rows.Count - 1
                    sTagName = ""
                    theRow = Me.grdViews.Rows(i)
                    bGenerateDrawing = CBool(theRow.Cells("chkGenDrawing").Value)
                    ViewName = theRow.Cells("View").Value.ToString.Trim
                    If bGenerateDrawing Then
                        .Drawings.AddSubstPairs("@ViewType", ViewName)

                        If txtTag.Text.Length > 0 Then sTagName = Me.txtTag.Text & " - "
                        sFileType = Me.cmbExportFileType.Text
                        ' For example, model "ABC", tag "T1", view "Front" and type "dwg" give
                        ' "ABC - T1 - Front.dwg". Without a tag the name is "ABC - Front.dwg".
                        sFilename = theJobLineItem.ModelNumber.Trim & " - " & sTagName & ViewName & "." & sFileType

                        Me.SaveDrawingFileDialog.FileName = sFilename
                        'Set save dialog to required file type
                        Me.SaveDrawingFileDialog.DefaultExt = sFileType
                        ' The first filter entry matches the chosen type, and the second allows
                        ' any file.
                        Me.SaveDrawingFileDialog.Filter = "Drawing Files (*." & sFileType & ")|*." & sFileType & "|All Files (*.*)|*.*"


                        ' Ask the user where to save the file
                        If Me.SaveDrawingFileDialog.ShowDialog(Me) <> Windows.Forms.DialogResult.Cancel Then
                            sFullPathFilename = Me.SaveDrawingFileDialog.FileName
                            .Drawings.SaveFileName = sFullPathFilename
                            Cursor.Current = Cursors.WaitCursor
                            ' On success the row shows only the file name. On failure the Filename
                            ' cell shows Drawings.ErrorMessage instead.
                            If .Drawings.CreateDrawing(sFileType, ViewName) Then
                                sUserInput = Path.GetFileName(sFullPathFilename)
                                theRow.Cells("Status").Value = "Created"
                                theRow.Cells("Filename").Value = sUserInput
                                'Now the drawing is saved as required start the appropriate viewer
                                If chkLaunchDrawingFile.Checked Then
                                    ' Opens the new file with the application the system
                                    ' associates with its type.
                                    System.Diagnostics.Process.Start(sFullPathFilename)
                                End If
                            Else
                                theRow.Cells("Status").Value = "Failed"
                                theRow.Cells("Filename").Value = .Drawings.ErrorMessage
                            End If
                        End If
                    Else
                        theRow.Cells("Status").Value = ""
                        theRow.Cells("Filename").Value = ""
                    End If
                    ' Commits this row's cell changes to the bound table before the next row.
                    theRow.Update()
                    Cursor.Current = Cursors.Default
                Next
            End With

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MyMsgBox("There was an Error creating the drawings: " & ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
        ' Resets the cursor on both the normal and the error path.
        Cursor.Current = Cursors.Default

    End Sub

End Class
