' Options dialog form that declares its controls and settings fields and releases its component
' container on disposal. The controls are declared WithEvents, so methods can attach to their
' events with Handles clauses. The file also holds a public pricing key string, a private
' initializing flag, and integer constants that name tab positions.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Net.FtpWebRequest
Imports System.Security
Imports System.ComponentModel
Imports System.IO.Directory

Imports ADODB

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class dlgOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container is only disposed on an explicit Dispose call (disposing
            ' True). When the finalizer calls with False, managed objects may already be
            ' finalized, so they are left alone. The container is Nothing if no designer
            ' components were ever added.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally makes sure the base Form teardown still runs when disposing the
            ' container throws, so the window handle is always released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents UltraGroupBox6 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cmdSetUserKey As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtPriceKey As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents cmdSaveDefMult As Infragistics.Win.Misc.UltraButton
    ''' <summary>
    ''' A standard ErrorProvider shows an icon next to a control once SetError gives that control a
    ''' nonempty message, and clears the icon when the message is empty.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtKeyCompanyName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents groupProductsPricing As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grpCompanySetup As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents chkOriginalSettings As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents UltraLabel23 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblExpires As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents grdMultipliers As DataGridView
    Friend WithEvents cmdLoadDefMult As Infragistics.Win.Misc.UltraButton
    Friend WithEvents picBanner As PictureBox
    Friend WithEvents cmdUploadImage As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblFaxNumber As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtFaxNumber As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents LTStd As DataGridViewTextBoxColumn
    Friend WithEvents LT2day As DataGridViewTextBoxColumn
    Friend WithEvents LT5day As DataGridViewTextBoxColumn
    Friend WithEvents LT10day As DataGridViewTextBoxColumn
    Friend WithEvents LT15day As DataGridViewTextBoxColumn
    Friend WithEvents cmdResetToFactory As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdAssignMultipliersToJob As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblDatabaseFolder As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtDatabaseFolder As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSubmittalsFolder As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtIPMModelsFolder As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtDXFFilesFolder As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents grpUnitTypes As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents lstUnitTypes As Infragistics.Win.UltraWinListView.UltraListView
    Friend WithEvents grpSelectedFiles As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cmdFTPUpdate As Infragistics.Win.Misc.UltraButton
    Friend WithEvents progUpdatedFiles As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents lblQueuedFiles As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtFTPBaseDate As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents LabelBaseDate As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmdFTPUnitListUpdate As Infragistics.Win.Misc.UltraButton

    ''' <summary>
    ''' Public field, so any code holding the dialog instance can read or assign the key directly.
    ''' It stays Nothing until something assigns it.
    ''' </summary>
    Public thePricingKey As String

    ''' <summary>
    ''' As a Boolean field it starts as False for every new instance.
    ''' </summary>
    Private IsInitializing As Boolean

    ''' <summary>
    ''' Zero-based tab positions that run 0 through 4 in the order listed, which gives five
    ''' consecutive tabs. For example, TAB_SETTINGS is 2, so it refers to the third tab.
    ''' </summary>
    Private Const TAB_FILE_LOCATIONS As Integer = 0
    Private Const TAB_COMPANY_INFO   As Integer = 1
    Private Const TAB_SETTINGS As Integer = 2
    Private Const TAB_PERFORMANCE_DEFAULTS As Integer = 3
    Private Const TAB_DRAWING_FILES As Integer = 4

End Class
