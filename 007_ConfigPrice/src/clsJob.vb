''' <summary>
''' Holds one pricing job: its list price, the multiplier chosen from ten stored discount variants,
''' freight settings, some text fields, and a flag that marks unsaved changes. QuickShipOption
''' copies one of five variant pairs (Std, 2D, 5D, 10D, 15D) into mdblMultiSO and mdblMultiQR.
''' ReportOption then picks one of those two, and NetPrice multiplies ListPrice by the result. The
''' ten variants travel as a colon-joined string through Multipliers, and the whole state travels as
''' a tilde-delimited name/value string through Parameters. Most setters raise SaveData only when
''' the stored value changes, and the constructor runs ResetJob so the variants start from the
''' ModMain defaults.
''' </summary>
Public Class clsJob

	Private mblnOpened As Boolean
	''' <summary>
	''' Set by the setters that change job data. It is cleared only by ResetJob, by the SaveData
	''' setter, or by a restored Parameters string.
	''' </summary>
	Private mblnSaveData As Boolean

	'Data fields
	Private mStrName As String
	''' <summary>
	''' These text fields have no properties of their own; in this class they are read and written
	''' only through the Parameters string.
	''' </summary>
	Private mStrClient As String
	Private mStrEntryDate As String
	Private mStrOrderDate As String
	Private mStrContact As String
	Private mStrSalesPerson As String
	Private mStrFileVersion As String
	Private mStrPriceVersion As String
	Private mStrPriceDateCode As String
	Private mStrPurchaseOrder As String
	Private mStrEquipmentList As String
	Private mStrEquipmentNet As String

	Private mdblListPrice As Double
	''' <summary>
	''' mdblNetPrice and mdblMultiplier hold whatever NetPrice or Multiplier last computed, and
	''' Parameters saves them in that cached state.
	''' </summary>
	Private mdblNetPrice As Double
	Private mdblMultiplier As Double

	''' <summary>
	''' 0 selects the SO multiplier and 1 selects the QR multiplier; any other value leaves
	''' Multiplier returning its last cached value.
	''' </summary>
	Private mintReportOption As Integer

	''' <summary>
	''' Stored, compared and persisted only; no pricing step in this class reads it.
	''' </summary>
	Private mstrQuickShipExclusions As String

	''' <summary>
	''' Index 0 to 4 into the five variant pairs. ResetJob leaves it at -1 until QuickShipOption is
	''' assigned, while mdblMultiSO and mdblMultiQR already hold the Std variants.
	''' </summary>
	Private mintQSOption As Integer
	''' <summary>
	''' Active SO and QR multipliers copied from the variant pair chosen by QuickShipOption. They
	''' stay unchanged when a single variant is edited until QuickShipOption is assigned again.
	''' </summary>
	Private mdblMultiSO As Double
	Private mdblMultiQR As Double

	'Multiplier variants
	Private mdblMultiSOStd As Double
	''' <summary>
	''' Ten variants, five per family. Their order matches the Multipliers string: SO Std to 15D are
	''' parts 1 to 5, and QR Std to 15D are parts 6 to 10.
	''' </summary>
	Private mdblMultiSO2D As Double
	Private mdblMultiSO5D As Double
	Private mdblMultiSO10D As Double
	Private mdblMultiSO15D As Double
	Private mdblMultiQRStd As Double
	Private mdblMultiQR2D As Double
	Private mdblMultiQR5D As Double
	Private mdblMultiQR10D As Double
	Private mdblMultiQR15D As Double
	''' <summary>
	''' Colon-joined copy of the ten variants, also used as the baseline for the change check in the
	''' Multipliers setter.
	''' </summary>
	Private mstrMultipliers As String

	'Freight
	Private mintFreightOption As Integer
	''' <summary>
	''' Freight values are stored, compared and persisted only; nothing in this class folds them
	''' into a price.
	''' </summary>
	Private mdblFreightCharge As Double
	Private mdblFreightRate As Double

	'Parameters
	Private mvarParameters As String

	'altitude
	Private mdblAltitude As Double


	Public Sub New()

		'Reset job.

		ResetJob()

	End Sub

	''' <summary>
	''' Resets the flags, altitude, variants, freight, prices and options. The text fields and the
	''' mstrMultipliers cache keep their values.
	''' </summary>
	Public Sub ResetJob()

		mblnOpened = False
		mblnSaveData = False

		mdblAltitude = 0

		mdblMultiSOStd = ModMain.gDefaultMultiSOStd
		mdblMultiSO2D = ModMain.gDefaultMultiSO2D
		mdblMultiSO5D = ModMain.gDefaultMultiSO5D
		mdblMultiSO10D = ModMain.gDefaultMultiSO10D
		mdblMultiSO15D = ModMain.gDefaultMultiSO15D
		mdblMultiQRStd = ModMain.gDefaultMultiQRStd
		mdblMultiQR2D = ModMain.gDefaultMultiQR2D
		mdblMultiQR5D = ModMain.gDefaultMultiQR5D
		mdblMultiQR10D = ModMain.gDefaultMultiQR10D
		mdblMultiQR15D = ModMain.gDefaultMultiQR15D

		mintFreightOption = 0
		mdblFreightCharge = 0
		mdblFreightRate = 0

		'data determined by options
		mdblListPrice = 0.0#
		mdblNetPrice = 0.0#

		mintReportOption = 0

		mstrQuickShipExclusions = ""

		' -1 lies outside 0 to 4, so the first assignment of any option from 0 to 4 counts as a
		' change and sets SaveData.
		mintQSOption = -1
		mdblMultiSO = ModMain.gDefaultMultiSOStd
		mdblMultiQR = ModMain.gDefaultMultiQRStd

		'multiplier determined by options
		mdblMultiplier = mdblMultiSO

	End Sub

	Public Property Opened As Boolean
		Get
			Return Me.mblnOpened
		End Get
		Set(value As Boolean)
			Me.mblnOpened = value
		End Set
	End Property

	Public Property SaveData As Boolean
		Get
			Return Me.mblnSaveData
		End Get
		Set(value As Boolean)
			Me.mblnSaveData = value
		End Set
	End Property

	''' <summary>
	''' Unlike the other data setters, changing Altitude does not set SaveData.
	''' </summary>
	Public Property Altitude As Double
		Get
			Altitude = mdblAltitude
		End Get
		Set(value As Double)
			mdblAltitude = value
		End Set
	End Property

	Public Property ListPrice As Double
		Get
			Return mdblListPrice
		End Get
		Set(value As Double)
			' Sets SaveData on every assignment, even when the value is unchanged.
			Me.SaveData = True
			Me.mdblListPrice = value
		End Set
	End Property

	Public ReadOnly Property NetPrice As Double
		Get
			' Recomputed on each read, e.g. list 1000 with multiplier 0.45 gives 450. The result
			' is cached in mdblNetPrice so Parameters can write it out.
			mdblNetPrice = Me.mdblListPrice * Me.Multiplier
			Return mdblNetPrice
		End Get
	End Property

	Public ReadOnly Property Multiplier() As Double
		Get
			' With QuickShipOption 2 and ReportOption 1, this returns the value copied from
			' mdblMultiQR5D.
			If Me.mintReportOption = 0 Then
				Me.mdblMultiplier = Me.mdblMultiSO
			ElseIf Me.mintReportOption = 1 Then
				Me.mdblMultiplier = Me.mdblMultiQR
			End If
			Return Me.mdblMultiplier
		End Get
	End Property

	Public Property ReportOption As Integer
		Get
			Return Me.mintReportOption
		End Get
		Set(value As Integer)
			' Only the option is stored here; Multiplier and NetPrice pick up the new choice on
			' their next read.
			If Me.mintReportOption <> value Then
				Me.SaveData = True
				Me.mintReportOption = value
			End If
		End Set
	End Property

	Public Property QuickShipExclusions As String
		Get
			Return Me.mstrQuickShipExclusions
		End Get
		Set(value As String)
			If Me.mstrQuickShipExclusions <> value Then
				Me.SaveData = True
				Me.mstrQuickShipExclusions = value
			End If
		End Set
	End Property

	Public Property QuickShipOption As Integer
		Get
			Return Me.mintQSOption
		End Get
		Set(value As Integer)
			Dim dblMultiSO As Double, dblMultiQR As Double

			If Me.mintQSOption <> value Then
				Me.SaveData = True
				Me.mintQSOption = value
			End If

			' The pair is chosen even when the option did not change. Reassigning the same value
			' therefore refreshes mdblMultiSO and mdblMultiQR after a single variant setter has
			' changed a variant.
			Select Case Me.mintQSOption
				Case 0
					dblMultiSO = Me.mdblMultiSOStd
					dblMultiQR = Me.mdblMultiQRStd
				Case 1
					dblMultiSO = Me.mdblMultiSO2D
					dblMultiQR = Me.mdblMultiQR2D
				Case 2
					dblMultiSO = Me.mdblMultiSO5D
					dblMultiQR = Me.mdblMultiQR5D
				Case 3
					dblMultiSO = Me.mdblMultiSO10D
					dblMultiQR = Me.mdblMultiQR10D
				Case 4
					dblMultiSO = Me.mdblMultiSO15D
					dblMultiQR = Me.mdblMultiQR15D
				' Any value outside 0 to 4, including the -1 left by ResetJob, is stored as 0 and
				' the Std pair is used.
				Case Else
					Me.mintQSOption = 0
					dblMultiSO = Me.mdblMultiSOStd
					dblMultiQR = Me.mdblMultiQRStd
			End Select

			Me.mdblMultiSO = dblMultiSO
			Me.mdblMultiQR = dblMultiQR
			' Matches the Multiplier getter for option 1; every other report option takes the SO
			' value here.
			Me.mdblMultiplier = If(Me.mintReportOption = 1, dblMultiQR, dblMultiSO)

		End Set
	End Property

	Public ReadOnly Property MultiSO As Double
		Get
			Return Me.mdblMultiSO
		End Get
	End Property

	Public ReadOnly Property MultiQR As Double
		Get
			Return Me.mdblMultiQR
		End Get
	End Property

	Public Property FreightOption As Integer
		Get
			Return Me.mintFreightOption
		End Get
		Set(value As Integer)
			If Me.mintFreightOption <> value Then
				Me.SaveData = True
				Me.mintFreightOption = value
			End If
		End Set
	End Property
	Public Property FreightRate As Double
		Get
			Return Me.mdblFreightRate
		End Get
		Set(value As Double)
			If Me.mdblFreightRate <> value Then
				Me.SaveData = True
				Me.mdblFreightRate = value
			End If
		End Set
	End Property
	Public Property FreightCharge As Double
		Get
			Return Me.mdblFreightCharge
		End Get
		Set(value As Double)
			If Me.mdblFreightCharge <> value Then
				Me.SaveData = True
				Me.mdblFreightCharge = value
			End If
		End Set
	End Property

	Public Property Multipliers As String
		Get
			' Builds the string from the current variants, SO Std to 15D and then QR Std to 15D,
			' each passed through RFormat. As a side effect it overwrites the cached copy.
			Me.mstrMultipliers = _
				ModCommonTasks.RFormat(Me.mdblMultiSOStd, 1, 5) & ":" & _
				ModCommonTasks.RFormat(Me.mdblMultiSO2D, 1, 5) & ":" & _
				ModCommonTasks.RFormat(Me.mdblMultiSO5D, 1, 5) & ":" & _
				ModCommonTasks.RFormat(Me.mdblMultiSO10D, 1, 5) & ":" & _
				ModCommonTasks.RFormat(Me.mdblMultiSO15D, 1, 5) & ":" & _
				ModCommonTasks.RFormat(Me.mdblMultiQRStd, 1, 5) & ":" & _
				ModCommonTasks.RFormat(Me.mdblMultiQR2D, 1, 5) & ":" & _
				ModCommonTasks.RFormat(Me.mdblMultiQR5D, 1, 5) & ":" & _
				ModCommonTasks.RFormat(Me.mdblMultiQR10D, 1, 5) & ":" & _
				ModCommonTasks.RFormat(Me.mdblMultiQR15D, 1, 5)

			Return Me.mstrMultipliers
		End Get
		Set(value As String)
			Dim intIndex As Integer

			Dim blnMultipliersModified As Boolean

			' Compares against the last cached string, so assigning back the string the getter
			' just returned does nothing.
			If Me.mstrMultipliers <> value Then
				Me.SaveData = True

				Me.mstrMultipliers = value

				' Parts are numbered from 1. A part that CDbl cannot convert throws, leaving the
				' earlier variants already overwritten and SaveData already set.
				Me.mdblMultiSOStd = CDbl(ModCommonTasks.GetStrPart(Me.mstrMultipliers, 1, ":"))
				Me.mdblMultiSO2D = CDbl(ModCommonTasks.GetStrPart(Me.mstrMultipliers, 2, ":"))
				Me.mdblMultiSO5D = CDbl(ModCommonTasks.GetStrPart(Me.mstrMultipliers, 3, ":"))
				Me.mdblMultiSO10D = CDbl(ModCommonTasks.GetStrPart(Me.mstrMultipliers, 4, ":"))
				Me.mdblMultiSO15D = CDbl(ModCommonTasks.GetStrPart(Me.mstrMultipliers, 5, ":"))
				Me.mdblMultiQRStd = CDbl(ModCommonTasks.GetStrPart(Me.mstrMultipliers, 6, ":"))
				Me.mdblMultiQR2D = CDbl(ModCommonTasks.GetStrPart(Me.mstrMultipliers, 7, ":"))
				Me.mdblMultiQR5D = CDbl(ModCommonTasks.GetStrPart(Me.mstrMultipliers, 8, ":"))
				Me.mdblMultiQR10D = CDbl(ModCommonTasks.GetStrPart(Me.mstrMultipliers, 9, ":"))
				Me.mdblMultiQR15D = CDbl(ModCommonTasks.GetStrPart(Me.mstrMultipliers, 10, ":"))

				blnMultipliersModified = False

				' Each variant must lie in [0, 1). A negative value, or one of 1 or more, is
				' replaced by its ModMain default. For example, "0.45:1.2:..." keeps 0.45 but
				' resets SO2D.
				If (Me.mdblMultiSOStd < 0.0#) Or (Me.mdblMultiSOStd >= 1.0#) Then Me.mdblMultiSOStd = ModMain.gDefaultMultiSOStd : blnMultipliersModified = True
				If (Me.mdblMultiSO2D < 0.0#) Or (Me.mdblMultiSO2D >= 1.0#) Then Me.mdblMultiSO2D = ModMain.gDefaultMultiSO2D : blnMultipliersModified = True
				If (Me.mdblMultiSO5D < 0.0#) Or (Me.mdblMultiSO5D >= 1.0#) Then Me.mdblMultiSO5D = ModMain.gDefaultMultiSO5D : blnMultipliersModified = True
				If (Me.mdblMultiSO10D < 0.0#) Or (Me.mdblMultiSO10D >= 1.0#) Then Me.mdblMultiSO10D = ModMain.gDefaultMultiSO10D : blnMultipliersModified = True
				If (Me.mdblMultiSO15D < 0.0#) Or (Me.mdblMultiSO15D >= 1.0#) Then Me.mdblMultiSO15D = ModMain.gDefaultMultiSO15D : blnMultipliersModified = True
				If (Me.mdblMultiQRStd < 0.0#) Or (Me.mdblMultiQRStd >= 1.0#) Then Me.mdblMultiQRStd = ModMain.gDefaultMultiQRStd : blnMultipliersModified = True
				If (Me.mdblMultiQR2D < 0.0#) Or (Me.mdblMultiQR2D >= 1.0#) Then Me.mdblMultiQR2D = ModMain.gDefaultMultiQR2D : blnMultipliersModified = True
				If (Me.mdblMultiQR5D < 0.0#) Or (Me.mdblMultiQR5D >= 1.0#) Then Me.mdblMultiQR5D = ModMain.gDefaultMultiQR5D : blnMultipliersModified = True
				If (Me.mdblMultiQR10D < 0.0#) Or (Me.mdblMultiQR10D >= 1.0#) Then Me.mdblMultiQR10D = ModMain.gDefaultMultiQR10D : blnMultipliersModified = True
				If (Me.mdblMultiQR15D < 0.0#) Or (Me.mdblMultiQR15D >= 1.0#) Then Me.mdblMultiQR15D = ModMain.gDefaultMultiQR15D : blnMultipliersModified = True

				' Rebuilds the cache from the clamped values, so it holds the corrected,
				' RFormat-formatted form rather than the raw input.
				Me.mstrMultipliers = Me.Multipliers

				' Maps both options to a 0-based position in the ten-part string. QuickShipOption
				' 3 with ReportOption 1 gives 3 + 5 = 8, and part 9 is QR10D.
				intIndex = Me.QuickShipOption + (Me.ReportOption * 5&)
				Me.mdblMultiplier = CDbl(ModCommonTasks.GetStrPart(Me.mstrMultipliers, intIndex + 1, ":"))
				' A zero result falls back to the SO standard variant.
				If Me.mdblMultiplier = 0 Then Me.mdblMultiplier = Me.mdblMultiSOStd
				' SO comes from parts 1 to 5 and QR from parts 6 to 10, at the same quick-ship
				' offset.
				Me.mdblMultiSO = CDbl(ModCommonTasks.GetStrPart(Me.mstrMultipliers, Me.QuickShipOption + 1, ":"))
				Me.mdblMultiQR = CDbl(ModCommonTasks.GetStrPart(Me.mstrMultipliers, 5& + Me.QuickShipOption + 1, ":"))

			End If
		End Set
	End Property

	Public Property MultiplierSOStd As Double
		Get
			Return Me.mdblMultiSOStd
		End Get
		Set(value As Double)
			' Accepts values from 0 to 1 inclusive; anything outside that range is replaced by the
			' ModMain default after SaveData is already set. mdblMultiSO is not refreshed here, so
			' QuickShipOption must be reassigned to pick up the change.
			If Me.mdblMultiSOStd <> value Then
				Me.SaveData = True
				Me.mdblMultiSOStd = value
				If (Me.mdblMultiSOStd < 0.0#) Or (Me.mdblMultiSOStd > 1.0#) Then Me.mdblMultiSOStd = ModMain.gDefaultMultiSOStd
			End If
		End Set
	End Property

	Public Property MultiplierSO2D As Double
		Get
			Return Me.mdblMultiSO2D
		End Get
		Set(value As Double)
			' Same range and default rule as MultiplierSOStd.
			If Me.mdblMultiSO2D <> value Then
				Me.SaveData = True
				Me.mdblMultiSO2D = value
				If (Me.mdblMultiSO2D < 0.0#) Or (Me.mdblMultiSO2D > 1.0#) Then Me.mdblMultiSO2D = ModMain.gDefaultMultiSO2D
			End If
		End Set
	End Property

	Public Property MultiplierSO5D As Double
		Get
			Return Me.mdblMultiSO5D
		End Get
		Set(value As Double)
			If Me.mdblMultiSO5D <> value Then
				Me.SaveData = True
				Me.mdblMultiSO5D = value
				If (Me.mdblMultiSO5D < 0.0#) Or (Me.mdblMultiSO5D > 1.0#) Then Me.mdblMultiSO5D = ModMain.gDefaultMultiSO5D
			End If
		End Set
	End Property

	Public Property MultiplierSO10D As Double
		Get
			Return Me.mdblMultiSO10D
		End Get
		Set(value As Double)
			If Me.mdblMultiSO10D <> value Then
				Me.SaveData = True
				Me.mdblMultiSO10D = value
				If (Me.mdblMultiSO10D < 0.0#) Or (Me.mdblMultiSO10D > 1.0#) Then Me.mdblMultiSO10D = ModMain.gDefaultMultiSO10D
			End If
		End Set
	End Property

	Public Property MultiplierSO15D As Double
		Get
			Return Me.mdblMultiSO15D
		End Get
		Set(value As Double)
			If Me.mdblMultiSO15D <> value Then
				Me.SaveData = True
				Me.mdblMultiSO15D = value
				If (Me.mdblMultiSO15D < 0.0#) Or (Me.mdblMultiSO15D > 1.0#) Then Me.mdblMultiSO15D = ModMain.gDefaultMultiSO15D
			End If
		End Set
	End Property

	Public Property MultiplierQRStd As Double
		Get
			Return Me.mdblMultiQRStd
		End Get
		Set(value As Double)
			' The QR variants follow the same rule as the SO ones, and mdblMultiQR is refreshed
			' only through QuickShipOption.
			If Me.mdblMultiQRStd <> value Then
				Me.SaveData = True
				Me.mdblMultiQRStd = value
				If (Me.mdblMultiQRStd < 0.0#) Or (Me.mdblMultiQRStd > 1.0#) Then Me.mdblMultiQRStd = ModMain.gDefaultMultiQRStd
			End If
		End Set
	End Property

	Public Property MultiplierQR2D As Double
		Get
			Return Me.mdblMultiQR2D
		End Get
		Set(value As Double)
			If Me.mdblMultiQR2D <> value Then
				Me.SaveData = True
				Me.mdblMultiQR2D = value
				If (Me.mdblMultiQR2D < 0.0#) Or (Me.mdblMultiQR2D > 1.0#) Then Me.mdblMultiQR2D = ModMain.gDefaultMultiQR2D
			End If
		End Set
	End Property

	Public Property MultiplierQR5D As Double
		Get
			Return Me.mdblMultiQR5D
		End Get
		Set(value As Double)
			If Me.mdblMultiQR5D <> value Then
				Me.SaveData = True
				Me.mdblMultiQR5D = value
				If (Me.mdblMultiQR5D < 0.0#) Or (Me.mdblMultiQR5D > 1.0#) Then Me.mdblMultiQR5D = ModMain.gDefaultMultiQR5D
			End If
		End Set
	End Property

	Public Property MultiplierQR10D As Double
		Get
			Return Me.mdblMultiQR10D
		End Get
		Set(value As Double)
			If Me.mdblMultiQR10D <> value Then
				Me.SaveData = True
				Me.mdblMultiQR10D = value
				If (Me.mdblMultiQR10D < 0.0#) Or (Me.mdblMultiQR10D > 1.0#) Then Me.mdblMultiQR10D = ModMain.gDefaultMultiQR10D
			End If
		End Set
	End Property

	Public Property MultiplierQR15D As Double
		Get
			Return Me.mdblMultiQR15D
		End Get
		Set(value As Double)
			If Me.mdblMultiQR15D <> value Then
				Me.SaveData = True
				Me.mdblMultiQR15D = value
				If (Me.mdblMultiQR15D < 0.0#) Or (Me.mdblMultiQR15D > 1.0#) Then Me.mdblMultiQR15D = ModMain.gDefaultMultiQR15D
			End If
		End Set
	End Property

	''' <summary>
	''' Reading serializes the current fields and writing parses them back. Assigning the string a
	''' previous read returned restores that job state.
	''' </summary>
	Public Property Parameters As String
		Get
			Me.ParametersGetFromClass()
			Return mvarParameters
		End Get
		Set(value As String)
			mvarParameters = value
			Me.ParametersSetForClass()
		End Set
	End Property

	Private Sub ParametersGetFromClass()

		Dim sParams As String, sDelim As String

		sDelim = "~"
		' The output starts with a header pair, followed by one name~value pair per field, e.g.
		' "ParamName~ParamValue~mblnOpened~...". The names are the field names themselves, which
		' ParametersSetForClass matches exactly.
		sParams = "ParamName" & sDelim & "ParamValue"
		sParams = sParams & sDelim & "mblnOpened" & sDelim & Str(mblnOpened)
		sParams = sParams & sDelim & "mblnSaveData" & sDelim & Str(mblnSaveData)

		sParams = sParams & sDelim & "mStrName" & sDelim & mStrName
		sParams = sParams & sDelim & "mStrClient" & sDelim & mStrClient
		sParams = sParams & sDelim & "mStrEntryDate" & sDelim & mStrEntryDate
		sParams = sParams & sDelim & "mStrOrderDate" & sDelim & mStrOrderDate
		sParams = sParams & sDelim & "mStrContact" & sDelim & mStrContact
		sParams = sParams & sDelim & "mStrSalesPerson" & sDelim & mStrSalesPerson
		sParams = sParams & sDelim & "mStrFileVersion" & sDelim & mStrFileVersion
		sParams = sParams & sDelim & "mStrPriceVersion" & sDelim & mStrPriceVersion
		sParams = sParams & sDelim & "mStrPriceDateCode" & sDelim & mStrPriceDateCode
		sParams = sParams & sDelim & "mStrPurchaseOrder" & sDelim & mStrPurchaseOrder
		sParams = sParams & sDelim & "mStrEquipmentList" & sDelim & mStrEquipmentList
		sParams = sParams & sDelim & "mStrEquipmentNet" & sDelim & mStrEquipmentNet

		' Str writes numbers with a period as the decimal point and a leading space for
		' non-negative values; Val on the reading side accepts both.
		sParams = sParams & sDelim & "mdblListPrice" & sDelim & Str(mdblListPrice)
		' Net price and multiplier are written as last cached, not recomputed.
		sParams = sParams & sDelim & "mdblNetPrice" & sDelim & Str(mdblNetPrice)
		sParams = sParams & sDelim & "mdblMultiplier" & sDelim & Str(mdblMultiplier)

		sParams = sParams & sDelim & "mintReportOption" & sDelim & Str(mintReportOption)

		sParams = sParams & sDelim & "mstrQuickShipExclusions" & sDelim & mstrQuickShipExclusions

		sParams = sParams & sDelim & "mintQSOption" & sDelim & Str(mintQSOption)
		sParams = sParams & sDelim & "mdblAltitude" & sDelim & Str(mdblAltitude)
		sParams = sParams & sDelim & "mdblMultiSO" & sDelim & Str(mdblMultiSO)
		sParams = sParams & sDelim & "mdblMultiQR" & sDelim & Str(mdblMultiQR)

		sParams = sParams & sDelim & "mdblMultiSOStd" & sDelim & Str(mdblMultiSOStd)
		sParams = sParams & sDelim & "mdblMultiSO2D" & sDelim & Str(mdblMultiSO2D)
		sParams = sParams & sDelim & "mdblMultiSO5D" & sDelim & Str(mdblMultiSO5D)
		sParams = sParams & sDelim & "mdblMultiSO10D" & sDelim & Str(mdblMultiSO10D)
		sParams = sParams & sDelim & "mdblMultiSO15D" & sDelim & Str(mdblMultiSO15D)
		sParams = sParams & sDelim & "mdblMultiQRStd" & sDelim & Str(mdblMultiQRStd)
		sParams = sParams & sDelim & "mdblMultiQR2D" & sDelim & Str(mdblMultiQR2D)
		sParams = sParams & sDelim & "mdblMultiQR5D" & sDelim & Str(mdblMultiQR5D)
		sParams = sParams & sDelim & "mdblMultiQR10D" & sDelim & Str(mdblMultiQR10D)
		sParams = sParams & sDelim & "mdblMultiQR15D" & sDelim & Str(mdblMultiQR15D)
		sParams = sParams & sDelim & "mstrMultipliers" & sDelim & mstrMultipliers

		sParams = sParams & sDelim & "mintFreightOption" & sDelim & Str(mintFreightOption)
		sParams = sParams & sDelim & "mdblFreightCharge" & sDelim & Str(mdblFreightCharge)
		sParams = sParams & sDelim & "mdblFreightRate" & sDelim & Str(mdblFreightRate)

		mvarParameters = sParams

	End Sub

	Private Sub ParametersSetForClass()

		Dim sParams As String, sParamName As String, sParamValue As String, sDelim As String

		sDelim = "~"
		sParams = mvarParameters

		' Consumes the string one pair at a time until nothing is left. Fields whose names do not
		' appear keep their current values.
		Do While Len(sParams) > 0

			sParamName = ModCommonTasks.GetStrPart(sParams, 1, sDelim)
			sParamValue = ModCommonTasks.GetStrPart(sParams, 2, sDelim)
			' Drops the pair just read (name, delimiter, value, delimiter), so Mid starts at
			' Len(name)+Len(value)+3. For example, "a~1~b~2" becomes "b~2". A value that itself
			' contains "~" shifts every later pair.
			sParams = Mid(sParams, Len(sParamName) + Len(sParamValue) + 3)

			' The header pair and any unknown name fall through and are skipped. Values go
			' straight into the fields, bypassing the setters' range checks and SaveData updates.
			Select Case sParamName
				Case "mblnOpened" : mblnOpened = CBool(sParamValue)
				Case "mblnSaveData" : mblnSaveData = CBool(sParamValue)
				Case "mStrName" : mStrName = sParamValue
				Case "mStrClient" : mStrClient = sParamValue
				Case "mStrEntryDate" : mStrEntryDate = sParamValue
				Case "mStrOrderDate" : mStrOrderDate = sParamValue
				Case "mStrContact" : mStrContact = sParamValue
				Case "mStrSalesPerson" : mStrSalesPerson = sParamValue
				Case "mStrFileVersion" : mStrFileVersion = sParamValue
				Case "mStrPriceVersion" : mStrPriceVersion = sParamValue
				Case "mStrPriceDateCode" : mStrPriceDateCode = sParamValue
				Case "mStrPurchaseOrder" : mStrPurchaseOrder = sParamValue
				Case "mStrEquipmentList" : mStrEquipmentList = sParamValue
				Case "mStrEquipmentNet" : mStrEquipmentNet = sParamValue
				Case "mdblListPrice" : mdblListPrice = Val(sParamValue)
				Case "mdblNetPrice" : mdblNetPrice = Val(sParamValue)
				Case "mdblMultiplier" : mdblMultiplier = Val(sParamValue)
				' CInt and CBool throw on text they cannot convert, while Val returns 0 for text
				' without a leading number.
				Case "mintReportOption" : mintReportOption = CInt(sParamValue)
				Case "mstrQuickShipExclusions" : mstrQuickShipExclusions = CStr(sParamValue)
				Case "mintQSOption" : mintQSOption = CInt(sParamValue)
				Case "mdblAltitude" : mdblAltitude = Val(sParamValue)
				Case "mdblMultiSO" : mdblMultiSO = Val(sParamValue)
				Case "mdblMultiQR" : mdblMultiQR = Val(sParamValue)
				Case "mdblMultiSOStd" : mdblMultiSOStd = Val(sParamValue)
				Case "mdblMultiSO2D" : mdblMultiSO2D = Val(sParamValue)
				Case "mdblMultiSO5D" : mdblMultiSO5D = Val(sParamValue)
				Case "mdblMultiSO10D" : mdblMultiSO10D = Val(sParamValue)
				Case "mdblMultiSO15D" : mdblMultiSO15D = Val(sParamValue)
				Case "mdblMultiQRStd" : mdblMultiQRStd = Val(sParamValue)
				Case "mdblMultiQR2D" : mdblMultiQR2D = Val(sParamValue)
				Case "mdblMultiQR5D" : mdblMultiQR5D = Val(sParamValue)
				Case "mdblMultiQR10D" : mdblMultiQR10D = Val(sParamValue)
				Case "mdblMultiQR15D" : mdblMultiQR15D = Val(sParamValue)
				Case "mstrMultipliers" : mstrMultipliers = sParamValue
				Case "mintFreightOption" : mintFreightOption = CInt(sParamValue)
				Case "mdblFreightCharge" : mdblFreightCharge = Val(sParamValue)
				Case "mdblFreightRate" : mdblFreightRate = Val(sParamValue)
			End Select

		Loop

	End Sub

End Class
