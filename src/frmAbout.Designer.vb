<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblAppTitle As System.Windows.Forms.Label
    Friend WithEvents lbVersion As System.Windows.Forms.Label
    Friend WithEvents lblRegisteredTo As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents ButtonEnterLicense As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAppTitle = New System.Windows.Forms.Label()
        Me.lbVersion = New System.Windows.Forms.Label()
        Me.lblRegisteredTo = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.ButtonEnterLicense = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblAppTitle
        '
        Me.lblAppTitle.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppTitle.ForeColor = System.Drawing.Color.White
        Me.lblAppTitle.Location = New System.Drawing.Point(12, 12)
        Me.lblAppTitle.Name = "lblAppTitle"
        Me.lblAppTitle.Size = New System.Drawing.Size(248, 24)
        '
        'lbVersion
        '
        Me.lbVersion.ForeColor = System.Drawing.Color.White
        Me.lbVersion.Location = New System.Drawing.Point(12, 44)
        Me.lbVersion.Name = "lbVersion"
        Me.lbVersion.Size = New System.Drawing.Size(248, 14)
        '
        'lblRegisteredTo
        '
        Me.lblRegisteredTo.ForeColor = System.Drawing.Color.White
        Me.lblRegisteredTo.Location = New System.Drawing.Point(12, 66)
        Me.lblRegisteredTo.Name = "lblRegisteredTo"
        Me.lblRegisteredTo.Size = New System.Drawing.Size(248, 14)
        '
        'btnOk
        '
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.ForeColor = System.Drawing.Color.White
        Me.btnOk.Location = New System.Drawing.Point(196, 94)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(64, 26)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Text = "&OK"
        '
        'ButtonEnterLicense
        '
        Me.ButtonEnterLicense.ForeColor = System.Drawing.Color.White
        Me.ButtonEnterLicense.Location = New System.Drawing.Point(88, 94)
        Me.ButtonEnterLicense.Name = "ButtonEnterLicense"
        Me.ButtonEnterLicense.Size = New System.Drawing.Size(100, 26)
        Me.ButtonEnterLicense.TabIndex = 1
        Me.ButtonEnterLicense.Text = "Enter License"
        '
        'frmAbout
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.CancelButton = Me.btnOk
        Me.ClientSize = New System.Drawing.Size(272, 132)
        Me.Controls.Add(Me.ButtonEnterLicense)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblRegisteredTo)
        Me.Controls.Add(Me.lbVersion)
        Me.Controls.Add(Me.lblAppTitle)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About SimplePWD"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
