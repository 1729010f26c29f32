' Manages the options dialog: the multiplier grid, the company-setup toggle, a banner image, and a
' tab that downloads newer drawing files per unit type. Multipliers move between a two-row,
' five-column grid, the "Defaults" settings saved under the application title, global default
' values filled by LoadMultipliers, and the current job object. The file-update tab lists unit
' types whose server files are newer than the local copies, using the global FTP file map. Each
' list item's text carries its file count and KB size, which UpdateQueuedFilesSummary and
' cmdFTPUpdate_Click parse back out, so that text layout must stay the same in all three methods.
#Region ".. Imports .."

Imports System.IO
Imports GrapeCity.ActiveReports

#End Region

Partial Public Class dlgOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the grid as the user's default multipliers. Row 0 is the SO set and row 1 the QR set,
    ''' and columns 0 to 4 map to Std, 2D, 5D, 10D and 15D. PopulateMultiplierGrid and
    ''' cmdAssignMultipliersToJob use the same mapping.
    ''' </summary>
    Private Sub cmdSaveDefMult_Click(sender As Object, e As EventArgs) Handles cmdSaveDefMult.Click

        ' An exception on any key ends the save silently; keys already written before it stay
        ' saved.
        Try                     'turn off error checking


            ' Each cell value goes through RFormat before SaveSetting stores it as a string under
            ' the "Defaults" section.
            SaveSetting(My.Application.Info.Title, "Defaults", "MultiplierSOStd", RFormat(grdMultipliers.Rows(0).Cells(0).Value, 1, 5))
            SaveSetting(My.Application.Info.Title, "Defaults", "MultiplierSO2D", RFormat(grdMultipliers.Rows(0).Cells(1).Value, 1, 5))
            SaveSetting(My.Application.Info.Title, "Defaults", "MultiplierSO5D", RFormat(grdMultipliers.Rows(0).Cells(2).Value, 1, 5))
            SaveSetting(My.Application.Info.Title, "Defaults", "MultiplierSO10D", RFormat(grdMultipliers.Rows(0).Cells(3).Value, 1, 5))
            SaveSetting(My.Application.Info.Title, "Defaults", "MultiplierSO15D", RFormat(grdMultipliers.Rows(0).Cells(4).Value, 1, 5))

            SaveSetting(My.Application.Info.Title, "Defaults", "MultiplierQRStd", RFormat(grdMultipliers.Rows(1).Cells(0).Value, 1, 5))
            SaveSetting(My.Application.Info.Title, "Defaults", "MultiplierQR2D", RFormat(grdMultipliers.Rows(1).Cells(1).Value, 1, 5))
            SaveSetting(My.Application.Info.Title, "Defaults", "MultiplierQR5D", RFormat(grdMultipliers.Rows(1).Cells(2).Value, 1, 5))
            SaveSetting(My.Application.Info.Title, "Defaults", "MultiplierQR10D", RFormat(grdMultipliers.Rows(1).Cells(3).Value, 1, 5))
            SaveSetting(My.Application.Info.Title, "Defaults", "MultiplierQR15D", RFormat(grdMultipliers.Rows(1).Cells(4).Value, 1, 5))

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' LoadMultipliers must run first so that the grid shows the freshly loaded global values
    ''' rather than stale ones.
    ''' </summary>
    Private Sub cmdLoadDefMult_Click(sender As Object, e As EventArgs) Handles cmdLoadDefMult.Click

        'Load Default Multipliers
        LoadMultipliers()
        PopulateMultiplierGrid()

    End Sub
    ''' <summary>
    ''' Reverse of the save mapping: the global default values are written into row 0 (SO) and row 1
    ''' (QR), columns Std through 15D.
    ''' </summary>
    Private Sub PopulateMultiplierGrid()

        'Write Default Multipliers to MultiplierGrid
        grdMultipliers.Rows(0).Cells(0).Value = gDefaultMultiSOStd
        grdMultipliers.Rows(0).Cells(1).Value = gDefaultMultiSO2D
        grdMultipliers.Rows(0).Cells(2).Value = gDefaultMultiSO5D
        grdMultipliers.Rows(0).Cells(3).Value = gDefaultMultiSO10D
        grdMultipliers.Rows(0).Cells(4).Value = gDefaultMultiSO15D
        grdMultipliers.Rows(1).Cells(0).Value = gDefaultMultiQRStd
        grdMultipliers.Rows(1).Cells(1).Value = gDefaultMultiQR2D
        grdMultipliers.Rows(1).Cells(2).Value = gDefaultMultiQR5D
        grdMultipliers.Rows(1).Cells(3).Value = gDefaultMultiQR10D
        grdMultipliers.Rows(1).Cells(4).Value = gDefaultMultiQR15D

    End Sub
    ''' <summary>
    ''' Resets to factory values by removing the stored keys and then reloading. With nothing
    ''' stored, LoadMultipliers supplies its own values, which PopulateMultiplierGrid then shows.
    ''' </summary>
    Private Sub cmdResetToFactory_Click(sender As Object, e As EventArgs) Handles cmdResetToFactory.Click

        'Resets the multipliers to factory defined defaults.

        Try

            ' Cancel leaves before any setting is touched; only OK goes on to delete.
            If (MyMsgBox("Warning - This will Reset all Multipliers to the Factory defaults!", MsgBoxStyle.OkCancel, Nothing) = MsgBoxResult.Cancel) Then Exit Sub

            'Delete Multipliers from registry.
            Try

                ' The inner Try keeps a failed delete from skipping the reload and grid refresh
                ' below.
                DeleteSetting(My.Application.Info.Title, "Defaults", "MultiplierSOStd")
                DeleteSetting(My.Application.Info.Title, "Defaults", "MultiplierSO2D")
                DeleteSetting(My.Application.Info.Title, "Defaults", "MultiplierSO5D")
                DeleteSetting(My.Application.Info.Title, "Defaults", "MultiplierSO10D")
                DeleteSetting(My.Application.Info.Title, "Defaults", "MultiplierSO15D")

                DeleteSetting(My.Application.Info.Title, "Defaults", "MultiplierQRStd")
                DeleteSetting(My.Application.Info.Title, "Defaults", "MultiplierQR2D")
                DeleteSetting(My.Application.Info.Title, "Defaults", "MultiplierQR5D")
                DeleteSetting(My.Application.Info.Title, "Defaults", "MultiplierQR10D")
                DeleteSetting(My.Application.Info.Title, "Defaults", "MultiplierQR15D")

            Catch ex As Exception       ' Do Nothing if they don't exist in the registry


            End Try

            'Load Default Hard Coded Multipliers
            LoadMultipliers()
            PopulateMultiplierGrid()

        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Checking the box disables the company setup group and validates pricing with "RESET" in
    ''' place of the stored key. When validation fails, the price key box is emptied for new input.
    ''' </summary>
    Private Sub chkOriginalSettings_CheckedChanged(sender As Object, e As EventArgs) Handles chkOriginalSettings.CheckedChanged

        grpCompanySetup.Enabled = Not chkOriginalSettings.Checked

        Dim pPricekey As String = If(chkOriginalSettings.Checked, "RESET", gsPricingKey)

        ValidatePricing(pPricekey)

        If Not ValidatePricing(pPricekey) Then

            'Brings on Pricing ActiveTxtBox for PriceKey Value
            With txtPriceKey
                .Text = ""
            End With

        End If

    End Sub
    ''' <summary>
    ''' Rejects empty or out-of-range entries. Setting e.Cancel keeps the user in the cell until the
    ''' value is valid. For example, "0.75" passes, while "1.5" and "abc" are rejected.
    ''' </summary>
    Private Sub grdMultipliers_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles grdMultipliers.CellValidating

        ' Validate/update user entries.

        Dim sError As String

        sError = ""
        If String.IsNullOrEmpty(e.FormattedValue.ToString) Then

            sError = "Entry must not be empty."

        Else

            ' Val reads only the leading numeric part, so "0.5x" gives 0.5; the IsNumeric test on
            ' the next line is what rejects such text.
            Dim dValue As Double = Val(e.FormattedValue.ToString)
            If dValue < 0.0# Or dValue > 1.0# Or Not IsNumeric(e.FormattedValue.ToString) Then
                sError = "Entry must be between 0.0 and 1.0."
            End If

        End If

        'print error message and stay in the cell if string <> ""

        If sError <> "" Then

            MyMsgBox(sError, MsgBoxStyle.OkOnly, Nothing)
            e.Cancel = True

        End If

    End Sub
    ''' <summary>
    ''' The net multiplier group is shown only while the show-pricing box is checked.
    ''' </summary>
    Private Sub chkShowPricing_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowPricing.CheckedChanged
        grpNetMultiplier.Visible = chkShowPricing.Checked
    End Sub
    ''' <summary>
    ''' Reads the whole chosen file into a byte array, wraps it in a MemoryStream, and builds the
    ''' banner Bitmap from that, shown zoomed. Read or decode errors show a message box instead.
    ''' </summary>
    Private Sub cmdUploadImage_Click(sender As Object, e As EventArgs) Handles cmdUploadImage.Click

        Dim stream As System.IO.MemoryStream = Nothing
        Dim selectedImageFilePath As String

        ' Uses the main form's shared open dialog, so the filter set here stays on that dialog for
        ' its later uses.
        With frmMain.dlgCommonDialogOpen

            .Filter = "Image Files(*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|All files (*.*)|*.**"

            If .ShowDialog = Windows.Forms.DialogResult.OK Then

                selectedImageFilePath = .FileName

                Using stream2 As System.IO.FileStream =
                        New System.IO.FileStream(selectedImageFilePath,
                                                 System.IO.FileMode.Open,
                                                 System.IO.FileAccess.Read)

                    Try

                        Dim bytes As Byte() = New Byte(CInt(stream2.Length)) {}

                        stream2.Read(bytes, 0, CInt(stream2.Length))

                        ' Initialize the stream with the byte array that we read in.
                        stream = New System.IO.MemoryStream(bytes)

                        ' Use that to set the image for displaying 
                        picBanner.Image = New Bitmap(stream)
                        picBanner.SizeMode = PictureBoxSizeMode.Zoom

                    Catch e2 As Exception

                        MessageBox.Show("There was a problem Uploading this image.")

                    Finally

                        ' Close the stream!
                        If stream2 IsNot Nothing Then
                            stream2.Close()
                        End If

                    End Try

                End Using

            End If

        End With

    End Sub
    ''' <summary>
    ''' Copies the grid into gTheJob with the same row and column mapping as the save. Cell values
    ''' are assigned directly, without RFormat.
    ''' </summary>
    Private Sub cmdAssignMultipliersToJob_Click(sender As Object, e As EventArgs) Handles cmdAssignMultipliersToJob.Click

        'Assigns the Multipliers Object with edited multipliers.
        gTheJob.MultiplierSOStd = grdMultipliers.Rows(0).Cells(0).Value
        gTheJob.MultiplierSO2D = grdMultipliers.Rows(0).Cells(1).Value
        gTheJob.MultiplierSO5D = grdMultipliers.Rows(0).Cells(2).Value
        gTheJob.MultiplierSO10D = grdMultipliers.Rows(0).Cells(3).Value
        gTheJob.MultiplierSO15D = grdMultipliers.Rows(0).Cells(4).Value

        gTheJob.MultiplierQRStd = grdMultipliers.Rows(1).Cells(0).Value
        gTheJob.MultiplierQR2D = grdMultipliers.Rows(1).Cells(1).Value
        gTheJob.MultiplierQR5D = grdMultipliers.Rows(1).Cells(2).Value
        gTheJob.MultiplierQR10D = grdMultipliers.Rows(1).Cells(3).Value
        gTheJob.MultiplierQR15D = grdMultipliers.Rows(1).Cells(4).Value

    End Sub
    ''' <summary>
    ''' Activated fires each time the dialog regains focus, so these visibility rules and folder
    ''' texts are reapplied every time. The assign button appears only while dlgJob is visible.
    ''' </summary>
    Private Sub dlgOptions_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        cmdAssignMultipliersToJob.Visible = dlgJob.Visible

        'Option Tab Resources
        '--->.General 
        tabOptions.Tabs(0).Visible = ((giProductMask And 256) <> 0)
        ' The General tab and the database folder box depend on bit 256 of giProductMask.
        tabOptions.Tabs(0).Enabled = ((giProductMask And 256) <> 0)
        txtDatabaseFolder.Visible = ((giProductMask And 256) <> 0)

        'Populate Defaults
        txtDatabaseFolder.Text = gsDBDataFileDir

        ' All three folder boxes are set to the application's own directory.
        txtIPMModelsFolder.Text = My.Application.Info.DirectoryPath
        txtDXFFilesFolder.Text = My.Application.Info.DirectoryPath
        txtSubmittalsFolder.Text = My.Application.Info.DirectoryPath

    End Sub
   
    ''' <summary>
    ''' Rebuilds lstUnitTypes with "(Select All)" as item 0, then one item per unit type that passes
    ''' the product masks and has file info. Item text looks like "ABC (Files: 3 Size: 120 KB)
    ''' (Direct)". Split on spaces, index 0 is the unit type, index 2 the count and index 4 the KB
    ''' size, so a unit type containing a space would shift these positions.
    ''' </summary>
    Private Sub OptionsLoadUnitTypes()

        'Gets a collection of all unit types in the price table and lists them in the Selector Control(s)
        '   This populates MultiGrid lstUnitTypes in the Options Screen.
        Dim unitTypesTableAdapter As New Unit_ConfiguratorDataSetTableAdapters.UnitTypesTableAdapter
        Dim dr As DataRow
        Dim drs As DataRowCollection
        Dim firstRow As Integer
        Dim sValue As String
        Dim i As Integer
        Dim numberOfFiles As Double
        Dim sizeOfFiles As Double

        ' Any error jumps to ErrorHand, which shows two message boxes; the list keeps whatever
        ' items were added before the error.
        On Error GoTo ErrorHand

        '******************* Load Unit Types from data file *******************

        ' Reset List of UnitTypes
        Do Until lstUnitTypes.Items.Count = 0
            ' Removes the front item until none remain, emptying the list.
            lstUnitTypes.Items.RemoveAt(0)
        Loop

        ' Add a (Select All) entry
        firstRow = 0
        sValue = "(Select All)"
        ' Items are keyed by integer: 0 for "(Select All)" and i + 1 for data rows.
        lstUnitTypes.Items.Add(firstRow, sValue)

        'Add All UnitTypes
        Dim count As Integer = unitTypesTableAdapter.GetData.Count

        drs = unitTypesTableAdapter.GetData.Rows

        For i = 0 To count - 1

            numberOfFiles = 0.0#
            sizeOfFiles = 0.0#

            dr = drs(i)
            sValue = dr("UnitType") & " (" & dr("DriveType") & ", Generation: " & dr("CurrentGeneration") & ")"

            ' The three masks are combined with bitwise And, so a row is kept only if its category
            ' shares a bit with both masks. For example, 5 And 4 And 6 = 4, which is greater than
            ' 0. AndAlso skips the FTP lookup when the mask test fails.
            If (dr("ProductCategory") And giProductMask And gDBProductMask) > 0 AndAlso CollectFTPFileInfo(dr("UnitType"), numberOfFiles, sizeOfFiles) = True Then

                ' Int floors the result: 2500 bytes / 1024 = 2.44, which becomes 2 KB.
                Dim iSizeOfFiles As Integer = CInt(Int(sizeOfFiles / 1024)) ' convert to KB
                Dim sSize As String = String.Format(String.Format(" (Files: {0} Size: {1} KB)", numberOfFiles, iSizeOfFiles))
                sValue = dr("UnitType") & sSize & " (" & dr("DriveType") & ")"

                'Add UnitType
                lstUnitTypes.Items.Add(i + 1, sValue)

            End If

        Next

        Exit Sub

        '************************ Catch Error ******************************

