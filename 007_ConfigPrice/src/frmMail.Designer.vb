<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMail
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		'Add any initialization after the InitializeComponent() call
		Me.MdiParent = frmMain
		frmMain.Show()
   End Sub
	
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cmdOk = New Infragistics.Win.Misc.UltraButton()
        Me.grpParameters = New Infragistics.Win.Misc.UltraExpandableGroupBox()
        Me.UltraExpandableGroupBoxPanel1 = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel()
        Me.grpAccount = New Infragistics.Win.Misc.UltraGroupBox()
        Me.chkSavePassword = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtAccountPassword = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtAccountName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkLoginRequired = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.txtSMTPClient = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraGroupBox3 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtSubmittalEmail = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cmdCancel = New Infragistics.Win.Misc.UltraButton()
        Me.UltraGroupBox4 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.cmdSelectJobFile = New Infragistics.Win.Misc.UltraButton()
        Me.txtSubmittalFilename = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cmdSubmit = New Infragistics.Win.Misc.UltraButton()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.grpParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpParameters.SuspendLayout()
        Me.UltraExpandableGroupBoxPanel1.SuspendLayout()
        CType(Me.grpAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAccount.SuspendLayout()
        CType(Me.chkSavePassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAccountPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAccountName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkLoginRequired, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSMTPClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox3.SuspendLayout()
        CType(Me.txtSubmittalEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox4.SuspendLayout()
        CType(Me.txtSubmittalFilename, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.cmdOk)
        Me.UltraGroupBox1.Controls.Add(Me.grpParameters)
        Me.UltraGroupBox1.Controls.Add(Me.UltraGroupBox3)
        Me.UltraGroupBox1.Controls.Add(Me.cmdCancel)
        Me.UltraGroupBox1.Controls.Add(Me.UltraGroupBox4)
        Me.UltraGroupBox1.Controls.Add(Me.cmdSubmit)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(457, 364)
        Me.UltraGroupBox1.TabIndex = 1
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(330, 177)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(96, 29)
        Me.cmdOk.TabIndex = 18
        Me.cmdOk.Text = "OK"
        '
        'grpParameters
        '
        Me.grpParameters.Controls.Add(Me.UltraExpandableGroupBoxPanel1)
        Me.grpParameters.ExpandedSize = New System.Drawing.Size(420, 135)
        Me.grpParameters.Location = New System.Drawing.Point(20, 222)
        Me.grpParameters.Name = "grpParameters"
        Me.grpParameters.Size = New System.Drawing.Size(420, 135)
        Me.grpParameters.TabIndex = 17
        Me.grpParameters.Text = "eMail Setup Parameters"
        '
        'UltraExpandableGroupBoxPanel1
        '
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.grpAccount)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.UltraLabel1)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.chkLoginRequired)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.txtSMTPClient)
        Me.UltraExpandableGroupBoxPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraExpandableGroupBoxPanel1.Location = New System.Drawing.Point(3, 19)
        Me.UltraExpandableGroupBoxPanel1.Name = "UltraExpandableGroupBoxPanel1"
        Me.UltraExpandableGroupBoxPanel1.Size = New System.Drawing.Size(414, 113)
        Me.UltraExpandableGroupBoxPanel1.TabIndex = 0
        '
        'grpAccount
        '
        Me.grpAccount.Controls.Add(Me.chkSavePassword)
        Me.grpAccount.Controls.Add(Me.UltraLabel3)
        Me.grpAccount.Controls.Add(Me.txtAccountPassword)
        Me.grpAccount.Controls.Add(Me.UltraLabel2)
        Me.grpAccount.Controls.Add(Me.txtAccountName)
        Me.grpAccount.Location = New System.Drawing.Point(18, 30)
        Me.grpAccount.Name = "grpAccount"
        Me.grpAccount.Size = New System.Drawing.Size(347, 74)
        Me.grpAccount.TabIndex = 19
        Me.grpAccount.Visible = False
        '
        'chkSavePassword
        '
        Me.chkSavePassword.Location = New System.Drawing.Point(117, 53)
        Me.chkSavePassword.Name = "chkSavePassword"
        Me.chkSavePassword.Size = New System.Drawing.Size(134, 18)
        Me.chkSavePassword.TabIndex = 14
        Me.chkSavePassword.Text = "Save Password"
        '
        'UltraLabel3
        '
        Appearance1.TextHAlignAsString = "Right"
        Me.UltraLabel3.Appearance = Appearance1
        Me.UltraLabel3.Location = New System.Drawing.Point(29, 30)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(82, 21)
        Me.UltraLabel3.TabIndex = 9
        Me.UltraLabel3.Text = "Password:"
        '
        'txtAccountPassword
        '
        Me.txtAccountPassword.Location = New System.Drawing.Point(117, 26)
        Me.txtAccountPassword.Name = "txtAccountPassword"
        Me.txtAccountPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtAccountPassword.Size = New System.Drawing.Size(199, 21)
        Me.txtAccountPassword.TabIndex = 8
        '
        'UltraLabel2
        '
        Appearance2.TextHAlignAsString = "Right"
        Me.UltraLabel2.Appearance = Appearance2
        Me.UltraLabel2.Location = New System.Drawing.Point(29, 9)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(82, 21)
        Me.UltraLabel2.TabIndex = 7
        Me.UltraLabel2.Text = "Account Name"
        '
        'txtAccountName
        '
        Me.txtAccountName.Location = New System.Drawing.Point(117, 5)
        Me.txtAccountName.Name = "txtAccountName"
        Me.txtAccountName.Size = New System.Drawing.Size(199, 21)
        Me.txtAccountName.TabIndex = 6
        Me.txtAccountName.Text = "submitter@mailhost.example"
        '
        'UltraLabel1
        '
        Appearance3.TextHAlignAsString = "Right"
        Me.UltraLabel1.Appearance = Appearance3
        Me.UltraLabel1.Location = New System.Drawing.Point(3, 3)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(121, 21)
        Me.UltraLabel1.TabIndex = 18
        Me.UltraLabel1.Text = "Outgoing Mail (SMTP):"
        '
        'chkLoginRequired
        '
        Me.chkLoginRequired.Location = New System.Drawing.Point(292, 0)
        Me.chkLoginRequired.Name = "chkLoginRequired"
        Me.chkLoginRequired.Size = New System.Drawing.Size(107, 20)
        Me.chkLoginRequired.TabIndex = 17
        Me.chkLoginRequired.Text = "Requires Login"
        '
        'txtSMTPClient
        '
        Me.txtSMTPClient.Location = New System.Drawing.Point(124, -1)
        Me.txtSMTPClient.Name = "txtSMTPClient"
        Me.txtSMTPClient.Size = New System.Drawing.Size(157, 21)
        Me.txtSMTPClient.TabIndex = 16
        Me.txtSMTPClient.Text = "smtp.mailhost.example"
        '
        'UltraGroupBox3
        '
        Me.UltraGroupBox3.Controls.Add(Me.txtSubmittalEmail)
        Me.UltraGroupBox3.Location = New System.Drawing.Point(20, 106)
        Me.UltraGroupBox3.Name = "UltraGroupBox3"
        Me.UltraGroupBox3.Size = New System.Drawing.Size(316, 51)
        Me.UltraGroupBox3.TabIndex = 16
        Me.UltraGroupBox3.Text = "Job Submittal email Address"
        '
        'txtSubmittalEmail
        '
        Me.txtSubmittalEmail.Location = New System.Drawing.Point(14, 19)
        Me.txtSubmittalEmail.Name = "txtSubmittalEmail"
        Me.txtSubmittalEmail.Size = New System.Drawing.Size(217, 21)
        Me.txtSubmittalEmail.TabIndex = 11
        Me.txtSubmittalEmail.Text = "txtSubmittalEmail"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(228, 177)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(96, 29)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "Cancel"
        '
        'UltraGroupBox4
        '
        Me.UltraGroupBox4.Controls.Add(Me.cmdSelectJobFile)
        Me.UltraGroupBox4.Controls.Add(Me.txtSubmittalFilename)
        Me.UltraGroupBox4.Location = New System.Drawing.Point(20, 21)
        Me.UltraGroupBox4.Name = "UltraGroupBox4"
        Me.UltraGroupBox4.Size = New System.Drawing.Size(420, 79)
        Me.UltraGroupBox4.TabIndex = 13
        Me.UltraGroupBox4.Text = "Job to Submit"
        '
        'cmdSelectJobFile
        '
        Me.cmdSelectJobFile.Location = New System.Drawing.Point(322, 50)
        Me.cmdSelectJobFile.Name = "cmdSelectJobFile"
        Me.cmdSelectJobFile.Size = New System.Drawing.Size(80, 23)
        Me.cmdSelectJobFile.TabIndex = 13
        Me.cmdSelectJobFile.Text = "Select Job..."
        '
        'txtSubmittalFilename
        '
        Me.txtSubmittalFilename.Location = New System.Drawing.Point(17, 23)
        Me.txtSubmittalFilename.Name = "txtSubmittalFilename"
        Me.txtSubmittalFilename.Size = New System.Drawing.Size(385, 21)
        Me.txtSubmittalFilename.TabIndex = 12
        '
        'cmdSubmit
        '
        Me.cmdSubmit.Enabled = False
        Me.cmdSubmit.Location = New System.Drawing.Point(342, 123)
        Me.cmdSubmit.Name = "cmdSubmit"
        Me.cmdSubmit.Size = New System.Drawing.Size(80, 23)
        Me.cmdSubmit.TabIndex = 0
        Me.cmdSubmit.Text = "Submit"
        '
        'frmMail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(457, 364)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMail"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Job Submittal"
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        CType(Me.grpParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpParameters.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel1.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel1.PerformLayout()
        CType(Me.grpAccount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAccount.ResumeLayout(False)
        Me.grpAccount.PerformLayout()
        CType(Me.chkSavePassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAccountPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAccountName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkLoginRequired, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSMTPClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox3.ResumeLayout(False)
        Me.UltraGroupBox3.PerformLayout()
        CType(Me.txtSubmittalEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox4.ResumeLayout(False)
        Me.UltraGroupBox4.PerformLayout()
        CType(Me.txtSubmittalFilename, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cmdSubmit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraGroupBox4 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents txtSubmittalFilename As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents cmdSelectJobFile As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmdCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraGroupBox3 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents txtSubmittalEmail As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents grpParameters As Infragistics.Win.Misc.UltraExpandableGroupBox
    Friend WithEvents UltraExpandableGroupBoxPanel1 As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
    Friend WithEvents grpAccount As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents chkSavePassword As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtAccountPassword As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtAccountName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkLoginRequired As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtSMTPClient As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents cmdOk As Infragistics.Win.Misc.UltraButton
#End Region
End Class
