''' <summary>
''' Test helper: gives each test its own copy of the shipped data files, and answers the windows
''' that a step opens while the step runs.
''' </summary>
Public MustInherit Class UI
    ' Texts of the message boxes answered during the last Run.
    Protected Messages As New List(Of String)
    Private ReadOnly answers As New List(Of Reply)
    Private ReadOnly handled As New HashSet(Of Form)
    Protected Folder As String

    Public Class Reply
        Public Kind As Type
        Public Act As Action(Of Form)
    End Class

    <SetUp> Public Sub FreshData()
        Folder = IO.Path.Combine(IO.Path.GetTempPath(), "spwd-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Folder)
        For Each name As String In {"spdata.xpd", "settings.xps"}
            IO.File.Copy(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "database", name), IO.Path.Combine(Folder, name))
        Next
        g_DataPath = IO.Path.Combine(Folder, "spdata.xpd")
        g_SettingsPath = IO.Path.Combine(Folder, "settings.xps")
        g_LicensePath = IO.Path.Combine(Folder, "spdat.xpd")
        g_IsLicensed = False
        g_RegisteredTo = "Unlicensed"
        blnFirstTimeUser = False
        blnLockApp = False
    End Sub

    <TearDown> Public Sub CloseForms()
        ' Disposing stops the forms' timers, such as the login timeout that would end the run.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        handled.Clear()
        IO.Directory.Delete(Folder, True)
    End Sub

    ''' <summary>Runs a step, answering each window it opens with the first reply meant for its kind.</summary>
    Protected Sub Run(ByVal stepToRun As Action, ByVal ParamArray replies() As Reply)
        Messages.Clear()
        answers.Clear()
        answers.AddRange(replies)
        For Each f As Form In Application.OpenForms
            handled.Add(f)
        Next
        Dim poll As New Timer With {.Interval = 100}
        AddHandler poll.Tick, AddressOf Poll_Tick
        poll.Start()
        Try
            stepToRun()
        Finally
            poll.Dispose()
        End Try
        Assert.That(answers, [Is].Empty, "windows expected but not shown; messages: " & String.Join(" | ", Messages))
    End Sub

    Private Sub Poll_Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim shown As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).ToList()
        ' While a dialog is open, a window behind it (such as frmMain in its Load) waits its turn.
        Dim dialogOpen As Boolean = shown.Any(Function(f) f.Modal)
        For Each f As Form In shown
            If Not handled.Contains(f) AndAlso (f.Modal OrElse Not dialogOpen) Then
                handled.Add(f)
                Dim text As Reflection.FieldInfo = Field(f, "msgbox_text")
                If text IsNot Nothing Then Messages.Add(CStr(text.GetValue(f)))
                Dim reply As Reply = answers.FirstOrDefault(Function(r) r.Kind.IsInstanceOfType(f))
                answers.Remove(reply)
                ' Answered from the window's own message loop, so a window it opens is answered too.
                f.BeginInvoke(If(reply Is Nothing, Unexpected, reply.Act), f)
            End If
        Next
    End Sub

    Private ReadOnly Unexpected As Action(Of Form) = Sub(f)
                                                          Messages.Add("unexpected window: " & f.Text)
                                                          f.DialogResult = DialogResult.Cancel
                                                      End Sub

    ''' <summary>Answers a window of kind T.</summary>
    Protected Shared Function Answer(Of T As Form)(ByVal act As Action(Of T)) As Reply
        Return New Reply With {.Kind = GetType(T), .Act = Sub(f) act(DirectCast(f, T))}
    End Function

    ''' <summary>Answers a message box with the given button.</summary>
    Protected Shared Function Press(ByVal result As DialogResult) As Reply
        Dim box As Type = GetType(MessageBox).GetNestedType("MessageBoxForm", Reflection.BindingFlags.NonPublic)
        Return New Reply With {.Kind = box, .Act = Sub(f) f.DialogResult = result}
    End Function

    Protected Shared ReadOnly OK As Reply = Press(DialogResult.OK)
    Protected Shared ReadOnly Yes As Reply = Press(DialogResult.Yes)
    Protected Shared ReadOnly No As Reply = Press(DialogResult.No)

    ''' <summary>Shows a form as the program would show it modeless, for a test to drive.</summary>
    Protected Shared Function Open(Of T As {Form, New})() As T
        Dim f As New T
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>A form's private field, such as a flag its handlers keep.</summary>
    Protected Shared Function Field(ByVal owner As Object, ByVal name As String) As Reflection.FieldInfo
        Return owner.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
    End Function

    ''' <summary>Rows of one table of a data file, as the program reads it.</summary>
    Protected Shared Function Rows(ByVal path As String, ByVal table As String) As DataRowCollection
        Dim ds As New DataSet
        ds.ReadXml(path)
        Return ds.Tables(table).Rows
    End Function
End Class