ErrorHand:
        MyMsgBox("There was an Error in OptionsLoadUnitTypes():")
        MyMsgBox(Err.Description & ", " & Err.Number & ", " & Err.Source & ", " & Err.LastDllError)

    End Sub
    ''' <summary>
    ''' Adds the count and bytes of this unit type's files whose server date is newer than the local
    ''' date into the ByRef arguments, which the caller zeroes beforehand. It returns True when FTP
    ''' is available and the view lists at least one file, even if none are newer. It returns False
    ''' otherwise or on any error.
    ''' </summary>
    Private Function CollectFTPFileInfo(theUnitType As String, ByRef numberOfFiles As Double, ByRef sizeOfFiles As Double) As Boolean

        Dim FTPFileMap As FTPFileMapRecord
        Dim ds As DataSet

        Try
            If CBool(gFtpClient.FTPAvailable) = True Then

                ' Apostrophes are doubled so that a unit type containing one stays inside the SQL
                ' string literal.
                ds = CalcDataRunQuery($"SELECT distinct FileName FROM [DwgDrawingView] WHERE [DwgDrawingView].UnitType = '{Replace(theUnitType, "'", "''")}'")

                If ds.Tables(0).Rows.Count > 0 Then

                    For Each drv As DataRow In ds.Tables(0).Rows
                        Dim fileName As String = drv("FileName").ToString()
                        ' A file missing from the map comes back with a server date of MinValue
                        ' and a local date of MaxValue, so it is never counted.
                        FTPFileMap = LookUpFileName(fileName)
                        Dim iFileSize As Integer = CInt(FTPFileMap.FtpFileSize)
                        Dim ftpFileDate As Date = FTPFileMap.FtpFileDate
                        Dim localFileDate As Date = FTPFileMap.LocalFileDate

                        If ftpFileDate > localFileDate Then
                            numberOfFiles += 1
                            sizeOfFiles += iFileSize
                        End If

                    Next

                    Return True

                Else
                    Return False
                End If

            End If

        Catch ex As Exception
            Return False
        End Try

        Return False

    End Function
    ''' <summary>
    ''' Searches the global map linearly. The search key is lowercased and trimmed, but stored
    ''' Filename values are compared as they are, so entries match only if stored that way. With no
    ''' match, it returns a default record whose dates can never look newer.
    ''' </summary>
    Private Function LookUpFileName(fileName As String) As FTPFileMapRecord

        Dim theFTPFileMap As FTPFileMapRecord
        Dim searchKey As String = fileName.ToLower.Trim()

        With theFTPFileMap
            .Filename = ""
            .FtpFileSize = 0
            .FtpFileDate = Date.MinValue
            .LocalFileDate = Date.MaxValue
        End With

        For Each p As FTPFileMapRecord In glstFTPFileMap

            If p.Filename = searchKey Then
                Return p
            End If

        Next

        Return theFTPFileMap

    End Function
    ''' <summary>
    ''' Skipped while IsInitializing is set. A change to item 0 is copied to every other item, and
    ''' the totals are recomputed after any change.
    ''' </summary>
    Private Sub lstUnitTypes_ItemCheckStateChanged(sender As Object, e As Infragistics.Win.UltraWinListView.ItemCheckStateChangedEventArgs) Handles lstUnitTypes.ItemCheckStateChanged

        If IsInitializing Then Exit Sub

        ' Propagate (Select All) check state to every row.
        If e.Item IsNot Nothing AndAlso e.Item.Index = 0 Then

            Dim itemCheckState As CheckState = e.Item.CheckState

            For Each li As Infragistics.Win.UltraWinListView.UltraListViewItem In lstUnitTypes.Items

                If li.Index > 0 Then
                    li.CheckState = itemCheckState
                End If

            Next

        End If

        UpdateQueuedFilesSummary()

    End Sub
    ''' <summary>
    ''' Tab index 4 is the file-update tab. The FTP map is built only on the first visit when it is
    ''' empty, but the list and totals are rebuilt on every visit.
    ''' </summary>
    Private Sub tabOptions_ActiveTabChanged(sender As Object, e As Infragistics.Win.UltraWinTabControl.ActiveTabChangedEventArgs) Handles tabOptions.ActiveTabChanged

        Dim activateNumber As Integer = tabOptions.ActiveTab.Index

        If activateNumber = 4 Then
            Cursor = Cursors.WaitCursor

            ' Ensure the FTP file map has been initialized before updating UnitList
            If glstFTPFileMap.Count = 0 Then
                FTPInitialization()
            End If

            OptionsLoadUnitTypes()
            UpdateQueuedFilesSummary()
            Cursor = Cursors.Default

        End If

    End Sub
    ''' <summary>
    ''' Totals the count and KB size parsed from each checked item's text. "(Select All)" splits
    ''' into only two parts, so the Length &gt; 5 test leaves it out. For example, checked items
    ''' with sizes 120 and 30 give a total of 150 KB.
    ''' </summary>
    Private Sub UpdateQueuedFilesSummary()

        Dim numberOfFiles As Double = 0.0#
        Dim sizeOfFiles As Double = 0.0#

        Try

            ' Iterate through and accumulate number and size of checked unittypes
            For Each li As Infragistics.Win.UltraWinListView.UltraListViewItem In lstUnitTypes.Items

                If li.CheckState = CheckState.Checked Then

                    Dim items As String() = Split(li.Text, " ")

                    'Number
                    If items.Length > 5 Then
                        Dim iFiles As Integer = CInt(Val(items(2)))
                        Dim iSize As Integer = CInt(Val(items(4)))
                        numberOfFiles += iFiles
                        sizeOfFiles += iSize
                    End If

                End If

            Next

            ' Any parse error is swallowed, leaving the label with its previous text.
            lblQueuedFiles.Text = String.Format(String.Format("Number of files: [{0}]   Total size of files: [{1} KB]", numberOfFiles, sizeOfFiles))

        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Downloads each checked unit type in list order and stops at the first one that returns
    ''' False, which happens when the user cancels. The map, list and totals are rebuilt afterwards
    ''' whether or not every download succeeded.
    ''' </summary>
    Private Sub cmdFTPUpdate_Click(sender As Object, e As EventArgs) Handles cmdFTPUpdate.Click

        'Downloads the updated files of the checked unit types.

        Dim proceed As Boolean

        Try
            '---> Loop here checking for unit type to do updates.
            For Each li As Infragistics.Win.UltraWinListView.UltraListViewItem In lstUnitTypes.Items

                If li.CheckState = CheckState.Checked Then

                    Dim items As String() = Split(li.Text, " ")

                    If items.Length > 5 Then

                        Dim unitType As String = items(0)
                        Dim numberOfFiles As Integer = CInt(Val(items(2)))
                        Dim sizeOfFiles As Integer = CInt(Val(items(4)) * 1024)

                        proceed = FTPDownloadUnitType(unitType, numberOfFiles, sizeOfFiles)

                        If proceed = False Then Exit For

                    End If

                End If

            Next

        Catch
        End Try

        'Update and then hide Update button.
        Cursor = Cursors.WaitCursor
        FTPInitialization()
        OptionsLoadUnitTypes()
        UpdateQueuedFilesSummary()
        Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Goes through the whole global map and picks this unit type's entries that have a newer
    ''' server date and appear in the server listing. Each file is downloaded into the application
    ''' folder, stamped with the server time, and, if ReplaceInZip succeeds, moved into the zip by
    ''' deleting the local copy. It returns False only when cancelled.
    ''' </summary>
    Private Function FTPDownloadUnitType(ByRef unitType As String, numFiles As Integer, sizeOfFiles As Integer) As Boolean

        'FTPClient gFtpClient object defined in Global Points to root folder (Send_Receive_Files). 
        '   Folder is set subfolder (DXFFiles) in ModStart and all downloades are performed there.
        Dim dxfZip As PribeVo.ZipFile = OpenDXFZipFile()
        Dim dxfFileZipped As String
        Dim numberOfFilesProcessed As Integer
        Dim totalFileSize As Integer
        Dim percentComplete As Double
        Dim localFileName As String
        Dim finishSuccess As Boolean

        Try

            'Initialize
            numberOfFilesProcessed = 0
            totalFileSize = 0
            percentComplete = 0.0#
            finishSuccess = True

            With progUpdatedFiles

                ' Set Min to 0 and Max to 100 (% of progress).
                .Minimum = 0
                .Maximum = 100

                totalFileSize = 0
                .Value = totalFileSize

                If CBool(gFtpClient.FTPAvailable) = True Then

                    'Loop through File List and download new files
                    For Each f As FTPFileMapRecord In glstFTPFileMap

                        ' DoEvents lets the KeyDown handler set cancelledFTP during the loop. The
                        ' flag is cleared on use so that the next run is not cancelled
                        ' immediately.
                        Application.DoEvents()

                        ' Check if user clicked Escape to cancel
                        If cancelledFTP = True Then
                            cancelledFTP = False
                            finishSuccess = False
                            Exit For
                        End If

                        If f.UnitType = unitType AndAlso f.FtpFileDate > f.LocalFileDate Then


                            dxfFileZipped = f.Filename
                            If CBool(gFtpClient.FTPDirectoryDetailList.FileExists(dxfFileZipped)) = True Then

                                Dim ftpFileDate As Object = gFtpClient.FTPDirectoryDetailList.FileDateTime(dxfFileZipped)
                                numberOfFilesProcessed += 1
                                totalFileSize += f.FtpFileSize
                                ' Progress is computed in bytes. For example, 51200 of 102400
                                ' bytes gives 50 %.
                                percentComplete = totalFileSize / sizeOfFiles * 100.0#
                                .Value = CInt(Math.Min(100.0#, Int(percentComplete)))
                                .Refresh()

                                'Attempt to match filename to file in data folder.
                                If InStr(dxfFileZipped, "\") <> 0 Then
                                    localFileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, dxfFileZipped)
                                Else
                                    localFileName = My.Application.Info.DirectoryPath & "\" & Trim(dxfFileZipped)
                                End If

                                ' A name that resolves outside the application folder, such as
                                ' "..\x.dxf", is skipped.
                                If Not IsPathInFolder(localFileName, My.Application.Info.DirectoryPath) Then Continue For

                                If gFtpClient.Download(dxfFileZipped, localFileName, True) AndAlso File.Exists(localFileName) Then
                                    ' Stamping the file with the server time makes its local date
                                    ' equal the server's.
                                    File.SetLastWriteTime(localFileName, CDate(ftpFileDate))
                                    If dxfZip IsNot Nothing AndAlso dxfZip.ReplaceInZip(localFileName) Then
                                        File.Delete(localFileName)
                                    End If
                                End If

                            End If

                        End If

                    Next

                End If

                ' The progress bar returns to 0 once the unit type's loop has finished.
                .Value = 0

            End With

        Catch
        End Try

        ' The zip is closed on every path, including after an error caught above.
        If dxfZip IsNot Nothing Then dxfZip.Close()
        Return finishSuccess

    End Function
    ''' <summary>
    ''' Checks whether filePath resolves to a location inside folder. GetFullPath resolves ".."
    ''' segments, and exactly one trailing separator is added so that "C:\App" does not match
    ''' "C:\AppOther\f". Any path GetFullPath rejects returns False.
    ''' </summary>
    Private Function IsPathInFolder(filePath As String, folder As String) As Boolean
        Try
            Dim basePath As String = System.IO.Path.GetFullPath(folder.TrimEnd("\"c, "/"c) & "\")
            Dim fullPath As String = System.IO.Path.GetFullPath(filePath)
            Return fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
        Catch
            Return False
        End Try
    End Function
    Private Sub dlgOptions_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape only raises a flag, which the download loop reads between files; Windows Forms
        ' delivers this event to the form while a child control has focus only when KeyPreview is
        ' on.
        If e.KeyCode = Keys.Escape Then
            cancelledFTP = True
        End If
    End Sub
    Private Sub txtFTPBaseDate_ValueChanged(sender As Object, e As EventArgs) Handles txtFTPBaseDate.ValueChanged
        ' The list-update button is shown only when the chosen date's text differs from the
        ' client's base date as a short date and FTP is available. Plain And evaluates both sides.
        cmdFTPUnitListUpdate.Visible = (gFtpClient.BaseDate.ToShortDateString <> txtFTPBaseDate.Text) And CBool(gFtpClient.FTPAvailable)
    End Sub

End Class
