Imports CalcPsychro

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helper: the main form as My.Application creates it at start (OnCreateMainForm), shown so
''' that its Load runs.
''' </summary>
Public MustInherit Class CalcForm
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a form of its own, because xUnit builds a new instance of the test class for
    ''' every Fact and disposes it afterwards.
    ''' </summary>
    Protected ReadOnly calc As Calculatrice
    ''' <summary>
    ''' The form writes numbers with a decimal comma ("101325,3", "7,258"), so every parse in these
    ''' tests goes through this culture; under the invariant culture "7,258" would read as 7258.
    ''' </summary>
    Protected Shared ReadOnly fr As New Globalization.CultureInfo("fr-FR")

    Protected Sub New()
        calc = Create()
    End Sub

    Friend Shared Function Create() As Calculatrice
        Dim app As New CalcPsychro.My.MyApplication()
        ' OnCreateMainForm is protected in WindowsFormsApplicationBase, so it is reached through
        ' reflection; it sets MainForm as the application would, but no Run or message loop
        ' starts.
        app.GetType().GetMethod("OnCreateMainForm", Hidden).Invoke(app, Nothing)
        ' MainForm is read the same way, because it is protected too.
        Dim f = CType(app.GetType().GetProperty("MainForm", Hidden).GetValue(app), Calculatrice)
        f.Show()
        Return f
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dispose runs after every test, so each test starts without the previous form and without
        ' its clipboard window.
        calc.Dispose()
        ' Setting a default form to Nothing disposes it only if one was made.
        CalcPsychro.My.MyProject.Forms.pressepapier = Nothing
    End Sub

    ''' <summary>Types the two inputs and presses Calculer; returns the message boxes shown.</summary>
    Protected Function Calculate(ByVal first As String, ByVal second As String) As List(Of String)
        ' Setting Text raises no LostFocus, so the input cleaning that the InputCleaning tests
        ' exercise does not run before the click.
        calc.TextBox2.Text = first
        calc.TextBox3.Text = second
        ' The inner calc is the Calculer button; PerformClick runs its handler on this thread, and
        ' Boxes collects any message boxes it shows.
        Return Boxes(Sub() calc.calc.PerformClick())
    End Function

    Protected Function Num(ByVal row As Label) As Double
        ' For example, "7,258" reads as 7.258.
        Return Double.Parse(row.Text, fr)
    End Function
End Class

''' <summary>
''' One test per job of CalcPsychro. Expected values are worked out by hand from equations.vb; for
''' 20 °C and 50 % at altitude 0: pt = 101325.26 Pa, pvs(20) = exp(17.279·20/257.4765 + 6.4146) =
''' 2337.37 Pa, ppv = 1168.68 Pa, r = 621.977·ppv/(pt - ppv) = 7.2576 g/kgas, h = 20 + r·(2.49 +
''' 0.00196·20) = 38.356 kJ/kgas, tr = 9.268 °C, th = 13.798 °C.
''' </summary>
Public Class JobTests
    Inherits CalcForm

    <Fact>
    Public Sub Start_ShowsFormulaOneAndSeaLevelPressure()
        ' At start formula 1 is shown, and v8 holds the sea-level pressure 101325.26 Pa rounded to
        ' one decimal.
        Assert.Equal("h = 1,0000.ts + r.(2490 + 1,960.ts)", calc.h.Text)
        Assert.Equal("101325,3", calc.v8.Text)
        ' The row tags give the order of the quantities: the two inputs first, here ts and hr,
        ' then the other four.
        Assert.Equal(New Object() {"ts", "hr", "r", "th", "tr", "h"},
                     {calc.nom1.Tag, calc.nom2.Tag, calc.nom3.Tag, calc.nom4.Tag, calc.nom5.Tag, calc.nom6.Tag})
        ' Copying stays disabled until a calculation succeeds; the Calculate test sees it enabled
        ' afterwards.
        Assert.False(calc.clip.Enabled)
    End Sub

    <Fact>
    Public Sub EnthalpyReference_StepsAndWrapsThroughTheFormulasAndRecalculates()
        Calculate("20", "50")
        ' Stepping the formula from 1 to 2 recalculates v4 without another press of Calculer:
        ' 38.356 becomes 38.492.
        calc.NumericUpDown1.UpButton()
        Assert.Equal("h = 1,0045.ts + r.(2498 + 1,880.ts)", calc.h.Text)
        Assert.Equal(38.492, Num(calc.v4), 3)
        calc.NumericUpDown1.UpButton()
        Assert.Equal(38.533, Num(calc.v4), 3)
        ' Stepping up from 3 wraps to 1, and down from 1 wraps to 3, so the range is 1..3 in a
        ' loop.
        calc.NumericUpDown1.UpButton()
        Assert.Equal(1D, calc.NumericUpDown1.Value)
        Assert.Equal(38.356, Num(calc.v4), 3)
        calc.NumericUpDown1.DownButton()
        Assert.Equal(3D, calc.NumericUpDown1.Value)
        Assert.Equal("h = 1,0060.ts + r.(2501 + 1,805.ts) 'ASHRAE'", calc.h.Text)
        ' The selector also writes the shared coefficient, which is a Single, so the expected
        ' value is converted to match.
        Assert.Equal(CSng(1.006), coeff_h_1)
    End Sub

    <Fact>
    Public Sub InputPair_SkipsTheOtherChoiceRetagsTheRowsAndClearsResults()
        Calculate("20", "50")
        ' NumericUpDown2 moves from 1 to 3, not 2, because 2 (hr) is held by NumericUpDown3.
        calc.NumericUpDown2.UpButton()
        Assert.Equal(3D, calc.NumericUpDown2.Value)
        Assert.StartsWith("Humidité absolue", calc.nom1.Text)
        Assert.Equal(New Object() {"r", "hr", "ts", "th", "tr", "h"},
                     {calc.nom1.Tag, calc.nom2.Tag, calc.nom3.Tag, calc.nom4.Tag, calc.nom5.Tag, calc.nom6.Tag})
        ' Changing the pair empties the results, from the first result row v1 to the last one v12.
        Assert.Equal("", calc.v1.Text)
        Assert.Equal("", calc.v12.Text)
    End Sub

    <Fact>
    Public Sub Altitude_IsCleanedAndShowsItsPressure()
        ' Losing focus rounds the altitude to a whole number, and v8 shows the pressure at that
        ' altitude.
        calc.TextBox1.Text = "1500.4"
        Raise(calc.TextBox1, "OnLostFocus", EventArgs.Empty)
        Assert.Equal("1500", calc.TextBox1.Text)
        Assert.Equal(84556.2, Num(calc.v8), 1)
        ' An empty altitude gives the sea-level pressure again.
        calc.TextBox1.Text = ""
        Raise(calc.TextBox1, "OnLostFocus", EventArgs.Empty)
        Assert.Equal("101325,3", calc.v8.Text)
    End Sub

    <Fact>
    Public Sub InputCleaning_RoundsDropsTheSignWhereNoneIsAllowedAndRefusesNonNumbers()
        ' With ts in TextBox2 and hr in TextBox3, the temperature keeps its sign and is rounded to
        ' 3 decimals, while the humidity loses its sign and keeps 5 decimals.
        calc.TextBox2.Text = "-12.34567"
        calc.TextBox3.Text = "-45.1234567"
        Raise(calc.TextBox2, "OnLostFocus", EventArgs.Empty)
        Raise(calc.TextBox3, "OnLostFocus", EventArgs.Empty)
        Assert.Equal("-12,346", calc.TextBox2.Text)
        Assert.Equal("45,12346", calc.TextBox3.Text)
        ' Text that is not a number is erased, and one message box is shown.
        calc.TextBox3.Text = "1.2.3"
        Dim shown = Boxes(Sub() Raise(calc.TextBox3, "OnLostFocus", EventArgs.Empty))
        Assert.Equal("", calc.TextBox3.Text)
        Assert.Equal({"Donnée erronée: Valeur non numérique"}, shown)
    End Sub

    <Fact>
    Public Sub Calculate_DerivesTheOtherQuantitiesPressuresAndVolumes()
        ' No message box is shown, and each value matches the hand-worked state in the class
        ' summary; v1..v4 are rows 3..6, here r, th, tr and h.
        Assert.Empty(Calculate("20", "50"))
        Assert.Equal(7.258, Num(calc.v1), 3)
        Assert.Equal(13.798, Num(calc.v2), 2)
        Assert.Equal(9.268, Num(calc.v3), 3)
        Assert.Equal(38.356, Num(calc.v4), 3)
        Assert.Equal(2337.37, Num(calc.v5), 2)
        Assert.Equal(1168.68, Num(calc.v7), 2)
        Assert.Equal(101325.3, Num(calc.v8), 1)
        ' vm = 461.52·293.15·(0.62198 + 0.0072576)/pt; 1/ro with ro = pt/(287.055·293.15) - 0.0013169·ppv/293.15
        Assert.Equal(0.8402, Num(calc.v9), 4)
        Assert.Equal(0.8341, Num(calc.v10), 4)
        ' lv(20) = 2500.64 - 0.0609 - 0.0744 - 46.822; hv(20) from its polynomial
        Assert.Equal(2453.68, Num(calc.v11), 2)
        ' v12 is the water-vapour enthalpy, the same value the copy puts on its last line.
        Assert.Equal(2537.63, Num(calc.v12), 2)
        Assert.True(calc.clip.Enabled)
        ' Saturated air: wet bulb 20 °C at 100 % is a dry bulb of 20 °C.
        calc.NumericUpDown2.Value = 4
        Calculate("20", "100")
        Assert.Equal(20, Num(calc.v1), 3)
    End Sub

    <Fact>
    Public Sub Copy_AppendsEveryValueInTheFixedOrder()
        Calculate("20", "50")
        ' Copying shows the clipboard window and adds the current values to its text.
        calc.clip.PerformClick()
        Dim copy = CalcPsychro.My.MyProject.Forms.pressepapier
        Assert.True(copy.Visible)
        Dim lines = copy.TextBox1.Text.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal({"Altitude : 0 [m]", "Température sèche : 20 [°C]", "Humidité relative : 50 [%]",
                      "Humidité absolue : 7,258 [g/kgas]", "Température de bulbe humide : 13,798 [°C]",
                      "Température de rosée : 9,268 [°C]", "Enthalpie spécifique : 38,356 [kJ/kgas]"}, lines.Take(7))
        ' A copy is 15 lines: the altitude, the six quantities in a fixed order, then eight more
        ' values ending with the vapour enthalpy.
        Assert.Equal(15, lines.Length)
        Assert.Equal("Enthalpie de la vapeur d'eau : 2537,63 [kJ/kg]", lines(14))
        ' A second copy adds another 15 lines instead of replacing the text.
        calc.clip.PerformClick()
        Assert.Equal(30, copy.TextBox1.Text.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Length)
    End Sub

    <Fact>
    Public Sub AuthorLink_ChangesColourUnderTheMouse()
        ' The link turns blue under the mouse and goes back to SystemColors.Control when the mouse
        ' leaves.
        Raise(calc.LinkLabel1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 2, 2, 0))
        Assert.Equal(Color.Blue, calc.LinkLabel1.LinkColor)
        Raise(calc.LinkLabel1, "OnMouseLeave", EventArgs.Empty)
        Assert.Equal(SystemColors.Control, calc.LinkLabel1.LinkColor)
    End Sub
End Class
