''' <summary>
''' Shows the program's title, version and licence holder; while unlicensed it offers the licence
''' entry that the trial notice offers.
''' </summary>
Public Class frmAbout
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblAppTitle.Text = strAppTitle
        lbVersion.Text = "Version:  " & Application.ProductVersion
        lblRegisteredTo.Text = "Registered to:  " & g_RegisteredTo
        ButtonEnterLicense.Visible = Not g_IsLicensed
    End Sub

    Private Sub ButtonEnterLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEnterLicense.Click
        Dim frmReg As New frmReg

        ' Closes once a licence is accepted, so the caller can show the licensed title.
        If frmReg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.Close()
        End If
        frmReg.Dispose()
    End Sub
End Class
