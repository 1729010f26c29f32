Option Strict Off
Option Explicit On
Imports ADODB
Imports Infragistics.Win.UltraWinGrid
Imports System.Exception
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinComboMultiColumn
Imports System.IO
Imports Infragistics.Win.UltraWinCalendarCombo

Imports System.ComponentModel
Imports System.Data.SqlClient
Partial Public Class dlgConfigurator
    Inherits System.Windows.Forms.Form

#Region "Member Variables"

    Private taDefinitions As New Unit_ConfiguratorDataSetTableAdapters.DefinitionsTableAdapter
    Private strTag As String = ""

    Private strCodestring As String = ""

    Private bNoRecords As Boolean = False
    Private bAddByModelCode As Boolean = False

    ' Unit parameters from database

    Private intQuantity As Integer = 1
    Private dblMLP As Double = 0
    Private dblWeight As Double = 0
    Private dblItemlist As Double = 0
    Private dblMultiplier As Double = 1
    Private dlbNet As Double = 0.5
    Private dblComm As Double = 0
    Private strComments As String = ""
    Private strLongCodestring As String = ""
    Private dblUnitSize As Double = 0
    Private strCoil1 As String = ""
    Private strCoil2 As String = ""
    Private strLineItemParameters As String = ""
    Private strCoil1Parameters As String = ""
    Private strCoil2Parameters As String = ""

    Public CurrentConfigType As Integer = 0
    Public CurrentConfigString As String = ""

    'keep track of which type of performance was displayed
    Public CurrentCoolingPerfType As Integer = 0
    Public CurrentHeatingPerfType As Integer = 0

    'keep track of the rows of performance displayed
    Public CurrentCoolingRows As Integer = 0
    Public CurrentHeatingRows As Integer = 0

    'keep track of cfm
    Public CurrentCFM As Integer = 0

    'keep track of current record
    Public CurrentRecord As Integer = 0
    ' keep track of current unit MLP
    Public gdblCurrentUnitMLP As Double = 0
    'keep track of Quick Ship Exclusions
    Public gstrCurrentUnitQSExcl As String = ""

    Public bCooling As Boolean = False
    Public bHeating As Boolean = False
    Public bDX As Boolean = False
    Public bSteam As Boolean = False
    Public bElectric As Boolean = False
    Private CoolVisible As Boolean = False
    Private HeatVisible As Boolean = False

    Private bFormLoaded As Boolean = False
    Private bCancelChanges As Boolean = True
    Private bNeedRecalc As Boolean = False

    Private IsLoadingUnitTypeDefinitions As Boolean = False

    ''' <summary>
    ''' The leading space and dash are there because this is appended straight after
    ''' CurrentConfigString.
    ''' </summary>
    Private Const UNLOCKED As String = " - CALCULATIONS UNLOCKED"
    Private strUnLocked As String = ""

    Private Ticker As Integer = 0

    Private ABMC_TargetTSP As Double = 0

#End Region

#Region "Constructor"
    Sub New()
        'This call is required by the designer.
        IsInitializing = True
        InitializeComponent()
        'this is required for designer-set fonts to resize dynamically during run-time
        Me.AutoScaleMode = Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        'Add any initialization after the InitializeComponent() call.
        IsInitializing = False
    End Sub


#End Region

