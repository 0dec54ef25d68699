Imports CalcPsychro

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>One test per job of CalcPsychro, through the form as My.Application creates it.</summary>
Public Class JobTests
    Implements IDisposable

    Private ReadOnly calc As Calculatrice

    Public Sub New()
        ' What My.Application does at start: OnCreateMainForm names the main form.
        Dim app As New CalcPsychro.My.MyApplication()
        Dim hidden = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        app.GetType().GetMethod("OnCreateMainForm", hidden).Invoke(app, Nothing)
        calc = CType(app.GetType().GetProperty("MainForm", hidden).GetValue(app), Calculatrice)
        calc.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        calc.Dispose()
    End Sub

    <Fact>
    Public Sub Start_ShowsFormulaOneAndSeaLevelPressure()
        Assert.Equal("h = 1,0000.ts + r.(2490 + 1,960.ts)", calc.h.Text)
        Assert.Equal("101325,3", calc.v8.Text)
        Assert.False(calc.clip.Enabled)
    End Sub
End Class
