<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPassGen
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

    Friend WithEvents lblLen As System.Windows.Forms.Label
    Friend WithEvents cmdGenerate As System.Windows.Forms.Button
    Friend WithEvents grpOptions As System.Windows.Forms.GroupBox
    Friend WithEvents txtCustom As System.Windows.Forms.TextBox
    Friend WithEvents chkUCAZ As System.Windows.Forms.CheckBox
    Friend WithEvents chkLCAZ As System.Windows.Forms.CheckBox
    Friend WithEvents chk09 As System.Windows.Forms.CheckBox
    Friend WithEvents chkNPC As System.Windows.Forms.CheckBox
    Friend WithEvents chkOPC As System.Windows.Forms.CheckBox
    Friend WithEvents chkCustom As System.Windows.Forms.CheckBox
    Friend WithEvents numLen As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Public WithEvents dsAppSettings As System.Data.DataSet
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPassGen))
        Me.cmdExit = New System.Windows.Forms.Button
        Me.numLen = New System.Windows.Forms.NumericUpDown
        Me.lblLen = New System.Windows.Forms.Label
        Me.cmdGenerate = New System.Windows.Forms.Button
        Me.grpOptions = New System.Windows.Forms.GroupBox
        Me.txtCustom = New System.Windows.Forms.TextBox
        Me.chkUCAZ = New System.Windows.Forms.CheckBox
        Me.chkLCAZ = New System.Windows.Forms.CheckBox
        Me.chk09 = New System.Windows.Forms.CheckBox
        Me.chkNPC = New System.Windows.Forms.CheckBox
        Me.chkOPC = New System.Windows.Forms.CheckBox
        Me.chkCustom = New System.Windows.Forms.CheckBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.dsAppSettings = New System.Data.DataSet
        Me.ButtonCopy = New System.Windows.Forms.Button
        CType(Me.numLen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOptions.SuspendLayout()
        CType(Me.dsAppSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdExit
        '
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.ForeColor = System.Drawing.Color.White
        Me.cmdExit.Location = New System.Drawing.Point(128, 269)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(64, 26)
        Me.cmdExit.TabIndex = 12
        Me.cmdExit.Text = "Close"
        '
        'numLen
        '
        Me.numLen.Location = New System.Drawing.Point(62, 166)
        Me.numLen.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.numLen.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.numLen.Name = "numLen"
        Me.numLen.Size = New System.Drawing.Size(48, 21)
        Me.numLen.TabIndex = 7
        Me.numLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numLen.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lblLen
        '
        Me.lblLen.ForeColor = System.Drawing.Color.White
        Me.lblLen.Location = New System.Drawing.Point(20, 168)
        Me.lblLen.Name = "lblLen"
        Me.lblLen.Size = New System.Drawing.Size(48, 16)
        Me.lblLen.TabIndex = 6
        Me.lblLen.Text = "Length"
        '
        'cmdGenerate
        '
        Me.cmdGenerate.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdGenerate.ForeColor = System.Drawing.Color.White
        Me.cmdGenerate.Location = New System.Drawing.Point(10, 192)
        Me.cmdGenerate.Name = "cmdGenerate"
        Me.cmdGenerate.Size = New System.Drawing.Size(64, 26)
        Me.cmdGenerate.TabIndex = 9
        Me.cmdGenerate.Text = "Generate"
        '
        'grpOptions
        '
        Me.grpOptions.Controls.Add(Me.txtCustom)
        Me.grpOptions.Controls.Add(Me.chkUCAZ)
        Me.grpOptions.Controls.Add(Me.chkLCAZ)
        Me.grpOptions.Controls.Add(Me.chk09)
        Me.grpOptions.Controls.Add(Me.chkNPC)
        Me.grpOptions.Controls.Add(Me.chkOPC)
        Me.grpOptions.Controls.Add(Me.chkCustom)
        Me.grpOptions.ForeColor = System.Drawing.Color.White
        Me.grpOptions.Location = New System.Drawing.Point(8, 8)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(184, 152)
        Me.grpOptions.TabIndex = 8
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = "Options"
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
        'txtPassword
        '
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.Hand
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassword.Location = New System.Drawing.Point(8, 240)
        Me.txtPassword.MaxLength = 25
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.ReadOnly = True
        Me.txtPassword.Size = New System.Drawing.Size(184, 20)
        Me.txtPassword.TabIndex = 10
        '
        'lblPassword
        '
        Me.lblPassword.ForeColor = System.Drawing.Color.White
        Me.lblPassword.Location = New System.Drawing.Point(8, 224)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(144, 16)
        Me.lblPassword.TabIndex = 10
        Me.lblPassword.Text = "Password"
        '
        'dsAppSettings
        '
        Me.dsAppSettings.DataSetName = "APP_INFO"
        Me.dsAppSettings.Locale = New System.Globalization.CultureInfo("en-US")
        '
        'ButtonCopy
        '
        Me.ButtonCopy.Location = New System.Drawing.Point(10, 269)
        Me.ButtonCopy.Name = "ButtonCopy"
        Me.ButtonCopy.Size = New System.Drawing.Size(109, 26)
        Me.ButtonCopy.TabIndex = 11
        Me.ButtonCopy.Text = "Copy to Clipboard"
        Me.ButtonCopy.UseVisualStyleBackColor = True
        '
        'frmPassGen
        '
        Me.AcceptButton = Me.cmdGenerate
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(202, 305)
        Me.Controls.Add(Me.ButtonCopy)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.numLen)
        Me.Controls.Add(Me.lblLen)
        Me.Controls.Add(Me.cmdGenerate)
        Me.Controls.Add(Me.grpOptions)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPassGen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Password Generator"
        Me.TopMost = True
        CType(Me.numLen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOptions.ResumeLayout(False)
        Me.grpOptions.PerformLayout()
        CType(Me.dsAppSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents ButtonCopy As System.Windows.Forms.Button

End Class
