Imports PsychroDiag

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>One test per job of PsychroDiag, through routine.main and the windows it opens.</summary>
Public Class JobTests

    <Fact>
    Public Sub Start_ReadsTheShippedSettingsAndDrawsTheChart()
        t_min_diag = 0 : type_line_th = 0 : opt_diag(6) = True
        Dim drawn As Image = Nothing
        Dim boxes = Diag.Run(Sub(d) drawn = d.fond.Image)
        Assert.Empty(boxes)
        Assert.Equal(-15, t_min_diag)
        Assert.Equal(3, type_line_th)
        Assert.False(opt_diag(6))
        Assert.NotNull(drawn)
    End Sub
End Class
