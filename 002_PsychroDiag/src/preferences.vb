''' <summary>
''' Preferences dialog for the psychrometric chart. Load copies the shared settings into the
''' controls: altitude, chart type, temperature and humidity bounds, and for each line family a show
''' flag, step, colour and dash style. Every later control event writes its value back to the same
''' shared variables and, once charge is False, calls diag_ah with Diagramme.fond, the three bound
''' controls and the altitude. The seven aperçu boxes preview each family's pen on the background
''' colour and are repainted when a colour or style changes. Restaurer resets everything to fixed
''' defaults, appliquer writes the shared values to PsychroDiag.ini under chemin, and Quitter writes
''' nothing, although the shared variables keep every edit already made.
''' </summary>
Public Class preferences
    ''' <summary>
    ''' Holds the last colour read back from the colour dialog in gest_couleurs.
    ''' </summary>
    Public newcolor As Color
    ''' <summary>
    ''' Indexed 0 to 6 in the same order as opt_diag and the num_ctrl argument of gest_couleurs: ts,
    ''' r, h, th, hr, v, pvs. It is filled only in Load, so nothing may refresh through it before
    ''' Load has run.
    ''' </summary>
    Public aperçu(6) As PictureBox

    ''' <summary>
    ''' Closes without writing the ini file, but the shared variables already changed by the
    ''' controls keep their new values.
    ''' </summary>
    Private Sub Quitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Quitter.Click
        ' Quitter sans sauver
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Control assignments here raise their change handlers. Those handlers skip diag_ah only while
    ''' charge is True, so the chart is redrawn during loading unless charge is True on entry.
    ''' </summary>
    Private Sub preferences_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Static keeps al between calls, but the loop below resets it each time.
        Static al As Short
        ' Charge des valeurs dans les contrôles visibles
        aperçu(0) = aperçu0
        aperçu(1) = aperçu1
        aperçu(2) = aperçu2
        aperçu(3) = aperçu3
        aperçu(4) = aperçu4
        aperçu(5) = aperçu5
        aperçu(6) = aperçu6

        ' Assigning Text runs alt_def_TextChanged, which fills alt_p and does not redraw while
        ' charge is still True.
        alt_def.Text = altit_def
        '
        Select Case type_diag
            Case 1
                diag0.Checked = True
            Case 2
                diag1.Checked = True
            Case 3
                diag2.Checked = True
        End Select
        couleur_fond.BackColor = color_fond
        ' bornes
        g_temp.Value = t_min_diag
        g_temp.Tag = g_temp.Value
        d_temp.Value = t_max_diag
        d_temp.Tag = d_temp.Value
        r_temp.Value = r_max_diag
        r_temp.Tag = r_temp.Value
        '
        ' charge valeurs isothermes
        Check_ts.Checked = opt_diag(0)
        ' Steps are mapped to item positions by value. A stored step that is not listed, e.g.
        ' pas_ts = 3, leaves SelectedIndex as it was and pas_ts untouched.
        Select Case pas_ts
            Case 1
                p_ts.SelectedIndex = 0
            Case 2
                p_ts.SelectedIndex = 1
            Case 5
                p_ts.SelectedIndex = 2
            Case 10
                p_ts.SelectedIndex = 3
        End Select
        couleur_ts.BackColor = color_ts
        ' The stored style number is used directly as the item index, and change_ligne later
        ' writes the index back, so list position and style number must stay aligned.
        type_ts.SelectedIndex = type_line_ts
        '
        'charge valeurs isohydres
        Check_r.Checked = opt_diag(1)
        ' Same mapping as pas_ts but with the steps 0.5, 1, 2 and 5 g/kgas. The 0.5 case lets the
        ' half-gram step round-trip through the control.
        Select Case pas_r
            Case 0.5 :
                p_r.SelectedIndex = 0
            Case 1 :
                p_r.SelectedIndex = 1
            Case 2 :
                p_r.SelectedIndex = 2
            Case 5 :
                p_r.SelectedIndex = 3
        End Select
        couleur_r.BackColor = color_r
        type_r.SelectedIndex = type_line_r
        '
        ' charge valeur isenthalpe
        Check_h.Checked = opt_diag(2)
        Select Case pas_h
            Case 1
                p_h.SelectedIndex = 0
            Case 2
                p_h.SelectedIndex = 1
            Case 5
                p_h.SelectedIndex = 2
            Case 10
                p_h.SelectedIndex = 3
        End Select
        couleur_h.BackColor = color_h
        type_h.SelectedIndex = type_line_h
        '
        'charge valeur isothermes humides
        Check_th.Checked = opt_diag(3)
        Select Case pas_th
            Case 1
                p_th.SelectedIndex = 0
            Case 2
                p_th.SelectedIndex = 1
            Case 5
                p_th.SelectedIndex = 2
            Case 10
                p_th.SelectedIndex = 3
        End Select
        couleur_th.BackColor = color_th
        type_th.SelectedIndex = type_line_th
        '
        ' charge valeur isohygres
        Check_hr.Checked = opt_diag(4)
        ' Relative humidity has only three steps, 5, 10 and 20 %, so p_hr has no fourth position.
        Select Case pas_hr
            Case 5
                p_hr.SelectedIndex = 0
            Case 10
                p_hr.SelectedIndex = 1
            Case 20
                p_hr.SelectedIndex = 2
        End Select
        couleur_hr.BackColor = color_hr
        type_hr.SelectedIndex = type_line_hr
        '
        ' charge valeur isochores
        Check_v.Checked = opt_diag(5)
        ' Matched by exact equality against the same literals that p_v_SelectedItemChanged and
        ' Restaurer assign.
        Select Case pas_v
            Case 0.005
                p_v.SelectedIndex = 0
            Case 0.01
                p_v.SelectedIndex = 1
            Case 0.02
                p_v.SelectedIndex = 2
            Case 0.05
                p_v.SelectedIndex = 3
        End Select
        couleur_v.BackColor = color_v
        type_v.SelectedIndex = type_line_v
        ' The pvs axis has a show flag and a colour but no step or line type.
        Check_pvs.Checked = opt_diag(6)
        couleur_pvs.BackColor = color_pvs
        '
        'rafraichit les aperçu de lignes
        For al = 0 To 6
            aperçu(al).Refresh()
        Next
        ' From here on the event handlers call diag_ah when a control changes.
        charge = False
    End Sub

    Private Sub couleur_fond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles couleur_fond.Click
        ' -1 makes gest_couleurs refresh every preview, since each preview clears to color_fond.
        ' Passing True makes a background change always redraw the chart.
        gest_couleurs(couleur_fond, -1, color_fond, True)
    End Sub

    Private Sub couleur_ts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles couleur_ts.Click
        ' Index 0 picks aperçu0, and the chart is redrawn only if this family is shown.
        gest_couleurs(couleur_ts, 0, color_ts, Check_ts.Checked)
    End Sub

    Private Sub couleur_r_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles couleur_r.Click
        gest_couleurs(couleur_r, 1, color_r, Check_r.Checked)
    End Sub

    Private Sub couleur_h_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles couleur_h.Click
        gest_couleurs(couleur_h, 2, color_h, Check_h.Checked)
    End Sub

    Private Sub couleur_th_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles couleur_th.Click
        gest_couleurs(couleur_th, 3, color_th, Check_th.Checked)
    End Sub

    Private Sub couleur_hr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles couleur_hr.Click
        gest_couleurs(couleur_hr, 4, color_hr, Check_hr.Checked)
    End Sub

    Private Sub couleur_v_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles couleur_v.Click
        gest_couleurs(couleur_v, 5, color_v, Check_v.Checked)
    End Sub

    Private Sub couleur_pvs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles couleur_pvs.Click
        gest_couleurs(couleur_pvs, 6, color_pvs, Check_pvs.Checked)
    End Sub

    ' Dessin des aperçu de lignes
    Private Sub aperçu0_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles aperçu0.Paint
        Dim pen_dash As Pen = New Pen(color_ts, 2)
        e.Graphics.Clear(color_fond)
        pen_dash.DashStyle = type_line_ts
        e.Graphics.DrawLine(pen_dash, 0, 8, 30, 8)
        pen_dash.Dispose()
        e.Dispose()
    End Sub

    Private Sub aperçu1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles aperçu1.Paint
        Dim pen_dash As Pen = New Pen(color_r, 2)
        e.Graphics.Clear(color_fond)
        pen_dash.DashStyle = type_line_r
        e.Graphics.DrawLine(pen_dash, 0, 8, 30, 8)
        pen_dash.Dispose()
        e.Dispose()
    End Sub

    Private Sub aperçu2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles aperçu2.Paint
        Dim pen_dash As Pen = New Pen(color_h, 2)
        e.Graphics.Clear(color_fond)
        pen_dash.DashStyle = type_line_h
        e.Graphics.DrawLine(pen_dash, 0, 8, 30, 8)
        pen_dash.Dispose()
        e.Dispose()
    End Sub

    Private Sub aperçu3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles aperçu3.Paint
        Dim pen_dash As Pen = New Pen(color_th, 2)
        e.Graphics.Clear(color_fond)
        pen_dash.DashStyle = type_line_th
        e.Graphics.DrawLine(pen_dash, 0, 8, 30, 8)
        pen_dash.Dispose()
        e.Dispose()
    End Sub

    Private Sub aperçu4_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles aperçu4.Paint
        Dim pen_dash As Pen = New Pen(color_hr, 2)
        e.Graphics.Clear(color_fond)
        pen_dash.DashStyle = type_line_hr
        e.Graphics.DrawLine(pen_dash, 0, 8, 30, 8)
        pen_dash.Dispose()
        e.Dispose()
    End Sub

    Private Sub aperçu5_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles aperçu5.Paint
        Dim pen_dash As Pen = New Pen(color_v, 2)
        e.Graphics.Clear(color_fond)
        pen_dash.DashStyle = type_line_v
        e.Graphics.DrawLine(pen_dash, 0, 8, 30, 8)
        pen_dash.Dispose()
        e.Dispose()
    End Sub

    Private Sub aperçu6_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles aperçu6.Paint
        ' No DashStyle is set, so the pvs sample always uses the pen's default solid style.
        Dim pen_dash As Pen = New Pen(color_pvs, 2)
        e.Graphics.Clear(color_fond)
        e.Graphics.DrawLine(pen_dash, 0, 8, 30, 8)
        pen_dash.Dispose()
        e.Dispose()
    End Sub

    ' gestion des couleurs
    Private Sub gest_couleurs(ByVal controle As System.Windows.Forms.Button, ByVal num_ctrl As Short, ByRef couleur As Color, ByVal check_val As Boolean)
        Dim m As Short
        ' Seeding the dialog with the button's colour means Cancel, or choosing the same colour,
        ' leaves Color equal to BackColor, and then the method does nothing.
        ColorDialog1.Color = controle.BackColor
        ColorDialog1.ShowDialog()
        newcolor = ColorDialog1.Color
        If newcolor <> controle.BackColor Then
            controle.BackColor = newcolor
            ' met à jour la couleur de la variable
            couleur = newcolor
            ' rafraichit l'aperçu
            If num_ctrl <> -1 Then
                aperçu(num_ctrl).Refresh()
            Else
                For m = 0 To 6
                    aperçu(m).Refresh()
                Next
            End If
            ' rafraichit le diagramme si case cochée.
            If check_val Then
                ' Redraws with the bounds read straight from the three controls and the altitude
                ' parsed with Val.
                diag_ah(Diagramme.fond, Nothing, g_temp.Value, d_temp.Value, r_temp.Value, Val(alt_def.Text))
            End If
        End If
    End Sub

    ' Restaurer couleurs et bornes par défaut
    Private Sub Restaurer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Restaurer.Click
        Dim choix As DialogResult
        choix = MessageBox.Show("Confirmer-vous la restauration des valeurs initiales ?" + vbCr _
                                + vbCr + "=> N'oubliez pas de sauver ensuite avant de quitter.", "Restauration des valeurs par défaut", _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Traitement des options Oui et Non.
        If choix = DialogResult.Yes Then
            ' Setting Text runs alt_def_TextChanged, which updates alt_p and redraws.
            alt_def.Text = "0"
            ' type de diag
            type_diag = 1
            ' Checking diag0 runs diag0_CheckedChanged, which sets type_diag and the three coeff_h
            ' values for this type.
            diag0.Checked = True
            diag1.Checked = False
            diag2.Checked = False
            ' Propriétés du fond de diagramme
            couleur_fond.BackColor = Color.FromArgb(-1)
            ' Read back from the button so that color_fond holds exactly the colour being shown.
            color_fond = couleur_fond.BackColor
            ' bornes
            ' The maximum goes first: with it at 55 the minimum of -15 always keeps the 25 °C span.
            d_temp.Value = 55
            g_temp.Value = -15
            r_temp.Value = 30

            ' Isothermes de bulbe sec 
            Check_ts.Checked = True
            opt_diag(0) = True
            pas_ts = 1
            ' Setting SelectedIndex raises p_ts_SelectedItemChanged, which re-derives pas_ts from
            ' the item text, so the index must match the step assigned just above.
            p_ts.SelectedIndex = 0
            couleur_ts.BackColor = Color.FromArgb(-12490271)
            color_ts = couleur_ts.BackColor
            type_line_ts = 0
            ' Raises change_ligne, which stores the index in type_line_ts and repaints aperçu0.
            type_ts.SelectedIndex = 0
            ' Isohydres 
            Check_r.Checked = True
            opt_diag(1) = True
            pas_r = 1
            p_r.SelectedIndex = 1
            couleur_r.BackColor = Color.FromArgb(-12799119)
            color_r = couleur_r.BackColor
            type_line_r = 0
            type_r.SelectedIndex = 0
            ' Isenthalpes
            Check_h.Checked = True
            opt_diag(2) = True
            pas_h = 10
            p_h.SelectedIndex = 3
            couleur_h.BackColor = Color.FromArgb(-8364032)
            color_h = couleur_h.BackColor
            type_line_h = 0
            type_h.SelectedIndex = 0
            ' Isothermes de bulbe humide
            Check_th.Checked = True
            opt_diag(3) = True
            pas_th = 1
            p_th.SelectedIndex = 0
            couleur_th.BackColor = Color.FromArgb(-16744320)
            color_th = couleur_th.BackColor
            type_line_th = 3
            type_th.SelectedIndex = 3
            ' Lignes d'égales humidités relatives
            Check_hr.Checked = True
            opt_diag(4) = True
            pas_hr = 10
            p_hr.SelectedIndex = 1
            couleur_hr.BackColor = Color.FromArgb(-65536)
            color_hr = couleur_hr.BackColor
            type_line_hr = 0
            type_hr.SelectedIndex = 0
            ' Isochores
            Check_v.Checked = True
            opt_diag(5) = True
            pas_v = 0.01
            p_v.SelectedIndex = 1
            couleur_v.BackColor = Color.FromArgb(-8355712)
            color_v = couleur_v.BackColor
            type_line_v = 0
            type_v.SelectedIndex = 0
            ' axe pvs
            Check_pvs.Checked = False
            opt_diag(6) = False
            couleur_pvs.BackColor = Color.FromArgb(-16777216)
            color_pvs = couleur_pvs.BackColor
            ' rafraichissement diagramme
            diag_ah(Diagramme.fond, Nothing, g_temp.Value, d_temp.Value, r_temp.Value, Val(alt_def.Text))
        End If
    End Sub

    Private Sub alt_def_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles alt_def.TextChanged
        ' Val reads only the leading number, so '1500 m' gives 1500 and text with no digits gives
        ' 0. Above 3000 the text is restored from altit_def, which re-enters this handler with the
        ' old value.
        If Val(alt_def.Text) > 3000 Then
            response = MsgBox(vbCrLf + "Altitude hors limites" + vbCrLf, MsgBoxStyle.Exclamation, "Minimum : 0 mètre ;  Maximum : 3000 mètres")
            alt_def.Text = altit_def
            alt_def.Focus()
        Else
            ' alt_p shows the result of pt for this altitude, rounded to one decimal and labelled
            ' in pascals.
            alt_p.Text = Math.Round(pt(Val(alt_def.Text)), 1) & " Pa"
            ' The redraw is skipped during Load, while charge is still True.
            If charge = False Then
                diag_ah(Diagramme.fond, Nothing, g_temp.Value, d_temp.Value, r_temp.Value, Val(alt_def.Text))
            End If
        End If
    End Sub

    ' Modification Titre des paramètres diagramme (entête)
    Private Sub p_ts_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles p_ts.SelectedItemChanged
        ' Matches the exact item text. Any other text leaves pas_ts unchanged, so the control's
        ' items must match these strings.
        Dim select_p As String
        select_p = p_ts.SelectedItem
        Select Case select_p
            Case "1 °C"
                pas_ts = 1
            Case "2 °C"
                pas_ts = 2
            Case "5 °C"
                pas_ts = 5
            Case "10 °C"
                pas_ts = 10
        End Select
        If charge = False Then
            diag_ah(Diagramme.fond, Nothing, g_temp.Value, d_temp.Value, r_temp.Value, Val(alt_def.Text))
        End If
    End Sub

    Private Sub p_r_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles p_r.SelectedItemChanged
        Dim select_p As String
        ' These item texts use a dot decimal, unlike p_v's comma strings. Both sets must match the
        ' control's items exactly.
        select_p = p_r.SelectedItem
        Select Case select_p
            Case "0.5 g/kgas"
                pas_r = 0.5
            Case "1 g/kgas"
                pas_r = 1
            Case "2 g/kgas"
                pas_r = 2
            Case "5 g/kgas"
                pas_r = 5
        End Select
        If charge = False Then
            diag_ah(Diagramme.fond, Nothing, g_temp.Value, d_temp.Value, r_temp.Value, Val(alt_def.Text))
        End If
    End Sub

    Private Sub p_h_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles p_h.SelectedItemChanged
        Dim select_p As String
        select_p = p_h.SelectedItem
        Select Case select_p
            Case "1 kJ/kgas"
                pas_h = 1
            Case "2 kJ/kgas"
                pas_h = 2
            Case "5 kJ/kgas"
                pas_h = 5
            Case "10 kJ/kgas"
                pas_h = 10
        End Select
        If charge = False Then
            diag_ah(Diagramme.fond, Nothing, g_temp.Value, d_temp.Value, r_temp.Value, Val(alt_def.Text))
        End If
    End Sub

    Private Sub p_th_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles p_th.SelectedItemChanged
        Dim select_p As String
        select_p = p_th.SelectedItem
        Select Case select_p
            Case "1 °C"
                pas_th = 1
            Case "2 °C"
                pas_th = 2
            Case "5 °C"
                pas_th = 5
            Case "10 °C"
                pas_th = 10
        End Select
        If charge = False Then
            diag_ah(Diagramme.fond, Nothing, g_temp.Value, d_temp.Value, r_temp.Value, Val(alt_def.Text))
        End If
    End Sub

    Private Sub p_hr_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles p_hr.SelectedItemChanged
        Dim selecthr As String
        selecthr = p_hr.SelectedItem
        Select Case selecthr
            Case "5 %"
                pas_hr = 5
            Case "10 %"
                pas_hr = 10
            Case "20 %"
                pas_hr = 20
        End Select
        If charge = False Then
            diag_ah(Diagramme.fond, Nothing, g_temp.Value, d_temp.Value, r_temp.Value, Val(alt_def.Text))
        End If
    End Sub

    ' Modification Titre des lignes diagramme (entête)
    Private Sub type_ts_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles type_ts.SelectedItemChanged
        ' type_line_ts is passed ByRef, so the shared style is overwritten with the new index.
        change_ligne(type_ts, type_line_ts, aperçu0)
    End Sub

    Private Sub type_r_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles type_r.SelectedItemChanged
        change_ligne(type_r, type_line_r, aperçu1)
    End Sub

    Private Sub type_h_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles type_h.SelectedItemChanged
        change_ligne(type_h, type_line_h, aperçu2)
    End Sub

    Private Sub type_th_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles type_th.SelectedItemChanged
        change_ligne(type_th, type_line_th, aperçu3)
    End Sub

    Private Sub type_hr_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles type_hr.SelectedItemChanged
        change_ligne(type_hr, type_line_hr, aperçu4)
    End Sub

    Private Sub type_v_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles type_v.SelectedItemChanged
        change_ligne(type_v, type_line_v, aperçu5)
    End Sub

    'Gestion des case à cocher s'il faut afficher ou non les lignes
    Private Sub Check_ts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_ts.Click
        ' opt_diag(0) is passed ByRef and overwritten with the box state. Click fires after the
        ' user toggles the box, so Checked already holds the new value.
        check_param(Check_ts, opt_diag(0))
    End Sub

    Private Sub Check_r_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_r.Click
        check_param(Check_r, opt_diag(1))
    End Sub

    Private Sub Check_h_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_h.Click
        check_param(Check_h, opt_diag(2))
    End Sub

    Private Sub Check_th_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_th.Click
        check_param(Check_th, opt_diag(3))
    End Sub

    Private Sub Check_hr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_hr.Click
        check_param(Check_hr, opt_diag(4))
    End Sub

    Private Sub Check_v_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_v.Click
        check_param(Check_v, opt_diag(5))
    End Sub

    Private Sub Check_pvs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_pvs.Click
        check_param(Check_pvs, opt_diag(6))
    End Sub


    Private Sub check_param(ByVal ctr As CheckBox, ByRef param As Boolean)
        ' Copies the box state into the shared flag, then redraws unless loading.
        param = ctr.Checked
        If charge = False Then diag_ah(Diagramme.fond, Nothing, g_temp.Value, d_temp.Value, r_temp.Value, Val(alt_def.Text))
    End Sub


    ' Procédure de gestion de changement de type de ligne
    Private Sub change_ligne(ByVal ctr As DomainUpDown, ByRef param As Short, ByVal aperçu As PictureBox)

        ' The item index becomes the style number that the Paint handlers convert to DashStyle, so
        ' the list order must follow that enumeration.
        param = ctr.SelectedIndex
        aperçu.Refresh()
        If charge = False Then
            diag_ah(Diagramme.fond, Nothing, g_temp.Value, d_temp.Value, r_temp.Value, Val(alt_def.Text))
        End If
    End Sub

    ' Bornes des températures
    Private Sub g_temp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles g_temp.Click, g_temp.ValueChanged
        ' Handles both Click and ValueChanged, and returns at once during Load.
        If charge Then Exit Sub
        ' The range must stay wider than 25 °C. With d_temp at 55, a minimum of 29 (span 26) is
        ' accepted, and 30 (span 25) is rejected and goes back to Tag.
        If d_temp.Value - g_temp.Value > 25 Then
            If Not charge Then
                diag_ah(Diagramme.fond, Nothing, g_temp.Value, d_temp.Value, r_temp.Value, Val(alt_def.Text))
            End If
        Else : g_temp.Value = g_temp.Tag
        End If
        ' Assigning the old value back re-raises ValueChanged. If that value is valid, the nested
        ' call redraws and stores it in Tag, and these lines then store it again. t_min_diag
        ' follows the control only here.
        g_temp.Tag = g_temp.Value
        t_min_diag = g_temp.Value
    End Sub

    Private Sub d_temp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles d_temp.Click, d_temp.ValueChanged
        If charge Then Exit Sub
        ' Same rule as g_temp_Click, checked from the other end: with g_temp at -15, a maximum of
        ' 11 is accepted and 10 is reverted.
        If d_temp.Value - g_temp.Value > 25 Then
            If charge = False Then
                diag_ah(Diagramme.fond, Nothing, g_temp.Value, d_temp.Value, r_temp.Value, Val(alt_def.Text))
            End If
        Else : d_temp.Value = d_temp.Tag
        End If
        d_temp.Tag = d_temp.Value
        t_max_diag = d_temp.Value
    End Sub

    ' Bornes humidités absolues
    Private Sub r_temp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles r_temp.Click, r_temp.ValueChanged
        If charge Then Exit Sub
        ' Accepts maxima strictly between 9 and 41 g/kgas. For example, 40 passes and 41 reverts
        ' to Tag, which re-enters this handler.
        If r_temp.Value > 9 And r_temp.Value < 41 Then
            If charge = False Then
                diag_ah(Diagramme.fond, Nothing, g_temp.Value, d_temp.Value, r_temp.Value, Val(alt_def.Text))
            End If
        Else
            r_temp.Value = r_temp.Tag
        End If
        r_temp.Tag = r_temp.Value
        r_max_diag = r_temp.Value
    End Sub

    Private Sub diag0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles diag0.CheckedChanged
        ' Sets type_diag and the three shared coeff_h values as a group, so the chart type and its
        ' coefficients stay consistent. The same pattern holds for the two handlers below.
        type_diag = 1 ' Type porcher
        coeff_h_1 = 1
        coeff_h_2 = 2.49
        coeff_h_3 = 0.00196
        If charge = False Then
            diag_ah(Diagramme.fond, Nothing, g_temp.Value, d_temp.Value, r_temp.Value, Val(alt_def.Text))
        End If
    End Sub

    Private Sub diag1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles diag1.CheckedChanged
        type_diag = 2 ' Type Carrier
        coeff_h_1 = 1.0045
        coeff_h_2 = 2.498
        coeff_h_3 = 0.00188
        If charge = False Then
            diag_ah(Diagramme.fond, Nothing, g_temp.Value, d_temp.Value, r_temp.Value, Val(alt_def.Text))
        End If
    End Sub

    Private Sub diag2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles diag2.CheckedChanged
        type_diag = 3 ' Type Ashrae
        coeff_h_1 = 1.006
        coeff_h_2 = 2.501
        coeff_h_3 = 0.001805
        If charge = False Then
            diag_ah(Diagramme.fond, Nothing, g_temp.Value, d_temp.Value, r_temp.Value, Val(alt_def.Text))
        End If
    End Sub

    ' Sauver les préférences et met à jour le fichier PsychroDiag.INI
    Private Sub appliquer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles appliquer.Click
        Dim filenumber As Integer
        ' FreeFile returns an unused number for the Visual Basic file functions used below.
        filenumber = FreeFile()
        Try  ' sortie de traitement si fichier ini removed
            ' OpenMode.Output truncates and rewrites the whole file, so every setting must be
            ' written each time.
            FileOpen(filenumber, chemin + "\PsychroDiag.ini", OpenMode.Output, OpenAccess.Write)
            ' Print adds no line break, hence the explicit vbCrLf on each line. The last line
            ' written has none.
            Print(filenumber, "Fichier de préférence de PsychroDiag" & vbCrLf)
            Print(filenumber, "" & vbCrLf)
            Print(filenumber, "[Altitude de référence]" & vbCrLf)
            Print(filenumber, "altitude (m) =" & alt_def.Text & vbCrLf)
            Print(filenumber, "" & vbCrLf)
            Print(filenumber, "[Référence du diagramme]" & vbCrLf)
            ' A type_diag outside 1 to 3 writes no type line at all.
            Select Case type_diag
                Case 1
                    Print(filenumber, "Type de diagramme (1 Porcher,2 Carrier,3 Ashrae) =1" & vbCrLf)
                Case 2
                    Print(filenumber, "Type de diagramme (1 Porcher,2 Carrier,3 Ashrae) =2" & vbCrLf)
                Case 3
                    Print(filenumber, "Type de diagramme (1 Porcher,2 Carrier,3 Ashrae) =3" & vbCrLf)
            End Select
            ' Colours are stored as signed ARGB integers from ToArgb, which Color.FromArgb turns
            ' back into the same colour.
            Print(filenumber, "Couleur de fond d'écran =" & color_fond.ToArgb & vbCrLf)
            Print(filenumber, "" & vbCrLf)
            Print(filenumber, "[Bornes du diagramme de l'air humide]" & vbCrLf)
            ' The bounds come from the shared variables, which the range handlers keep equal to
            ' the last accepted control values.
            Print(filenumber, "Température sèche minimale(°C)=" & t_min_diag & vbCrLf)
            Print(filenumber, "Température sèche maximale(°C)=" & t_max_diag & vbCrLf)
            Print(filenumber, "Humidité absolue maximale(g/kgas)=" & r_max_diag & vbCrLf)
            Print(filenumber, "" & vbCrLf)
            ' Visual Basic converts True to -1, so negating it writes 1 for a shown family and 0
            ' for a hidden one.
            Print(filenumber, "Afficher Isothermes de bulbe sec =" & -CType(opt_diag(0), Integer) & vbCrLf)
            Print(filenumber, "Pas (1,2,5 (°C)) =" & pas_ts & vbCrLf)
            Print(filenumber, "Couleur Isothermes =" & color_ts.ToArgb & vbCrLf)
            Print(filenumber, "Type de trait (0,1,2)=" & type_line_ts & vbCrLf)
            Print(filenumber, "" & vbCrLf)
            Print(filenumber, "Afficher Isohydres =" & -CType(opt_diag(1), Integer) & vbCrLf)
            Print(filenumber, "Pas (0.5,1,2,5 (g/kgas)) =" & pas_r & vbCrLf)
            Print(filenumber, "Couleur Isohydres =" & color_r.ToArgb & vbCrLf)
            Print(filenumber, "Type de trait (0,1,2)=" & type_line_r & vbCrLf)
            Print(filenumber, "" & vbCrLf)
            Print(filenumber, "Afficher Isenthalpes =" & -CType(opt_diag(2), Integer) & vbCrLf)
            Print(filenumber, "Pas (1,2,5,10 (kJ/kgas) )=" & pas_h & vbCrLf)
            Print(filenumber, "Couleur Isenthalpes =" & color_h.ToArgb & vbCrLf)
            Print(filenumber, "Type de trait (0,1,2)=" & type_line_h & vbCrLf)
            Print(filenumber, "" & vbCrLf)
            Print(filenumber, "Afficher Isothermes de bulbe humide =" & -CType(opt_diag(3), Integer) & vbCrLf)
            Print(filenumber, "Pas (1,2,5 (°C)) =" & pas_th & vbCrLf)
            Print(filenumber, "Couleur Isothermes =" & color_th.ToArgb & vbCrLf)
            Print(filenumber, "Type de trait (0,1,2)=" & type_line_th & vbCrLf)
            Print(filenumber, "" & vbCrLf)
            Print(filenumber, "Afficher Humidité relative ( courbes < 100 %) =" & -CType(opt_diag(4), Integer) & vbCrLf)
            Print(filenumber, "Pas (5,10,20 (%) )=" & pas_hr & vbCrLf)
            Print(filenumber, "Couleur Humidité relative =" & color_hr.ToArgb & vbCrLf)
            Print(filenumber, "Type de trait (0,1,2)=" & type_line_hr & vbCrLf)
            Print(filenumber, "" & vbCrLf)
            Print(filenumber, "Afficher Isochores =" & -CType(opt_diag(5), Integer) & vbCrLf)
            Print(filenumber, "Pas (0.005,0.01,0.02,0.05 (m3/kgas)) =" & pas_v & vbCrLf)
            Print(filenumber, "Couleur Isochore =" & color_v.ToArgb & vbCrLf)
            Print(filenumber, "Type de trait (0,1,2)=" & type_line_v & vbCrLf)
            Print(filenumber, "" & vbCrLf)
            Print(filenumber, "Afficher axe pression de vapeur saturante =" & -CType(opt_diag(6), Integer) & vbCrLf)
            Print(filenumber, "Couleur pvs =" & color_pvs.ToArgb)
            FileClose(filenumber)
            ' This confirmation is reached only when every write before it has succeeded.
            response = MsgBox(vbCrLf + "Le fichier préférences a été mis à jour." + vbCrLf, MsgBoxStyle.Information, "PARAMETRES SAUVEGARDES")
        Catch exc As System.IO.IOException
            response = MsgBox(vbCrLf + "FICHIER PsychroDiag.ini introuvable" + vbCrLf + "Réinstallez Psychrodiag", MsgBoxStyle.Critical, _
                            "ERREUR DE LECTURE DE FICHIER INI")
        End Try
    End Sub

    Private Sub p_v_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles p_v.SelectedItemChanged
        Dim select_p As String
        ' These item texts use a comma decimal, as in '0,005'. Each maps to the numeric step that
        ' Load matches back to an index.
        select_p = p_v.SelectedItem
        Select Case select_p
            Case "0,005 m3/kgas"
                pas_v = 0.005
            Case "0,010 m3/kgas"
                pas_v = 0.01
            Case "0,020 m3/kgas"
                pas_v = 0.02
            Case "0,050 m3/kgas"
                pas_v = 0.05
        End Select
        If charge = False Then
            diag_ah(Diagramme.fond, Nothing, g_temp.Value, d_temp.Value, r_temp.Value, Val(alt_def.Text))
        End If
    End Sub

End Class
