Imports CalcPsychro

''' <summary>
''' Quitter ends the application, which closes every form of the process, so the program runs in a
''' process of its own: this test assembly started again with QuitChild as its entry point.
''' </summary>
Public Class QuitTest

    <Fact>
    Public Sub Quit_EndsTheProgram()
        Assert.Equal(0, RunAsProcess())
    End Sub
End Class

''' <summary>Test helper, run as its own process: starts CalcPsychro as My.Application does and presses Quitter.</summary>
Module QuitChild
    Sub Main(ByVal args As String())
        WhenShown(Of Calculatrice)(Sub(f) f.Button2.PerformClick())
        Call New CalcPsychro.My.MyApplication().Run(args)
    End Sub
End Module
