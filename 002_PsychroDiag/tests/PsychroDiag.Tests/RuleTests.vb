Imports PsychroDiag

''' <summary>The rules PsychroDiag's jobs rest on.</summary>
Public Class RuleTests

    ''' <summary>
    ''' This is the settings file in the test output folder; both test classes treat it as the
    ''' shipped file and put its bytes back.
    ''' </summary>
    Private Shared ReadOnly ini As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PsychroDiag.ini")

    ''' <summary>Every chart setting main reads, as text.</summary>
    Private Shared Function Settings() As String
        ' The shared settings are joined into one string in a fixed order, using the current
        ' culture (decimal commas in the asserts), so two runs can be compared as a whole;
        ' Sauver's asserts depend on this order.
        Return String.Join(" ", New Object() {altit_def, type_diag, coeff_h_1, coeff_h_2, coeff_h_3, color_fond.ToArgb(), t_min_diag, t_max_diag, r_max_diag,
            pas_ts, color_ts.ToArgb(), type_line_ts, pas_r, color_r.ToArgb(), type_line_r, pas_h, color_h.ToArgb(), type_line_h,
            pas_th, color_th.ToArgb(), type_line_th, pas_hr, color_hr.ToArgb(), color_hr2.ToArgb(), type_line_hr,
            pas_v, color_v.ToArgb(), type_line_v, color_pvs.ToArgb(), String.Join(",", opt_diag)})
    End Function

    ''' <summary>Runs act with the settings file as the test leaves it, then puts the shipped file back.</summary>
    Private Shared Sub WithIni(ByVal act As Action)
        ' The exact bytes are kept, so that the file is restored even after a test has rewritten
        ' or deleted it.
        Dim shipped = IO.File.ReadAllBytes(ini)
        Try
            act()
        Finally
            IO.File.WriteAllBytes(ini, shipped)
        End Try
    End Sub

    <Fact>
    Public Sub ValeurFich_ReadsTheTextAfterTheLastEqualsSign()
        ' Only the text after the last "=" counts, so "0,01" reads as 0.01 even though the label
        ' before it contains "0.005".
        Assert.Equal(0, valeur_fich("altitude (m) =0"))
        Assert.Equal(0.01F, valeur_fich("Pas (0.005,0.01,0.02,0.05 (m3/kgas)) =0,01"))
        Assert.Equal(-12490271.0F, valeur_fich("Couleur Isothermes =-12490271"))
        ' Nothing after the "=" reads as 1.
        Assert.Equal(1, valeur_fich("Afficher Isochores ="))
    End Sub

    <Fact>
    Public Sub MissingOrShortFile_IsRebuiltAndStartsWithTheSameDefaultsAsTheShippedFile()
        ' A first run with the intact file records the settings the shipped file gives.
        Diag.Run(Sub(d)
                 End Sub)
        Dim shipped = IO.File.ReadAllBytes(ini)
        Dim fromFile = Settings()
        WithIni(Sub()
                    ' The file is spoiled in two ways: deleted, and cut to its first 20 lines.
                    For Each spoil As Action In {Sub() IO.File.Delete(ini), Sub() IO.File.WriteAllLines(ini, IO.File.ReadAllLines(ini).Take(20))}
                        spoil()
                        ' These settings are spoiled so that the comparison below proves main set
                        ' them again.
                        opt_diag(6) = True : type_line_v = 9
                        Dim boxes = Diag.Run(Sub(d)
                                             End Sub)
                        ' In both cases there is one message box, the file is rewritten byte for
                        ' byte as shipped, and the settings equal the recorded ones.
                        Assert.Equal("ERREUR DE LECTURE DE FICHIER INITIALISATION", boxes.Single().Split(":"c)(0))
                        Assert.Equal(shipped, IO.File.ReadAllBytes(ini))
                        Assert.Equal(fromFile, Settings())
                    Next
                End Sub)
    End Sub

    <Fact>
    Public Sub Sauver_WritesAFileThatMainReadsBackToTheSameSettings()
        WithIni(Sub()
                    ' The file is edited before start, so the preferences must show the maximum
                    ' temperature and humidity read from it (50 and 29).
                    IO.File.WriteAllText(ini, IO.File.ReadAllText(ini).Replace("(°C)=55", "(°C)=50").Replace("(g/kgas)=30", "(g/kgas)=29"))
                    Dim saved As String = Nothing
                    Diag.Run(Sub(d)
                                 d.Button1.PerformClick()
                                 Dim p = PsychroDiag.My.MyProject.Forms.preferences
                                 Assert.Equal({50D, 29D}, {p.d_temp.Value, p.r_temp.Value})
                                 p.diag1.Checked = True
                                 p.p_r.SelectedIndex = 0
                                 p.p_v.SelectedIndex = 2
                                 p.type_v.SelectedIndex = 2
                                 Raise(p.Check_ts, "OnClick", EventArgs.Empty)
                                 Raise(p.Check_pvs, "OnClick", EventArgs.Empty)
                                 p.g_temp.Value = -10
                                 p.alt_def.Text = "1200"
                                 Boxes(Sub() p.appliquer.PerformClick())
                                 ' altit_def is set by hand before the snapshot, so the snapshot
                                 ' holds the altitude typed into alt_def and can be compared with
                                 ' what main reads back.
                                 altit_def = 1200
                                 saved = Settings()
                             End Sub)
                    ' In order: type_diag 2 with its coefficients, the background colour, then the
                    ' bounds -10, 50 and 29.
                    Assert.Contains(" 2 1,0045 2,498 0,00188 -1 -10 50 29 ", saved)
                    ' The seven options end with one False and six True after the two ticks were
                    ' toggled.
                    Assert.EndsWith("False,True,True,True,True,True,True", saved)
                    ' A fresh start reads the saved file and must give the same string.
                    Diag.Run(Sub(d)
                             End Sub)
                    Assert.Equal(saved, Settings())
                End Sub)
    End Sub

    <Fact>
    Public Sub PreferenceBounds_RollBackToTheLastAcceptedValue()
        Diag.Run(Sub(d)
                     d.Button1.PerformClick()
                     Dim p = PsychroDiag.My.MyProject.Forms.preferences
                     ' 10 °C and -15..10 °C are 25 °C spans, which are refused like on the chart;
                     ' 5 g/kgas is refused as well. Only accepted values reach the shared bounds.
                     p.d_temp.Value = 10
                     Assert.Equal(55D, p.d_temp.Value)
                     p.r_temp.Value = 5
                     Assert.Equal(30D, p.r_temp.Value)
                     p.d_temp.Value = 35
                     p.g_temp.Value = 10
                     Assert.Equal(-15D, p.g_temp.Value)
                     Assert.Equal({-15S, 35S, 30S}, {t_min_diag, t_max_diag, r_max_diag})
                 End Sub)
    End Sub

    <Fact>
    Public Sub EnthalpyAxis_IsDrawnInJoinedPartsForTheBoundsTheWindowAccepts()
        ' In a process of its own, so that a drawing that never ends fails the test in a minute.
        Assert.Equal(0, RunAsProcess("bounds"))
    End Sub

    ''' <summary>
    ''' Run by QuitChild on the shipped chart: steps the maximum humidity down from 30 to 10, the
    ''' maximum temperature up to 65 °C, the minimum up to 0 °C, the humidity up to 13, then with an
    ''' enthalpy step of 5 to 14. After each drawing the parts of the enthalpy axis follow each other
    ''' from ini_h up to h_inter. A failure ends the program before quitter.
    ''' </summary>
    Friend Shared Sub StepBounds(ByVal d As Diagramme)
        ' In order: 20 steps take the humidity from 30 to 10, 2 steps take the maximum from 55 to
        ' 65 °C, 3 steps take the minimum from -15 to 0 °C, and 3 steps take the humidity to 13;
        ' the last step sets an enthalpy step of 5 and goes to 14.
        Dim steps As New List(Of Action)
        steps.AddRange(Enumerable.Repeat(Of Action)(AddressOf d.rtemp.DownButton, 20))
        steps.AddRange(Enumerable.Repeat(Of Action)(AddressOf d.dtemp.UpButton, 2))
        steps.AddRange(Enumerable.Repeat(Of Action)(AddressOf d.gtemp.UpButton, 3))
        steps.AddRange(Enumerable.Repeat(Of Action)(AddressOf d.rtemp.UpButton, 3))
        steps.Add(Sub()
                      d.Button1.PerformClick()
                      PsychroDiag.My.MyProject.Forms.preferences.p_h.SelectedIndex = 2
                      d.rtemp.UpButton()
                  End Sub)
        For Each stepped In steps
            stepped()
            ' After each redraw, the parts start at ini_h, never go down, and end at h_inter in
            ' slot nb_dh + 1.
            Assert.Equal(ini_h, h_part(0))
            For k = 0 To nb_dh
                Assert.True(h_part(k) <= h_part(k + 1))
            Next
            Assert.Equal(h_inter, h_part(nb_dh + 1))
        Next
        ' This also proves that none of the steps was rolled back.
        Assert.Equal({0D, 65D, 14D, 5D}, {d.gtemp.Value, d.dtemp.Value, d.rtemp.Value, CDec(pas_h)})
    End Sub

    <Fact>
    Public Sub AltitudeCleaning_RefusesLettersAndEmptiesTextThatIsNoNumber()
        Diag.Run(Sub(d)
                     ' Letters are removed ("12a0" becomes "120") with one message box.
                     d.Altitude.Text = "12a0"
                     Dim shown = Boxes(Sub() Raise(d.Altitude, "OnKeyDown", New KeyEventArgs(Keys.Enter)))
                     Assert.Equal({"Donnée erronée: Valeur non numérique"}, shown)
                     Assert.Equal("120", d.Altitude.Text)
                     ' Text that is still no number after cleaning becomes "0", again with one
                     ' message.
                     d.Altitude.Text = "1.2.3"
                     shown = Boxes(Sub() Raise(d.Altitude, "OnKeyDown", New KeyEventArgs(Keys.Enter)))
                     Assert.Single(shown)
                     Assert.Equal("0", d.Altitude.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub ZoomCorners_RoundTowardZeroToFiveAndANarrowZoomChangesNothing()
        Diag.Run(Sub(d)
                     d.zoom.PerformClick()
                     Raise(d.fond, "OnMouseDown", JobTests.Mouse(JobTests.At(d, -12.4F, 12.6F), MouseButtons.Left))
                     Raise(d.fond, "OnMouseDown", JobTests.Mouse(JobTests.At(d, 13, 2), MouseButtons.Left))
                     ' The corners give -10..10 °C, a 20 °C span, which is refused; the zoom still
                     ' ends, since zoom_diag is False.
                     Assert.Equal({-15D, 55D, 30D}, {d.gtemp.Value, d.dtemp.Value, d.rtemp.Value})
                     Assert.False(zoom_diag)
                     d.zoom.PerformClick()
                     Raise(d.fond, "OnMouseDown", JobTests.Mouse(JobTests.At(d, -12.4F, 12.6F), MouseButtons.Left))
                     Raise(d.fond, "OnMouseDown", JobTests.Mouse(JobTests.At(d, 33, 2), MouseButtons.Left))
                     ' The temperatures round towards zero to a multiple of 5 (-12.4 gives -10, 33
                     ' gives 30), and the humidity rounds to a whole number (12.6 gives 13).
                     Assert.Equal({-10D, 30D, 13D}, {d.gtemp.Value, d.dtemp.Value, d.rtemp.Value})
                 End Sub)
    End Sub

    <Fact>
    Public Sub Arrondi_RoundsToTheNearestHalfTenth()
        ' Each value goes to the nearest multiple of 0.05: 2.34 is 0.01 from 2.35, and -1.23 is
        ' 0.02 from -1.25 but 0.03 from -1.2.
        Assert.Equal(2.35, arrondi(2.34), 4)
        Assert.Equal(2.4, arrondi(2.38), 4)
        Assert.Equal(2.3, arrondi(2.31), 4)
        Assert.Equal(-1.25, arrondi(-1.23), 4)
    End Sub
End Class
