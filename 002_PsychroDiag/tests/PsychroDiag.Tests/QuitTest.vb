Imports PsychroDiag

''' <summary>
''' Quitter ends the whole process (End), so the program runs in a process of its own: this test
''' assembly started again with QuitChild as its entry point.
''' </summary>
Public Class QuitTest

    <Fact>
    Public Sub Quit_EndsTheProgram()
        Assert.Equal(0, RunAsProcess())
    End Sub
End Class

''' <summary>
''' Test helper, run as its own process: starts PsychroDiag and presses quitter once the chart shows;
''' given an argument, first steps the bounds (RuleTests.StepBounds).
''' </summary>
Module QuitChild
    Sub Main(ByVal args As String())
        WhenShown(Of Diagramme)(Sub(f)
                                    If args.Length > 0 Then RuleTests.StepBounds(f)
                                    f.quitter.PerformClick()
                                End Sub)
        routine.main()
        ' Reached only when quitter did not end the process.
        Environment.Exit(3)
    End Sub
End Module
