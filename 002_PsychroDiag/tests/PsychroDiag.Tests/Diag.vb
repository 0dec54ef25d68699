Imports PsychroDiag

''' <summary>
''' Test helper: starts PsychroDiag through routine.main, as the program starts, and runs a check on
''' the chart window once it is shown; closing it then ends main.
''' </summary>
Friend Module Diag
    Function Run(ByVal check As Action(Of Diagramme), Optional ByVal reply As DialogResult = DialogResult.OK) As List(Of String)
        Dim boxes As List(Of String) = Nothing
        Dim failure As Exception = Nothing
        OnOwnThread(Sub()
                        Dim t As New Timer With {.Interval = 100}
                        AddHandler t.Tick, Sub()
                                               Dim d = Application.OpenForms.OfType(Of Diagramme)().FirstOrDefault()
                                               If d Is Nothing OrElse Not d.Visible Then Exit Sub
                                               t.Stop()
                                               Try
                                                   check(d)
                                               Catch ex As Exception
                                                   failure = ex
                                               End Try
                                               d.Close()
                                           End Sub
                        t.Start()
                        boxes = Ui.Boxes(AddressOf routine.main, reply)
                        t.Dispose()
                    End Sub)
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Return boxes
    End Function
End Module
