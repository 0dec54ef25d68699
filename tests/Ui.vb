Imports System.Reflection

''' <summary>
''' Test helper: raises a control's or component's events as the user would, and answers the message boxes that
''' open meanwhile.
''' </summary>
Friend Module Ui
    Friend Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>Calls a protected On... method, so the event reaches the form's handler.</summary>
    Sub Raise(ByVal target As Object, ByVal onEvent As String, ByVal e As EventArgs)
        target.GetType().GetMethod(onEvent, Hidden).Invoke(target, New Object() {e})
    End Sub

    Private ReadOnly answered As New HashSet(Of Form)
    Private ReadOnly lists As New Stack(Of List(Of String))
    Private ReadOnly replies As New Stack(Of DialogResult)

    ''' <summary>
    ''' Runs act; each message box it opens is answered with reply. Returns "caption: text" of each.
    ''' Nested calls answer for the innermost one.
    ''' </summary>
    Function Boxes(ByVal act As Action, Optional ByVal reply As DialogResult = DialogResult.OK) As List(Of String)
        Dim seen As New List(Of String)
        lists.Push(seen)
        replies.Push(reply)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If f.GetType().Name = "MessageBoxForm" AndAlso answered.Add(f) Then
                                       lists.Peek().Add(f.Text & ": " & CStr(f.GetType().GetField("msgbox_text", Hidden).GetValue(f)).Trim())
                                       f.DialogResult = replies.Peek()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Dispose()
            lists.Pop()
            replies.Pop()
        End Try
        Return seen
    End Function

    ''' <summary>Once a form of type T shows, runs act on it from this thread's message loop.</summary>
    Sub WhenShown(Of T As Form)(ByVal act As Action(Of T))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                   If f Is Nothing OrElse Not f.Visible Then Exit Sub
                                   timer.Dispose()
                                   act(f)
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Starts this test assembly as a process of its own (its entry point drives the program, given
    ''' args) and returns the exit code, or -1 when it has not ended within a minute.
    ''' </summary>
    Function RunAsProcess(Optional ByVal args As String = "") As Integer
        Dim child = Process.Start(New ProcessStartInfo(Process.GetCurrentProcess().MainModule.FileName,
                                                       """" & Reflection.Assembly.GetExecutingAssembly().Location & """ " & args) With {.UseShellExecute = False})
        If child.WaitForExit(60000) Then Return child.ExitCode
        child.Kill()
        Return -1
    End Function

    ''' <summary>Runs act on a thread of its own, for code that ends its thread's message loop.</summary>
    Sub OnOwnThread(ByVal act As Action)
        Dim failure As Exception = Nothing
        Dim th As New Threading.Thread(Sub()
                                           Try
                                               act()
                                           Catch ex As Exception
                                               failure = ex
                                           End Try
                                       End Sub)
        th.SetApartmentState(Threading.ApartmentState.STA)
        th.Start()
        Assert.True(th.Join(60000), "the thread did not end")
        If failure IsNot Nothing Then Throw New Exception("on its own thread", failure)
    End Sub
End Module
