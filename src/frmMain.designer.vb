<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.lstTitles = New System.Windows.Forms.ListBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.txtUserID = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txtURL = New System.Windows.Forms.TextBox
        Me.txtComments = New System.Windows.Forms.TextBox
        Me.lblLogin = New System.Windows.Forms.Label
        Me.lblEmail = New System.Windows.Forms.Label
        Me.lblComments = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFileMain = New System.Windows.Forms.MenuItem
        Me.mnuChangePassword = New System.Windows.Forms.MenuItem
        Me.mnuSep00 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuToolsMain = New System.Windows.Forms.MenuItem
        Me.mnuAddNewFilters = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuGeneratePassword = New System.Windows.Forms.MenuItem
        Me.mnuMaskPassword = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuFilterType = New System.Windows.Forms.MenuItem
        Me.mnuFilterByEmail = New System.Windows.Forms.MenuItem
        Me.mnuFilterByRecordType = New System.Windows.Forms.MenuItem
        Me.mnuPreferences = New System.Windows.Forms.MenuItem
        Me.mnuHelpMain = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.cboFilters = New System.Windows.Forms.ComboBox
        Me.cboType = New System.Windows.Forms.ComboBox
        Me.lblType = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.ntfSystemInfo = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.mnuContextMenu = New System.Windows.Forms.ContextMenu
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuContextMaximize = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuContextExit = New System.Windows.Forms.MenuItem
        Me.dsUserData = New System.Data.DataSet
        Me.Label2 = New System.Windows.Forms.LinkLabel
        Me.tmrLockApp = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.sbar1 = New System.Windows.Forms.StatusBar
        Me.sbpPasswordAge = New System.Windows.Forms.StatusBarPanel
        Me.sbpUserAccounts = New System.Windows.Forms.StatusBarPanel
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        CType(Me.dsUserData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpPasswordAge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpUserAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstTitles
        '
        Me.lstTitles.BackColor = System.Drawing.Color.DimGray
        Me.lstTitles.ForeColor = System.Drawing.Color.White
        Me.lstTitles.Location = New System.Drawing.Point(8, 32)
        Me.lstTitles.Name = "lstTitles"
        Me.lstTitles.Size = New System.Drawing.Size(296, 121)
        Me.lstTitles.Sorted = True
        Me.lstTitles.TabIndex = 1
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(240, 358)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(64, 26)
        Me.btnExit.TabIndex = 11
        Me.btnExit.Text = "E&xit"
        '
        'txtUserID
        '
        Me.txtUserID.Location = New System.Drawing.Point(64, 232)
        Me.txtUserID.MaxLength = 100
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(240, 21)
        Me.txtUserID.TabIndex = 4
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(64, 256)
        Me.txtPassword.MaxLength = 45
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(240, 21)
        Me.txtPassword.TabIndex = 5
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(64, 208)
        Me.txtEmail.MaxLength = 100
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(240, 21)
        Me.txtEmail.TabIndex = 3
        '
        'txtURL
        '
        Me.txtURL.Location = New System.Drawing.Point(64, 280)
        Me.txtURL.MaxLength = 100
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(240, 21)
        Me.txtURL.TabIndex = 6
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(64, 304)
        Me.txtComments.MaxLength = 254
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComments.Size = New System.Drawing.Size(240, 40)
        Me.txtComments.TabIndex = 7
        '
        'lblLogin
        '
        Me.lblLogin.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogin.ForeColor = System.Drawing.Color.White
        Me.lblLogin.Location = New System.Drawing.Point(8, 234)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.Size = New System.Drawing.Size(100, 16)
        Me.lblLogin.TabIndex = 7
        Me.lblLogin.Text = "Login ID"
        '
        'lblEmail
        '
        Me.lblEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.ForeColor = System.Drawing.Color.White
        Me.lblEmail.Location = New System.Drawing.Point(8, 212)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(40, 17)
        Me.lblEmail.TabIndex = 9
        Me.lblEmail.Text = "Email"
        '
        'lblComments
        '
        Me.lblComments.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComments.ForeColor = System.Drawing.Color.White
        Me.lblComments.Location = New System.Drawing.Point(7, 305)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Size = New System.Drawing.Size(38, 16)
        Me.lblComments.TabIndex = 11
        Me.lblComments.Text = "Notes"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.LinkColor = System.Drawing.Color.White
        Me.LinkLabel1.Location = New System.Drawing.Point(8, 283)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(30, 20)
        Me.LinkLabel1.TabIndex = 12
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "URL"
        Me.LinkLabel1.VisitedLinkColor = System.Drawing.Color.Black
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileMain, Me.mnuToolsMain, Me.mnuHelpMain})
        '
        'mnuFileMain
        '
        Me.mnuFileMain.Index = 0
        Me.mnuFileMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuChangePassword, Me.mnuSep00, Me.mnuExit})
        Me.mnuFileMain.Text = "&File"
        '
        'mnuChangePassword
        '
        Me.mnuChangePassword.Index = 0
        Me.mnuChangePassword.Text = "&Master Password"
        '
        'mnuSep00
        '
        Me.mnuSep00.Index = 1
        Me.mnuSep00.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 2
        Me.mnuExit.Text = "E&xit"
        '
        'mnuToolsMain
        '
        Me.mnuToolsMain.Index = 1
        Me.mnuToolsMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAddNewFilters, Me.MenuItem3, Me.mnuGeneratePassword, Me.mnuMaskPassword, Me.MenuItem1, Me.mnuFilterType, Me.mnuPreferences})
        Me.mnuToolsMain.Text = "&Actions"
        '
        'mnuAddNewFilters
        '
        Me.mnuAddNewFilters.Index = 0
        Me.mnuAddNewFilters.Text = "Add &New Category"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'mnuGeneratePassword
        '
        Me.mnuGeneratePassword.Index = 2
        Me.mnuGeneratePassword.Text = "&Generate Password (Quick)"
        '
        'mnuMaskPassword
        '
        Me.mnuMaskPassword.Index = 3
        Me.mnuMaskPassword.Text = "Mask &Passwords"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 4
        Me.MenuItem1.Text = "-"
        '
        'mnuFilterType
        '
        Me.mnuFilterType.Index = 5
        Me.mnuFilterType.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFilterByEmail, Me.mnuFilterByRecordType})
        Me.mnuFilterType.Text = "&Filter By..."
        '
        'mnuFilterByEmail
        '
        Me.mnuFilterByEmail.Index = 0
        Me.mnuFilterByEmail.Text = "Email"
        '
        'mnuFilterByRecordType
        '
        Me.mnuFilterByRecordType.Checked = True
        Me.mnuFilterByRecordType.Index = 1
        Me.mnuFilterByRecordType.Text = "Category"
        '
        'mnuPreferences
        '
        Me.mnuPreferences.Index = 6
        Me.mnuPreferences.Text = "Pre&ferences"
        '
        'mnuHelpMain
        '
        Me.mnuHelpMain.Index = 2
        Me.mnuHelpMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp, Me.mnuAbout})
        Me.mnuHelpMain.Text = "Help"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 0
        Me.mnuHelp.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mnuHelp.Text = "Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 1
        Me.mnuAbout.Text = "&About"
        '
        'cboFilters
        '
        Me.cboFilters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilters.Location = New System.Drawing.Point(8, 8)
        Me.cboFilters.Name = "cboFilters"
        Me.cboFilters.Size = New System.Drawing.Size(296, 21)
        Me.cboFilters.Sorted = True
        Me.cboFilters.TabIndex = 0
        '
        'cboType
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Location = New System.Drawing.Point(64, 160)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(240, 21)
        Me.cboType.Sorted = True
        Me.cboType.TabIndex = 8
        '
        'lblType
        '
        Me.lblType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.ForeColor = System.Drawing.Color.White
        Me.lblType.Location = New System.Drawing.Point(7, 164)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(96, 16)
        Me.lblType.TabIndex = 15
        Me.lblType.Text = "Category"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(168, 358)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 26)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "&Cancel"
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.ForeColor = System.Drawing.Color.White
        Me.btnAdd.Location = New System.Drawing.Point(96, 358)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(64, 26)
        Me.btnAdd.TabIndex = 9
        Me.btnAdd.Text = "&Add"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(64, 184)
        Me.txtTitle.MaxLength = 45
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(240, 21)
        Me.txtTitle.TabIndex = 2
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(7, 188)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(88, 16)
        Me.lblTitle.TabIndex = 20
        Me.lblTitle.Text = "Title"
        '
        'btnUpdate
        '
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdate.ForeColor = System.Drawing.Color.White
        Me.btnUpdate.Location = New System.Drawing.Point(24, 358)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(64, 26)
        Me.btnUpdate.TabIndex = 8
        Me.btnUpdate.Text = "&Update"
        '
        'ntfSystemInfo
        '
        Me.ntfSystemInfo.ContextMenu = Me.mnuContextMenu
        Me.ntfSystemInfo.Icon = CType(resources.GetObject("ntfSystemInfo.Icon"), System.Drawing.Icon)
        Me.ntfSystemInfo.Text = "NotifyIcon1"
        Me.ntfSystemInfo.Visible = True
        '
        'mnuContextMenu
        '
        Me.mnuContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem4, Me.mnuContextMaximize, Me.MenuItem2, Me.mnuContextExit})
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 0
        Me.MenuItem4.Text = "L: username"
        '
        'mnuContextMaximize
        '
        Me.mnuContextMaximize.DefaultItem = True
        Me.mnuContextMaximize.Index = 1
        Me.mnuContextMaximize.Text = "&Display"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'mnuContextExit
        '
        Me.mnuContextExit.Index = 3
        Me.mnuContextExit.Text = "E&xit"
        '
        'dsUserData
        '
        Me.dsUserData.DataSetName = "UserData"
        Me.dsUserData.Locale = New System.Globalization.CultureInfo("en-US")
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.LinkColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(7, 259)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 16)
        Me.Label2.TabIndex = 21
        Me.Label2.TabStop = True
        Me.Label2.Text = "Password"
        Me.Label2.VisitedLinkColor = System.Drawing.Color.Black
        '
        'sbar1
        '
        Me.sbar1.Location = New System.Drawing.Point(0, 393)
        Me.sbar1.Name = "sbar1"
        Me.sbar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpPasswordAge, Me.sbpUserAccounts})
        Me.sbar1.ShowPanels = True
        Me.sbar1.Size = New System.Drawing.Size(312, 22)
        Me.sbar1.TabIndex = 22
        '
        'sbpPasswordAge
        '
        Me.sbpPasswordAge.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.sbpPasswordAge.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpPasswordAge.MinWidth = 1
        Me.sbpPasswordAge.Name = "sbpPasswordAge"
        Me.sbpPasswordAge.Text = "Password Age:  0"
        Me.sbpPasswordAge.Width = 103
        '
        'sbpUserAccounts
        '
        Me.sbpUserAccounts.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpUserAccounts.MinWidth = 1
        Me.sbpUserAccounts.Name = "sbpUserAccounts"
        Me.sbpUserAccounts.Text = "Accounts:  0"
        Me.sbpUserAccounts.Width = 76
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(312, 415)
        Me.Controls.Add(Me.sbar1)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.txtComments)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUserID)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.cboFilters)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.lblComments)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.lblLogin)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lstTitles)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SimplePWD | Main (Trial)"
        CType(Me.dsUserData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpPasswordAge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpUserAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstTitles As System.Windows.Forms.ListBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents cboFilters As System.Windows.Forms.ComboBox
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents mnuFileMain As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToolsMain As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddNewFilters As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGeneratePassword As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpMain As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFilterType As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFilterByEmail As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFilterByRecordType As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChangePassword As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep00 As System.Windows.Forms.MenuItem
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents ntfSystemInfo As System.Windows.Forms.NotifyIcon
    Friend WithEvents mnuContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuContextMaximize As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContextExit As System.Windows.Forms.MenuItem
    Public WithEvents dsUserData As System.Data.DataSet
    Friend WithEvents Label2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblLogin As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents lblComments As System.Windows.Forms.Label
    Friend WithEvents mnuMaskPassword As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents tmrLockApp As System.Windows.Forms.Timer
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents sbar1 As System.Windows.Forms.StatusBar
    Friend WithEvents sbpPasswordAge As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpUserAccounts As System.Windows.Forms.StatusBarPanel
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents mnuPreferences As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

End Class
