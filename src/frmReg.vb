''' <summary>
''' Takes the name, licence key and PIN, writes them to g_LicensePath and checks them there. Only
''' a licence that CheckLicense accepts returns OK.
''' </summary>
Public Class frmReg
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Trim_TextBoxes(Me)
        WriteLicense(g_LicensePath, txtName.Text, txtLicenseKey.Text, txtPIN.Text)
        CheckLicense(g_LicensePath)

        If g_IsLicensed = True Then
            Me.DialogResult = DialogResult.OK
        Else
            strMessage = "Invalid license key!"
            MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            txtLicenseKey.Focus()
        End If
    End Sub
End Class
