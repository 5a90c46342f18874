<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreferences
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtCustom As System.Windows.Forms.TextBox
    Friend WithEvents chkUCAZ As System.Windows.Forms.CheckBox
    Friend WithEvents chkLCAZ As System.Windows.Forms.CheckBox
    Friend WithEvents chk09 As System.Windows.Forms.CheckBox
    Friend WithEvents chkNPC As System.Windows.Forms.CheckBox
    Friend WithEvents chkOPC As System.Windows.Forms.CheckBox
    Friend WithEvents chkCustom As System.Windows.Forms.CheckBox
    Friend WithEvents grpPasswordOptions As System.Windows.Forms.GroupBox
    Friend WithEvents grpAppOptions As System.Windows.Forms.GroupBox
    Friend WithEvents numDefaultPasswordLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDefaultPasswordLength As System.Windows.Forms.Label
    Friend WithEvents chkShowPassword As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Public WithEvents dsAppSettings As System.Data.DataSet
    Friend WithEvents numPasswordAge As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpPasswordOptions = New System.Windows.Forms.GroupBox
        Me.txtCustom = New System.Windows.Forms.TextBox
        Me.chkUCAZ = New System.Windows.Forms.CheckBox
        Me.chkLCAZ = New System.Windows.Forms.CheckBox
        Me.chk09 = New System.Windows.Forms.CheckBox
        Me.chkNPC = New System.Windows.Forms.CheckBox
        Me.chkOPC = New System.Windows.Forms.CheckBox
        Me.chkCustom = New System.Windows.Forms.CheckBox
        Me.grpAppOptions = New System.Windows.Forms.GroupBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.numPasswordAge = New System.Windows.Forms.NumericUpDown
        Me.numDefaultPasswordLength = New System.Windows.Forms.NumericUpDown
        Me.lblDefaultPasswordLength = New System.Windows.Forms.Label
        Me.chkShowPassword = New System.Windows.Forms.CheckBox
        Me.dsAppSettings = New System.Data.DataSet
        Me.grpPasswordOptions.SuspendLayout()
        Me.grpAppOptions.SuspendLayout()
        CType(Me.numPasswordAge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDefaultPasswordLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsAppSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(232, 166)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(98, 26)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "&Save"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(336, 166)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 26)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "&Close"
        '
        'grpPasswordOptions
        '
        Me.grpPasswordOptions.Controls.Add(Me.txtCustom)
        Me.grpPasswordOptions.Controls.Add(Me.chkUCAZ)
        Me.grpPasswordOptions.Controls.Add(Me.chkLCAZ)
        Me.grpPasswordOptions.Controls.Add(Me.chk09)
        Me.grpPasswordOptions.Controls.Add(Me.chkNPC)
        Me.grpPasswordOptions.Controls.Add(Me.chkOPC)
        Me.grpPasswordOptions.Controls.Add(Me.chkCustom)
        Me.grpPasswordOptions.ForeColor = System.Drawing.Color.White
        Me.grpPasswordOptions.Location = New System.Drawing.Point(232, 8)
        Me.grpPasswordOptions.Name = "grpPasswordOptions"
        Me.grpPasswordOptions.Size = New System.Drawing.Size(184, 152)
        Me.grpPasswordOptions.TabIndex = 9
        Me.grpPasswordOptions.TabStop = False
        Me.grpPasswordOptions.Text = "Password Options"
        '
        'txtCustom
        '
        Me.txtCustom.Location = New System.Drawing.Point(16, 120)
        Me.txtCustom.Name = "txtCustom"
        Me.txtCustom.ReadOnly = True
        Me.txtCustom.Size = New System.Drawing.Size(152, 21)
        Me.txtCustom.TabIndex = 0
        '
        'chkUCAZ
        '
        Me.chkUCAZ.Checked = True
        Me.chkUCAZ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUCAZ.ForeColor = System.Drawing.Color.White
        Me.chkUCAZ.Location = New System.Drawing.Point(16, 24)
        Me.chkUCAZ.Name = "chkUCAZ"
        Me.chkUCAZ.Size = New System.Drawing.Size(160, 16)
        Me.chkUCAZ.TabIndex = 1
        Me.chkUCAZ.Text = "Upper Case A to Z"
        '
        'chkLCAZ
        '
        Me.chkLCAZ.Checked = True
        Me.chkLCAZ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLCAZ.ForeColor = System.Drawing.Color.White
        Me.chkLCAZ.Location = New System.Drawing.Point(16, 40)
        Me.chkLCAZ.Name = "chkLCAZ"
        Me.chkLCAZ.Size = New System.Drawing.Size(160, 16)
        Me.chkLCAZ.TabIndex = 2
        Me.chkLCAZ.Text = "Lower Case a to z"
        '
        'chk09
        '
        Me.chk09.Checked = True
        Me.chk09.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk09.ForeColor = System.Drawing.Color.White
        Me.chk09.Location = New System.Drawing.Point(16, 56)
        Me.chk09.Name = "chk09"
        Me.chk09.Size = New System.Drawing.Size(160, 16)
        Me.chk09.TabIndex = 3
        Me.chk09.Text = "Numbers 0 to 9"
        '
        'chkNPC
        '
        Me.chkNPC.ForeColor = System.Drawing.Color.White
        Me.chkNPC.Location = New System.Drawing.Point(16, 72)
        Me.chkNPC.Name = "chkNPC"
        Me.chkNPC.Size = New System.Drawing.Size(160, 16)
        Me.chkNPC.TabIndex = 4
        Me.chkNPC.Text = "Non Printable Characters"
        '
        'chkOPC
        '
        Me.chkOPC.ForeColor = System.Drawing.Color.White
        Me.chkOPC.Location = New System.Drawing.Point(16, 88)
        Me.chkOPC.Name = "chkOPC"
        Me.chkOPC.Size = New System.Drawing.Size(160, 16)
        Me.chkOPC.TabIndex = 5
        Me.chkOPC.Text = "Other Printable Characters"
        '
        'chkCustom
        '
        Me.chkCustom.ForeColor = System.Drawing.Color.White
        Me.chkCustom.Location = New System.Drawing.Point(16, 104)
        Me.chkCustom.Name = "chkCustom"
        Me.chkCustom.Size = New System.Drawing.Size(160, 16)
        Me.chkCustom.TabIndex = 6
        Me.chkCustom.Text = "Custom Characters"
        '
        'grpAppOptions
        '
        Me.grpAppOptions.Controls.Add(Me.RadioButton2)
        Me.grpAppOptions.Controls.Add(Me.RadioButton1)
        Me.grpAppOptions.Controls.Add(Me.Label1)
        Me.grpAppOptions.Controls.Add(Me.numPasswordAge)
        Me.grpAppOptions.Controls.Add(Me.numDefaultPasswordLength)
        Me.grpAppOptions.Controls.Add(Me.lblDefaultPasswordLength)
        Me.grpAppOptions.Controls.Add(Me.chkShowPassword)
        Me.grpAppOptions.ForeColor = System.Drawing.Color.White
        Me.grpAppOptions.Location = New System.Drawing.Point(16, 8)
        Me.grpAppOptions.Name = "grpAppOptions"
        Me.grpAppOptions.Size = New System.Drawing.Size(208, 152)
        Me.grpAppOptions.TabIndex = 10
        Me.grpAppOptions.TabStop = False
        Me.grpAppOptions.Text = "Application Settings"
        '
        'RadioButton2
        '
        Me.RadioButton2.ForeColor = System.Drawing.Color.White
        Me.RadioButton2.Location = New System.Drawing.Point(8, 40)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(160, 16)
        Me.RadioButton2.TabIndex = 10
        Me.RadioButton2.Text = "Store Settings In:  Registry"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.ForeColor = System.Drawing.Color.White
        Me.RadioButton1.Location = New System.Drawing.Point(8, 24)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(194, 16)
        Me.RadioButton1.TabIndex = 9
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Store Settings In:  App File"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(58, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 33)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Password Aging (days)"
        '
        'numPasswordAge
        '
        Me.numPasswordAge.Location = New System.Drawing.Point(8, 96)
        Me.numPasswordAge.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.numPasswordAge.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numPasswordAge.Name = "numPasswordAge"
        Me.numPasswordAge.Size = New System.Drawing.Size(48, 21)
        Me.numPasswordAge.TabIndex = 14
        Me.numPasswordAge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numPasswordAge.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'numDefaultPasswordLength
        '
        Me.numDefaultPasswordLength.Location = New System.Drawing.Point(8, 72)
        Me.numDefaultPasswordLength.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.numDefaultPasswordLength.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.numDefaultPasswordLength.Name = "numDefaultPasswordLength"
        Me.numDefaultPasswordLength.Size = New System.Drawing.Size(48, 21)
        Me.numDefaultPasswordLength.TabIndex = 13
        Me.numDefaultPasswordLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numDefaultPasswordLength.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lblDefaultPasswordLength
        '
        Me.lblDefaultPasswordLength.ForeColor = System.Drawing.Color.White
        Me.lblDefaultPasswordLength.Location = New System.Drawing.Point(58, 76)
        Me.lblDefaultPasswordLength.Name = "lblDefaultPasswordLength"
        Me.lblDefaultPasswordLength.Size = New System.Drawing.Size(136, 16)
        Me.lblDefaultPasswordLength.TabIndex = 12
        Me.lblDefaultPasswordLength.Text = "Default Password Length"
        '
        'chkShowPassword
        '
        Me.chkShowPassword.Checked = True
        Me.chkShowPassword.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowPassword.ForeColor = System.Drawing.Color.White
        Me.chkShowPassword.Location = New System.Drawing.Point(8, 56)
        Me.chkShowPassword.Name = "chkShowPassword"
        Me.chkShowPassword.Size = New System.Drawing.Size(152, 16)
        Me.chkShowPassword.TabIndex = 11
        Me.chkShowPassword.Text = "Show Password (default)"
        '
        'dsAppSettings
        '
        Me.dsAppSettings.DataSetName = "APP_INFO"
        Me.dsAppSettings.Locale = New System.Globalization.CultureInfo("en-US")
        '
        'frmPreferences
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(426, 200)
        Me.Controls.Add(Me.grpAppOptions)
        Me.Controls.Add(Me.grpPasswordOptions)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPreferences"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preferences"
        Me.TopMost = True
        Me.grpPasswordOptions.ResumeLayout(False)
        Me.grpPasswordOptions.PerformLayout()
        Me.grpAppOptions.ResumeLayout(False)
        CType(Me.numPasswordAge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDefaultPasswordLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsAppSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
