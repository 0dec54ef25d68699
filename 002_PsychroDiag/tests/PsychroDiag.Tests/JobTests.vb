Imports PsychroDiag

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test per job of PsychroDiag, through routine.main and the windows it opens. Each test starts
''' from the shipped PsychroDiag.ini (bounds -15..55 °C and 30 g/kgas, altitude 0).
''' </summary>
Public Class JobTests

    ''' <summary>How many pixels of each colour an image holds.</summary>
    Friend Shared Function Colours(ByVal img As Image) As Dictionary(Of Integer, Integer)
        ' The cast assumes a Bitmap. Every pixel is read with GetPixel and counted under its ARGB
        ' value, so the cost grows with width times height.
        Dim bmp = CType(img, Bitmap)
        Dim count As New Dictionary(Of Integer, Integer)
        For x = 0 To bmp.Width - 1
            For y = 0 To bmp.Height - 1
                Dim c = bmp.GetPixel(x, y).ToArgb()
                ' A colour seen for the first time starts at 1.
                count(c) = If(count.ContainsKey(c), count(c), 0) + 1
            Next
        Next
        Return count
    End Function

    ''' <summary>Pixels of colour c, or within 24 of it on each channel (dashed lines are smoothed).</summary>
    Friend Shared Function Pixels(ByVal count As Dictionary(Of Integer, Integer), ByVal c As Color) As Integer
        ' Alpha is ignored. Every key within ±24 on R, G and B counts, so the smoothed edges of a
        ' line still count towards its colour.
        Return count.Where(Function(kv)
                               Dim k = Color.FromArgb(kv.Key)
                               Return Math.Abs(CInt(k.R) - c.R) <= 24 AndAlso Math.Abs(CInt(k.G) - c.G) <= 24 AndAlso Math.Abs(CInt(k.B) - c.B) <= 24
                           End Function).Sum(Function(kv) kv.Value)
    End Function

    Friend Shared Function Pixels(ByVal img As Image, ByVal c As Color) As Integer
        Return Pixels(Colours(img), c)
    End Function

    ''' <summary>The point of the chart at temperature t and humidity r.</summary>
    Friend Shared Function At(ByVal d As Diagramme, ByVal t As Single, ByVal r As Single) As Point
        ' Inverse of the chart mapping: x grows from xini by fx pixels per degree above the left
        ' bound gtemp, and y falls from ymax by fy pixels per g/kgas. For example, t = gtemp and r
        ' = 0 give (xini, ymax), the lower left corner.
        Return New Point(CInt(xini + fx * (t - d.gtemp.Value)), CInt(ymax - fy * r))
    End Function

    Friend Shared Function Mouse(ByVal p As Point, Optional ByVal button As MouseButtons = MouseButtons.None) As MouseEventArgs
        ' The click count is 1 when a button is given and 0 for a plain move.
        Return New MouseEventArgs(button, If(button = MouseButtons.None, 0, 1), p.X, p.Y, 0)
    End Function

    <Fact>
    Public Sub Start_ReadsTheShippedSettingsAndDrawsTheChart()
        ' These are set to values other than the shipped ones (-15, 3 and False), so the asserts
        ' below prove that main read them from the file.
        t_min_diag = 0 : type_line_th = 0 : opt_diag(6) = True
        Dim drawn As Image = Nothing
        ' The image is captured inside the check, because the window closes right after it.
        Dim boxes = Diag.Run(Sub(d) drawn = d.fond.Image)
        Assert.Empty(boxes)
        Assert.Equal(-15, t_min_diag)
        Assert.Equal(3, type_line_th)
        Assert.False(opt_diag(6))
        Assert.NotNull(drawn)
    End Sub

    <Fact>
    Public Sub Chart_DrawsEveryFamilyInItsColourAndRedrawsOnResize()
        Diag.Run(Sub(d)
                     Dim count = Colours(d.fond.Image)
                     ' With the shipped options, each of the six families leaves more than 300
                     ' pixels of its colour, and the vapour-pressure curve draws none.
                     For Each c In {color_ts, color_r, color_h, color_th, color_hr, color_v}
                         Assert.True(Pixels(count, c) > 300, c.ToString())
                     Next
                     Assert.Equal(0, Pixels(count, color_pvs))
                     Dim enthalpy = Pixels(count, color_h)
                     ' The options are changed before the resize, so the redraw that the resize
                     ' causes uses them: the enthalpy pixels fall below a quarter and the pvs
                     ' curve appears.
                     opt_diag(2) = False
                     opt_diag(6) = True
                     d.WindowState = FormWindowState.Normal
                     d.Size = New Size(700, 600)
                     ' The chart image follows the client width, minus 4 pixels.
                     Assert.Equal(d.ClientSize.Width - 4, d.fond.Image.Width)
                     count = Colours(d.fond.Image)
                     Assert.True(Pixels(count, color_h) < enthalpy / 4)
                     Assert.True(Pixels(count, color_pvs) > 300)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Bounds_RedrawOrRollBack()
        Diag.Run(Sub(d)
                     ' fx is pixels per degree; raising the left bound from -15 to 0 spreads a
                     ' narrower range over the same width, so fx grows.
                     Dim before = fx
                     d.gtemp.Value = 0
                     Assert.Equal(0D, d.gtemp.Value)
                     Assert.True(fx > before)
                     ' A span of 25 °C (0..25) is rolled back to the last accepted maximum, 55,
                     ' while 30 is accepted; the same happens to gtemp = 5 against a maximum of
                     ' 30, and to a humidity maximum of 9.
                     d.dtemp.Value = 25
                     Assert.Equal(55D, d.dtemp.Value)
                     d.dtemp.Value = 30
                     Assert.Equal(30D, d.dtemp.Value)
                     d.gtemp.Value = 5
                     Assert.Equal(0D, d.gtemp.Value)
                     d.rtemp.Value = 9
                     Assert.Equal(30D, d.rtemp.Value)
                     d.rtemp.Value = 10
                     Assert.Equal(10D, d.rtemp.Value)
                     ' 30 °C holds only 27.2 g/kgas at saturation, so any maximum above it draws the same.
                     d.rtemp.Value = 40
                     Dim capped = fy
                     d.rtemp.Value = 28
                     Assert.Equal(capped, fy)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Altitude_EnterCleansResetsOver3000AndRedraws()
        Diag.Run(Sub(d)
                     Dim before = d.fond.Image
                     ' Enter rounds the altitude to the nearest whole number (1500.7 becomes 1501)
                     ' and redraws into a new image.
                     d.Altitude.Text = "1500.7"
                     Raise(d.Altitude, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                     Assert.Equal("1501", d.Altitude.Text)
                     Assert.NotSame(before, d.fond.Image)
                     Dim entered = Colours(d.fond.Image)
                     ' Moving the left bound away and back redraws with the entered altitude still
                     ' in effect: the colour counts are identical.
                     d.gtemp.Value = -10
                     d.gtemp.Value = -15
                     Assert.Equal(entered, Colours(d.fond.Image))
                     d.Altitude.Text = "1.2.3 m"
                     ' Text such as "1.2.3 m" brings two message boxes.
                     Assert.Equal(2, Boxes(Sub() Raise(d.Altitude, "OnKeyDown", New KeyEventArgs(Keys.Enter))).Count)
                     d.Altitude.Text = "3500"
                     Raise(d.Altitude, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                     ' An altitude above 3000 is reset to 0.
                     Assert.Equal("0", d.Altitude.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Readings_ShowTheStateUnderTheCursorAndClearOutside()
        Diag.Run(Sub(d)
                     d.com_param.PerformClick()
                     ' 20 °C and 7.2576 g/kgas at sea level is 50 %: pvs = 2337.37 Pa, ppv = 1168.68 Pa,
                     ' h = 20 + 7.2576·(2.49 + 0.0392) = 38.36, tr = 9.27 °C, th = 13.80 °C.
                     Dim p = At(d, 20, 7.2576)
                     ' The readings are taken with the altitude box empty and checked against the
                     ' sea-level values worked out above.
                     d.Altitude.Text = ""
                     Raise(d.fond, "OnMouseMove", Mouse(p))
                     ' t inverts At's x mapping; the label shows it through arrondi, which rounds
                     ' to the nearest 0.05.
                     Dim t = (p.X - xini) / fx + d.gtemp.Value
                     Assert.Equal(" Température sèche : " & arrondi(t) & " °C", d.val0.Text)
                     Assert.Equal(20, t, 0)
                     ' The ranges allow for the point being rounded to whole pixels, which moves t
                     ' and r slightly off 20 °C and 7.2576.
                     Assert.InRange(Single.Parse(d.val1.Text.Split(":"c)(1).Replace("%", "")), 49.3, 50.7)
                     Assert.InRange(Single.Parse(d.val2.Text.Split(":"c)(1).Replace("kJ/kgas", "")), 38, 38.7)
                     Assert.InRange(Single.Parse(d.val5.Text.Split(":"c)(1).Replace("°C", "")), 9.1, 9.45)
                     Assert.InRange(Single.Parse(d.val4.Text.Split(":"c)(1).Replace("°C", "")), 13.6, 14)
                     Assert.InRange(Single.Parse(d.val8.Text.Split(":"c)(1).Replace("Pa", "")), 1150, 1190)
                     ' A point below ymax, that is with negative humidity, empties every reading.
                     Raise(d.fond, "OnMouseMove", Mouse(New Point(p.X, CInt(ymax) + 5)))
                     Assert.Equal("", d.val0.Text)
                     Assert.Equal("", d.val8.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ReadingsPanel_TogglesAndDragsByItsTitle()
        Diag.Run(Sub(d)
                     d.com_param.PerformClick()
                     Assert.True(d.Panel2.Visible)
                     Dim start = d.Panel2.Location
                     ' The real cursor is moved, because the drag uses Control.MousePosition
                     ' rather than the event coordinates; the panel moves by the screen
                     ' difference, here 40 right and 20 down.
                     Cursor.Position = New Point(300, 300)
                     Dim grab = Control.MousePosition
                     Raise(d.Label7, "OnMouseDown", Mouse(New Point(3, 3), MouseButtons.Left))
                     Cursor.Position = New Point(340, 320)
                     Dim drop = Control.MousePosition
                     Raise(d.Label7, "OnMouseMove", Mouse(New Point(43, 23), MouseButtons.Left))
                     ' This guards against a session where the cursor could not be moved, which
                     ' would make the drag assert meaningless.
                     Assert.NotEqual(grab, drop)
                     Assert.Equal(New Point(start.X + drop.X - grab.X, start.Y + drop.Y - grab.Y), d.Panel2.Location)
                     d.com_param.PerformClick()
                     ' Hiding the panel also puts it back at (115, 40).
                     Assert.False(d.Panel2.Visible)
                     Assert.Equal(New Point(115, 40), d.Panel2.Location)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Zoom_TwoLeftClicksSetTheBoundsAndARightClickCancels()
        Diag.Run(Sub(d)
                     ' Zoom mode shows the custom cursor and hides Panel1; a right click cancels
                     ' it and clears zoom_diag.
                     d.zoom.PerformClick()
                     Assert.Same(customCursors, d.fond.Cursor)
                     Assert.False(d.Panel1.Visible)
                     Raise(d.fond, "OnMouseDown", Mouse(At(d, 0, 20), MouseButtons.Right))
                     Assert.True(d.Panel1.Visible)
                     Assert.False(zoom_diag)
                     d.zoom.PerformClick()
                     ' The corners round to -10 and 15, a 25 °C span, which the chart refuses, so
                     ' the bounds stay the same.
                     Raise(d.fond, "OnMouseDown", Mouse(At(d, -12.4F, 12.6F), MouseButtons.Left))
                     Raise(d.fond, "OnMouseDown", Mouse(At(d, 17, 2), MouseButtons.Left))
                     Assert.Equal({-15D, 55D, 30D}, {d.gtemp.Value, d.dtemp.Value, d.rtemp.Value})
                     d.zoom.PerformClick()
                     ' The corners round to 0 and 40 °C with a humidity maximum of 25; this is
                     ' accepted, and zoom mode ends with Panel1 and the default cursor back.
                     Raise(d.fond, "OnMouseDown", Mouse(At(d, 2.2F, 25.3F), MouseButtons.Left))
                     Raise(d.fond, "OnMouseDown", Mouse(At(d, 41.6F, 2), MouseButtons.Left))
                     Assert.Equal({0D, 40D, 25D}, {d.gtemp.Value, d.dtemp.Value, d.rtemp.Value})
                     Assert.True(d.Panel1.Visible)
                     Assert.Equal(Cursors.Default, d.fond.Cursor)
                 End Sub)
    End Sub

    <Fact>
    Public Sub OneToOne_GoesBackToTheDefaultBounds()
        Diag.Run(Sub(d)
                     d.gtemp.Value = 0
                     d.rtemp.Value = 20
                     ' 1:1 restores the shipped bounds -15..55 °C and 30 g/kgas.
                     d.cent_p_cent.PerformClick()
                     Assert.Equal({-15D, 55D, 30D}, {d.gtemp.Value, d.dtemp.Value, d.rtemp.Value})
                 End Sub)
    End Sub

    <Fact>
    Public Sub Copy_PutsTheChartOnTheClipboard()
        Diag.Run(Sub(d)
                     ' Text is put on the clipboard first, so ContainsImage shows that copie
                     ' replaced it.
                     Clipboard.SetText("avant")
                     d.copie.PerformClick()
                     Assert.True(Clipboard.ContainsImage())
                 End Sub)
    End Sub

    <Fact>
    Public Sub Print_DrawsTheChartOnThePrintableArea()
        Diag.Run(Sub(d)
                     ' caract_imprimante: 8.27 x 11.69 in printable at 600 dpi gives 827 x 1169 hundredths.
                     LargeurAireImprimable = 827
                     ' The printable area is set by hand, and OnPrintPage then draws on a 1169 x
                     ' 827 landscape page.
                     HauteurAireImprimable = 1169
                     Dim page As New Bitmap(1169, 827)
                     Using g = Graphics.FromImage(page)
                         g.Clear(Color.White)
                         Dim e As New Printing.PrintPageEventArgs(g, New Rectangle(0, 0, 1169, 827), New Rectangle(0, 0, 1169, 827), Nothing)
                         Raise(d.Prt_diag, "OnPrintPage", e)
                     End Using
                     ' xmax and ymax must fit within the page while filling most of it.
                     Assert.InRange(xmax, 1100, 1169)
                     Assert.InRange(ymax, 750, 827)
                     Dim count = Colours(page)
                     Assert.True(Pixels(count, color_ts) > 5000)
                     Assert.True(Pixels(count, color_hr) > 300)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Preferences_OpenLoadedAndEachChangeUpdatesSettingsPreviewsAndChart()
        Diag.Run(Sub(d)
                     ' Button1 opens the preferences, loaded from the current settings; charge is
                     ' False once the form is shown.
                     d.Button1.PerformClick()
                     Dim p = PsychroDiag.My.MyProject.Forms.preferences
                     Assert.True(p.Visible)
                     Assert.False(charge)
                     Assert.Equal({"0", "1 °C", "1 g/kgas", "10 kJ/kgas", "1 °C", "10 %", "0,010 m3/kgas"},
                                  {p.alt_def.Text, p.p_ts.Text, p.p_r.Text, p.p_h.Text, p.p_th.Text, p.p_hr.Text, p.p_v.Text})
                     Assert.Equal(3, p.type_th.SelectedIndex)
                     Assert.True(p.diag0.Checked)
                     ' The pressure shown for the default altitude is the sea-level value.
                     Assert.Equal(101325.26, Double.Parse(p.alt_p.Text.Replace(" Pa", "")), 0)

                     Dim chart = d.fond.Image
                     ' Each choice updates its shared setting and redraws the chart at once, with
                     ' no Apply.
                     p.p_ts.SelectedIndex = 2
                     Assert.Equal(5, pas_ts)
                     Assert.NotSame(chart, d.fond.Image)
                     p.type_r.SelectedIndex = 1
                     Assert.Equal(1, type_line_r)
                     Dim volumes = Pixels(d.fond.Image, color_v)
                     ' Unticking the volumes clears opt_diag(5), and the isochores almost vanish
                     ' from the chart.
                     Raise(p.Check_v, "OnClick", EventArgs.Empty)
                     Assert.False(opt_diag(5))
                     Assert.True(Pixels(d.fond.Image, color_v) < volumes / 4)
                     p.diag2.Checked = True
                     ' The third formula sets type_diag to 3 with the same coefficients as
                     ' CalcPsychro's ASHRAE formula.
                     Assert.Equal({3S, 1.006F, 2.501F, 0.001805F}, {CSng(type_diag), coeff_h_1, coeff_h_2, coeff_h_3})
                     p.alt_def.Text = "1500"
                     Assert.Equal(84556.2, Double.Parse(p.alt_p.Text.Replace(" Pa", "")), 0)
                     ' An altitude above 3000 brings one message box and resets the text to "0".
                     Assert.Equal({"Minimum : 0 mètre ;  Maximum : 3000 mètres: Altitude hors limites"},
                                  Boxes(Sub() p.alt_def.Text = "3500"))
                     Assert.Equal("0", p.alt_def.Text)
                     p.alt_def.Text = ""
                     Assert.Equal(101325.26, Double.Parse(p.alt_p.Text.Replace(" Pa", "")), 0)
                     p.r_temp.Value = 20
                     Assert.Equal(20, r_max_diag)

                     ' The colour dialog is modal, so this timer ticks inside its message loop; it
                     ' sets the dialog's Color and then closes every open form of type DialogForm
                     ' with Cancel. The asserts after it show that magenta was taken over.
                     Dim picked As New Timer With {.Interval = 50}
                     AddHandler picked.Tick, Sub()
                                                 For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "DialogForm").ToArray()
                                                     p.ColorDialog1.Color = Color.Magenta
                                                     f.DialogResult = DialogResult.Cancel
                                                 Next
                                             End Sub
                     picked.Start()
                     p.couleur_ts.PerformClick()
                     ' The timer is disposed once the dialog returns, so it cannot act on later
                     ' forms.
                     picked.Dispose()
                     Assert.Equal(Color.Magenta.ToArgb(), color_ts.ToArgb())
                     Assert.Equal(Color.Magenta, p.couleur_ts.BackColor)
                     Assert.True(Pixels(d.fond.Image, Color.Magenta) > 1000)
                     Dim preview As New Bitmap(30, 18)
                     ' The line preview aperçu0 is redrawn in the new colour too.
                     p.aperçu0.DrawToBitmap(preview, New Rectangle(0, 0, 30, 18))
                     Assert.True(Pixels(preview, Color.Magenta) > 0)
                 End Sub)
    End Sub

    <Fact>
    Public Sub SaveRestoreAndQuit_OfThePreferences()
        Dim ini = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PsychroDiag.ini")
        ' The shipped bytes are kept and written back in Finally, even if an assert fails.
        Dim shipped = IO.File.ReadAllBytes(ini)
        Try
            Diag.Run(Sub(d)
                         d.Button1.PerformClick()
                         Dim p = PsychroDiag.My.MyProject.Forms.preferences
                         p.p_hr.SelectedIndex = 2
                         p.g_temp.Value = -10
                         Assert.Equal({"PARAMETRES SAUVEGARDES: Le fichier préférences a été mis à jour."}, Boxes(Sub() p.appliquer.PerformClick()))
                         ' Answering No keeps the applied settings: pas_hr 20 and t_min_diag -10.
                         Assert.Single(Boxes(Sub() p.Restaurer.PerformClick(), DialogResult.No))
                         Assert.Equal({20S, -10S}, {pas_hr, t_min_diag})
                         p.g_temp.Value = -35
                         p.d_temp.Value = 0
                         ' Answering Yes brings back the shipped values, both in the shared
                         ' settings and in the lists.
                         Boxes(Sub() p.Restaurer.PerformClick(), DialogResult.Yes)
                         Assert.Equal(10, pas_hr)
                         Assert.Equal({-15S, 55S}, {t_min_diag, t_max_diag})
                         Assert.Equal("10 %", p.p_hr.Text)
                         p.Quitter.PerformClick()
                         ' Quitter disposes the preferences form.
                         Assert.True(p.IsDisposed)
                     End Sub)
            ' The file still holds the value saved by appliquer; Restaurer changed the settings in
            ' memory and not the file.
            Assert.Contains("Pas (5,10,20 (%) )=20", IO.File.ReadAllLines(ini))
        Finally
            IO.File.WriteAllBytes(ini, shipped)
        End Try
    End Sub

    <Fact>
    Public Sub AuthorLink_ChangesColourUnderTheMouse()
        Diag.Run(Sub(d)
                     Raise(d.LinkLabel1, "OnMouseMove", Mouse(New Point(2, 2)))
                     ' The link turns blue under the mouse and goes back to SystemColors.Control
                     ' when it leaves, as in CalcPsychro.
                     Assert.Equal(Color.Blue, d.LinkLabel1.LinkColor)
                     Raise(d.LinkLabel1, "OnMouseLeave", EventArgs.Empty)
                     Assert.Equal(SystemColors.Control, d.LinkLabel1.LinkColor)
                 End Sub)
    End Sub
End Class
