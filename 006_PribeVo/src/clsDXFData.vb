' Builds CAD drawings from template rows in a database chosen by a code string, and converts DXF
' or DWG files to PDF or images. Setting Codestring (which also derives UnitType) or UnitType
' marks the loaded data stale. The next read of Views or call to CreateDrawing then runs
' GetDrawingData, which reads the DwgDefinitions bit fields, queries DWGDrawingView and fills the
' parallel arrays, view list and substitution dictionary. GenerateDrawing passes every loaded
' record of one view, with its substitution string, to a clsDxfDrawing that saves under
' SaveFileName. Parameters saves and restores four fields as separator-joined name and value
' pairs.
Imports System
Imports System.IO
Imports System.Collections
Imports System.Collections.Generic
Imports System.Math
Imports System.Windows
Imports System.Convert
Imports System.Data.OleDb
Imports System.Data.DataTable
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports CollectionExtensions
Imports WW.Cad.Model
Imports WW.Cad.IO
Imports WW.Cad.Base
Imports WW.Cad.Drawing
Imports WW.Cad.Drawing.GDI
Imports WW.Math
Imports WW.Math.Interpolation


<ComClass()>
Public Class clsDXFData
 ''' <summary>
 ''' Holds the result of LoadDatabase, then of UnloadDatabase; GetDrawingData only reads rows while
 ''' it is True.
 ''' </summary>
 Private mblnDataBaseOpened As Boolean
 Private mvarCodestring As String
 Private mvarUnitType As String
 Private mstrSaveFileName As String
 Private mstrView As String  'Should be consolidated to mstrUnitType
 Private mstrDescription As String
 Private mstrFileSummary As String
 ''' <summary>
 ''' Count of rows loaded by the last successful read. Loops over the arrays stop here, so slots
 ''' left beyond it by an earlier, larger read are ignored.
 ''' </summary>
 Private mNumDXFRecords As Integer
 ''' <summary>
 ''' Slots 0 to 100 are allocated at first and grow when more template rows are read. The same
 ''' index is used across all these arrays.
 ''' </summary>
 Private mstrDXFDescription(100) As String
 Private mstrDXFView(100) As String
 Private mstrDXFFilename(100) As String
 Private mdblDXFInsertX(100) As Double
 Private mdblDXFInsertY(100) As Double
 Private mdblDXFOffsetX(100) As Double
 Private mdblDXFOffsetY(100) As Double
 Private mdblDXFScale(100) As Double
 Private mstrDXFSubString(100) As String
 'substitueion strings need to be stored in seperate arrays by View
 Private mcolSubstText As New Dictionary(Of String, String)
 ''' <summary>
 ''' View names of the loaded rows, added through AddToList in query order; CreateDrawing walks this
 ''' list when no view is given.
 ''' </summary>
 Private mstrViews As New ArrayList

 ''' <summary>
 ''' Set when Codestring or UnitType changes and by Reset; while True, Views and CreateDrawing
 ''' reload before use.
 ''' </summary>
 Private mblnNeedData As Boolean
 Private mblnReadFailed As Boolean
 Private mstrErrorMessage As String
 Private mstrDatabasePath As String

 Private mvarParameters As String    'holds class data as string so class state can be saved
 ''' <summary>
 ''' Separator between names and values in the Parameters string; a value containing it would shift
 ''' every later pair when parsed.
 ''' </summary>
 Private StrQQ As String = "|"

 ''' <summary>
 ''' Also stores the path in gstrDatabasePath, which is declared outside this class.
 ''' </summary>
 Public WriteOnly Property DatabasePath() As String
  Set(ByVal value As String)
   mstrDatabasePath = value
   gstrDatabasePath = mstrDatabasePath
  End Set
 End Property

 Public Property UnitType() As String
  Get
   Return mvarUnitType
  End Get
  Set(ByVal value As String)
   ' Only a real change marks the data stale, so assigning the same unit type again keeps the
   ' loaded rows.
   If mvarUnitType <> value Then
    mblnNeedData = True
   End If

   mvarUnitType = value
  End Set
 End Property 'UnitType

 Public Property SaveFileName() As String
  Get
   Return mstrSaveFileName
  End Get
  Set(ByVal value As String)
   mstrSaveFileName = value
  End Set
 End Property

 Public ReadOnly Property Description() As String
  Get
   Description = mstrDescription
  End Get
 End Property

 Public ReadOnly Property FileSummary() As String
  Get
   FileSummary = mstrFileSummary
  End Get
 End Property

 Public ReadOnly Property ErrorMessage() As String
  Get
   ErrorMessage = mstrErrorMessage
  End Get
 End Property

 Public ReadOnly Property Views As ArrayList
  Get
   ' Loads lazily, so the list reflects the current Codestring and UnitType.
   If mblnNeedData Then GetDrawingData()
   Views = mstrViews
  End Get
 End Property

 Public Property View() As String
  Get
   View = mstrView
  End Get
  Set(value As String)
   ' Does not mark data stale: a new view only narrows the DwgDefinitions lookup on the next load,
   ' which a Codestring or UnitType change triggers.
   mstrView = value
  End Set
 End Property

 Public Property Codestring() As String
  Get
   Return mvarCodestring
  End Get
  Set(ByVal value As String)
   If mvarCodestring <> value Then
    mblnNeedData = True
   End If

   mvarCodestring = value
   ' Goes through the UnitType property, so a changed derived unit type also flags a reload.
   UnitType = GetUnitType(mvarCodestring, "UNITTYPE")
  End Set
 End Property 'Codestring

 Private Sub GetDrawingData()
  Dim BitA As String = ""            'build some general variables 
  Dim BitB As String = ""
  Dim BitC As String = ""
  Dim Bit1 As String = ""
  Dim Bit2 As String = ""
  Dim Bit3 As String = ""
  Dim Bit4 As String = ""

  Dim strTable As String = ""
  Dim strSelectString As String = ""

  If Not mblnNeedData Then Exit Sub
  ' Cleared before the prefix check, so a code string that does not start with the unit type
  ' leaves no views and keeps the reload flag set; e.g. unit type AB passes ABX12 but not XAB.
  mstrViews.Clear()
  'see if the codestring matches the unittype
  If Microsoft.VisualBasic.Left(mvarCodestring, mvarUnitType.Length) <> mvarUnitType Then Exit Sub

  mblnDataBaseOpened = LoadDatabase()
  If mblnDataBaseOpened Then
   mstrDescription = "No Data Found"
   mblnReadFailed = False

   ' The definition's Bit1 to Bit7 come back in BitA, BitB, BitC and Bit1 to Bit4, and are matched
   ' in that order to the view table's Bit1 to Bit7 columns below; a count of zero skips the
   ' query.
   If GetDrawingDataDef(mvarUnitType, mstrView, BitA, BitB, BitC, Bit1, Bit2, Bit3, Bit4) > 0 Then
    strTable = "DWGDrawingView"

    strSelectString = "SELECT * FROM [" & strTable & "] WHERE ("
    strSelectString = strSelectString & SqlBitCodeStr(strTable, mvarCodestring, "Bit1", BitA)
    strSelectString = strSelectString & SqlBitCodeStr(strTable, mvarCodestring, "Bit2", BitB)
    strSelectString = strSelectString & SqlBitCodeStr(strTable, mvarCodestring, "Bit3", BitC)
    strSelectString = strSelectString & SqlBitCodeStr(strTable, mvarCodestring, "Bit4", Bit1)
    strSelectString = strSelectString & SqlBitCodeStr(strTable, mvarCodestring, "Bit5", Bit2)
    strSelectString = strSelectString & SqlBitCodeStr(strTable, mvarCodestring, "Bit6", Bit3)
    strSelectString = strSelectString & SqlBitCodeStr(strTable, mvarCodestring, "Bit7", Bit4)
    ' Closes the WHERE group with the unit-type test, doubling single quotes so a quote in the
    ' unit type stays inside the literal.
    strSelectString = strSelectString & "([" & strTable & "].[UnitType] = '" & Replace(mvarUnitType, "'", "''") & "'))"
    ' Sorting groups rows by view and then by insert-point distance from the axes, which fixes the
    ' order of the arrays, of mstrViews and of the pieces handed to the drawing.
    strSelectString &= "ORDER BY View, ABS(InsertX), ABS(InsertY), Type;"
    ReadDrawingData(strSelectString)
   End If

   ' Cleared even when no definition row matched, so nothing is re-read until Codestring or UnitType
   ' changes. If LoadDatabase or a read fails, the flag stays True.
   mblnNeedData = mblnReadFailed
  End If
  ' Runs even when the load did not open the database, leaving mblnDataBaseOpened with
  ' UnloadDatabase's result.
  mblnDataBaseOpened = UnloadDatabase()

 End Sub 'GetDrawingData

 ''' <summary>
 ''' Looks up the DwgDefinitions rows for the unit type, and also for the view when one is set, and
 ''' returns how many matched. When several match, the bit strings of the last row are the ones
 ''' returned. A unit type under two characters returns 0 without querying; errors set ErrorMessage
 ''' and mblnReadFailed and also return 0.
 ''' </summary>
 Private Function GetDrawingDataDef(ByRef unitType As String, ByRef view As String, ByRef Bit1 As String, ByRef Bit2 As String, ByRef Bit3 As String, ByRef Bit4 As String, ByRef Bit5 As String, ByRef Bit6 As String, ByRef Bit7 As String) As Long
  Dim I As Short
  Dim SelectStr As String

  GetDrawingDataDef = Nothing
  Dim adoRS As ADODB.Recordset = Nothing
  Try
   If Len(unitType) < 2 Then Exit Function
   adoRS = New ADODB.Recordset
   SelectStr = "SELECT * FROM [DwgDefinitions] " & _
               " WHERE [DwgDefinitions].UnitType = '" & Replace(Trim(unitType), "'", "''") & "'"
   If view <> "" Then
    SelectStr = SelectStr & " AND [DwgDefinitions].View = '" & Replace(Trim(view), "'", "''") & "'"
   End If
   adoRS.Open(SelectStr, adoRAWConn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
   I = 0
   Do While Not adoRS.EOF
    I = I + 1
    Bit1 = GetRawFieldStr(adoRS, "Bit1")
    Bit2 = GetRawFieldStr(adoRS, "Bit2")
    Bit3 = GetRawFieldStr(adoRS, "Bit3")
    Bit4 = GetRawFieldStr(adoRS, "Bit4")
    Bit5 = GetRawFieldStr(adoRS, "Bit5")
    Bit6 = GetRawFieldStr(adoRS, "Bit6")
    Bit7 = GetRawFieldStr(adoRS, "Bit7")
    adoRS.MoveNext()
   Loop
   adoRS.Close()
   GetDrawingDataDef = I
   adoRS = Nothing
  Catch ex As Exception
   mstrErrorMessage = ex.Message
   mblnReadFailed = True
   If adoRS IsNot Nothing AndAlso (adoRS.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then adoRS.Close()
  End Try
 End Function 'GetDrawingDataDef

 ''' <summary>
 ''' Fills the parallel arrays from the query, one slot per row, and records the row count.
 ''' Substitution pairs from every row go into one shared dictionary with blanks ignored. A blank
 ''' column in a later row therefore keeps an earlier row's value, while a non-blank one replaces
 ''' it, whatever the view.
 ''' </summary>
 Private Function ReadDrawingData(ByRef SqlString As String) As Boolean
  Dim I As Short
  Dim Others As String
  ReadDrawingData = False
  Dim adoRS As ADODB.Recordset = Nothing
  Try
   If Len(SqlString) = 0 Then Exit Function
   adoRS = New ADODB.Recordset
   adoRS.Open(SqlString, adoRAWConn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
   I = 0
   While Not adoRS.EOF
    ' Rows fill the arrays from slot 0, and the arrays grow when a row needs a slot past the end.
    ' The counter is a Short, and any error inside the Try sets ErrorMessage and clears
    ' mNumDXFRecords.
    If I > UBound(mstrDXFDescription) Then
     ReDim Preserve mstrDXFDescription(I), mstrDXFView(I), mstrDXFFilename(I), mdblDXFInsertX(I), mdblDXFInsertY(I), mdblDXFOffsetX(I), mdblDXFOffsetY(I), mdblDXFScale(I), mstrDXFSubString(I)
    End If
    mstrDXFDescription(I) = GetRawFieldStr(adoRS, "Description")
    ' Views are stored upper-cased and trimmed so they compare equal however the column is cased.
    mstrDXFView(I) = GetRawFieldStr(adoRS, "View").ToUpper.Trim
    mstrDXFFilename(I) = GetRawFieldStr(adoRS, "Filename")
    mdblDXFInsertX(I) = GetRawFieldDbl(adoRS, "InsertX")
    mdblDXFInsertY(I) = GetRawFieldDbl(adoRS, "InsertY")
    mdblDXFOffsetX(I) = GetRawFieldDbl(adoRS, "OffsetX")
    mdblDXFOffsetY(I) = GetRawFieldDbl(adoRS, "OffsetY")
    mdblDXFScale(I) = GetRawFieldDbl(adoRS, "Scale")
    Dim blnIgnoreBlanks As Boolean = True
    AddSubstPairs("@PS1", GetRawFieldStr(adoRS, "PS1"), blnIgnoreBlanks)
    AddSubstPairs("@PR1", GetRawFieldStr(adoRS, "PR1"), blnIgnoreBlanks)
    AddSubstPairs("@PS2", GetRawFieldStr(adoRS, "PS2"), blnIgnoreBlanks)
    AddSubstPairs("@PR2", GetRawFieldStr(adoRS, "PR2"), blnIgnoreBlanks)
    AddSubstPairs("@SS1", GetRawFieldStr(adoRS, "SS1"), blnIgnoreBlanks)
    AddSubstPairs("@SR1", GetRawFieldStr(adoRS, "SR1"), blnIgnoreBlanks)
    AddSubstPairs("@SS2", GetRawFieldStr(adoRS, "SS2"), blnIgnoreBlanks)
    AddSubstPairs("@SR2", GetRawFieldStr(adoRS, "SR2"), blnIgnoreBlanks)
    Others = GetRawFieldStr(adoRS, "Other")
    ' The Other column becomes the base of this record's substitution string in GenerateDrawing.
    mstrDXFSubString(I) = Others
    AddToList(mstrDXFView(I), mstrViews)
    I = I + 1
    adoRS.MoveNext()
   End While

   If I > 0 Then
    ReadDrawingData = True
    mNumDXFRecords = I
   Else
    ' With no rows, Reset also clears Codestring, UnitType, View, the view list and all
    ' substitution pairs.
    Call Reset()      'clear everything out
   End If
   adoRS.Close()
   adoRS = Nothing
  Catch ex As Exception
   mstrErrorMessage = ex.Message
   mblnReadFailed = True
   mNumDXFRecords = 0
   If adoRS IsNot Nothing AndAlso (adoRS.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then adoRS.Close()
  End Try
 End Function 'ReadDrawingData

 ''' <summary>
 ''' Reset gives SaveFileName its default folder and starts with the data flagged stale.
 ''' </summary>
 Public Sub New()
  Call Reset()
 End Sub

 Public Sub ClearSubstPairs()
  ResetSubstPairs()
 End Sub


 ''' <summary>
 ''' Two-argument calls bind to this overload, which always replaces an existing key; exceptions
 ''' such as one from a Nothing key are swallowed and the dictionary is left unchanged.
 ''' </summary>
 Public Sub AddSubstPairs(ByVal theKey As String, ByVal theText As String)
  Try
   If mcolSubstText.ContainsKey(theKey) Then
    mcolSubstText.Remove(theKey)
   End If
   mcolSubstText.Add(theKey, theText)
  Catch ex As Exception
  End Try
 End Sub

 ''' <summary>
 ''' With bIgnoreBlanks, a blank or whitespace text leaves an existing value in place; a new key is
 ''' added even when its text is blank.
 ''' </summary>
 Public Sub AddSubstPairs(ByVal theKey As String, ByVal theText As String, Optional ByVal bIgnoreBlanks As Boolean = False)
  Try
   If mcolSubstText.ContainsKey(theKey) Then
    If bIgnoreBlanks And theText.Trim = "" Then
     'don't overwrite something
     Exit Sub
    Else
     mcolSubstText.Remove(theKey)
    End If
   End If
   mcolSubstText.Add(theKey, theText)
  Catch ex As Exception
  End Try
 End Sub


 ''' <summary>
 ''' Keeps a SaveFileName that is already set and defaults only an empty one to the user's Documents
 ''' folder. The DXF arrays are not cleared; zeroing mNumDXFRecords hides them.
 ''' </summary>
 Public Sub Reset()
  If mstrSaveFileName = "" Then
   mstrSaveFileName = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
  End If
  mblnNeedData = True
  mstrView = ""
  mstrDescription = ""
  mstrFileSummary = ""
  mstrErrorMessage = ""
  mvarCodestring = ""
  mvarUnitType = ""
  mNumDXFRecords = 0
  mstrViews.Clear()
  ResetSubstPairs()
 End Sub 'Reset
 Private Sub ResetSubstPairs()
  mcolSubstText.Clear()
 End Sub 'ResetSubstPairs

 ''' <summary>
 ''' With no view, each view in mstrViews is drawn in order and the loop stops at the first failure;
 ''' with no views loaded it returns True.
 ''' </summary>
 Public Function CreateDrawing(theExtent As String, Optional theView As String = "") As Boolean
  'If theView is blank then all views loaded with Codestring will be used
  Dim bOK As Boolean
  Dim iView As Integer

  If mblnNeedData Then GetDrawingData()
  ' Cleared after the load, so after this call ErrorMessage holds only text appended by
  ' GenerateDrawing.
  mstrErrorMessage = ""
  bOK = True

  If theView = "" Then       'if no view supplied then do all views
   For iView = 0 To mstrViews.Count - 1
    theView = mstrViews(iView)
    bOK = bOK And GenerateDrawing(theExtent, theView)
    If Not bOK Then
     Exit For
    End If
   Next

  Else
   bOK = GenerateDrawing(theExtent, theView)
  End If

  CreateDrawing = bOK 'either true or the last error 
 End Function

 'generates one drawing from theExtent with theview
 Public Function GenerateDrawing(theExtent As String, theView As String) As Boolean
  ' Every record of the view goes into one clsDxfDrawing created fresh for each call and saved to
  ' SaveFileName. An exception returns False without adding to ErrorMessage.
  Try
   Dim theDxfDraw As New clsDxfDrawing()
   Dim iDXFRecord As Integer
   Dim strSubString As String

   Dim subKVP As KeyValuePair(Of String, String) 'subst key vlaue pairs
   ' Rebuilt on each call, so after a multi-view CreateDrawing the summary describes only the last
   ' view.
   mstrFileSummary = "Attempting to generate View:[" & theView.Trim & "] File:[" & SaveFileName.Trim & "]"
   mstrFileSummary &= vbNewLine & String.Format("[{0}]" &
                                                "[{1}]" &
                                                "[{2}]" &
                                                "[{3}]" &
                                                "[{4}]",
                                                RFormat("View", 7, -1),
                                                RFormat("Filename", 40, -1),
                                                RFormat("InsertXY", 18, -1),
                                                RFormat("OffsetXY", 18, -1),
                                                RFormat("Scale", 8, -1)) & vbNewLine

   For iDXFRecord = 0 To mNumDXFRecords - 1
    ' Comparing upper-cased, trimmed names makes the view argument case-insensitive.
    If theView.ToUpper.Trim = mstrDXFView(iDXFRecord).ToUpper.Trim Then
     strSubString = mstrDXFSubString(iDXFRecord)

     ' An empty Other string is replaced by @skip; before pairs are appended. Example: Other empty
     ' and one pair @PS1 = A gives @skip;;@PS1;A.
     If strSubString.Length = 0 Then strSubString = "@skip;"

     ' Every dictionary pair is appended to each record, in the dictionary's enumeration order.
     For Each subKVP In mcolSubstText
      strSubString &= ";" & subKVP.Key & ";" & subKVP.Value
     Next
     mstrFileSummary &= String.Format(" {0}   {1}  {2}  {3}  {4}  {5}  {6}",
                                               RFormat(mstrDXFView(iDXFRecord), 7, -1),
                                               RFormat(mstrDXFFilename(iDXFRecord), 40, -1),
                                               RFormat(mdblDXFInsertX(iDXFRecord), 8, 2),
                                               RFormat(mdblDXFInsertY(iDXFRecord), 8, 2),
                                               RFormat(mdblDXFOffsetX(iDXFRecord), 8, 2),
                                               RFormat(mdblDXFOffsetY(iDXFRecord), 8, 2),
                                               RFormat(mdblDXFScale(iDXFRecord), 8, 2)) & vbNewLine
     theDxfDraw.AddDXFtoCollection(mstrDXFFilename(iDXFRecord), mdblDXFInsertX(iDXFRecord), mdblDXFInsertY(iDXFRecord), mdblDXFOffsetX(iDXFRecord), mdblDXFOffsetY(iDXFRecord), mdblDXFScale(iDXFRecord), strSubString)
    End If
   Next

   theDxfDraw.SaveFileName = SaveFileName

   If theDxfDraw.CreateDrawing(theExtent) Then
    GenerateDrawing = True
   Else
    GenerateDrawing = False
    ' Appended, not replaced, so failures across several views accumulate.
    mstrErrorMessage &= theDxfDraw.Message
   End If

  Catch ex As Exception
   GenerateDrawing = False
  End Try
 End Function

 ''' <summary>
 ''' Passes straight through to DxfExportDrawing.
 ''' </summary>
 Public Function ExportDrawing(filename As String, Optional Format As String = "pdf") As Boolean
  'Inputs:
  '  filename = name of the file to create (can be bmp or pdf)
  'Output:
  '  result = True if save successful

  Dim result As Boolean

  result = DxfExportDrawing(filename, Format)

  ExportDrawing = result
 End Function

 ''' <summary>
 ''' Reads filename as DWG when its extension is .dwg in any case, otherwise as DXF. The export is
 ''' written beside it with the same base name and the format as extension, e.g. plan.dxf with png
 ''' gives plan.png. Format is compared case-sensitively, so PDF falls to the image branch and is
 ''' rejected as unknown. A read failure returns False.
 ''' </summary>
 Public Function DxfExportDrawing(filename As String, Optional Format As String = "pdf") As Boolean
  Dim result As Boolean
  Dim model As DxfModel = Nothing

  result = True

  Try
   If String.Compare(Path.GetExtension(filename), ".dwg", True) = 0 Then
    model = DwgReader.Read(filename)
   Else
    model = DxfReader.Read(filename)
   End If

  Catch ex As Exception
   Console.Error.WriteLine("Error occurred: " & ex.Message)
   Return False
  End Try


  ' Export to requested file format.
  Dim exportFilePrefix As String = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(filename)), Path.GetFileNameWithoutExtension(Path.GetFullPath(filename)))
  Dim outputFile As Stream = Nothing


  ' PDF exports need 3D transform.
  If Format = "pdf" Then
   Dim boundsCalc As New BoundsCalculator()
   boundsCalc.GetBounds(model)
   Dim modelBounds = boundsCalc.Bounds
   ' Determine range.
   Dim letter As PaperSize = PaperSizes.GetPaperSize(PaperKind.LetterRotated)
   ' PaperSize measures in hundredths of an inch; dividing gives inches and the transform scales
   ' by 72 to points. If the rotated Letter size is 1100 by 850, the model fits into 36 to 756 by
   ' 36 to 576 points and its top center lands at 396, 576.
   Dim paperWidth As Single = letter.Width / 100.0F
   Dim paperHeight As Single = letter.Height / 100.0F
   ' Margin of 0.5 inches.
   Dim margin As Single = 0.5F

   ' Model-to-world transform.

   ' Fit view to area (margin, margin) - (paperWidth - margin, paperHeight - margin).
   ' Place model origin at the top center of the page.
   Dim transform As Matrix4D = DxfUtil.GetScaleTransform(modelBounds.Corner1, modelBounds.Corner2, New Point3D(modelBounds.Center.X, modelBounds.Corner2.Y, 0.0), New Point3D(New Vector3D(CDbl(margin), CDbl(margin), 0.0) * 72.0), New Point3D(New Vector3D(CDbl(paperWidth - margin), CDbl(paperHeight - margin), 0.0) * 72.0), New Point3D(New Vector3D(CDbl(paperWidth / 2.0F), CDbl(paperHeight - margin), 0.0) * 72.0))

   ' Export to PDF.
   outputFile = File.Create(exportFilePrefix & ".pdf")
   ' On an export error the stream is closed and the exception rethrown, so PDF failures reach the
   ' caller instead of returning False.
   Try
    Dim exporter As New PdfExporter(outputFile)
    exporter.DrawPage(model, GraphicsConfig.WhiteBackgroundCorrectForBackColor, transform, letter)
    exporter.EndDocument()
   Catch
    outputFile.Close()
    Throw
   End Try
  Else
   ' Image exports need transform in pixel coordinates (world->screen).
   ' ImageExporter automatically calculates a view transform, so don't
   ' create one here.
   Dim g3d As New GDIGraphics3D(GraphicsConfig.BlackBackgroundCorrectForBackColor)

   ' Target size for the auto-sized bitmap, drawn on black to match the black-background graphics
   ' config.
   Dim viewSize As New Size(500, 500)
   Dim bmp As Bitmap = ImageExporter.CreateAutoSizedBitmap(model, g3d, Matrix4D.Identity, Color.Black, viewSize)

   Select Case Format
    Case "bmp"
     outputFile = File.Create(exportFilePrefix & ".bmp")
     ImageExporter.EncodeImageToBmp(bmp, outputFile)

    Case "gif"
     outputFile = File.Create(exportFilePrefix & ".gif")
     ImageExporter.EncodeImageToGif(bmp, outputFile)

    Case "tiff"
     outputFile = File.Create(exportFilePrefix & ".tiff")
     ImageExporter.EncodeImageToTiff(bmp, outputFile)

    Case "png"
     outputFile = File.Create(exportFilePrefix & ".png")
     ImageExporter.EncodeImageToPng(bmp, outputFile)

    Case "jpg"
     outputFile = File.Create(exportFilePrefix & ".jpg")
     ImageExporter.EncodeImageToJpeg(bmp, outputFile)

    ' An unknown format creates no file and returns False; the bitmap is still disposed.
    Case Else
     Console.WriteLine("Unknown format " & Format & ".")
     result = False
   End Select
   bmp.Dispose()
  End If

  ' The one place the stream is closed for every image format that created a file and for a
  ' successful PDF.
  If outputFile IsNot Nothing Then outputFile.Close()

  Return result
 End Function


#Region "Class configuration and state persistence"
 ''' <summary>
 ''' Reading rebuilds the string from the current fields. Writing parses it back straight into the
 ''' fields, bypassing the property setters, so it does not flag the data for reload.
 ''' </summary>
 Public Property Parameters As String
  Get
   Call ParametersGetFromClass()
   Return mvarParameters
  End Get
  Set(value As String)
   mvarParameters = value
   Call ParametersSetForClass()
  End Set
 End Property
 Private Sub ParametersGetFromClass()
  '*************************************  WARNING  *************************************
  ' Adding a parameter to this sub requires a corresponding entry to be places in
  ' Private Sub ParametersSetForClass() or it will be saved but never retireved.
  '*************************************  WARNING  *************************************
  Dim blah As String

  ' The leading header pair parses as name ParamName, which no case matches, so it is skipped on
  ' restore.
  blah = "ParamName" & StrQQ & "ParamValue"                        'Field Identifiers
  blah = blah & StrQQ & "mvarCodestring" & StrQQ & mvarCodestring
  blah = blah & StrQQ & "mvarUnitType" & StrQQ & mvarUnitType
  blah = blah & StrQQ & "mstrDescription" & StrQQ & mstrDescription
  blah = blah & StrQQ & "mstrView" & StrQQ & mstrView

  mvarParameters = blah
 End Sub
 Private Sub ParametersSetForClass()
  Dim blah As String
  Dim ParamName As String
  Dim ParamValue As String

  blah = mvarParameters
  Do While Len(blah) > 0
   ' Each pass takes the first two parts as name and value, then drops them with both separators:
   ' for mstrView|TOP|..., 8 + 3 + 3 makes Mid start at 14, just past the second separator.
   ParamName = GetStrPart(blah, 1, StrQQ)
   ParamValue = GetStrPart(blah, 2, StrQQ)
   'Shortens the string by the length of ParamName and ParamValue
   blah = Mid(blah, Len(ParamName) + Len(ParamValue) + 3)

   Select Case ParamName
    Case "mvarCodestring"
     mvarCodestring = (ParamValue)
    Case "mvarUnitType"
     mvarUnitType = (ParamValue)
    Case "mstrDescription"
     mstrDescription = (ParamValue)
    Case "mstrView"
     mstrView = (ParamValue)
   End Select
  Loop
 End Sub
#End Region

End Class
