Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class dlgConfigurator
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because the class carries DesignerGenerated, Visual Basic calls InitializeComponent from the
    ''' default constructor it supplies. A hand-written Sub New must make that call itself, or none
    ''' of the controls declared below are created and every one of these fields stays Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents txtHeatEDB As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtHeatGPM As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtHeatEWT As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblUnlock As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents lblHeatAPD As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtHeatAPD As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtErrorCoil2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblHeatWPD As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblHeatLDB As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblHeatTLD As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblHeatLWT As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSteamCond As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtHeatWPD As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtHeatLDB As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtHeatTLD As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtHeatLWT As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtCalcInformation1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtCalcInformation2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents cmdCrossPlot As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblUnlockInstructions As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents grpQuickShipExclusions As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents lblQSExcl As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkNoHeatingPerformance As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents lblCoilSpec1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblCoolTubeVelocity As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtCoolTubeVelocity As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblCoilSpec2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblHeatTubeVelocity As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtHeatTubeVelocity As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblCoolLDP As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtCoolLDP As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtWatts As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblWatts As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblHighLATMessage As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblWarningTubeVelocity1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblWarningWPD1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblWarningWPD2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblWarningTubeVelocity2 As Infragistics.Win.Misc.UltraLabel
    ''' <summary>
    ''' InfoProvider is a second ErrorProvider, separate from ErrorProvider1. Each keeps its own
    ''' per-control messages, so clearing one leaves the other's icons in place.
    ''' </summary>
    Friend WithEvents InfoProvider As System.Windows.Forms.ErrorProvider


    '    ==========================================================================================
    '    =                           CONFIGURATOR DATA DEFINITIONS
    '    ==========================================================================================

    '==========================================================================================
    '=====ICONTROL TYPES.  THESE ICONTROL VALUES ARE SET IN THE FORM FOR EACH OPTION 
    '=====PAGE AND ARE USED TO DETERMINE HOW TO INTERPRET THE ICHOICE VALUE
    '=====$COMBO = CONFIG_SELECTIONS ADDITIONAL STRING IS AN OWNERDRAWN COMBO
    '=====$COMBODATA = COMBO WITH A TEXT CHOICE STRING AND CORRESPONDING ADDITIONAL DATA
    '=====$COMBONODATA = A NON-OWNERDRAWN COMBO.  ITS ITEMS ARE EXTRACTED FROM THE X
    '=====X ADDITIONAL DATA STRING.  NO ADDITIONAL DATA IS USED.
    '=====$TEXT = ALL DATA IS IN ADDITIONAL STRING
    '=====$LIST = LIST OBJECT (ROW OF NUMERIC SELECTION OPTIONS)
    '=====$OPTIONS = INDICATES THESE DEFINITIONS CONTAIN INFORMATION FOR RATES, ETC.
    '====================================================================================
    'CONSTANTS USED IN THE CODE...

    Public Const HIGH_SPEED As Integer = 0
    ''' <summary>
    ''' The three speeds run 0 high, 1 medium, 2 low, so a larger number means a slower speed. Any
    ''' code that compares them by size depends on this order, not just on the values being
    ''' distinct.
    ''' </summary>
    Public Const MED_SPEED As Integer = 1
    Public Const LOW_SPEED As Integer = 2

    ''' <summary>
    ''' Public Const values are copied into each caller when it is built, so another project that
    ''' uses them keeps the old value until it is rebuilt.
    ''' </summary>
    Public Const LONG_STRING As Boolean = True
    ''' <summary>
    ''' SMALL_SP_BUMP is a Short equal to 0. Passed where an Integer or Double is expected, it
    ''' widens without loss.
    ''' </summary>
    Public Const SMALL_SP_BUMP As Short = 0
#Region "    VARIABLE DEFINITIONS "
    Dim currentDefinitionRow As Integer
    Dim maxDefinitionRows As Integer
    Dim totalDefinitionRows As Integer
    Dim theDefinitionRow As DataRow
    Dim theDefinitionRows As DataRowCollection
    ''' <summary>
    ''' As a field the connection outlives any one method, and an OleDbConnection holds its link
    ''' until Close or Dispose. Whatever code opens it must therefore also close it, on error paths
    ''' as well.
    ''' </summary>
    Dim connectionUnitConfigurator As OleDb.OleDbConnection
    Dim theString As String
    Dim localLineItemID As Long
    Dim localSortOrderID As Long
    Dim strItemUnitType As String
    Dim strItemUnitSize As String
    Dim strQSExclusions As String
    Dim SelectedAccCode As String

    'STUFF PASSED IN FROM THE MAIN PROGRAM
    Private bDirtyFlag As Boolean
    ''' <summary>
    ''' These guard flags, like bSettingRPMBHP and bCancelChanges below, start False. By their own
    ''' comments, while one is True the matching combo or textbox changes are skipped. Each must
    ''' therefore be set back to False on every exit path, including after an exception, or later
    ''' user edits are silently ignored.
    ''' </summary>
    Private bSettingCombosFromRecordSet As Boolean
    Private bSkipCalcs As Boolean
    Private bOKtoCalculate As Boolean   'THE NUMBER OF SELECTIONS IS EQUAL TO NUMBER OF TAB
    Private bRecordChanged As Boolean   'COMBOS HAVE JUST CHANGED TO A NEW VALUE FROM GRID RECORDSET
    Private bOverrideFluids As Boolean  'FORCES USER TO SELECT CORRECT FLUID TYPE WHEN AN OVERRIDE (Excl. Cut IS IN INPUT CODE)
    Private bNeedtoCheckOFields As Boolean 'SETS A FLAG THAT WHATEVER OVERRIDE IT SELECTED MUST BE CHECKED ONE TIME
    Private bSettingRPMBHP As Boolean   'SKIPS OTHER TEXTBOX CHANGES IF RPM/BHP IS BEING CHANGED ITSELF
    Private bShowRecalcWarning As Boolean   'SHOWS INSTRUCTIONS TO RECALCULATE WHEN NEEDED
    Private bNeedNewDXXplot As Boolean

    Private dblDXBaseXPInputs As Double 'THIS IS TO REVERT BACK TO BASE MODEL ENTERING CFM VALUES
    ''' <summary>
    ''' IsInitializing and IsLoadingUnitTypeDefinitions start False. They suppress nothing until
    ''' some code sets them True, and they must be reset afterward.
    ''' </summary>
    Private IsInitializing As Boolean

    Const TAB_CONFIG As Integer = 0
    Const TAB_PERFORMANCE As Integer = 1

    ''' <summary>
    ''' bFirstPaint starts False like every other Boolean field.
    ''' </summary>
    Dim bFirstPaint As Boolean 'used for the first paint event.  Performs certain one time action upon showing the dialog.
#End Region
#Region "                    AB MC INFO"

#End Region

End Class
