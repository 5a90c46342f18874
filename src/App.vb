''' <summary>
''' Tells Sub Main whether another copy of the program is already running.
''' </summary>
Public Class App
    Public ReadOnly Property PreviousInstanceRunning() As Boolean
        Get
            Return Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).Length > 1
        End Get
    End Property
End Class
