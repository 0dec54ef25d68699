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
                        WhenShown(Of Diagramme)(Sub(d)
                                                    Try
                                                        check(d)
                                                    Catch ex As Exception
                                                        failure = ex
                                                    End Try
                                                    d.Close()
                                                End Sub)
                        boxes = Ui.Boxes(AddressOf routine.main, reply)
                    End Sub)
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Return boxes
    End Function
End Module
