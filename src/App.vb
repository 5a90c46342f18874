''' <summary>
''' Tells Sub Main whether another copy of the program is already running.
''' </summary>
Public Class App
    ' Held open and locked while this copy runs; another copy cannot lock it.
    Private Shared lockFile As IO.FileStream

    Public ReadOnly Property PreviousInstanceRunning() As Boolean
        Get
            If lockFile Is Nothing Then
                Dim stream As New IO.FileStream(IO.Path.ChangeExtension(GetType(App).Assembly.Location, "lock"), IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
                Try
                    stream.Lock(0, 1)
                Catch ex As IO.IOException
                    stream.Close()
                    Return True
                End Try
                lockFile = stream
            End If
            Return False
        End Get
    End Property
End Class
