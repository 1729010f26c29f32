' Merges a queue of DXF files into one drawing. Callers queue each file with an insertion point,
' an offset, a scale and a semicolon-separated substitution string. CreateDrawing then walks the
' queue in order, gets each file into the application directory through modPerfTools, and hands it
' to AddDfxFileToModel. That method loads the file, replaces tokens in its text, tables,
' dimensions and block text through ReplaceToken, copies the entities into a new block named after
' the file, and inserts that block into the shared model. The finished model is written as DXF or
' passed to ExportDrawing for PDF or a raster image. The queue lasts across calls until Reset.
Imports WW.Cad.IO
Imports WW.Cad.Drawing
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Base
Imports WW.Cad

Public Class clsDxfDrawing

    Private mstrView As String
    Private mstrDescription As String
    Private mStrMessage As String

#Region " .Save As... variables"
    ''' <summary>
    ''' SaveFilePath and SaveFileName are joined by CreateDrawing into the output name; a blank path
    ''' leaves the name relative to the current directory.
    ''' </summary>
    Private mstrSaveFilePath As String
    Private mstrSaveFileName As String
    Private mstrSaveFileExtension As String
#End Region

#Region " Add DXF files to collection "
    ''' <summary>
    ''' Seven parallel collections, indexed from 1. AddDXFtoCollection appends to all of them
    ''' together, so item n of each describes the nth queued file, and CreateDrawing reads them by
    ''' that shared index.
    ''' </summary>
    Private mstrDXFFilenames As Collection
    Private mdblDXFInsertX As Collection
    Private mdblDXFInsertY As Collection
    Private mdblDXFOffsetX As Collection
    Private mdblDXFOffsetY As Collection
    Private mdblDXFScale As Collection
    Private mstrDXFSubStrings As Collection
#End Region


#Region " ===== Properties ===== "
    Public Property SaveFilePath() As String
        Get
            Return mstrSaveFilePath
        End Get
        Set(ByVal Value As String)
            mstrSaveFilePath = Value
        End Set
    End Property
    Public Property SaveFileName() As String
        Get
            Return mstrSaveFileName
        End Get
        Set(ByVal Value As String)
            mstrSaveFileName = Value
        End Set
    End Property
    Public Property SaveFileExtension() As String
        Get
            Return mstrSaveFileExtension
        End Get
        Set(ByVal Value As String)
            mstrSaveFileExtension = Value
        End Set
    End Property
    ''' <summary>
    ''' The same file name that CreateDrawing passes as a literal to modPerfTools.EstablishDXFFile,
    ''' placed in the application directory.
    ''' </summary>
    Public ReadOnly Property ZipFileName() As String
        Get
            Return My.Application.Info.DirectoryPath & "\DXFFiles.dat"
        End Get
    End Property
    Public ReadOnly Property ZipMethod() As Byte
        Get
            Return 6
        End Get
    End Property
    ''' <summary>
    ''' Empty after each CreateDrawing call unless a queued file with a non-blank name could not be
    ''' found; it then names that file.
    ''' </summary>
    Public ReadOnly Property Message() As String
        Get
            Return mStrMessage
        End Get
    End Property
#End Region

#Region "Create Drawing Methods"
    'Create a DXF drawing 
    Public Function CreateDrawing(Optional ByVal theExtent As String = "DXF") As Boolean
        ' Builds the drawing described by the queue and returns True only when output was written
        ' as DXF or in a format from the export list. Any other extension goes to ExportDrawing
        ' and returns False. Any exception shows a message box and also returns False.
        Dim fetch As New Utilities.FTP.FTPclient
        Dim strFullPath As String
        Dim strFileNameTemp As String

        Dim intIndex As Integer

        Dim boolIsMissingFile As Boolean = False

        mStrMessage = ""

        CreateDrawing = False

        Try
            'Step 1 - Create an empty DXFmodel
            Dim dxfAdded As DxfModel = New DxfModel
            ' Running offsets that are added to later insert points; they start at zero, so the
            ' first file lands exactly at its own insert point.
            Dim offsetX As Double = 0
            Dim offsetY As Double = 0


            'Step 2 - Loop thru the DXFfiles collection
            '            initialize the strings
            strFileNameTemp = My.Application.Info.DirectoryPath & "\"
            Dim filePath As String = mstrSaveFilePath
            Dim fileName As String = mstrSaveFileName
            ' For export formats ExportDrawing replaces this name's extension with its own, so
            ' only the DXF path uses the name exactly as given.
            If Not String.IsNullOrEmpty(filePath) Then fileName = System.IO.Path.Combine(filePath, fileName)

            CreateDrawing = False
            boolIsMissingFile = False

            '          loop thru
            For intIndex = 1 To mstrDXFFilenames.Count

                'Clear the previous string, build new one
                strFullPath = strFileNameTemp & mstrDXFFilenames.Item(intIndex)

                'Process files
                Dim filesPulled As Boolean = modPerfTools.EstablishDXFFile("DXFFiles.dat", strFullPath, fetch)

                ' Each queued name is resolved against the application directory, and
                ' EstablishDXFFile reports whether it pulled the file so the copy can be deleted
                ' below. A file with a non-blank name that still does not exist stops the loop. A
                ' blank entry is skipped silently, because its path is then just the directory.
                If My.Computer.FileSystem.FileExists(strFullPath) Then

                    'parameters for each dxf file to add
                    Dim dblInsertX As Double = CDbl(mdblDXFInsertX.Item(intIndex))
                    Dim dblInsertY As Double = CDbl(mdblDXFInsertY.Item(intIndex))
                    Dim dblOffsetX As Double = CDbl(mdblDXFOffsetX.Item(intIndex))
                    Dim dblOffsetY As Double = CDbl(mdblDXFOffsetY.Item(intIndex))
                    Dim dblScaleFactor As Double = CDbl(mdblDXFScale.Item(intIndex))
                    Dim strSubstitutions As String = CStr(mstrDXFSubStrings.Item(intIndex))

                    'Offset the DXF file position based on the previous DXFfile offset values
                    Dim actualInsertPointX As Double = dblInsertX
                    Dim actualInsertPointY As Double = dblInsertY
                    ' The running offset applies only to files whose own offset on that axis is
                    ' non-zero; a zero offset means absolute placement. Example: A (insert 0,
                    ' offsetX 10), B (insert 0, offsetX 5), C (insert 2, offsetX 0). A lands at 0
                    ' and the total becomes 10, B lands at 10 and the total becomes 15, and C
                    ' lands at 2 with the total staying 15.
                    If dblOffsetX <> 0 Then actualInsertPointX = actualInsertPointX + offsetX
                    If dblOffsetY <> 0 Then actualInsertPointY = actualInsertPointY + offsetY


                    'Step 3 - Load the dxf file and add to the dxf model
                    dxfAdded = AddDfxFileToModel(strFullPath, dxfAdded, New WW.Math.Point3D(actualInsertPointX, actualInsertPointY, 0), dblScaleFactor, strSubstitutions, offsetX, offsetY)

                    ' AddDfxFileToModel gets the totals from before this file's own offset and
                    ' uses them to shift X and Y substitution values. It returns Nothing only when
                    ' loading or merging threw; that stops the loop without setting Message, and
                    ' nothing is written.
                    If dxfAdded Is Nothing Then
                        boolIsMissingFile = True
                    End If

                    'Step 4 - Offset the DXFfile relative to the current DXF file
                    If dblOffsetX <> 0 Then offsetX = offsetX + dblOffsetX
                    ' The totals grow after the file is placed, so a file's own offset moves only
                    ' the files that follow it.
                    If dblOffsetY <> 0 Then offsetY = offsetY + dblOffsetY

                Else
                    If mstrDXFFilenames.Item(intIndex).ToString.Length <> 0 Then
                        Dim msg As String = String.Format("Missing Filename=[{0}]", mstrDXFFilenames.Item(intIndex))
                        mStrMessage = msg


                        ' Dropping the model makes the check after the loop skip writing, so a
                        ' partial drawing is never saved.
                        dxfAdded = Nothing
                        CreateDrawing = False
                        boolIsMissingFile = True
                    End If

                End If

                'Process files
                If filesPulled Then
                    ' Pulled copies are deleted whether or not they were merged, including the
                    ' file that stopped the loop.
                    modPerfTools.DeleteFile(strFullPath)
                End If

                If boolIsMissingFile Then Exit For
            Next

            'If all files in the DXFfile are good then create file
            If dxfAdded Is Nothing = False Then
                If theExtent = "DXF" Then
                    'Step 5 create the model
                    DxfWriter.Write(fileName, dxfAdded, False)
                    CreateDrawing = True
                Else
                    ExportDrawing(theExtent, fileName, dxfAdded)
                    ' ExportDrawing returns no result, so success is judged by whether the format
                    ' is one it writes; this list matches its cases.
                    CreateDrawing = Array.IndexOf(New String() {"PDF", "BMP", "GIF", "TIFF", "PNG", "JPG"}, theExtent) >= 0
                End If
            End If

        Catch ex As Exception
            ' Write failures end up here as well, and the result stays False.
            MsgBox("Could NOT generate drawing.  Was file currently opened?", MsgBoxStyle.Critical, "Drawing Creation")
        End Try

        Return CreateDrawing
    End Function 

    'Add DXF file to model
    Public Function AddDfxFileToModel(ByVal filePath As String, ByRef model As DxfModel, _
                                    ByVal position As WW.Math.Point3D, Optional ByVal scaleFactor As Double = 0, _
                                    Optional ByVal strSubString As String = "", _
                                    Optional ByVal addedOffsetX As Double = 0, Optional ByVal addedOffsetY As Double = 0) As DxfModel
        ' Returns the same model it was given, now with one new block and one insert, or that
        ' model unchanged if Dir cannot find the file. It returns Nothing on any exception. A
        ' scaleFactor of 0 keeps the insert's default scale.
        Dim dxfToAdd As DxfModel = New DxfModel
        Dim search As String
        ' Maps each token name to its replacement text; it is built from strSubString before the
        ' file is read.
        Dim textSubstitutions As New Dictionary(Of String, String)

        Try

            search = strSubString

            'add offsets to position
            Dim pvtName As String
            Dim pvtString As String
            Dim pvtName2 As String
            Dim pvtString2 As String

            ' Each pass takes one name/value pair from the ";"-separated list. The loop ends only
            ' once CutStrPair has used up search.
            While search.Length > 0
                pvtName = ""
                pvtString = ""

                'Build the substitution strings
                CutStrPair(search, pvtName, pvtString, ";")

                'offset text string    
                pvtName2 = pvtName
                pvtString2 = pvtString

                ' Names of exactly four characters whose third character is X or Y get the
                ' absolute running offset added to their number. Example: a name with "x" as its
                ' third character, value "12.5" and addedOffsetX -10: Val gives 12.5, plus 10 is
                ' 22.5, stored back as the text "22.5". Val reads only a leading number, so
                ' non-numeric text counts as 0.
                If addedOffsetX <> 0 And pvtName2.Length = 4 Then
                    If Mid(pvtName2, 3, 1).ToUpper = "X" Then
                        pvtString2 = Val(pvtString2) + System.Math.Abs(addedOffsetX)
                    End If
                End If

                If addedOffsetY <> 0 And pvtName2.Length = 4 Then
                    If Mid(pvtName2, 3, 1).ToUpper = "Y" Then
                        pvtString2 = Val(pvtString2) + System.Math.Abs(addedOffsetY)
                    End If
                End If

                'add to collection for value substitution
                If textSubstitutions.ContainsKey(pvtName2) Then
                    ' Removing first lets a repeated name keep its later value instead of throwing
                    ' on Add.
                    textSubstitutions.Remove(pvtName2)
                End If

                textSubstitutions.Add(pvtName2, pvtString2)

            End While

            'Step 3a - Read the DXF file
            If Dir(filePath, FileAttribute.Normal) <> "" Then
                ' Reached only when Dir finds the file; otherwise no block or insert is added.
                dxfToAdd = DxfReader.Read(filePath)

                'Step 3b - Convert DXF file to a block and add to model
                Dim filename As String = System.IO.Path.GetFileNameWithoutExtension(filePath)
                Dim dxfTomodel As Tables.DxfBlock = New Tables.DxfBlock(filename)

                For Each oSubString As KeyValuePair(Of String, String) In textSubstitutions
                    Dim realName As String = oSubString.Key
                    Dim realValue As String = oSubString.Value
                Next

                ' The clone context is bound to the destination model with CloneMissing and
                ' clashing-block renaming. The copied entities are therefore resolved against
                ' model rather than against the loaded file.
                Dim context As New CloneContext(model, ReferenceResolutionType.CloneMissing)
                context.RenameClashingBlocks = True

                '        Clone the DXF entities in the block, collect all the DXF entities
                '        not marked for deletion.
                For Each entity As DxfEntity In dxfToAdd.Entities

                    ' Tokens are replaced in the loaded entities themselves, before cloning, so
                    ' the copies in the new block carry the replaced text.
                    If entity.EntityType = "ACAD_TABLE" Then
                        Dim DxftoTable As DxfTable = DirectCast(entity, DxfTable)

                        Dim DxftoRow As DxfTableRow
                        For Each DxftoRow In DxftoTable.Rows

                            Dim DxftoCell As DxfTableCell
                            For Each DxftoCell In DxftoRow.Cells

                                Dim tableValue As DxfTableCellContent
                                For Each tableValue In DxftoCell.Contents
                                    Dim dxfVal As DxfValue = tableValue.Value

                                    ' Every cell value is converted to text and stored back as a
                                    ' string, even if nothing was replaced.
                                    Dim workString As String = dxfVal.Value.ToString
                                    Dim newTableString As String = ReplaceToken(workString, textSubstitutions)

                                    dxfVal.SetValue(newTableString)
                                Next
                            Next

                        Next

                        ' Rebuilds the table's graphics so the displayed table matches the
                        ' rewritten cells.
                        DxftoTable.GenerateBlock()

                    End If

                    ' The table test is a separate If, so a table also passes through this chain,
                    ' where it matches none of the names.
                    If entity.EntityType = "MTEXT" Then
                        Dim DxftoMText As DxfMText = DirectCast(entity, DxfMText)
                        Dim workString As String = DxftoMText.Text
                        Dim newTableString As String = ReplaceToken(workString, textSubstitutions)

                        DxftoMText.Text = newTableString

                    ElseIf entity.EntityType = "TEXT" Then
                        Dim DxftoText As DxfText = DirectCast(entity, DxfText)
                        Dim workString As String = DxftoText.Text
                        Dim newTableString As String = ReplaceToken(workString, textSubstitutions)

                        DxftoText.Text = newTableString

                    ElseIf entity.EntityType = "DIMENSION" Then
                        Dim DxftoText As DxfDimension = DirectCast(entity, DxfDimension)
                        Dim workString As String = DxftoText.Text
                        Dim newTableString As String = ReplaceToken(workString, textSubstitutions)
                        DxftoText.Text = newTableString

                        'need to clear wwCad dimension block and regenerate block
                        'i.e. clear out the block within a dimension entity
                        If workString <> DxftoText.Text Then
                            ' Dimension graphics are rebuilt only when the replacement changed the
                            ' text; untouched dimensions stay as loaded.
                            DxftoText.GenerateBlock()
                        End If
                    ElseIf entity.EntityType = "INSERT" Then

                        Dim dxfInsertEntity As DxfInsert = DirectCast(entity, DxfInsert)

                        ' Only entities directly inside the inserted block are rewritten; inserts
                        ' and tables nested in that block are not visited.
                        For Each eInBlock As DxfEntity In dxfInsertEntity.Block.Entities
                            If eInBlock.EntityType = "MTEXT" Then
                                Dim DxftoMText As DxfMText = DirectCast(eInBlock, DxfMText)
                                Dim workString As String = DxftoMText.Text
                                Dim newTableString As String = ReplaceToken(workString, textSubstitutions)

                                DxftoMText.Text = newTableString

                            ElseIf eInBlock.EntityType = "TEXT" Then
                                Dim DxftoText As DxfText = DirectCast(eInBlock, DxfText)
                                Dim workString As String = DxftoText.Text
                                Dim newTableString As String = ReplaceToken(workString, textSubstitutions)

                                DxftoText.Text = newTableString

                            ElseIf eInBlock.EntityType = "DIMENSION" Then
                                Dim DxftoText As DxfDimension = DirectCast(eInBlock, DxfDimension)
                                Dim workString As String = DxftoText.Text
                                Dim newTableString As String = ReplaceToken(workString, textSubstitutions)
                                DxftoText.Text = newTableString

                                'need to clear wwCad dimension block and regenerate block
                                'i.e. clear out the block within a dimension entity
                                If workString <> DxftoText.Text Then
                                    DxftoText.GenerateBlock()
                                End If
                            End If
                        Next

                    End If


                    'clone entity
                    Dim clonedEntity As DxfEntity = DirectCast(entity.Clone(context), DxfEntity)
                    dxfTomodel.Entities.Add(clonedEntity)
                Next
                ' References collected while cloning are resolved once, after every entity has
                ' been copied and before the block joins the model.
                context.ResolveReferences()
                model.Blocks.Add(dxfTomodel)

                'Step 3c - Create an insert of the block in the model
                Dim insert As DxfInsert = New DxfInsert(dxfTomodel, position)

                ' A uniform scale on all three axes; 0 leaves the insert unscaled.
                If scaleFactor <> 0 Then
                    Dim scaleVector As WW.Math.Vector3D = New WW.Math.Vector3D(scaleFactor, scaleFactor, scaleFactor)
                    insert.ScaleFactor = scaleVector
                End If

                model.Entities.Add(insert)

            End If

            ' The loaded file's model is disposed; model keeps only the clones.
            dxfToAdd.Dispose()

            Return model

        Catch ex As Exception
            Return Nothing

        End Try

    End Function

    'This method implements saving logic
    Public Sub ExportDrawing(ByVal Format As String, ByVal filename As String, ByVal model As DxfModel)
        ' Begin with stripping off the extension if present. We'll take care of the
        ' format-specific extension ourselves.
        Dim filenameBase As String = _
        System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(filename)) + _
        "\" + _
        System.IO.Path.GetFileNameWithoutExtension( _
        System.IO.Path.GetFullPath(filename))
        ' Writes model beside filename, replacing its extension with the one for Format. PDF uses
        ' the vector exporter on one page; BMP, GIF, TIFF, PNG and JPG encode a bitmap rendered
        ' from the model.
        Dim outStream As System.IO.Stream = Nothing

        If Format = "PDF" Then
            ' For PDF use the PDF exporter.
            ' Calculate the model bounds and transform, so the model gets shown
            ' centered on the page.
            Dim calcBounds As BoundsCalculator = New BoundsCalculator()
            calcBounds.GetBounds(model)
            Dim modelBounds As WW.Math.Bounds3D = calcBounds.Bounds
            ' PaperSize is in hundredths of an inch, so dividing by 100 gives inches, and
            ' multiplying by 72 gives PDF points. For LetterRotated (11 by 8.5 in) with 0.5 in
            ' margins, the target box runs from 36,36 to 756,576 points, with the anchor at
            ' 396,576.
            Dim paper As System.Drawing.Printing.PaperSize = PaperSizes.GetPaperSize(System.Drawing.Printing.PaperKind.LetterRotated)
            Dim pageWidth As Single = paper.Width / 100.0F
            Dim pageHeight As Single = paper.Height / 100.0F
            Dim margin As Single = 0.5F
            ' Fits the model bounds into the margin box. The model point at the centre X and
            ' Corner2's Y is mapped onto the anchor at the top centre of the page.
            Dim modelTransform As WW.Math.Matrix4D = DxfUtil.GetScaleTransform(modelBounds.Corner1, modelBounds.Corner2, _
                New WW.Math.Point3D(modelBounds.Center.X, modelBounds.Corner2.Y, 0), _
                New WW.Math.Point3D(New WW.Math.Vector3D(margin, margin, 0) * 72), _
                New WW.Math.Point3D(New WW.Math.Vector3D(pageWidth - margin, pageHeight - margin, 0) * 72), _
                New WW.Math.Point3D(New WW.Math.Vector3D(pageWidth / 2, pageHeight - margin, 0) * 72))

            ' Create the file and write the PDF.
            outStream = System.IO.File.Create(filenameBase + ".pdf")
            Try
                Dim exporter As PdfExporter = New PdfExporter(outStream)
                exporter.DrawPage(model, GraphicsConfig.WhiteBackgroundCorrectForBackColor, modelTransform, paper)
                exporter.EndDocument()
            Finally
                outStream.Close()
            End Try
        Else
            ' GDI+ shaded renderings.
            Dim graphics As GDI.GDIGraphics3D = New GDI.GDIGraphics3D(GraphicsConfig.BlackBackgroundCorrectForBackColor)
            ' Use a 500*500 virtual screen size.
            Dim screenSize As System.Drawing.Size = New System.Drawing.Size(500, 500)

            ' Create a Bitmap of the model. "CreateAutoSizedBitmap"
            ' automatically creates a Bitmap of the right proportions.
            Dim bmp As System.Drawing.Bitmap = ImageExporter.CreateAutoSizedBitmap(model, graphics, WW.Math.Matrix4D.Identity, System.Drawing.Color.Black, screenSize)

            ' Using the bitmap, write the BMP, GIF, TIFF, PNG and JPG format.
            Select Case Format
                ' The bitmap is already rendered on black from a 500 by 500 virtual screen, which
                ' sets only its proportions; each case creates its own file with the matching
                ' extension.
                Case "BMP"
                    ' GDI+ BMP encoding.
                    outStream = System.IO.File.Create(filenameBase + ".bmp")
                    ImageExporter.EncodeImageToBmp(bmp, outStream)
                Case "GIF"
                    ' GDI+ GIF encoding.
                    outStream = System.IO.File.Create(filenameBase + ".gif")
                    ImageExporter.EncodeImageToGif(bmp, outStream)
                Case "TIFF"
                    ' GDI+ TIFF encoding.
                    outStream = System.IO.File.Create(filenameBase + ".tiff")
                    ImageExporter.EncodeImageToTiff(bmp, outStream)
                Case "PNG"
                    ' PNG encoding.
                    outStream = System.IO.File.Create(filenameBase + ".png")
                    ImageExporter.EncodeImageToPng(bmp, outStream)
                Case "JPG"
                    ' GDI+ JPEG encoding.
                    outStream = System.IO.File.Create(filenameBase + ".jpg")
                    ImageExporter.EncodeImageToJpeg(bmp, outStream)
                Case Else
                    ' Any other format writes no file, and outStream stays Nothing, so the close
                    ' below is skipped.
                    System.Console.WriteLine("Unknown format " + Format + ".")
            End Select

            If outStream IsNot Nothing Then
                outStream.Close()
            End If
            ' The bitmap is disposed after encoding whatever the format, including unknown ones.
            bmp.Dispose()
        End If
    End Sub
#End Region

#Region " ===== Constructor, Reset and Clear Database Routines ===== "

    Public Sub New()
        ' Reset creates the collections, so they exist before AddDXFtoCollection or CreateDrawing
        ' is first called.
        Reset()
    End Sub

    ''' <summary>
    ''' Empties the queue and the view, but keeps the save path, name, extension and the last
    ''' Message.
    ''' </summary>
    Public Sub Reset()
        mstrView = ""
        Me.ClearOutCollections()
    End Sub

    ''' <summary>
    ''' New collections replace the old ones all at once, keeping the seven aligned at length zero.
    ''' </summary>
    Private Sub ClearOutCollections()
        mstrDXFFilenames = New Collection
        mdblDXFInsertX = New Collection
        mdblDXFInsertY = New Collection
        mdblDXFOffsetX = New Collection
        mdblDXFOffsetY = New Collection
        mdblDXFScale = New Collection
        mstrDXFSubStrings = New Collection
    End Sub



