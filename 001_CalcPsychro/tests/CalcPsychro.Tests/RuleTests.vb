Imports CalcPsychro

''' <summary>The rules the calculator's jobs rest on.</summary>
Public Class RuleTests
    Inherits CalcForm

    ''' <summary>One state by hand (see JobTests), by quantity code 1 ts, 2 hr, 3 r, 4 th, 5 tr, 6 h.</summary>
    Private Shared ReadOnly state As Double() = {0, 20, 50, 7.2576, 13.798, 9.268, 38.356}
    ''' <summary>
    ''' The array is indexed by quantity code like state, with an empty entry at 0, so Array.IndexOf
    ''' on a row tag gives its code directly.
    ''' </summary>
    Private Shared ReadOnly tags As String() = {"", "ts", "hr", "r", "th", "tr", "h"}

    ''' <summary>Sets the two selectors to the codes a and b, first moving the second one out of the way.</summary>
    Private Sub Pick(ByVal a As Integer, ByVal b As Integer)
        ' This clears the way when NumericUpDown3 already holds a; it is parked on 6, or on 1,
        ' whichever NumericUpDown2 is not on. For example, Pick(2, 1) from 1/2 parks
        ' NumericUpDown3 on 6, then sets 2, then sets 1.
        If calc.NumericUpDown3.Value = a Then calc.NumericUpDown3.Value = If(calc.NumericUpDown2.Value = 1, 6, 1)
        calc.NumericUpDown2.Value = a
        calc.NumericUpDown3.Value = b
    End Sub

    Private Function Rows() As String()
        ' Returns the row tags in display order, which is how the results are matched to their
        ' quantities.
        Return {calc.nom1, calc.nom2, calc.nom3, calc.nom4, calc.nom5, calc.nom6}.Select(Function(n) CStr(n.Tag)).ToArray()
    End Function

    <Fact>
    Public Sub EveryPair_FillsTheOtherFourRowsAndTheCopyOrder_TheFourRefusedComputeNothing()
        Dim copy = CalcPsychro.My.MyProject.Forms.pressepapier
        For a = 1 To 6
            For b = 1 To 6
                If a = b Then Continue For
                Pick(a, b)
                ' Values are written with the French culture, so the boxes hold comma decimals
                ' such as "7,2576".
                Dim shown = Calculate(state(a).ToString(fr), state(b).ToString(fr))
                ' For example, r with tr gives "35".
                Dim pair = a & "" & b
                ' The four refused pairs are r with tr and th with h, in either order; none of
                ' them fills a result row.
                If {"35", "53", "46", "64"}.Contains(pair) Then
                    Assert.Equal({"Calcul impossible: Changer un des deux paramètres"}, shown)
                    Assert.Equal("", calc.v1.Text)
                    Continue For
                End If
                Assert.Empty(shown)
                Dim rowValues = {calc.v1, calc.v2, calc.v3, calc.v4}
                ' Rows 3..6 show v1..v4. Each row's code must differ from both inputs, and its
                ' value must match the hand-worked state within 0.02, enough to cover the
                ' displayed rounding.
                For k = 3 To 6
                    Dim code = Array.IndexOf(tags, Rows()(k - 1))
                    Assert.NotEqual(a, code)
                    Assert.NotEqual(b, code)
                    Assert.True(Math.Abs(Num(rowValues(k - 3)) - state(code)) < 0.02, pair & " " & tags(code) & " = " & rowValues(k - 3).Text)
                Next
                ' The text is cleared first so that the lines come from this copy only and
                ' lines(1..6) line up with codes 1..6.
                copy.TextBox1.Clear()
                calc.clip.PerformClick()
                Dim lines = copy.TextBox1.Text.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                For code = 1 To 6
                    ' For example, "Humidité absolue : 7,258 [g/kgas]" gives "7,258".
                    Dim value = lines(code).Split(":"c)(1).Trim().Split(" "c)(0)
                    Assert.True(Math.Abs(Double.Parse(value, fr) - state(code)) < 0.02, pair & " copy " & lines(code))
                Next
            Next
        Next
    End Sub

    <Fact>
    Public Sub Selectors_WrapAndNeverShowTheSameQuantity()
        calc.NumericUpDown2.DownButton()
        Assert.Equal(6D, calc.NumericUpDown2.Value)
        ' The first selector's quantity comes first, then the second's, then the other four in
        ' code order.
        Assert.Equal({"h", "hr", "ts", "r", "th", "tr"}, Rows())
        calc.NumericUpDown2.UpButton()
        Assert.Equal(1D, calc.NumericUpDown2.Value)
        calc.NumericUpDown3.DownButton()
        Assert.Equal(6D, calc.NumericUpDown3.Value)
        ' Stepping up from 6 wraps to 1, which NumericUpDown2 holds, so it skips on to 2.
        calc.NumericUpDown3.UpButton()
        Assert.Equal(2D, calc.NumericUpDown3.Value)
        calc.NumericUpDown2.Value = 4
        calc.NumericUpDown3.Value = 6
        calc.NumericUpDown3.UpButton()
        Assert.Equal(1D, calc.NumericUpDown3.Value)
        Assert.Equal({"th", "ts", "hr", "r", "tr", "h"}, Rows())
        calc.NumericUpDown3.Value = 3
        ' From 3, the next value is 4, held by NumericUpDown2, so the selector lands on 5.
        calc.NumericUpDown3.UpButton()
        Assert.Equal(5D, calc.NumericUpDown3.Value)
        Assert.Equal({"th", "tr", "ts", "hr", "r", "h"}, Rows())
    End Sub

    <Fact>
    Public Sub Limits_EachShowItsMessageAndLeaveTheRowsEmpty()
        Assert.Equal({"Données incomplètes: Entrez au moins deux données"}, Calculate("20", ""))
        Assert.Equal({"Température sèche hors limites: Minimum : -35°C   ;  Maximum : 80°C"}, Calculate("81", "50"))
        Assert.Equal({"Humidité relative hors limites: Minimum : 0%   ;  Maximum : 100%"}, Calculate("20", "101"))
        ' A refused input leaves the result rows empty.
        Assert.Equal("", calc.v1.Text)
        ' At 2000 m, 80 °C and 100 % give r = 621.98·pvs(80)/(pt - pvs(80)) = 924 and h = 2525.
        calc.TextBox1.Text = "2000"
        Assert.Equal({"Enthalpie hors limites: Minimum : -35 kJ/kgas ;  Maximum : 1534,2 kJ/kgas"}, Calculate("80", "100"))
        ' At 3000 m, 72 °C and r = 550 give hr = 96.7 % and h = 72 + 550·(2.49 + 0.14112) = 1519.1.
        calc.TextBox1.Text = "3000"
        Pick(1, 3)
        Assert.Equal({"Humidité absolue hors limites: Minimum : 0 g/kgas   ;  Maximum : 50 g/kgas"}, Calculate("72", "550"))
        ' A refused calculation also keeps copying disabled.
        Assert.Equal("", calc.v1.Text)
        Assert.False(calc.clip.Enabled)
    End Sub

    <Fact>
    Public Sub AltitudeOver3000_WarnsButStillCalculates()
        calc.TextBox1.Text = "3500"
        Assert.Equal({"Altitude hors limites: Maximum : 3000 mètres"}, Calculate("20", "50"))
        ' The altitude warning does not stop the calculation: the rows are filled anyway.
        Assert.NotEqual("", calc.v1.Text)
    End Sub

    <Fact>
    Public Sub DryAir_ShowsAirSecAndHidesTheLatentHeatRows()
        ' At 0 % the humidity is "0", the dew-point row shows "Air sec" instead of a number, the
        ' enthalpy equals ts (20 + 0), and the latent-heat row is hidden.
        Calculate("20", "0")
        Assert.Equal("0", calc.v1.Text)
        Assert.Equal("Air sec", calc.v3.Text)
        Assert.Equal("20", calc.v4.Text)
        Assert.False(calc.v11.Visible)
    End Sub

    <Fact>
    Public Sub InputCleaning_FollowsTheQuantityOfEachBox()
        ' With hr now in TextBox2, cleaning drops the sign there, while TextBox3 (ts) keeps "-5";
        ' the rule follows the quantity, not the box.
        Pick(2, 1)
        calc.TextBox2.Text = "-50"
        calc.TextBox3.Text = "-5"
        Raise(calc.TextBox2, "OnLostFocus", EventArgs.Empty)
        Raise(calc.TextBox3, "OnLostFocus", EventArgs.Empty)
        Assert.Equal("50", calc.TextBox2.Text)
        Assert.Equal("-5", calc.TextBox3.Text)
        ' Here the text is erased without any message box.
        calc.TextBox2.Text = "abc"
        Assert.Empty(Boxes(Sub() Raise(calc.TextBox2, "OnLostFocus", EventArgs.Empty)))
        Assert.Equal("", calc.TextBox2.Text)
    End Sub
End Class
