' Counts each tick of the splash form's load timer in the module-level intSplashTimer counter.
Option Strict On
Option Explicit On


Public Class frmSplash

    Private Sub tmrAppLoad_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAppLoad.Tick
        intSplashTimer += 1
    End Sub
End Class
