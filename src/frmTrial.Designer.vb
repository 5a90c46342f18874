Option Strict On
Option Explicit On


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrial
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
    Friend WithEvents ButtonEnterLicense As System.Windows.Forms.Button
    Friend WithEvents ButtonBuyLicense As System.Windows.Forms.Button
    Friend WithEvents ButtonContinueTrial As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTrial))
        Me.lblAppTitle = New System.Windows.Forms.Label
        Me.lbVersion = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.ButtonEnterLicense = New System.Windows.Forms.Button
        Me.ButtonBuyLicense = New System.Windows.Forms.Button
        Me.ButtonContinueTrial = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAppTitle
        '
        Me.lblAppTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblAppTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAppTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppTitle.Location = New System.Drawing.Point(56, 16)
        Me.lblAppTitle.Name = "lblAppTitle"
        Me.lblAppTitle.Size = New System.Drawing.Size(97, 31)
        Me.lblAppTitle.TabIndex = 0
        Me.lblAppTitle.Text = "SimplePWD"
        Me.lblAppTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbVersion
        '
        Me.lbVersion.AutoSize = True
        Me.lbVersion.Location = New System.Drawing.Point(244, 39)
        Me.lbVersion.Name = "lbVersion"
        Me.lbVersion.Size = New System.Drawing.Size(46, 13)
        Me.lbVersion.TabIndex = 6
        Me.lbVersion.Text = "v2.1.1.1"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(16, 8)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(37, 36)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 12
        Me.PictureBox2.TabStop = False
        '
        'ButtonEnterLicense
        '
        Me.ButtonEnterLicense.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonEnterLicense.Location = New System.Drawing.Point(16, 249)
        Me.ButtonEnterLicense.Name = "ButtonEnterLicense"
        Me.ButtonEnterLicense.Size = New System.Drawing.Size(123, 33)
        Me.ButtonEnterLicense.TabIndex = 1
        Me.ButtonEnterLicense.TabStop = False
        Me.ButtonEnterLicense.Text = "Enter License"
        Me.ButtonEnterLicense.UseVisualStyleBackColor = True
        '
        'ButtonBuyLicense
        '
        Me.ButtonBuyLicense.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonBuyLicense.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonBuyLicense.Location = New System.Drawing.Point(145, 249)
        Me.ButtonBuyLicense.Name = "ButtonBuyLicense"
        Me.ButtonBuyLicense.Size = New System.Drawing.Size(103, 33)
        Me.ButtonBuyLicense.TabIndex = 0
        Me.ButtonBuyLicense.Text = "Buy License"
        Me.ButtonBuyLicense.UseVisualStyleBackColor = True
        '
        'ButtonContinueTrial
        '
        Me.ButtonContinueTrial.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonContinueTrial.Location = New System.Drawing.Point(254, 249)
        Me.ButtonContinueTrial.Name = "ButtonContinueTrial"
        Me.ButtonContinueTrial.Size = New System.Drawing.Size(110, 33)
        Me.ButtonContinueTrial.TabIndex = 2
        Me.ButtonContinueTrial.TabStop = False
        Me.ButtonContinueTrial.Text = "Continue Trial"
        Me.ButtonContinueTrial.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 164)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(265, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "EXAMPLE SOFT"
        '
        'TextBox2
        '
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(44, 209)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(283, 34)
        Me.TextBox2.TabIndex = 19
        Me.TextBox2.Text = "SimplePWD has not been licensed.  Please choose from the options below:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(47, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(252, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Unlicensed Copy - Please purchase license"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(47, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(280, 39)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "SimplePWD is not freeware." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "To unlock all features, please purchase license." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "=+=+=+=  - - - - - " & _
            "- -              - - - - - - - =+=+=+=" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(60, 151)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(244, 40)
        Me.PictureBox1.TabIndex = 22
        Me.PictureBox1.TabStop = False
        '
        'frmTrial
        '
        Me.AcceptButton = Me.ButtonBuyLicense
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(385, 294)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonContinueTrial)
        Me.Controls.Add(Me.ButtonBuyLicense)
        Me.Controls.Add(Me.ButtonEnterLicense)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.lbVersion)
        Me.Controls.Add(Me.lblAppTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTrial"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SimplePWD - License Notification"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
