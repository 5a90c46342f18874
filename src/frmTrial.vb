Option Strict On
Option Explicit On


Public Class frmTrial


    Private Sub ButtonContinueTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonContinueTrial.Click

        Cursor.Current = Cursors.WaitCursor
        ' The wait cursor shows through the short pause, and is reset once the form has closed.
        wait(1000)
        Me.Close()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ButtonBuyLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBuyLicense.Click

        Dim BuyLicense As String
        BuyLicense = "http://www.license-store.example"
        ' Mono's Process.Start does not hand a bare URL on, so xdg-open opens it in the default browser.
        Process.Start("xdg-open", BuyLicense)

    End Sub

    Private Sub ButtonEnterLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEnterLicense.Click

        Dim frmReg As New frmReg

        Cursor.Current = Cursors.WaitCursor
        wait(300)
        Cursor.Current = Cursors.Default

        ' The notice closes only when the dialog returns OK and g_IsLicensed has been set.
        ' Otherwise it stays open with its options.
        If frmReg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If g_IsLicensed = True Then
                Me.Close()
            Else
                'user never entered:  take no action so that he can continue with what he is doing.
            End If
        End If
        frmReg.Dispose()
    End Sub


    Private Sub frmTrial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This replaces the version text set in the designer.
        lbVersion.Text = "Version:  " & Application.ProductVersion

    End Sub
End Class
