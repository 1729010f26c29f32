Option Strict Off
Option Explicit On

Public Class clsJobLineItem

    'Purpose: This class holds corporate Job Line Items

  Public Key As String
  Private mvarTag As String 'local copy
  Private mvarModelNumber As String 'local copy
  Private mvarQuantity As Integer 'local copy
  Private mvarExternalList As String 'local copy
  Private mvarLineItemMultiplier As Single 'local copy
  Private mvarExternalNet As String 'local copy
  Private mvarCommissionPercent As String 'local copy
  Private mvarCommissionDollars As String 'local copy
  Private mvarComments As String 'local copy
  Private mvarItemNumber As Short 'local copy
  Private mvarQuickShipExclusions As String 'local copy
    Private mvarUnitType As String                          ' local copy
    Private mvarUnitSize As Double                           ' local copy
    Private mvarUnitPerfDate As String                      ' local copy
    Private mvarValvePackage As New PribeVo.clsValvePackage  'these are the line items
    Private mvarCoil1 As New clsCoil                        ' these are the line items
    Private mvarCoil2 As New clsCoil                        ' these are the line items
    Private mvarElectricData As New PribeVo.clsElectricData  ' these are the line items
    Private mvarLongCodestring As String                    ' local copy
    Private mvarstrDatabasePath As String                   ' local copy
    Private mvarBlower As New LannoTix.clsBlower              'local copy
    Private mvarFan As New LannoTix.DuctFanSelector                  'local copy
    Private mvarDrawings As New PribeVo.clsDXFData 'local copy

    Public Property DatabasePath() As String
        Get

            'Purpose: When user obtains this value, return VP database path.

            DatabasePath = mvarstrDatabasePath

        End Get
        Set(ByVal Value As String)

            'Purpose: When user supplies this value, set all DBs path.

            mvarstrDatabasePath = Value
            Blower.DatabasePath = mvarstrDatabasePath
            DDFan.DatabasePath = mvarstrDatabasePath
            Coil1.DatabasePath = mvarstrDatabasePath
            Coil2.DatabasePath = mvarstrDatabasePath
            Drawings.DatabasePath = mvarstrDatabasePath
            ElectricData.DatabasePath = mvarstrDatabasePath

        End Set
    End Property

  Private mvarParameters As String

  Public Property UnitType() As String
    Get
      'Purpose: return the UnitType

      UnitType = mvarUnitType

    End Get
    Set(ByVal Value As String)
      'Purpose: recieve the new UnitType

      If mvarUnitType <> Value Then
        mvarUnitType = Value
        bNeedFanRecalc = True
        bNeedAHRIStatements = True
      End If
      ' Pushed to every sub-object even when unchanged, so a coil or other sub-object assigned
      ' since the last set is brought in line.
      Blower.UnitType = mvarUnitType
      DDFan.UnitType = mvarUnitType
      ElectricData.UnitType = mvarUnitType
      Coil1.UnitType = mvarUnitType
      Coil2.UnitType = mvarUnitType
      Drawings.UnitType = mvarUnitType

    End Set
  End Property

  Public Property UnitSize() As Double
    Get
      'Purpose: return the UnitSize

      UnitSize = mvarUnitSize

    End Get
    Set(ByVal Value As Double)
      'Purpose: recieve the new UnitSize

      If mvarUnitSize <> Value Then
        mvarUnitSize = Value
        bNeedFanRecalc = True
      End If
      Blower.UnitSize = mvarUnitSize
      DDFan.UnitSize = mvarUnitSize
      Coil1.UnitSize = mvarUnitSize
      Coil2.UnitSize = mvarUnitSize

    End Set
  End Property

  Public Property QuickShipExclusions() As String
    Get
      'Purpose: return the QuickShipExclusions
      QuickShipExclusions = mvarQuickShipExclusions

    End Get
    Set(ByVal Value As String)
      'Purpose: receive the new QuickShipExclusions

      mvarQuickShipExclusions = Value

    End Set
  End Property


  Public Property UnitPerfDate() As String
    Get
      'Purpose: return the unit's Perf Date
      UnitPerfDate = mvarUnitPerfDate

    End Get
    Set(ByVal Value As String)
      'Purpose: receive the new UnitPerfDate

      If mvarUnitPerfDate <> Value Then
        mvarUnitPerfDate = Value
      End If

    End Set
  End Property

  Private mvarCoilConfig As String
  Public Property CoilConfig() As String
    Get
      'Purpose: return the Coil Config (2 pipe)

      CoilConfig = mvarCoilConfig

    End Get
    Set(ByVal Value As String)
      'Purpose: recieve the new CoilConfig

      If mvarCoilConfig <> Value Then
        mvarCoilConfig = Value
        bNeedFanRecalc = True
      End If

    End Set
  End Property

    Public Property LongCodestring() As String
        Get

            'Purpose: return the LongCodestring

            LongCodestring = mvarLongCodestring

        End Get
        Set(ByVal Value As String)

            'Purpose: recieve the new LongCodestring

            If mvarLongCodestring <> Value Then

                mvarLongCodestring = Value

                ' The model number is derived from the long code string only when none is set; an
                ' existing model number is kept.
                If (mvarModelNumber = "") Then mvarModelNumber = ModelNumberFromLongCodeString(mvarLongCodestring)

                bNeedFanRecalc = True

                Blower.LongCodestring = mvarLongCodestring
                DDFan.LongCodestring = mvarLongCodestring

            End If

        End Set
    End Property

    Private mvarDriveType As String
    Public Property DriveType() As String
        Get

            'Purpose: return the DriveType	(direct or belt)

            DriveType = mvarDriveType

        End Get
        Set(ByVal Value As String)

            'Purpose: recieve the new DriveType

            If mvarDriveType <> Value Then mvarDriveType = Value : bNeedFanRecalc = True

        End Set
    End Property

  Public Property ValvePackage() As PribeVo.clsValvePackage
    Get

      'Purpose: return a VP object back to the UI
      ValvePackage = mvarValvePackage

    End Get
    Set(ByVal Value As PribeVo.clsValvePackage)
      'Purpose: receive the new VP object configured from the UI

      mvarValvePackage = Value

    End Set
  End Property

  Public Property ElectricData() As PribeVo.clsElectricData
    Get
      'Purpose: Return the ElectricData object.

      ElectricData = mvarElectricData

    End Get
    Set(ByVal Value As PribeVo.clsElectricData)
      'Purpose: Accept a ElectricData object

      mvarElectricData = Value

    End Set
  End Property

  Public Property Coil1() As clsCoil

    Get
      'Purpose: return the coil object for this UnitType

      Coil1 = mvarCoil1

    End Get
    Set(ByVal Value As clsCoil)
      'Purpose: recieve the coil object assoc. with this UnitType

      mvarCoil1 = Value
      bNeedFanRecalc = True

    End Set
  End Property

  Public Property Coil2() As clsCoil
    Get
      'Purpose: return the coil object for this UnitType

      Coil2 = mvarCoil2

    End Get
    Set(ByVal Value As clsCoil)
      'Purpose: recieve the coil object assoc. with this UnitType

      mvarCoil2 = Value
      bNeedFanRecalc = True

    End Set
  End Property

  Public Property Drawings() As PribeVo.clsDXFData
    'local copy
    Get
      Drawings = mvarDrawings
    End Get
    Set(ByVal Value As PribeVo.clsDXFData)

      mvarDrawings = Value

    End Set
  End Property

  Public ReadOnly Property Blower() As LannoTix.clsBlower
    'local copy
    Get
      Blower = (mvarBlower)
    End Get
  End Property

  Public ReadOnly Property DDFan() As LannoTix.DuctFanSelector
    'local copy
    Get
      DDFan = mvarFan
    End Get
  End Property

  Private bNeedFanRecalc As Boolean
  Private bDoingFanCalcs As Boolean
  Public Property NeedFanRecalc() As Boolean
    'local copy
    Get
      NeedFanRecalc = bNeedFanRecalc
    End Get
    Set(ByVal Value As Boolean)
      bNeedFanRecalc = Value
    End Set
  End Property

  Private mstrCalcUnLock As String '=T/F
  ''' <summary>
  ''' Stored as "T"/"F" to match the parameter string. Any text other than "T" reads as locked.
  ''' </summary>
  Public Property UnLockCalc() As Boolean
    Get
      'Returns true is the calculator is unlocked
      If mstrCalcUnLock = "T" Then
        UnLockCalc = True
      Else
        UnLockCalc = False
      End If

    End Get
    Set(ByVal Value As Boolean)

      If Value = True Then mstrCalcUnLock = "T" Else mstrCalcUnLock = "F"

    End Set
  End Property

  Private mstrNoHeatCalcs As String '=T/F
  Public Property HideHeatingCalcs() As Boolean
    Get
      ' Heating calcs are hidden only for a 2 Pipe configuration, whatever the flag says for other
      ' configurations.
      If (mstrNoHeatCalcs = "T") And (mvarCoilConfig = "2 Pipe") Then
        HideHeatingCalcs = True
      Else
        HideHeatingCalcs = False
      End If
    End Get
    Set(ByVal Value As Boolean)

      If Value = True Then mstrNoHeatCalcs = "T" Else mstrNoHeatCalcs = "F"

    End Set
  End Property

  Private mvarCFMHigh As Double
  Private mvarCFMMed As Double
  Private mvarCFMLow As Double
  Private mvarCFM As Double

  Public Property CFMHigh() As Double
    Get
      ' Reading triggers DoFanCalcs, which recalculates only when a recalc is pending.
      DoFanCalcs()
      Return mvarCFMHigh
    End Get
    Set(ByVal Value As Double)
      mvarCFMHigh = Value
    End Set
  End Property

  Public Property CFMMed() As Double
    Get
      DoFanCalcs()
      Return mvarCFMMed
    End Get
    Set(ByVal Value As Double)
      mvarCFMMed = Value
    End Set
  End Property

  Public Property CFMLow() As Double
    Get
      DoFanCalcs()
      Return mvarCFMLow
    End Get
    Set(ByVal Value As Double)
      mvarCFMLow = Value
    End Set
  End Property

  Public Property CFM() As Double
    'save this in Collection mvarCFM

    Get
      ' Only direct drive refreshes here. For belt drive, the stored CFM is returned as set.
      If mvarDriveType = "Direct" Then DoFanCalcs()
      Return mvarCFM
    End Get
    Set(ByVal Value As Double)
      mvarCFM = Value

      'update the SCFM also
      mvarSCFM = GetSCFM(mvarCFM, mvarAltitude)

      'propigate to the coils
      Coil1.CFM = mvarCFM
      Coil2.CFM = mvarCFM

      Coil1.SCFM = GetSCFM(mvarCFM, mvarAltitude, Coil1.EDB)
      Coil2.SCFM = GetSCFM(mvarCFM, mvarAltitude, Coil2.EDB)


      'NOTE: watts can only be known after there is a Blower/Fan object containing them

      bNeedFanRecalc = True
      ' Watts comes from the speed whose CFM equals the new CFM exactly; a CFM between speeds
      ' gives 0. Belt drives skip this and keep the watts from the blower calculation.
      If mvarDriveType <> "Belt" Then
        If mvarCFM = CFMLow Then
          Watts = WATTSLow
        ElseIf mvarCFM = CFMMed Then
          Watts = WATTSMed
        ElseIf mvarCFM = CFMHigh Then
          Watts = WATTSHigh
        Else
          Watts = 0
        End If
      End If

    End Set 'SET: line item CFM
  End Property

  Public ReadOnly Property CFMMin() As Double
    'propogate fan info from the Blower object
    Get
      CFMMin = mvarBlower.CFMMin
    End Get
  End Property

  Public ReadOnly Property CFMMax() As Double
    'propogate fan info from the Blower object
    Get
      CFMMax = mvarBlower.CFMMax
    End Get
  End Property

  Private mvarAltitude As Double '- this is in Blower and also Coll1 and Coll2
  Public Property Altitude() As Double
    'propogate fan info from the Blower object
    Get
      Altitude = mvarAltitude
    End Get
    Set(ByVal Value As Double)

      If mvarAltitude <> Value Then
        mvarAltitude = Value
        bNeedFanRecalc = True
      End If

      ' Recomputed even when the altitude is unchanged. Each coil's SCFM uses its own entering
      ' dry-bulb.
      mvarSCFM = GetSCFM(mvarCFM, mvarAltitude)

      'propigate to the coils
      Coil1.SCFM = GetSCFM(mvarCFM, mvarAltitude, Coil1.EDB)
      Coil2.SCFM = GetSCFM(mvarCFM, mvarAltitude, Coil2.EDB)
      Coil1.CFM = mvarCFM
      Coil2.CFM = mvarCFM
      Coil1.Altitude = mvarAltitude
      Coil2.Altitude = mvarAltitude

    End Set
  End Property

  Private mvarSCFM As Double 'This is saved in the collection: mvarSCFM
  Public Property SCFM() As Double
    Get
      DoFanCalcs()
      Return mvarSCFM
    End Get
    Set(ByVal Value As Double)
      ' Setting SCFM does not touch CFM. The next recalculation recomputes SCFM from CFM and
      ' altitude.
      mvarSCFM = Value
      Coil1.SCFM = mvarSCFM
      Coil2.SCFM = mvarSCFM
    End Set
  End Property

  Private mvarESP As Double '- this is saved in the collection mvarESP
  Private mvarMinESP As Double
  Public ReadOnly Property MinESP() As Double
    'propogate fan info from the Blower object
    Get
      MinESP = mvarMinESP
    End Get
  End Property

  Public Property ESP() As Double
    'propogate fan info from the Blower object
    Get
      ESP = mvarESP
    End Get
    Set(ByVal Value As Double)
      If mvarESP <> Value Then
        mvarESP = Value
        bNeedFanRecalc = True
      End If
    End Set
  End Property

  Private mvarISP As Double
  Public ReadOnly Property ISP() As Double
    'propogate fan info from the Blower object
    Get
      ISP = mvarISP
    End Get
  End Property

  Private mvarTSP As Double
  Public ReadOnly Property TSP() As Double
    'propogate fan info from the Blower object
    Get
      TSP = mvarTSP
    End Get
  End Property

  Private mvarTSPMax As Double
  Public ReadOnly Property TSPMax() As Double
    'propogate fan info from the Blower object
    Get
      TSPMax = mvarTSPMax
    End Get
  End Property

  Private mstrESPWarning As String
  Public ReadOnly Property ESPWarning() As String
    Get
      ESPWarning = mstrESPWarning
    End Get
  End Property

  Private mstrWarningHighLAT As String
  Public ReadOnly Property HighLATWarning() As String
    Get
      ' Empty while heating calcs are hidden, whatever warning is stored.
      If HideHeatingCalcs = True Then
        HighLATWarning = ""
      Else
        HighLATWarning = mstrWarningHighLAT
      End If
    End Get
  End Property

  Private mstrWarningFanPower As String
  Public ReadOnly Property FanPowerWarning() As String
    Get
      FanPowerWarning = mstrWarningFanPower
    End Get
  End Property

  Private mvarBHP As Double
  Public Property BHP() As Double
    'propogate fan info from the Blower object
    Get
      DoFanCalcs()
      BHP = mvarBHP
    End Get
    Set(ByVal Value As Double)
      If mvarBHP <> Value Then
        mvarBHP = Value
        bNeedFanRecalc = True
      End If
    End Set
  End Property

  Private mvarRPM As Double
  Private mvarWatts As Double
  Private mvarWATTSHigh As Double
  Private mvarWATTSMed As Double
  Private mvarWATTSLow As Double

  Public Property Watts() As Double
    'propogate fan info from the Blower object
    Get
      DoFanCalcs()
      Watts = mvarWatts
    End Get
    Set(ByVal Value As Double)
      mvarWatts = Value
    End Set
  End Property

  Public Property WATTSHigh() As Double
    'propogate fan info from the Blower object
    Get
      DoFanCalcs()
      WATTSHigh = mvarWATTSHigh
    End Get
    Set(ByVal Value As Double)
      mvarWATTSHigh = Value
    End Set
  End Property

  Public Property WATTSMed() As Double
    'propogate fan info from the Blower object
    Get
      DoFanCalcs()
      WATTSMed = mvarWATTSMed
    End Get
    Set(ByVal Value As Double)
      mvarWATTSMed = Value
    End Set
  End Property

  Public Property WATTSLow() As Double
    'propogate fan info from the Blower object
    Get
      DoFanCalcs()
      WATTSLow = mvarWATTSLow
    End Get
    Set(ByVal Value As Double)
      mvarWATTSLow = Value
    End Set
  End Property

  Public Property RPM() As Double
    'propogate fan info from the Blower object
    Get
      DoFanCalcs()
      RPM = mvarRPM
    End Get
    Set(ByVal Value As Double)
      If mvarRPM <> Value Then
        mvarRPM = Value
        bNeedFanRecalc = True
      End If
    End Set
  End Property

  Public Property Comments() As String
    'local copy
    Get
      Comments = mvarComments
    End Get
    Set(ByVal Value As String)
      mvarComments = Value
    End Set
  End Property

  Public Property CommissionDollars() As String
    'local copy
    Get
      CommissionDollars = mvarCommissionDollars
    End Get
    Set(ByVal Value As String)
      mvarCommissionDollars = Value
    End Set
  End Property

  Public Property CommissionPercent() As String
    'local copy
    Get
      CommissionPercent = mvarCommissionPercent
    End Get
    Set(ByVal Value As String)
      mvarCommissionPercent = Value
    End Set
  End Property

  Public Property ExternalNet() As String
    'local copy
    Get
      ExternalNet = mvarExternalNet
    End Get
    Set(ByVal Value As String)
      mvarExternalNet = Value
    End Set
  End Property

  Public Property LineItemMultiplier() As Single
    'local copy
    Get
      LineItemMultiplier = mvarLineItemMultiplier
    End Get
    Set(ByVal Value As Single)
      mvarLineItemMultiplier = Value
    End Set
  End Property

  Public Property ExternalList() As String
    'local copy
    Get
      ExternalList = mvarExternalList
    End Get
    Set(ByVal Value As String)
      mvarExternalList = Value
    End Set
  End Property

  Public Property Quantity() As Integer
    'local copy
    Get
      Quantity = mvarQuantity
    End Get
    Set(ByVal Value As Integer)
      mvarQuantity = Value
    End Set
  End Property

  Public Property ModelNumber() As String
    'local copy
    Get
      ModelNumber = mvarModelNumber
    End Get
    Set(ByVal Value As String)
      mvarModelNumber = Value
      ' Writing mvarModelNumber directly skips this propagation to the blower, fan, valve package
      ' and electric data.
      Blower.Codestring = mvarModelNumber
      DDFan.Codestring = mvarModelNumber

      'propigate to VP object
      ValvePackage.VPCodeString = mvarModelNumber

      'propigate to the ElectricData
      ElectricData.Codestring = mvarModelNumber

    End Set
  End Property

  Public Property Tag() As String
    'local copy
    Get
      Tag = mvarTag
    End Get
    Set(ByVal Value As String)
      mvarTag = Value
    End Set
  End Property

  Public Property ItemNumber() As Short
    'local copy
    Get
      ItemNumber = mvarItemNumber
    End Get
    Set(ByVal Value As Short)
      mvarItemNumber = Value
    End Set
  End Property

    Private bNeedAHRIStatements As Boolean
    Default Public ReadOnly Property AHRIStatement(index As Integer) As String
        'local copy
        Get

            'Get a line from the code string for display in a list box

            If DriveType = "Belt" Then
                ' Any drive type other than Direct, including an empty one, uses the blower's
                ' statements.
                AHRIStatement = mvarBlower.AHRIStatement(index)
            ElseIf DriveType = "Direct" Then
                AHRIStatement = mvarFan.AHRIStatement(index)
            Else
                AHRIStatement = mvarBlower.AHRIStatement(index)
            End If

        End Get
    End Property

    Public ReadOnly Property AHRIStatements() As Array
        Get
            If DriveType = "Belt" Then
                AHRIStatements = mvarBlower.AHRIStatements
            ElseIf DriveType = "Direct" Then
                AHRIStatements = mvarFan.AHRIStatements
            Else
                AHRIStatements = mvarBlower.AHRIStatements
            End If

        End Get
    End Property

    ''' <summary>
    ''' Loads this line item from a grid row. Fields are written directly, so these lines do not
    ''' reach the blower, fan or coils. The Parameters strings then restore the saved state, and
    ''' SetCoilConfig runs last because it reads the coil data. An exception ends loading without a
    ''' message and keeps whatever was read before it.
    ''' </summary>
    Public Function SelectItemFromGrid(ByVal aRow As Infragistics.Win.UltraWinGrid.UltraGridRow) As Boolean

        'purpose: get the digits out of this Rowr

        '1. reset ourself
        '2. read each line and set a varuable

        Try

            'Start with a clean object
            ResetJobLineItem()

            'getting this far reset the line item object
            mvarItemNumber = aRow.Cells("LineItemID").Value
            mvarTag = aRow.Cells("Tag").Text
            mvarModelNumber = aRow.Cells("ModelCode").Text
            mvarExternalList = aRow.Cells("ItemList").Text
            mvarLineItemMultiplier = Val(aRow.Cells("Multiplier").Text)
            mvarExternalNet = aRow.Cells("ItemNet").Text
            mvarCommissionDollars = aRow.Cells("Commission").Text
            mvarComments = aRow.Cells("Comments").Text
            mvarQuantity = Val(aRow.Cells("Quantity").Text)

            ' The UnitType column holds the long code string; the unit type is its first
            ' ":"-separated part.
            Dim strLongCodestring As String = aRow.Cells("UnitType").Text
            mvarLongCodestring = strLongCodestring

            mvarUnitType = GetStrPart(strLongCodestring, 1, ":")
            mvarUnitSize = Val(aRow.Cells("UnitSize").Text)

            ''NOTE: keeping both coils drawing is twice as much work
            mvarCoil1.Description = aRow.Cells("Coil1").Text
            mvarCoil2.Description = aRow.Cells("Coil2").Text
            ' The saved pairs can overwrite fields just read from the row, such as ModelNumber,
            ' unit type, unit size and quantity.
            Me.Parameters = aRow.Cells("LineItemParameters").Text

            ' Fallback for a CFM still at zero or below after the restore.
            If mvarCFM <= 0 Then
                Dim strCFM As String = GetStrOption(aRow.Cells("LineItemParameters").Text, "mvarCFM", ":")
                mvarCFM = Val(strCFM)
            End If

            mvarCoil1.Parameters = aRow.Cells("Coil1Parameters").Text
            mvarCoil2.Parameters = aRow.Cells("Coil2Parameters").Text

            SetCoilConfig()

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Derives the coil configuration and adjusts coil types from the coil description text, unit
    ''' type and row counts. Call it after the coil parameters are loaded. mvarCoilConfig is written
    ''' directly, so no fan recalc is flagged by it; the DriveType setter flags one when the drive
    ''' type changes.
    ''' </summary>
    Public Sub SetCoilConfig()

        ' Valve packages have no coils to classify. Both coils get type 7, and drive type
        ' "Unknown" makes DoFanCalcs clear the fan results.
        If UnitType = "VP" Then 'we need to make sure the coil #'s are set for Short Die codes, etc.
            Coil1.CoilType = 7
            Coil2.CoilType = 7
            DriveType = "Unknown" 'not needed

            mvarCoilConfig = "Valve Package"

        Else
            ' Needs a long code string longer than two characters and at least one coil
            ' description; otherwise coil config and drive type keep their previous values.
            If LongCodestring.Length > 2 And Coil1.Description.Length + Coil2.Description.Length > 0 Then
                'proceed only if there is a unit type and a description

                Dim strCoilType, strC1, strC2 As String
                Dim strDriveType As String = ""

                Dim strPerfDate As String = ""
                strDriveType = GetDriveTypePerfTrack(UnitType, strPerfDate)

                ' ND units keep a belt drive that was already chosen; any other drive value
                ' becomes Direct. Other unit types take the drive type from the performance
                ' lookup.
                If UnitType = "ND" And DriveType <> "Belt" Then
                    DriveType = "Direct" 'overide DriveType for ND
                ElseIf UnitType <> "ND" Then
                    DriveType = strDriveType
                End If

                UnitPerfDate = strPerfDate

                ' Starting point. Each rule below may overwrite it, so their order decides the
                ' result.
                mvarCoilConfig = "4 Pipe"

                '1.(seed the CoilConfig variable)
                strC1 = UCase(Coil1.Description)
                strC2 = UCase(Coil2.Description)
                strCoilType = strC1 & strC2

                ' The text checks apply only when neither description contains "CW/HW". The
                ' descriptions are upper-cased and joined, so a phrase matches in either coil.
                If InStr(strCoilType, "CW/HW") = 0 Then 'Handle V-shaped coils. No idea what can happen with these if they come in this way.
                    If InStr(strCoilType, "COOLING ONLY") > 0 Then
                        mvarCoilConfig = "Cooling Only"
                    ElseIf InStr(strCoilType, "HEATING ONLY") > 0 Then
                        mvarCoilConfig = "Heating Only"
                    End If

                    If Coil1.CoilType = 2 And Coil2.Description <> "" Then
                        mvarCoilConfig = "4 Pipe"

                        If InStr(strC2, "KW") > 0 Then mvarCoilConfig = "2 Pipe"
                    End If

                    If Coil1.Description <> "" And Coil2.CoilType = 4 Then    'Handles Central Furance case
                        mvarCoilConfig = "4 Pipe"
                    End If
                End If

                ' Two coils with different, nonzero row counts are 4 Pipe whatever the text rules
                ' above decided.
                If Coil1.Rows <> Coil2.Rows And Coil1.Rows * Coil2.Rows <> 0 Then                               'If the unit has 2 rows of coil and only 1 row of heat then 2 pipe with a 4 pipe configuration. Use case: B75RDD-8/16-CD01-HCD01-DDD.
                    mvarCoilConfig = "4 Pipe"
                End If

                If mvarCoilConfig = "4 Pipe" Then
                    ' A product of zero means at least one coil has no rows.
                    If Coil1.Rows * Coil2.Rows = 0 Then                 'If at least 1 coil has no rows...
                        mvarCoilConfig = "2 Pipe"
                    End If

                    ' InStr returns a position, and any nonzero value counts as True.
                    If InStr(strCoilType, "PIPE") Then                   'Case for E-Coil
                        mvarCoilConfig = "2 Pipe"
                    End If
                End If

                If mvarCoilConfig = "2 Pipe" Then                        'If preveiously assigned at any point to 2 pipe      
                    If (Coil1.CoilType = 0 And Coil2.CoilType = 0) Then            'No heating or cooling coils
                        mvarCoilConfig = "No Coil"

                    ElseIf Coil1.CoilType = 0 And Coil2.CoilType = 3 Then   'Coil1 is a pass through, Coil2 is single heating coil
                        If InStr(strCoilType, "NO COOLING COIL") > 0 Or strC1.Length = 0 Then
                            mvarCoilConfig = "Heating Only"
                        Else
                            ' Coil1 becomes a type 1 coil with Coil2's rows and GPM, so both coils
                            ' carry the same figures.
                            Coil1.CoilType = 1
                            Coil1.Rows = Coil2.Rows
                            Coil1.GPM = Coil2.GPM
                        End If

                    ElseIf Coil1.CoilType = 0 And Coil2.CoilType > 3 Then    'For central furnaces and furnace pro coils
                        mvarCoilConfig = "Heating Only"

                    ElseIf (Coil1.CoilType = 1) Then                         'Configuration for only single cooling coil
                        ' Coil2 mirrors the single cooling coil's rows and GPM as type 3.
                        Coil2.CoilType = 3
                        Coil2.Rows = Coil1.Rows
                        Coil2.GPM = Coil1.GPM
                    End If

                    ' In 2 Pipe, a type 2 first coil leaves Coil2 empty unless Coil2 is type 5 or
                    ' higher.
                    If Coil1.CoilType = 2 AndAlso Coil2.CoilType < 5 Then
                        Coil2.CoilType = 0
                        Coil2.Rows = 0
                        Coil2.GPM = 0
                    End If
                End If

                ' Runs after the pipe rules, so electric heat found in the Coil2 text overrides
                ' any type set above. KW is the leading number of the text, e.g. "10 KW HEATER"
                ' gives 10. Text not starting with a number gives 0, and Coil2.KW keeps its value.
                If InStr(strC2.ToUpper, " KW") > 0 Then
                    Coil2.CoilType = 5
                    Dim KW As Double = Val(strC2)
                    If KW <> 0 Then Coil2.KW = KW

                End If

                ' Reads the number right after the ten characters "ELEMENTS (", e.g. "... ELEMENTS
                ' (12 KW)" gives 12. It is used only when no KW is set yet. The phrase must start
                ' after position 3 to count.
                If InStr(strC2.ToUpper, "ELEMENTS (") > 3 Then
                    Dim ELEMENTS As Double = Val(Mid(strC2.ToUpper, InStr(strC2.ToUpper, "ELEMENTS (") + 10))
                    If Coil2.KW = 0 Then Coil2.KW = ELEMENTS

                    Coil2.CoilType = 5

                End If

                ' Any KW on Coil2, including one set before this call, makes it type 5.
                If Coil2.KW <> 0 Then Coil2.CoilType = 5

                Coil1.OptionCode = GetStrOption(LongCodestring, "Coil1", ":")
                Coil2.OptionCode = GetStrOption(LongCodestring, "Coil2", ":")

            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns whole CFM. Format "#" rounds, e.g. 1000 * 0.9646 = 964.6 gives "965". A zero product
    ''' formats to an empty string, which Val turns into 0. EDB defaults to 70 when no coil
    ''' temperature is passed.
    ''' </summary>
    Private Function GetSCFM(ByRef CFM As Double, ByRef Altitude As Double, Optional ByVal theEDB As Double = 70) As Long

    Dim mTemp As Double

    mTemp = GetSCFMFactor(Altitude, theEDB)
    GetSCFM = Val(Format(CFM * mTemp, "#"))

  End Function

  Public Sub DoFanCalcs(Optional ByVal bForceFanRecalc As Boolean = False)
    'get the perf data - and the cost of the fan.

    If bDoingFanCalcs = False Then

      ' Set before any work because the getters used below (SCFM, ISP) and the CFM setter call
      ' back into DoFanCalcs. This flag makes those nested calls return at once with the fields as
      ' they stand, instead of recursing.
      bDoingFanCalcs = True

      Try

        If bNeedFanRecalc = True Or bForceFanRecalc = True Then
          ' Cleared before the calculation. An exception caught below leaves it False, so later
          ' reads use whatever was computed until an input marks it again or bForceFanRecalc is
          ' passed.
          bNeedFanRecalc = False

          If DriveType = "Belt" Then
            Dim b As LannoTix.clsBlower
            b = mvarBlower

            b.UnitType = UnitType
            b.UnitSize = UnitSize
            b.ESP = ESP
            b.Altitude = Altitude
            ' The blower is sized on standard air (SCFM), while the direct-drive fan below gets
            ' the actual CFM. The SCFM getter returns the stored value here because bDoingFanCalcs
            ' is already set.
            b.CFM = SCFM
            b.DatabasePath = DatabasePath
            b.LongCodestring = LongCodestring
            b.Codestring = ModelNumber

            Call b.Execute()

            'Fan selection stuff
            BHP = b.BHP
            RPM = b.RPM
            mvarMinESP = b.MinESP
            mvarISP = b.InternalSP
            mvarTSP = ESP + ISP
            mvarTSPMax = b.MaxSP
            mstrESPWarning = b.ESPWarning
            ' The high leaving-air warning is based on whichever coil has the higher leaving
            ' dry-bulb.
            mstrWarningHighLAT = b.HighLATWarning(System.Math.Max(mvarCoil1.LDB, mvarCoil2.LDB))
            mstrWarningFanPower = b.FanPowerWarning
            mvarWatts = b.Watts

            b = Nothing

          ElseIf DriveType = "Direct" Then

            ' With no unit size, the direct-drive results keep their previous values; only SCFM
            ' and the coils are refreshed below.
            If UnitSize > 0 Then

              Dim b As LannoTix.DuctFanSelector
              b = mvarFan

              b.UnitType = UnitType
              b.UnitSize = UnitSize
              b.Altitude = Altitude
              b.ESP = ESP

              b.CFM = mvarCFM
              b.DatabasePath = DatabasePath
              b.LongCodestring = LongCodestring
              b.Codestring = ModelNumber
              b.Execute()

              ' These go through plain setters, which do not flag a recalc.
              CFMHigh = b.CFMHigh
              CFMMed = b.CFMMed
              CFMLow = b.CFMLow

              'Fan selection stuff
              mvarISP = b.InternalSP

              mvarMinESP = 0
              mvarTSP = ESP + ISP

              mvarTSPMax = b.MaxSP
              mstrESPWarning = b.ESPWarning
              mstrWarningHighLAT = b.HighLATWarning(Math.Max(mvarCoil1.LDB, mvarCoil2.LDB))

              mvarBHP = b.BHP
              mvarWatts = b.Watts
              WATTSHigh = b.WATTSHigh
              WATTSMed = b.WATTSMed
              WATTSLow = b.WATTSLow

              ' Only for fans that are not ECM, and only while the calculator is locked. A CFM
              ' that matches none of the three speeds is moved to the high speed; e.g. speeds
              ' 800/650/500 with CFM 700 gives 800.
              If (b.ECMFanType = False) Then    'dont bump CFM to high if unknown
                If (UnLockCalc = False) Then

                  If mvarCFM <> b.CFMHigh And mvarCFM <> b.CFMMed And mvarCFM <> b.CFMLow Then
                    mvarCFM = b.CFMHigh
                  End If
                End If
              End If

              b = Nothing

            End If

          Else
            ' Any drive type other than Belt or Direct clears the fan results. This includes
            ' "Unknown", which SetCoilConfig sets for valve packages.
            mvarBHP = 0
            mvarRPM = 0
            mvarWatts = 0

            mvarISP = 0
            mvarTSP = 0
            mvarTSPMax = 0
            mstrESPWarning = ""
            mstrWarningHighLAT = ""
            mstrWarningFanPower = ""
          End If

          ' Runs for every drive type, after any move to high speed above, so SCFM and both coils
          ' follow the final CFM.
          mvarSCFM = GetSCFM(mvarCFM, mvarAltitude)

          'propigate to the coils
          Coil1.CFM = mvarCFM
          Coil2.CFM = mvarCFM

          Coil1.SCFM = GetSCFM(mvarCFM, mvarAltitude, Coil1.EDB)
          Coil2.SCFM = GetSCFM(mvarCFM, mvarAltitude, Coil2.EDB)

        End If

      Catch ex As Exception

        MyMsgBox(String.Format("clsJobLineItem->DoFanCalcs error=[{0}]", ex.Message), MsgBoxStyle.OkOnly, Nothing)

      End Try

      ' Reached both after success and after a caught exception, so a failed calculation does not
      ' block later ones.
      bDoingFanCalcs = False

    End If

  End Sub

    ''' <summary>
    ''' Field initializers create the blower, fan and coils before this runs, so ResetJobLineItem
    ''' can use them.
    ''' </summary>
    Public Sub New()
        ResetJobLineItem()
    End Sub

    ''' <summary>
    ''' Resets this object's own fields. The coils, valve package, electric data and drawings keep
    ''' their contents, apart from the coil positions. Quantity starts at 1 and the money fields at
    ''' "0".
    ''' </summary>
    Public Sub ResetJobLineItem()

        Blower.ClearAll()

        ' Pending, so the first read of any fan value runs the calculation.
        bNeedFanRecalc = True

        bDoingFanCalcs = False

        mvarESP = 0
        mvarMinESP = 0
        mvarTag = ""
        mvarModelNumber = ""
        mvarQuantity = 1
        mvarExternalList = "0"
        mvarLineItemMultiplier = 0
        mvarExternalNet = "0"
        mvarCommissionPercent = "0"
        mvarCommissionDollars = "0"
        mvarComments = ""
        mvarItemNumber = 0
        mvarQuickShipExclusions = ""
        mvarUnitType = ""
        mvarUnitSize = 0
        mvarUnitPerfDate = ""
        mvarLongCodestring = ""
        ' Assigned to the field, not the property, so sub-objects keep their own path until
        ' DatabasePath is set.
        mvarstrDatabasePath = ModMain.gsDBDataFileDir
        mvarParameters = ""
        mstrESPWarning = ""
        mstrWarningHighLAT = ""
        mstrWarningFanPower = ""
        mvarDriveType = ""
        mvarCoilConfig = ""
        mstrCalcUnLock = "F"
        mstrNoHeatCalcs = "F"
        mvarCFM = 0
        mvarCFMHigh = 0
        mvarCFMMed = 0
        mvarCFMLow = 0
        mvarSCFM = 0
        mvarISP = 0
        mvarTSP = 0
        mvarTSPMax = 0
        mvarBHP = 0
        mvarRPM = 0
        mvarWatts = 0
        mvarAltitude = 0

        bNeedAHRIStatements = True

        Coil1.Position = 1
        Coil2.Position = 2

    End Sub

  ''' <summary>
  ''' Each read rebuilds the string from the current fields; each write parses it back into them.
  ''' </summary>
  Public Property Parameters() As String

    Get

      Call ParametersGetFromClass()

      Parameters = mvarParameters

    End Get
    Set(ByVal Value As String)

      mvarParameters = Value
      Call ParametersSetForClass()

    End Set
  End Property

    Private Sub ParametersGetFromClass()

        'Purpose: Loops thru the collection and returns a string of items from the
        '         table that were stored there during processing
        'Accepts: none
        'Returns: string of variables name/strvalue pairs
        'Note: This is the mechanism by which we save state of classes into the Job
        '      and back out again in a pure String format

        Dim strTab As String
        Dim strParameters As String

        strTab = "~"

        'starts with a header
        strParameters = "ParamName" & strTab & "ParamValue"

        'Do clases here
        strParameters = strParameters & strTab & "mvarUnitType" & strTab & mvarUnitType
        strParameters = strParameters & strTab & "ModelNumber" & strTab & ModelNumber
        strParameters = strParameters & strTab & "mvarLongCodestring" & strTab & mvarLongCodestring
        ' Str uses a period for decimals and puts a leading space before non-negative numbers;
        ' e.g. 1200 becomes " 1200".
        strParameters = strParameters & strTab & "mvarUnitSize" & strTab & Str(mvarUnitSize)
        strParameters = strParameters & strTab & "mvarUnitPerfDate" & strTab & mvarUnitPerfDate
        strParameters = strParameters & strTab & "mvarQuickShipExclusions" & strTab & mvarQuickShipExclusions
        strParameters = strParameters & strTab & "mvarDriveType" & strTab & mvarDriveType
        strParameters = strParameters & strTab & "mvarCoilConfig" & strTab & mvarCoilConfig
        strParameters = strParameters & strTab & "mstrCalcUnLock" & strTab & mstrCalcUnLock
        strParameters = strParameters & strTab & "mstrNoHeatCalcs" & strTab & mstrNoHeatCalcs
        strParameters = strParameters & strTab & "mstrESPWarning" & strTab & mstrESPWarning
        strParameters = strParameters & strTab & "mstrHighLATWarning" & strTab & mstrWarningHighLAT
        strParameters = strParameters & strTab & "mstrFanPowerWarning" & strTab & mstrWarningFanPower
        strParameters = strParameters & strTab & "mvarCFM" & strTab & Str(mvarCFM)
        strParameters = strParameters & strTab & "mvarCFMHigh" & strTab & Str(mvarCFMHigh)
        strParameters = strParameters & strTab & "mvarCFMMed" & strTab & Str(mvarCFMMed)
        strParameters = strParameters & strTab & "mvarCFMLow" & strTab & Str(mvarCFMLow)
        strParameters = strParameters & strTab & "mvarSCFM" & strTab & Str(mvarSCFM)
        strParameters = strParameters & strTab & "mvarESP" & strTab & Str(mvarESP)
        strParameters = strParameters & strTab & "mvarMinESP" & strTab & Str(mvarMinESP)
        strParameters = strParameters & strTab & "mvarISP" & strTab & Str(mvarISP)
        strParameters = strParameters & strTab & "mvarTSP" & strTab & Str(mvarTSP)
        strParameters = strParameters & strTab & "mvarBHP" & strTab & Str(mvarBHP)
        strParameters = strParameters & strTab & "mvarRPM" & strTab & Str(mvarRPM)
        strParameters = strParameters & strTab & "mvarWatts" & strTab & Str(mvarWatts)
        strParameters = strParameters & strTab & "mvarWATTSHigh" & strTab & Str(mvarWATTSHigh)
        strParameters = strParameters & strTab & "mvarWATTSMed" & strTab & Str(mvarWATTSMed)
        strParameters = strParameters & strTab & "mvarWATTSLow" & strTab & Str(mvarWATTSLow)
        strParameters = strParameters & strTab & "mvarAltitude" & strTab & Str(mvarAltitude)
        strParameters = strParameters & strTab & "mvarQuantity" & strTab & Str(mvarQuantity)

        'pass this through as a sub string that will be handled by the class
        strParameters = strParameters & strTab & "clsElectric" & strTab & ElectricData.Parameters

        'Let the function, clsBlower do its own component.
        'it will have to be in the same format as we are using here.
        'For now assume this format.
        strParameters = strParameters & strTab & "clsBlower" & strTab & Blower.Parameters

        strParameters = strParameters & strTab & "clsDDFan" & strTab & DDFan.Parameters

        mvarParameters = strParameters

    End Sub

    Private Sub ParametersSetForClass()

        'Purpose: Loops thru the string and parses the string into pairs
        '         for us. Now interpret those and set them inside the class
        'Accepts: none
        'Returns: string of variables name/strvalue pairs
        'Note: This is the mechanism by which we save state of classes into the Job
        '      and back out again in a pure String format

        Dim strParameters As String
        Dim strVariableName As String
        Dim strVariableValue As String

        Dim strTab As String

        strTab = "~"
        strParameters = mvarParameters


        ' Names not listed are ignored, and fields whose names are absent keep their current
        ' values.
        While Len(strParameters) > 0

            strVariableName = GetStrPart(strParameters, 1, strTab)
            strVariableValue = GetStrPart(strParameters, 2, strTab)

            ' Skips the name, the value and two "~" separators. Example: "A~1~B~2" gives A=1, then
            ' Mid from 1+1+3 = 5 leaves "B~2". A name or value holding "~" would shift every later
            ' pair. The leading header pair is consumed the same way and matches no case.
            strParameters = Mid(strParameters, Len(strVariableName) + Len(strVariableValue) + 3)

            Select Case strVariableName
                Case "mvarUnitType" : mvarUnitType = strVariableValue
                ' ModelNumber goes through its setter, so the model reaches the blower, fan, valve
                ' package and electric data. The other cases write fields directly, so coils, SCFM
                ' and Watts are not refreshed here.
                Case "ModelNumber" : ModelNumber = strVariableValue
                Case "mvarLongCodestring" : mvarLongCodestring = strVariableValue
                ' Numbers were written with Str, so Val reads them back in any culture.
                Case "mvarUnitSize" : mvarUnitSize = Val(strVariableValue)
                Case "mvarUnitPerfDate" : mvarUnitPerfDate = strVariableValue
                Case "mvarQuickShipExclusions" : mvarQuickShipExclusions = strVariableValue
                Case "mvarDriveType" : mvarDriveType = strVariableValue
                Case "mvarCoilConfig" : mvarCoilConfig = strVariableValue
                Case "mstrCalcUnLock" : mstrCalcUnLock = strVariableValue
                Case "mstrNoHeatCalcs" : mstrNoHeatCalcs = strVariableValue
                Case "mstrESPWarning" : mstrESPWarning = strVariableValue
                Case "mstrHighLATWarning" : mstrWarningHighLAT = strVariableValue
                Case "mstrFanPowerWarning" : mstrWarningFanPower = strVariableValue
                Case "mvarCFM" : mvarCFM = Val(strVariableValue)
                Case "mvarCFMHigh" : mvarCFMHigh = Val(strVariableValue)
                Case "mvarCFMMed" : mvarCFMMed = Val(strVariableValue)
                Case "mvarCFMLow" : mvarCFMLow = Val(strVariableValue)
                Case "mvarSCFM" : mvarSCFM = Val(strVariableValue)
                Case "mvarESP" : mvarESP = Val(strVariableValue)
                Case "mvarMinESP" : mvarMinESP = Val(strVariableValue)
                Case "mvarISP" : mvarISP = Val(strVariableValue)
                Case "mvarTSP" : mvarTSP = Val(strVariableValue)
                Case "mvarBHP" : mvarBHP = Val(strVariableValue)
                Case "mvarRPM" : mvarRPM = Val(strVariableValue)
                Case "mvarWatts" : mvarWatts = Val(strVariableValue)
                Case "mvarWATTSHigh" : mvarWATTSHigh = Val(strVariableValue)
                Case "mvarWATTSMed" : mvarWATTSMed = Val(strVariableValue)
                Case "mvarWATTSLow" : mvarWATTSLow = Val(strVariableValue)
                Case "mvarAltitude" : mvarAltitude = Val(strVariableValue)
                Case "mvarQuantity" : mvarQuantity = strVariableValue

                    'propigate to sub classes
                Case "clsElectric" : ElectricData.Parameters = strVariableValue
                Case "clsBlower"
                    Blower.Parameters = strVariableValue
                Case "clsDDFan"
                    DDFan.Parameters = strVariableValue
            End Select


        End While

        ' Restored results count as current, so reading CFM, BHP or Watts after a load does not
        ' recalculate until an input changes.
        bNeedFanRecalc = False

    End Sub


End Class