#End Region

#Region " ===== Transfer Data Methods ===== "
    ''' <summary>
    ''' Queues one file for CreateDrawing, keyed by its name. A name already queued is ignored along
    ''' with all its other values, so every collection keeps the same length. The ByRef arguments
    ''' are never changed, and any exception is swallowed.
    ''' </summary>
    Public Sub AddDXFtoCollection(ByRef strDXFFilename As String, ByRef dblDXFInsertX As Double, ByRef dblDXFInsertY As Double, ByRef dblDXFOffsetX As Double, ByRef dblDXFOffsetY As Double, ByRef dblDXFScale As Double, ByRef strDXFSubStrings As String)
        Try

            'check if already there to prevent duplicate
            If Not mstrDXFFilenames.Contains(strDXFFilename) = True Then
                ' The name is both item and key, which is what Contains checks above.
                mstrDXFFilenames.Add(strDXFFilename, strDXFFilename)
                mdblDXFInsertX.Add(dblDXFInsertX)
                mdblDXFInsertY.Add(dblDXFInsertY)
                mdblDXFOffsetX.Add(dblDXFOffsetX)
                mdblDXFOffsetY.Add(dblDXFOffsetY)
                mdblDXFScale.Add(dblDXFScale)
                mstrDXFSubStrings.Add(strDXFSubStrings)
            End If

        Catch ex As Exception
            'Do nothing
        End Try
    End Sub

#End Region

#Region "String Replacement method"
    Function ReplaceToken(ByVal theString As String, ByVal theTokens As Dictionary(Of String, String)) As String
        Dim workString As String
        workString = theString
        If InStr(workString, "@") > 0 Then
            For Each kvp As KeyValuePair(Of String, String) In theTokens
                workString = Replace(workString, kvp.Key, kvp.Value)
                If InStr(workString, "@") = 0 Then
                    Exit For
                End If
            Next
        End If
        Return workString
    End Function
#End Region

End Class