#Region "Form Events"

    Private Sub dlgConfigurator_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        'see if we have to reapply the default Job properties
        If bOverrideFluids <> dlgJob.chkDLockFluid.Checked _
            Or txtAltitude.Text <> dlgJob.txtDAltitude.Text Then
            ApplyJobDefaults()
        End If
        'set the min width for the move performance panel
        If SplitContainer2.SplitterDistance < SplitContainer2.Panel1MinSize Then
            SplitContainer2.SplitterDistance = SplitContainer2.Panel1MinSize
        End If

        'Disable the Print and Preview button until we close the editor
        frmMain.mnuFilePrintPreview.Enabled = False
        frmMain.mnuFilePrint.Enabled = False
    End Sub

    ''' <summary>
    ''' Saves position and size before the save prompt, so they are stored even when the close is
    ''' cancelled below.
    ''' </summary>
    Private Sub dlgConfigurator_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'save the location, size and state of the form
        'make sure the Window is not currently minimized
        If Me.WindowState = FormWindowState.Normal Then
            SaveSetting(My.Application.Info.Title, "Settings", "ConfigLeft", CType(Me.Left, String))
            SaveSetting(My.Application.Info.Title, "Settings", "ConfigTop", CType(Me.Top, String))
            SaveSetting(My.Application.Info.Title, "Settings", "ConfigWidth", CType(Me.Width, String))
            SaveSetting(My.Application.Info.Title, "Settings", "ConfigHeight", CType(Me.Height, String))
        End If

        ' A False answer keeps the form open and skips the line-item cleanup and menu re-enable
        ' below.
        If CheckForSave() = False Then
            e.Cancel = True
            Exit Sub
        End If
        ' Starts True, so unless it is cleared the line item is rolled back or removed on every
        ' close.
        If bCancelChanges Then
            'Delete the current line item if no changes have been saved.
            Dim f As Short = 0
            Dim strFileName As String = "tmp.tmp"

            Try
                ' A tmp.tmp copy means an already saved line item was being edited. Its edited
                ' records are deleted first, then the object is rebuilt from the copy.
                If Dir(strFileName) <> "" Then
                    'You have finished editing a cancel line item. 
                    DeleteLineItemRecords(gLineItemID, False)

                    'Read in the original file.
                    f = FreeFile()
                    FileOpen(f, strFileName, OpenMode.Binary, OpenAccess.Read)

                    'Since we can now cancel out of an edit of a previously saved line item
                    'we need to reset the properties of the lineitem object to that which existed
                    'when we started the edit.  It should be a duplicate of the actual line item
                    'in the database.

                    'A nonzero result means the copy was not read back; the Catch below keeps it.
                    If PopulateLineItemFromFile(f, gLineItemID) <> 0 Then Throw New Exception("the copy could not be read back")

                    'Now close the file.
                    FileClose(f)

                    'Delete the file.
                    Kill(strFileName)
                Else
                    ' No copy means a new line item, so its records are deleted with no restore.
                    DeleteLineItemRecords(gLineItemID, True)
                End If
            Catch ex As Exception
                If (f <> 0) Then
                    FileClose(f)
                End If
                'Keep the copy so the original line item is not lost.
                MyMsgBox("The original line item could not be restored: " & ex.Message, MsgBoxStyle.Exclamation, Nothing)
            End Try
        End If
        dlgInfoPopup.Close()

        'Enable the Print and Preview button until we open the editor
        frmMain.mnuFilePrintPreview.Enabled = True
        frmMain.mnuFilePrint.Enabled = True

        'Put the focus back on the schedule screen
        dlgJob.Show()
        dlgJob.WindowState = FormWindowState.Normal

    End Sub

    Private Sub dlgConfigurator_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.F2 Then
            'recalc button handling
            reCalc()
            bDirtyFlag = True
        End If

        If e.KeyCode = Keys.F11 And e.Alt = True Then
            'display extra info display area
            txtCalcInformation1.Visible = Not (txtCalcInformation1.Visible)
            txtCalcInformation2.Visible = Not (txtCalcInformation2.Visible)
        End If

        ' F12 works only when bit 256 (&H100) of giProductMask is set.
        If (giProductMask And 256) <> 0 Then
            If e.KeyCode = Keys.F12 Then
                'unlock  button handling
                oSelectedLineItem.UnLockCalc = Not oSelectedLineItem.UnLockCalc
                If oSelectedLineItem.UnLockCalc Then
                    strUnLocked = UNLOCKED
                Else
                    strUnLocked = ""
                End If
                ' The suffix is appended to the config text, giving "<config> - CALCULATIONS
                ' UNLOCKED" while unlocked.
                Me.lblCoilConfig.Text = CurrentConfigString & strUnLocked
                ResetCFM()
            End If
        End If

    End Sub

    Private Sub dlgConfigurator_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Dim i As Short
        ' Takes the first character of the key's name, for example Keys.A gives "A" (65) and
        ' Keys.F5 gives "F" (70).
        i = CShort(Asc(e.KeyData.ToString))
        ' F-keys, including the F2, F11 and F12 handled in KeyDown, do not mark the
        ' form dirty.
        If (i > 31 And i < 128) And Not (e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F24) Then
            bDirtyFlag = True
            ' Typing in Comments or Tag marks the form dirty but does not ask for a recalculation.
            If Not (txtComments.Focused Or txtTag.Focused) Then SetRecalc(True)
        End If
    End Sub

    Public Sub SetRecalc(ByVal value As Boolean)
        ' Recalculation is never offered while adding by model code.
        If bAddByModelCode Then
            value = False
        End If

        cmdRecalc.Visible = value
        bNeedRecalc = value
        ' Showing the button clears the displayed performance results, so old numbers are not
        ' shown as current.
        If cmdRecalc.Visible Then
            ClearPerformanceResults(Nothing)
            SetToolTips()
        End If
    End Sub

#End Region
End Class
