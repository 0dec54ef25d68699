Imports System.Reflection

''' <summary>
''' Test helper: raises a control's events as the user would, and answers the message boxes that
''' open meanwhile.
''' </summary>
Friend Module Ui
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>Calls a protected On... method, so the event reaches the form's handler.</summary>
    Sub Raise(ByVal ctl As Control, ByVal onEvent As String, ByVal e As EventArgs)
        ctl.GetType().GetMethod(onEvent, Hidden).Invoke(ctl, New Object() {e})
    End Sub

    ''' <summary>Runs act; each message box it opens is answered with reply. Returns "caption: text" of each.</summary>
    Function Boxes(ByVal act As Action, Optional ByVal reply As DialogResult = DialogResult.OK) As List(Of String)
        Dim seen As New List(Of String)
        Dim done As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If f.GetType().Name = "MessageBoxForm" AndAlso done.Add(f) Then
                                       seen.Add(f.Text & ": " & CStr(f.GetType().GetField("msgbox_text", Hidden).GetValue(f)).Trim())
                                       f.DialogResult = reply
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Dispose()
        End Try
        Return seen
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
