Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Runtime.InteropServices

''' <summary>
''' The working variables below live at module level, so every call of diag_ah overwrites what the
''' previous call left, and two calls at once would share them.
''' </summary>
Module trace
    '	--------------
    '	FONCTION TRACE
    '	______________

    '	Ces routine traces le diagramme de l'air humide dans
    '	une boite dont on exprime les dimensions en Pixel (dimensions
    '	d'un PictureBox ou page A4) ou en Millimètres (tracés de fonds).
    '	Sur l'écran, les caractéristiques seront données en Pixel

    '	-----------------------------------------------------------------

    'Déclaration des variables

    Dim i As Integer                    'Variable de comptage
    Dim prov As Single                  'Variable provisoire
    Dim pente_h As Single               'Pente de référence des enthalpies
    Dim t_fin As Single                 'Température de fin (°C)
    Dim t_bulb As Single                'Température sèche (°C)
    Dim x_r_n As Single                 'Humidité relative ou rapport provisoire
    Dim per As Single                   'Pression ambiante (Pa)
    Dim xa As Single                    'Abscisse de l'axe r
    Dim x_t_bulb As Single              'Température bulbe sec (converti en x)
    Dim ya As Single                    'Variable provisoire pour y
    Dim a_coef As Single                'Coefficient a de la droite
    Dim b_coef As Single                'Coefficient b de la droite
    Dim h_spec As Single                'Enthalpie(kJ/kg as)
    Dim r_hum As Single                 'Humidité spécifique (g eau / kg as)
    Dim hr_lim As Single                'Humidité relative limite (%)
    Dim pente As Single                 'Pente ou ordonnée provisoire
    Dim c_alpha As Single               'Coefficient alpha : rapport des dimensions
    Dim decal As Single                 'Décalage cumulé
    Dim pas_y As Integer                'Pas pour le départ des humidités relatives
    Dim r_ref As Single                 'Humidité spécifique de référence
    Dim t_ref As Single                 'Température de référence
    Dim h_max As Single                 'Enthalpie maximale
    Dim prov2 As Single                 'Variable provisoire
    Dim lampho As Single                'Ecart d'amplitude dans le cadre diagramme
    Dim t_dep As Single                 'Température de départ
    Dim r_dep As Single                 'Humidité de départ
    Dim t_arr As Single                 'Température d'arrivée
    Dim r_arr As Single                 'Humidité d'arrivée
    Dim t_prec As Single                'Température précédente
    Dim pas_tr As Single                'Pas de tracé
    Dim dec_x As Single                 'Décalage du texte en x
    Dim r_prec As Single                'Humidité précédente
    Dim n_pas As Short                  'Nombre de réductions du pas
    Dim tp_pvsat As Double              'Pression de vapeur saturante
    Dim c_v_ai As Single                'Volume mini
    Dim c_v_as As Single                'Volume maxi
    Dim a_v As Single                   'Variable provisoire
    Dim pas_t As Single                 'Pas de température (°C)
    Dim l_tiret As Single               'Longueur des tirets
    Dim texte As String                 'Texte à ecrire
    Dim y_pix As Single                 'Ordonnée en pixel
    Dim r_pix As Single                 'Humidité provisoire

    Declare Function QueryPerformanceCounter Lib "kernel32" (ByRef x As Long) As Short
    'Cette instruction Declare renvoie l'heure actuelle en ticks dans la variable x

    Sub diag_ah(ByVal ctr As System.Windows.Forms.PictureBox, ByVal g As _
      System.Drawing.Graphics, ByVal debts As Integer, ByVal fints As _
      Integer, ByVal rmax As Integer, ByVal ht As Single)

        ' debts and fints are the dry-bulb range in °C, rmax is the top humidity ratio in g/kg dry
        ' air, and ht is the altitude in m.
        Dim bf As SolidBrush                'Brosse pour remplissage
        Dim larg_aire As Integer            'Largeur aire imprimable
        Dim haut_aire As Integer            'Hauteur aire imprimable
        Dim penr As Pen                     'Déclaration du stylo penr
        Dim pent As Pen                     'Déclaration du stylo pent
        Dim penh As Pen                     'Déclaration du stylo penh
        Dim tmp As Single                   'Variable d'échange
        Dim dc As System.Drawing.Graphics   'Déclaration du cadre dc
        Dim pasi As Single                  'Pas d'affichage
        Dim bb As Boolean                   'Variable Boolean
        Dim pvsat As Single                 'Pression de vapeur saturante
        Dim br1 As SolidBrush               'Déclaration de la brosse br1
        Dim br3 As SolidBrush               'Déclaration de la brosse br3
        Dim br4 As SolidBrush               'Déclaration de la brosse br4
        Dim brv As SolidBrush               'Déclaration de la brosse brv
        Dim brt As SolidBrush               'Déclaration de la brosse brt
        Dim fo1 As Font                     'Déclaration de la fonte fo1
        Dim fo2 As Font                     'Déclaration de la fonte fo2
        Dim fo3 As Font                     'Déclaration de la fonte fo3
        Dim fo4 As Font                     'Déclaration de la fonte fo4
        Dim w As SizeF                      'Déclaration de la dimension du texte w
        Dim lmax As Single                  'Longueur maximale
        Dim dy(50) As Single                'Déclaration du tableau dy(50)
        Dim tm(50) As Single                'Déclaration du tableau tm(50)
        Dim penx As Pen                     'Déclaration du stylo penx
        Dim brvs As SolidBrush              'Déclaration de la brosse brvs
        Dim pena As Pen                     'Déclaration du stylo pena
        Dim pens As Pen                     'Déclaration du stylo pens
        Dim pene As Pen                     'Déclaration du stylo pene
        Dim brh As SolidBrush               'Déclaration de la brosse brh
        Dim pe As Pen                       'Déclaration du stylo pe
        Dim mybr As SolidBrush              'Déclaration de la brosse mybr
        Dim br5 As SolidBrush               'Déclaration de la brosse br5

        ' TypeOf on Nothing is False, so a Nothing ctr draws straight onto g as a print page.
        If Not (TypeOf ctr Is Windows.Forms.PictureBox) Then
            dc = g                          'Cadre d'affichage
            larg_aire = LargeurAireImprimable     'Largeur de l'aire d'impression
            haut_aire = HauteurAireImprimable     'Hauteur de l'aire d'impression
        Else
            ' From here on, larg_aire is the vertical extent (ymax comes from it) and haut_aire
            ' the horizontal one. The bitmap is built with width haut_aire and height larg_aire.
            larg_aire = GetMDIScaleHeight(Diagramme)
            haut_aire = GetMDIScaleWidth(Diagramme)
            MyBitMap = New System.Drawing.Bitmap(haut_aire, larg_aire)
            dc = System.Drawing.Graphics.FromImage(MyBitMap)
            dc.Clear(color_fond)
        End If
        'Définitions des fontes
        fo1 = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        fo2 = New System.Drawing.Font("Arial", 8.25, FontStyle.Regular)
        fo3 = New System.Drawing.Font("Arial", 14, FontStyle.Bold)

        '	Définitions des brosses
        bf = New SolidBrush(color_fond)

        '	Recherche des marges
        w = New SizeF()                     'Calcul des marges: zone morte
        ' The width of four fo1 characters sets the margins.
        w = dc.MeasureString("AAAA", fo1)   'Recherche de la dimension d'un caractère
        If (TypeOf ctr Is Windows.Forms.PictureBox) Then
            marge_h = w.Width               'Marge horizontale
            marge_v = 2.5 * w.Height        'Marge vertical
        Else
            marge_h = 2.5 * w.Height        'Marge horizontale
            marge_v = w.Width               'Marge vertical
        End If
        ' fints must exceed debts, because lampho divides fx and is the step of the edge loop
        ' below.
        lampho = fints - debts              'Variation d'amplitude

        'Réglages x
        xini = CSng(Math.Round(marge_h, 0))   '	Réglage xini : xini = marge horizontale
        ' With the pvs axis on, one more marge_h is kept on the right for it.
        If (opt_diag(6) = False) Then
            xmax = xini + Math.Round((haut_aire - marge_h), 0)
            ' Example: haut_aire = 800, marge_h = 20 and a range of -10 to 50 °C give fx = 760 /
            ' 60 ≈ 12.7 pixels per °C.
            fx = (haut_aire - 2 * marge_h) / lampho
        Else
            xmax = xini + Math.Round((haut_aire - 2 * marge_h), 0)
            fx = (haut_aire - 3 * marge_h) / lampho
        End If

        'Réglages y
        prov = w.Width * Tan(58 * PI / 180)   'Calcul provisoire
        ymax = larg_aire - marge_v      'Réglage ymax : ymax = hauteur - marge_v
        ' rmax is lowered to the humidity r_ts_fi gives for fints at 100, so no blank band stays
        ' above the curve. rmax is ByVal, so the caller keeps its own value.
        If (r_ts_fi(ht, fints, 100) < rmax) Then
            rmax = r_ts_fi(ht, fints, 100)      'Optimisation de la dimension y
        End If
        fy = (ymax - prov) / rmax    'Réglage fy : fy = (ymax - prov) / rmax
        ' c_alpha converts a slope in g/kg per °C into a slope on screen: Δr divided by c_alpha·Δt
        ' gives pixels up per pixel across.
        c_alpha = fx / fy
        '		c_alpha = rapport des dimensions
        per = pt(ht)                              'Réglage per

        '----------------------------------------
        'Tracé des axes des températures Ts (axe x)
        '----------------------------------------

        '	Réglage stylo
        penr = New Pen(color_ts)
        '	Réglage brosse
        br4 = New SolidBrush(color_ts)
        '	Réglage du pas
        If (opt_diag(0) = True) Then
            ' With opt_diag(0) off the step becomes the whole range, so the loop below draws
            ' nothing and only the two bold edges remain.
            pas_tr = pas_ts
        Else
            pas_tr = lampho
        End If

        '	Réglage du texte
        w = dc.MeasureString("-55", fo1)

        '	Définition type ligne
        Select Case type_line_ts
            Case 0                                                  '	Ligne continue
                penr.DashStyle = Drawing2D.DashStyle.Solid
            Case 1                                                  '	Ligne cirées
                penr.DashPattern = New Single() {2.5, 2.5, 2.5, 2.5}
                '	dash, space, dash, space en unités pixels du stylo
            Case 2                                                  '	Ligne mixte : traits
                penr.DashPattern = New Single() {5, 2.5, 5, 2.5}    '	continus en 5 pixels
            Case 3                                                  '	Ligne mixte 2 : traits
                penr.DashPattern = New Single() {12.5, 2.5, 7.5, 2.5}   '	continus en 12,5 pixels
        End Select

        '	Boucle tracé
        For t_bulb = debts + pas_tr To fints - pas_tr Step pas_tr
            '	Calcul humidité de saturation en fonction de la température
            r_hum = 621.9773791 * Exp(17.279 * t_bulb / (237.4765 + t_bulb) + 6.4146) / _
            (per - Exp(17.279 * t_bulb / (237.4765 + t_bulb) + 6.4146))
            ' Lines are cut at rmax. The loop skips debts and fints, which are drawn in bold after
            ' it.
            If r_hum > rmax Then r_hum = rmax
            If t_bulb Mod 5 <> 0 Then
                prov = 0
            Else                                  '	Si poly(5) on affiche le texte
                prov = 4
                ' Option Strict Off lets the Single be turned into text with the current culture.
                w = dc.MeasureString(t_bulb, fo1)
                dc.DrawString(t_bulb, fo1, br4, xini + fx _
                * (t_bulb - debts) - w.Width / 2, ymax + prov)
                ' The top label is skipped where the line was cut at rmax.
                If (r_hum < rmax) Then
                    dc.DrawString(t_bulb, fo1, br4, xini + fx _
                    * (t_bulb - debts) - w.Width, ymax - fy * r_hum - w.Height)
                End If
            End If

            '	Tracé de la ligne
            dc.DrawLine(penr, xini + fx * (t_bulb - debts), ymax - fy _
            * r_hum, xini + fx * (t_bulb - debts), ymax + prov)
        Next t_bulb

        '	Traçage des abscisses extrêmes
        penr.DashStyle = Drawing2D.DashStyle.Solid : penr.Width = 2
        ' Step lampho visits exactly debts and fints.
        For t_bulb = debts To fints Step lampho
            r_hum = 621.9773791 * Exp(17.279 * t_bulb / (237.4765 + t_bulb) + 6.4146) / _
            (pt(ht) - Exp(17.279 * t_bulb / (237.4765 + t_bulb) + 6.4146))
            If r_hum > rmax Then r_hum = rmax
            dc.DrawLine(penr, xini + fx * (t_bulb - debts), ymax - fy _
            * r_hum, xini + fx * (t_bulb - debts), ymax + 4)
            dc.DrawString(t_bulb, fo1, br4, xini + fx * (t_bulb - debts) - w.Width / 2, ymax + 4)
        Next t_bulb

        '	Traçage du texte
        w = dc.MeasureString("Température sèche [°C]", fo2)
        dc.DrawString("Température sèche [°C]", fo2, br4, xini + _
        (fx * lampho - w.Width) / 2, ymax + w.Height)

        penr.Dispose() : br4.Dispose()

        '----------------------------------------
        'Tracé des axes des humidités spécifiques
        '----------------------------------------

        '	Réglage stylo
        pent = New Pen(color_r)

        '	Définition type ligne
        Select Case type_line_r
            Case 0                                                '	Ligne continue
                pent.DashStyle = Drawing2D.DashStyle.Solid
            Case 1                                                '	Ligne cirées
                pent.DashPattern = New Single() {2.5, 2.5, 2.5, 2.5}
                '	dash, space, dash, space en unités pixels du stylo
            Case 2                                                '	Ligne mixte : traits
                pent.DashPattern = New Single() {5, 2.5, 5, 2.5}
                '	continus en 5 pixels
            Case 3                                                '	Ligne mixte 2 : traits
                pent.DashPattern = New Single() {12.5, 2.5, 7.5, 2.5}
                '	continus en 12,5 pixels
        End Select

        '	Réglage brosse
        br3 = New SolidBrush(color_r)
        '	Réglage xa : position de l'axe r
        xa = xini + fx * lampho
        If (opt_diag(1) = True) Then
            '	Tracé des lignes intermédiaires
            For r_hum = pas_r To rmax - pas_r Step pas_r
                '		Détermination de t_sèc à saturation pour r
                t_bulb = 237.4765 * (Log(r_hum * per / (r_hum + 621.9773791)) - 6.4146) _
                / (23.6936 - Log(r_hum * per / (r_hum + 621.9773791)))

                ya = ymax - fy * r_hum                   '	Calcul y
                ' Every 5 g/kg the line runs 4 pixels past the right axis.
                If r_hum Mod 5 <> 0 Then
                    prov = 0
                Else
                    prov = 4
                End If
                ' Lines whose saturation point lies left of debts start at the left edge.
                If t_bulb < debts Then t_bulb = debts
                dc.DrawLine(pent, xini + fx * (t_bulb - debts), ya, xa + prov, ya)
            Next r_hum
        End If

        '	Tracé des lignes complètes
        pent.Width = 2
        pent.DashStyle = Drawing2D.DashStyle.Solid
        '		Détermination de t_sèc à saturation pour rmax
        t_bulb = 237.4765 * (Log(rmax * per / (rmax + 621.9773791)) - 6.4146) _
        / (23.6936 - Log(rmax * per / (rmax + 621.9773791)))

        dc.DrawLine(pent, xini + fx * (t_bulb - debts), ymax _
        - fy * rmax, xa + 4, ymax - fy * rmax) 'Sommet
        dc.DrawLine(pent, xini, ymax, xa + prov, ymax) 'Bas

        '	Graduation axe r
        If (opt_diag(1) = True) Then
            pasi = pas_r
        Else
            pasi = rmax
        End If
        ' A step below 1 is raised to 1, since a zero step would keep the label loop from ending.
        If (pasi < 1) Then pasi = 1

        For r_hum = 0 To rmax Step pasi
            dc.DrawString(r_hum, fo1, br3, xa + 3, ymax - fy * r_hum - w.Height / 2)
        Next r_hum

        ' prov2 must keep this width until the pvs block, which places its axis with it.
        w = dc.MeasureString("55", fo1) : prov2 = w.Width
        w = dc.MeasureString("Humidité spécifique [g " & _
         "eau / kg as]", fo1)
        ' Text drawn after RotateTransform(-90) reads bottom-up; (larg_aire + w.Width) / 2 centres
        ' it vertically.
        dc.TranslateTransform(xa + prov2, (larg_aire + w.Width) / 2)
        '		Déplacement de l'origine des coordonnées
        dc.RotateTransform(-90)
        '		Rotation -90
        dc.DrawString("Humidité spécifique [g eau / kg " & _
        "as]", fo2, br3, 0, 0)
        ' ResetTransform must follow, or every later coordinate would be rotated.
        dc.ResetTransform()
        '	 Initialisation de la matrice transformation
        pent.Dispose() : br3.Dispose()

        '----------------------------------------
        'Traçage de l'axe des pressions de vapeurs sat. (pvs)
        '----------------------------------------

        If opt_diag(6) = True Then
            '	Réglage texte zéro
            w = dc.MeasureString("-55", fo1)

            '	Réglage stylo
            penx = New System.Drawing.Pen(color_pvs)
            '	Réglage brosse
            brvs = New System.Drawing.SolidBrush(color_pvs)

            '	Pvs maximale du diagramme
            pvsat = pvs(ts_fi_r(ht, 100, rmax))

            '		Humidité de saturation correspondante (g /kg as)
            prov = pvsat * 621.9773791 / (per - pvsat)

            '	Traçage de l'axe
            penx.Width = 2
            dc.DrawLine(penx, xa + prov2 + w.Width, ymax, _
            xa + prov2 + w.Width, ymax - fy * prov)
            penx.Width = 1                          '	Retour à la largeur ligne ordinaire
            prov = pvsat / (ymax - fy * prov)

            '	Graduation axe pvs
            For tp_pvsat = 0 To pvsat Step 50
                '		Détermination de hspec si pvs = tp_pvsat
                a_v = tp_pvsat * 621.9773791 / (per - tp_pvsat)
                ' Each pressure is first turned into a humidity ratio so the tick sits at the
                ' height of the r scale. Ticks come every 50 Pa and are 4 pixels long every 100
                ' Pa; every 500 Pa a 6-pixel tick gets a label in daPa, e.g. 1500 Pa → "150".
                If tp_pvsat Mod 100 <> 0 Then
                    dc.DrawLine(penx, xa + prov2 + w.Width, _
                    ymax - fy * a_v, xa + prov2 + w.Width + 3, ymax - fy * a_v)
                Else
                    dc.DrawLine(penx, xa + prov2 + w.Width, _
                    ymax - fy * a_v, xa + prov2 + w.Width + 4, ymax - fy * a_v)
                End If
                '		Réglage de la longueur des tirets
                If tp_pvsat Mod 500 = 0 Then
                    dc.DrawLine(penx, xa + prov2 + w.Width, ymax - fy _
                    * a_v, xa + prov2 + w.Width + 6, ymax - fy * a_v)
                    '			Affichage des valeurs
                    dc.DrawString(tp_pvsat / 10, fo1, brvs, xa + prov2 + _
                    w.Width + 6, ymax - fy * a_v - w.Height / 2)
                End If
            Next tp_pvsat

            'Affichage texte
            dc.DrawString("Pressions de", fo1, brvs, xa _
            - prov2 / 3, ymax - fy * a_v - 3.1 * w.Height)
            ' a_v still holds the last graduation, so these caption lines sit just above the top
            ' of the axis.
            dc.DrawString("de vapeur d'eau", fo1, brvs, xa _
            - 4 * prov2 / 5, ymax - fy * a_v - 2.25 * w.Height)
            dc.DrawString("[daPa]", fo1, brvs, xa + prov2 + w.Width _
            / 4, ymax - fy * a_v - 2.75 * w.Height / 2)
            penx.Dispose()
            brvs.Dispose()
        End If

        '----------------------------------------
        'Traçage des températures thermomètre mouillés (th)
        '----------------------------------------

        dc.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        If opt_diag(3) = True Then
            '	Définition du stylo
            pena = New Pen(color_th)
            '	Définition type ligne
            Select Case type_line_th
                Case 0                                                 '	Ligne continue
                    pena.DashStyle = Drawing2D.DashStyle.Solid
                Case 1                                                 '	Ligne cirées
                    pena.DashPattern = New Single() {2.5, 2.5, 2.5, 2.5}
                    '	dash, space, dash, space en unités pixels du stylo
                Case 2                                                 '	Ligne mixte : traits
                    pena.DashPattern = New Single() {5, 2.5, 5, 2.5}
                    '	continus en 5 pixels
                Case 3                                                 '	Ligne mixte 2 : traits
                    pena.DashPattern = New Single() {12.5, 2.5, 7.5, 2.5}
                    '	continus en 12,5 pixels
            End Select

            '	Tracé ligne pour th constant
            For th = debts To fints Step pas_th
                prov2 = th                                '	Sauvegarde de th

                '		Détermination pvsat pour th
                tp_pvsat = Exp(17.279 * th / (237.4765 + th) + 6.4146)
                r_hum = 621.9773791 * tp_pvsat / (per - tp_pvsat)
                If r_hum > rmax Then              'Calcul par rapport au haut du diagramme
                    r_hum = rmax
                    ' When saturation at th lies above rmax, the line starts on the top edge.
                    ' t_fin is then the dry-bulb temperature on the same wet-bulb line at r =
                    ' rmax.
                    t_fin = th + (tp_pvsat - r_hum _
                    * per / (r_hum + 621.9773791)) * (1532.4 - 1.3 * _
                    th) / (per - tp_pvsat)
                    th = t_fin
                    ' Exit For ends all remaining wet-bulb lines, not just this one.
                    If t_fin > fints Then Exit For
                End If

                x_t_bulb = xini + fx * (th - debts) 'Réglage abscisse
                ya = ymax - fy * r_hum
                th = prov2

                '		Détermination de la température sèche finale
                t_fin = th + tp_pvsat * (1532.4 - 1.3 * th _
                ) / (per - tp_pvsat)

                ' With r = 0, the line ends at t_fin, the dry-bulb temperature where the wet-bulb
                ' line of th reaches the bottom axis.
                r_hum = 0
                ' Past the right edge, the line ends on t = fints at the humidity ppv_ts_th gives
                ' there.
                If t_fin > fints Then
                    t_fin = fints             'Assurer que la dernière valeur soit sur la droite
                    r_hum = 621.9773791 * ppv_ts_th(ht, t_fin, th) / (per - _
                    ppv_ts_th(ht, t_fin, th))
                End If

                dc.DrawLine(pena, x_t_bulb, ya, xini + fx * (t_fin - debts), _
                ymax - fy * r_hum)
            Next th

            pena.Dispose()
        End If

        '----------------------------------------
        'Traçage de la courbe de saturation (100 %)
        '----------------------------------------

        penh = New Pen(color_hr)

        '	Brosse
        brt = New SolidBrush(color_hr)

        penh.Width = 2
        '	Réglage du pas en fonction de l'amplitude
        If fints - debts < 60 Then
            ' Half-degree chords on narrower ranges keep the curve smooth.
            pas_t = 0.5
        Else
            pas_t = 1
        End If

        '		Boucle Tracé de la courbe 100 %
        t_bulb = debts
        Do Until t_bulb >= fints
            ' Saturation vapour pressure in Pa is exp(17.279·t/(237.4765 + t) + 6.4146), turned
            ' into g/kg by 621.9773791·pv/(p − pv). At 20 °C and 101325 Pa this gives pv ≈ 2337 Pa
            ' and r ≈ 14.7 g/kg.
            tp_pvsat = Exp(6.4146 + 17.279 * t_bulb / (237.4765 + t_bulb))
            t_dep = t_bulb
            r_dep = 621.9773791 * tp_pvsat / (per - tp_pvsat)
            t_bulb = t_bulb + pas_t
            tp_pvsat = Exp(6.4146 + 17.279 * t_bulb / (237.4765 + t_bulb))
            r_hum = 621.9773791 * tp_pvsat / (per - tp_pvsat)
            ' Past rmax, the end point uses the inverse: pv = r·p/(r + 621.98), then t =
            ' 237.4765·(ln pv − 6.4146)/(23.6936 − ln pv), with 23.6936 = 17.279 + 6.4146. The
            ' last chord ends exactly where saturation meets rmax, and the curve stops.
            If r_hum >= rmax Then
                '			Calcul par rapport au haut du diagramme
                t_bulb = 237.4765 * (Log(rmax * per / (rmax + 621.9773791)) - 6.4146) _
                / (23.6936 - Log(rmax * per / (rmax + 621.9773791)))
                dc.DrawLine(penh, xini + fx * (t_dep _
                - debts), ymax - fy * r_dep, xini + fx _
                * (t_bulb - debts), ymax - fy * rmax)
                Exit Do
            End If
            dc.DrawLine(penh, xini + fx * (t_dep - debts), ymax _
            - fy * r_dep, xini + fx * (t_bulb - debts), ymax _
            - fy * r_hum)
        Loop

        '		Recherche de la position du texte
        t_bulb = ts_fi_r(ht, 100, rmax) - 1
        ' The label goes 1 °C left of where saturation meets rmax, or 3 °C further left if that
        ' point is within 3 °C of the right edge.
        If fints - t_bulb < 3 Then t_bulb = t_bulb - 3               '	Correction d'affichage
        '		Recherche de la pente par rapport à l'axe des x
        pente = (r_ts_fi(ht, t_bulb + 2, 100) - r_ts_fi(ht, t_bulb, 100)) / (c_alpha * 2)

        ' The slope comes from a 2 °C chord in screen terms; it is negated when rotating because
        ' screen y grows downward.
        angle = Atan(pente) * 180 / PI        '	Angle en degré

        w = dc.MeasureString("100%", fo1)               '	Recherche de la longueur
        ' cos(π/2 − θ) = sin θ, so the label drops by 0.15 × its width × the sine of the curve
        ' angle.
        a_v = 0.15 * w.Width * Cos(PI / 2 - Atan(pente))
        '		Décalage nécessaire

        dc.TranslateTransform(xini + fx * (t_bulb - debts), ymax - fy * _
        r_ts_fi(ht, t_bulb, 100) + a_v)
        dc.RotateTransform(-angle)                      '	Rotation de l'affichage
        ' The background fill hides the curve under the label.
        dc.FillRectangle(bf, 0, 0, w.Width, w.Height)   '	Remplissage par la couleur
        dc.DrawString("100%", fo1, brt, 0, 0)
        dc.ResetTransform()                     '	Retour au repère initial
        '	Libération de l'espace mémoire

        penh.Dispose()
        brt.Dispose()

        '----------------------------------------
        'Traçage des humidités relatives graduées
        '----------------------------------------

        If opt_diag(4) = True Then
            '	Définition des crayons
            pens = New System.Drawing.Pen(color_hr2)
            '	Définition type ligne
            Select Case type_line_hr
                Case 0                                                '	Ligne continue
                    pens.DashStyle = Drawing2D.DashStyle.Solid
                Case 1                                                '	Ligne cirées
                    pens.DashPattern = New Single() {2.5, 2.5, 2.5, 2.5}
                    '	dash, space, dash, space en unités pixels du stylo
                Case 2                                                '	Ligne mixte : traits
                    pens.DashPattern = New Single() {5, 2.5, 5, 2.5}
                    '	continus en 5 pixels
                Case 3                                                '	Ligne mixte 2 : traits
                    pens.DashPattern = New Single() {12.5, 2.5, 7.5, 2.5}
                    '	continus en 12,5 pixels
            End Select

            '	Détermination pvsat pour t_sèc = debts
            tp_pvsat = Exp(6.4146 + 17.279 * debts / (237.4765 + debts))
            '	Détermination humidité de saturation au départ
            r_dep = 621.9773791 * tp_pvsat / (per - tp_pvsat)

            '	Examen pas en fonction position
            If fy * r_dep > 550 Then
                ' fy·r_dep is the saturation height at the left edge in pixels; it decides whether
                ' odd-numbered lines start pas_y °C right of debts.
                pas_y = 0
            Else
                pas_y = 10                          'Sinon mettre un pas par défaut
            End If
            '		Examen position pour 5 %
            If fy * r_dep < 600 And pas_hr = 5 Then
                pas_y = 15
            End If

            If fints - debts < 60 Then
                pas_t = 0.5
            Else
                pas_t = 1
            End If

            ' pas_hr in % becomes a fraction: with 10, lines are drawn at 90 %, 80 %, … 10 %.
            pas_tr = 0.01 * pas_hr                       '	Pas en fonction hr
            x_r_n = 1 - pas_tr
            '		Initialisation décompte humidité relative
            i = 0
            t_dep = ts_fi_r(ht, 100, rmax)
            t_arr = (fints + debts) / 2
            Do Until x_r_n <= 0
                i = i + 1
                'la première valeur est fixée selon la position
                'de la ligne par rapport à 100%
                If i Mod 2 = 0 Then
                    ' Even lines start at debts and odd ones at debts + pas_y, staggering the
                    ' starts where lines crowd. i begins at 1, so the first line is odd.
                    t_bulb = debts
                Else
                    t_bulb = debts + pas_y
                End If
                ' Multiplying saturation pressure by x_r_n gives the vapour pressure at that
                ' relative humidity.
                Do Until t_bulb >= fints
                    tp_pvsat = x_r_n * Exp(6.4146 + 17.279 * t_bulb _
                    / (237.4765 + t_bulb))
                    t_prec = t_bulb
                    r_prec = 621.9773791 * tp_pvsat / (per - tp_pvsat)

                    t_bulb = t_bulb + pas_t              '	Température suivante
                    tp_pvsat = x_r_n * Exp(6.4146 + 17.279 * t_bulb _
                    / (237.4765 + t_bulb))
                    r_hum = 621.9773791 * tp_pvsat / (per - tp_pvsat)
                    If r_hum >= rmax Then                'Calcul par rapport au haut du diagramme
                        ' This is the same inverse with pv divided by x_r_n, so the last chord
                        ' ends where this curve meets rmax.
                        t_bulb = 237.4765 * (Log(rmax * per / ((rmax + 621.9773791) * x_r_n)) - 6.4146) _
                        / (23.6936 - Log(rmax * per / ((rmax + 621.9773791) * x_r_n)))
                        dc.DrawLine(pens, xini _
                        + fx * (t_prec - debts), ymax - fy * _
                        r_prec, xini + fx * (t_bulb - debts), _
                        ymax - fy * rmax)
                        Exit Do
                    End If
                    dc.DrawLine(pens, xini + fx * (t_prec - _
                    debts), ymax - fy * r_prec, xini + fx * _
                    (t_bulb - debts), ymax - fy * r_hum)
                Loop

                x_r_n = x_r_n - pas_tr                          '	Décompte constant
                ' Rounding to two decimals makes the count reach exactly 0, so no extra near-0 %
                ' line appears.
                x_r_n = Math.Round(x_r_n, 2)           '	Arrondi décompte
            Loop
            pens.Dispose()
        End If

        '----------------------------------------
        'Traçage des enthalpies spécifiques
        '----------------------------------------

        If opt_diag(2) = True Then
            '	Définition du stylo et de la brosse
            pene = New System.Drawing.Pen(color_h)
            brh = New System.Drawing.SolidBrush(color_h)

            '	Enthalpie maximale du diagramme
            h_max = coeff_h_1 * fints + rmax * (coeff_h_2 + coeff_h_3 * fints)
            ' Points are accepted as on the axis up to 102 % relative humidity.
            hr_lim = 102
            '	Pente de référence des droites d'enthalpie
            t_ref = ts_fi_r(ht, 250, rmax)
            h_spec = h_ts_fi(ht, 250, t_ref)
            r_ref = r_ts_h(t_ref, h_spec)
            pente = r_ref / ((h_spec - coeff_h_1 * t_ref) * c_alpha)
            ' pente_h keeps the raw slope for text angles, because pente is rewritten two lines
            ' down.
            pente_h = pente
            angle_h = 90 - 180 * Atan(pente) / PI
            ' pente becomes p²/(1+p²), e.g. 1 → 0.5 and 2 → 0.8. From here on it is the change in
            ' °C per kJ/kg along the enthalpy axis, as in t_ini_h + (h - ini_h) * pente.
            pente = pente ^ 2 / (1 + pente ^ 2)

            '	Recherche de l'enthalpie initiale
            r_ini_h = 0
            ini_h = debts
            t_ini_h = debts - 1
            r_dep = r_ts_fi(ht, t_ini_h, 100)
            ' ini_h becomes the first whole enthalpy whose point at t_ini_h = debts - 1 lies at
            ' least 0.2 g/kg above the 100 % humidity there, so the axis starts just beyond the
            ' saturation curve.
            Do Until r_ini_h - r_dep >= 0.2
                ini_h = ini_h + 1
                r_ini_h = r_ts_h(t_ini_h, ini_h)
            Loop

            '	Longueur des tirets
            l_tiret = CSng(0.0001 * angle_h * haut_aire / fx) / 1.5
            '	Point d'intersection au dessus du diagramme
            r_h_inter = rmax + larg_aire / (40 * fy)
            ' r_h_inter, set just above, places the axis top larg_aire / 40 pixels above the rmax
            ' line. The search for its temperature starts 2 °C left of saturation at that height.
            t_h_inter = ts_fi_r(ht, 100, r_h_inter)
            t_h_inter = t_h_inter - 2
            ' The enthalpy is rounded to a whole number and the temperature recomputed, so the top
            ' point lies exactly on a whole enthalpy line.
            h_inter = Math.Round(h_ts_r(t_h_inter, r_h_inter), 0)
            t_h_inter = ts_h_r(h_inter, r_h_inter)

Debut_h:
            ' div_dt is how far, in °C, the top point of the enthalpy axis lies from where a
            ' straight axis drawn from (t_ini_h, ini_h) with slope pente would end. Its size sets
            ' how many kinked parts the axis is split into, each part shifted by div_dt / nb_dh.
            div_dt = t_h_inter - t_ini_h - (h_inter - ini_h) * pente
            nb_dh = 0
            ' decalage must be cleared on every restart from Debut_h, because the drawing loop
            ' later adds up decalage(1..nb_dh) and values left from a rejected attempt would shift
            ' the lines.
            For i = 0 To 5
                decalage(i) = 0
            Next i

            '	Nombre de parties en fonction de l'écart de température
            Select Case div_dt
                ' Clauses are tried in order and the first match wins, so a shared end goes to the
                ' earlier clause. 20 and -25 give 4 parts, 15 and -12 give 3, 10 and -6 give 2,
                ' and 1.5 and -2 give 1. Only values strictly between -2 and 1.5 give 0, 25 gives
                ' 4, and values above 25 up to 50 give 5.
                Case -50 To -25, 20 To 25
                    nb_dh = 4
                Case -25 To -12, 15 To 20
                    nb_dh = 3
                Case -12 To -6, 10 To 15
                    nb_dh = 2
                Case -6 To -2, 1.5 To 10
                    nb_dh = 1
                Case -2 To 1.5
                    nb_dh = 0
                Case 25 To 50
                    nb_dh = 5
                ' Outside ±50 the axis falls back to one shifted part.
                Case Else
                    nb_dh = 1
            End Select

Calcul_h:
            If nb_dh <> 0 Then
                If div_dt > 0 Then
                    '	Découpage en partant du haut
                    i = nb_dh + 1
                    h_part(i) = h_inter
                    t_finh(i) = t_h_inter
                    r_finh(i) = r_h_inter
                    decalage(i) = 0
                    Do Until h_part(i) <= ini_h
                        pas_tr = 20
                        n_pas = 0
                        prov2 = 0
                        x_r_n = 1000
                        ' Coarse-to-fine walk down the axis in enthalpy steps of 20, 10, 5, 2 and
                        ' 1 kJ/kg. Each time the point drops below hr_lim (102 %), the last step
                        ' is undone and the step shrinks. After the fourth refinement, the first
                        ' point at or below hr_lim is kept.
                        Do Until x_r_n <= hr_lim
                            prov2 = prov2 + pas_tr
                            t_arr = t_finh(i) - prov2 * pente
                            r_arr = r_ts_h(t_arr, h_part(i) - prov2)
                            x_r_n = hr_ts_r(ht, t_arr, r_arr)
                            If x_r_n < hr_lim And Not n_pas = 4 Then
                                prov2 = prov2 - pas_tr
                                n_pas = n_pas + 1
                                ' Setting x_r_n to 1000 forces another pass of the Do Until after
                                ' backing off.
                                x_r_n = 1000
                                Select Case n_pas - 1
                                    Case 0
                                        pas_tr = 10
                                    Case 1
                                        pas_tr = 5
                                    Case 2
                                        pas_tr = 2
                                    Case 3
                                        pas_tr = 1
                                End Select
                            End If
                        Loop
                        h_part(i - 1) = h_part(i) - prov2
                        ' Rounds the break up to the next multiple of pas_h, and a value already
                        ' on a multiple moves a whole step: with pas_h = 5, 37 becomes 40 and 40
                        ' becomes 45.
                        h_part(i - 1) = h_part(i - 1) + pas_h - h_part(i - 1) Mod pas_h
                        r_pix = r_ts_h(t_ini_h + (h_part(i - 1) - ini_h) * pente, h_part(i - 1))
                        y_pix = ymax - r_pix * fy
                        prov2 = h_part(i) - h_part(i - 1)
                        ' If rounding pushed the break above h_part(i), one pas_h is taken back so
                        ' the part keeps a positive length.
                        If prov2 < 0 Then
                            prov2 = pas_h + prov2
                            h_part(i - 1) = h_part(i) - prov2
                        End If
                        ' A zero-length part, or a break less than 100 pixels below the top of the
                        ' drawing, restarts the whole split with the top point one kJ/kg lower.
                        If prov2 = 0 Or y_pix < 100 Then
                            h_inter = h_inter - 1
                            t_h_inter = ts_h_r(h_inter, r_h_inter)
                            GoTo Debut_h
                        End If
                        ' Each lower part starts decalage(i) °C away from the end of the part
                        ' above; that offset is the kink between parts.
                        t_debh(i - 1) = t_finh(i) - prov2 * pente
                        r_debh(i - 1) = r_ts_h(t_debh(i - 1), h_part(i - 1))
                        i = i - 1
                        decalage(i) = div_dt / nb_dh
                        t_finh(i) = t_debh(i) - decalage(i)
                        r_finh(i) = r_ts_h(t_finh(i), h_part(i))
                        ' If the shifted end rises above the top line, the split is redone from
                        ' Calcul_h with one more part.
                        If r_finh(i) > r_h_inter Then
                            nb_dh = nb_dh + 1
                            GoTo Calcul_h
                        End If
                        ' The lowest part is forced to begin exactly at ini_h so the axis reaches
                        ' the bottom enthalpy.
                        If i = 1 Then
                            h_part(i - 1) = ini_h
                            r_debh(i - 1) = r_ini_h
                            t_debh(i - 1) = t_finh(i) - (h_part(i) - ini_h) * pente
                            Exit Do
                        End If
                    Loop
                Else
Gauche_h:
                    '	Découpage en partant du bas
                    i = 0
                    h_part(i) = ini_h
                    t_debh(i) = t_ini_h
                    r_debh(i) = r_ini_h
                    decalage(i) = 0
                    Do Until h_part(i) >= h_inter
                        pas_tr = 20
                        n_pas = 0
                        prov2 = 0
                        x_r_n = 1000
                        Do Until x_r_n <= hr_lim
                            prov2 = prov2 + pas_tr
                            t_arr = t_debh(i) + prov2 * pente
                            r_arr = r_ts_h(t_arr, h_part(i) + prov2)
                            x_r_n = hr_ts_r(ht, t_arr, r_arr)
                            If x_r_n < hr_lim And Not n_pas = 4 Then
                                prov2 = prov2 - pas_tr
                                n_pas = n_pas + 1
                                x_r_n = 1000
                                Select Case n_pas - 1
                                    Case 0
                                        pas_tr = 10
                                    Case 1
                                        pas_tr = 5
                                    Case 2
                                        pas_tr = 2
                                    Case 3
                                        pas_tr = 1
                                End Select
                            End If
                        Loop
                        h_part(i + 1) = h_part(i) + prov2
                        ' The bottom-up split rounds down instead, to the multiple below: with
                        ' pas_h = 5, 37 becomes 35 and 40 becomes 35.
                        h_part(i + 1) = pas_h * (Ceiling(h_part(i + 1) / pas_h) - 1)
                        prov2 = h_part(i + 1) - h_part(i)
                        ' A break rounded down to the foot of the axis or below it would leave
                        ' the first part no length, which no number of parts can mend: as in the
                        ' top-down split, one pas_h is taken back.
                        If h_part(i + 1) <= ini_h Then
                            prov2 = pas_h + prov2
                            h_part(i + 1) = h_part(i) + prov2
                        End If
                        t_finh(i + 1) = t_debh(i) + prov2 * pente
                        r_finh(i + 1) = r_ts_h(t_finh(i + 1), h_part(i + 1))
                        i = i + 1
                        decalage(i) = div_dt / nb_dh
                        t_debh(i) = t_finh(i) + decalage(i)
                        r_debh(i) = r_ts_h(t_debh(i), h_part(i))
                        ' If the kinks push part 1 left of the start of the axis, one more part is
                        ' added and the split starts over from the bottom.
                        If t_debh(1) < t_ini_h Then
                            nb_dh = nb_dh + 1
                            GoTo Gauche_h
                        End If
                        ' The last part, or an earlier one whose break reached the top, is closed
                        ' at h_inter on the top line r_h_inter so the axis meets the horizontal
                        ' top line; nb_dh then counts only the parts made.
                        If i = nb_dh + 1 Or h_part(i) >= h_inter Then
                            nb_dh = i - 1
                            r_finh(i) = r_h_inter
                            t_finh(i) = t_debh(i) + (h_inter - h_part(i)) * pente - decalage(i)
                            h_part(i) = h_inter
                        End If
                    Loop
                End If
            Else
                '	Une seule partie
                t_ini_h = t_h_inter - (h_inter - ini_h) * pente
                r_ini_h = r_ts_h(t_ini_h, ini_h)
                ' With a single straight axis, if its lower end would sit within 0.2 g/kg of
                ' saturation, the top point moves 1 °C left and is kept on a whole enthalpy.
                If r_ini_h < r_ts_fi(ht, t_ini_h, 100) + 0.2 Then
                    t_h_inter = t_h_inter - 1
                    h_inter = Math.Round(h_ts_r(t_h_inter, r_h_inter), 0)
                    t_h_inter = ts_h_r(h_inter, r_h_inter)
                    t_ini_h = t_h_inter - (h_inter - ini_h) * pente
                    r_ini_h = r_ts_h(t_ini_h, ini_h)
                End If
                ' ini_h is then raised until the lower end is no further left than debts - 1.
                Do Until t_ini_h >= debts - 1
                    ini_h = ini_h + 1
                    t_ini_h = t_h_inter - (h_inter - ini_h) * pente
                    r_ini_h = r_ts_h(t_ini_h, ini_h)
                Loop
                h_part(1) = h_inter
                t_finh(1) = t_h_inter
                r_finh(1) = r_h_inter
                h_part(0) = ini_h
                t_debh(0) = t_ini_h
                r_debh(0) = r_ini_h
            End If

            '	Tracé de l'axe des enthalpies
            dc.SmoothingMode = Drawing2D.SmoothingMode.Default
            pene.Width = 2
            ' This is a horizontal line at r_h_inter from near the right edge to the axis top,
            ' drawn without anti-aliasing. Anti-aliasing is restored for the sloping parts.
            dc.DrawLine(pene, xini + fx * (fints - debts - 1), ymax - fy * rmax - larg_aire / 40.0F, _
            xini + fx * (t_h_inter - debts), ymax - fy * r_h_inter)
            dc.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            ' Part i runs from its start (t_debh(i), r_debh(i)) to the end stored at index i + 1.
            For i = 0 To nb_dh
                dc.DrawLine(pene, xini + fx * (t_finh(i + 1) - debts), ymax - fy * r_finh(i + 1), _
                xini + fx * (t_debh(i) - debts), ymax - fy * r_debh(i))
            Next i
            pene.Width = 1

            '	Texte de l'axe des enthalpies
            Res = 0
            texte = "Enthalpie spécifique [kJ/kgas]"
            Do
                w = dc.MeasureString(texte, fo2)
                prov = w.Width * Cos(PI / 2 - Atan(pente_h))
                prov2 = w.Width * Sin(PI / 2 - Atan(pente_h))
                ' dec_x and pas_tr move the caption 2.5 text heights off the axis, split into x
                ' and y by the axis angle.
                dec_x = 2.5 * w.Height * Sin(PI / 2 - Atan(pente_h))
                pas_tr = 2.5 * w.Height * Cos(PI / 2 - Atan(pente_h))
                For i = 0 To 6
                    dy(i) = 0
                Next i
                If nb_dh = 0 Then Exit Do
                '	Longueur de chaque partie
                For i = 0 To nb_dh
                    tm(i) = fx * (h_part(i + 1) - h_part(i)) * pente
                    dy(i) = tm(i)
                Next i
                '	Tri des longueurs
                Do
                    bb = False
                    For i = 0 To nb_dh - 1
                        If dy(i) > dy(i + 1) Then
                            tmp = dy(i)
                            dy(i) = dy(i + 1)
                            dy(i + 1) = tmp
                            bb = True
                        End If
                    Next i
                Loop While bb
                ' After the ascending sort, lmax is the longest part.
                lmax = dy(nb_dh)
                '	Recherche de la partie la plus longue
                For i = 0 To nb_dh
                    ' i is left on the first part that long and must stay unchanged until the
                    ' caption is placed with it below.
                    If tm(i) >= lmax Then Exit For
                Next i
                ' The full caption is kept if the longest part is at least 1.15 times its
                ' horizontal extent; otherwise the loop retries with the shorter caption, and
                ' after three misses (Res < -2) no caption is drawn.
                If tm(i) >= 1.15 * prov Then Exit Do
                Res = Res - 1
                If Res < -2 Then Exit Do
                texte = "Enthalpie [kJ/kgas]"
            Loop
            If nb_dh = 0 Then
                t_dep = -dec_x + xini + fx * (t_debh(0) - debts) + (fx * (t_finh(1) - t_debh(0)) - prov) / 2
                r_dep = -pas_tr + ymax - fy * r_debh(0) - (fy * (r_finh(1) - r_debh(0)) - prov2) / 2
                dc.TranslateTransform(t_dep, r_dep)
                dc.RotateTransform(-angle_h)
                dc.DrawString(texte, fo2, brh, 0, 0)
                dc.ResetTransform()
            ElseIf Res >= -2 Then
                t_dep = -dec_x + xini + fx * (t_debh(i) - debts) + (fx * (t_finh(i + 1) - t_debh(i)) - prov) / 2
                r_dep = -pas_tr + ymax - fy * r_debh(i) - (fy * (r_finh(i + 1) - r_debh(i)) - prov2) / 2
                ' The caption angle comes from the chosen part itself, since kinked parts differ
                ' from the reference slope.
                lmax = (r_finh(i + 1) - r_debh(i)) / ((t_finh(i + 1) - t_debh(i)) * c_alpha)
                angle_h = 180 * Atan(lmax) / PI
                dc.TranslateTransform(t_dep, r_dep)
                dc.RotateTransform(-angle_h)
                dc.DrawString(texte, fo2, brh, 0, 0)
                dc.ResetTransform()
            End If

            '	Tracé des droites d'enthalpie
            For h_spec = ini_h To h_max
                ' The dash style is set again on every pass because the graduation ticks below
                ' switch the pen to solid.
                Select Case type_line_h
                    Case 0                                        '	Ligne continue
                        pene.DashStyle = Drawing2D.DashStyle.Solid
                    Case 1                                        '	Ligne cirées
                        pene.DashPattern = New Single() {2.5, 2.5, 2.5, 2.5}
                    Case 2                                        '	Ligne mixte : traits
                        pene.DashPattern = New Single() {5, 2.5, 5, 2.5}
                    Case 3                                        '	Ligne mixte 2 : traits
                        pene.DashPattern = New Single() {12.5, 2.5, 7.5, 2.5}
                End Select

                '	Décalage cumulé pour cette enthalpie
                decal = 0
                For i = 1 To nb_dh
                    If div_dt > 0 Then
                        If h_spec > h_part(i) Then decal = decal + decalage(i)
                    Else
                        If h_spec >= h_part(i) Then decal = decal + decalage(i)
                    End If
                Next i
                t_dep = t_ini_h + (h_spec - ini_h) * pente + decal

                ' Only multiples of pas_h get a full line and label; other values get a short tick
                ' on the axis only.
                If Abs(h_spec) Mod pas_h = 0 Then
                    '	Recherche du point à 100 %
                    t_bulb = h_spec / coeff_h_1
                    t_arr = t_bulb
                    n_pas = 0
                    pas_tr = 5
                    x_r_n = 0
                    ' Walks left in steps of 5, 1, 0.5 and 0.1 °C until the relative humidity
                    ' reaches 100 %; t_arr ends within 0.1 °C of the saturation point.
                    Do Until x_r_n >= 100
                        t_arr = t_arr - pas_tr
                        r_arr = (h_spec - coeff_h_1 * t_arr) / (coeff_h_2 + coeff_h_3 * t_arr)
                        x_r_n = hr_ts_r(ht, t_arr, r_arr)
                        If x_r_n > 100 And Not n_pas = 3 Then
                            t_arr = t_arr + pas_tr
                            n_pas = n_pas + 1
                            x_r_n = 0
                            Select Case n_pas - 1
                                Case 0
                                    pas_tr = 1
                                Case 1
                                    pas_tr = 0.5
                                Case 2
                                    pas_tr = 0.1
                            End Select
                        End If
                    Loop

                    '	Tracé de la droite par segments
                    Do Until t_bulb <= t_dep
                        ' The line is drawn right to left in 2 °C chords. Once a chord would pass
                        ' the saturation point, it ends on the axis part holding h_spec, using
                        ' that part's straight-line equation.
                        If t_bulb >= fints Then t_bulb = fints
                        r_hum = (h_spec - coeff_h_1 * t_bulb) / (coeff_h_2 + coeff_h_3 * t_bulb)
                        t_prec = t_bulb
                        r_prec = r_hum
                        t_bulb = t_bulb - 2
                        If t_bulb <= t_arr Then
                            t_bulb = t_dep
                            If div_dt > 0 Then
                                For i = 0 To nb_dh
                                    If h_spec >= h_part(i) And h_spec <= h_part(i + 1) Then Exit For
                                Next i
                            Else
                                For i = nb_dh To 0 Step -1
                                    If h_spec >= h_part(i) Then Exit For
                                Next i
                            End If
                            ' If no part holds h_spec, the line equation from the previous h_spec
                            ' is kept.
                            If i <> nb_dh + 1 Then
                                ' In screen terms r = c_alpha·a·t + b, where a_coef is the slope
                                ' in pixels and b_coef the intercept in g/kg.
                                a_coef = (r_finh(i + 1) - r_debh(i)) / (c_alpha * (t_finh(i + 1) - t_debh(i)))
                                b_coef = r_debh(i) - t_debh(i) * a_coef * c_alpha
                            End If
                            r_hum = c_alpha * a_coef * t_dep + b_coef
                        End If
                        If t_bulb > t_arr Then r_hum = (h_spec - coeff_h_1 * t_bulb) / (coeff_h_2 + coeff_h_3 * t_bulb)
                        ' Lines above the axis top are cut at the horizontal top line. There, h =
                        ' c1·t + r(c2 + c3·t) solves to t = (h - c2·r)/(c1 + c3·r).
                        If h_spec > h_inter And r_hum >= rmax + larg_aire / (40 * fy) Then
                            t_dep = (h_spec - coeff_h_2 * (rmax + larg_aire / (40 * fy))) / _
                            (coeff_h_1 + coeff_h_3 * (rmax + larg_aire / (40 * fy)))
                            dc.DrawLine(pene, xini + fx * (t_prec - debts), ymax - fy * r_prec, _
                            xini + fx * (t_dep - debts), ymax - fy * rmax - larg_aire / 40.0F)
                        Else
                            dc.DrawLine(pene, xini + fx * (t_prec - debts), ymax - fy * r_prec, _
                            xini + fx * (t_bulb - debts), ymax - fy * r_hum)
                        End If
                    Loop

                    '	Position du texte
                    If h_spec >= h_inter Then
                        t_bulb = t_dep - 0.5
                        ' larg_aire / 36 puts the label slightly above the top line, which sits at
                        ' larg_aire / 40.
                        r_hum = rmax + larg_aire / (36 * fy)
                        texte = CStr(h_spec)
                    Else
                        w = dc.MeasureString("-99", fo1)
                        ' Labels beside the axis are set back by the width of "-99", converted
                        ' from pixels to °C by dividing by fx.
                        t_bulb = t_ini_h + (h_spec - ini_h) * pente + decal - w.Width / fx
                        b_coef = r_hum - t_bulb * a_coef * c_alpha
                        r_hum = c_alpha * a_coef * t_bulb + b_coef
                        ' Pads to three characters so labels line up, e.g. 5 → "  5" and 45 → "
                        ' 45".
                        texte = Space(3 - Len(CStr(h_spec))) & h_spec
                    End If
                    If h_spec Mod 5 = 0 Or h_spec Mod 10 = 0 Then
                        dc.TranslateTransform(xini + fx * (t_bulb - debts), ymax - fy * r_hum)
                        dc.RotateTransform(-angle_h)
                        dc.DrawString(texte, fo1, brh, 0, 0)
                        dc.ResetTransform()
                    End If
                    '	Tiret de graduation
                    If pas_h = 1 And h_spec Mod 5 = 0 Then
                        If h_spec < h_inter Then
                            a_coef = (r_finh(i + 1) - r_debh(i)) / (c_alpha * (t_finh(i + 1) - t_debh(i)))
                            b_coef = r_debh(i) - t_debh(i) * a_coef * c_alpha
                            t_dep = t_ini_h + (h_spec - ini_h) * pente + decal
                            r_dep = c_alpha * a_coef * t_dep + b_coef
                            t_arr = t_dep - l_tiret / 2
                            ' r_arr = r_dep - Δt·c_alpha / a_coef makes the tick perpendicular on
                            ' screen to the axis part.
                            r_arr = r_dep - (t_arr - t_dep) * c_alpha / a_coef
                        Else
                            r_dep = rmax + larg_aire / (40 * fy)
                            t_dep = (h_spec - coeff_h_2 * r_dep) / (coeff_h_1 + coeff_h_3 * r_dep)
                            t_arr = t_dep - l_tiret
                            r_arr = (h_spec - coeff_h_1 * t_arr) / (coeff_h_2 + coeff_h_3 * t_arr)
                        End If
                        dc.DrawLine(pene, xini + fx * (t_dep - debts), ymax - fy * r_dep, _
                        xini + fx * (t_arr - debts), ymax - fy * r_arr)
                    End If
                Else
                    '	Tiret de graduation sur l'axe
                    If h_spec < h_inter Then
                        t_dep = t_ini_h + (h_spec - ini_h) * pente + decal
                        For i = 0 To nb_dh
                            If h_spec > h_part(i) And h_spec <= h_part(i + 1) Then
                                a_coef = (r_finh(i + 1) - r_debh(i)) / (c_alpha * (t_finh(i + 1) - t_debh(i)))
                                b_coef = r_debh(i) - t_debh(i) * a_coef * c_alpha
                                Exit For
                            End If
                        Next i
                        ' The strict > test above never matches h_part(0) itself, so the first
                        ' part's line is set here.
                        If h_spec = h_part(0) Then
                            a_coef = (r_finh(1) - r_debh(0)) / (c_alpha * (t_finh(1) - t_debh(0)))
                            b_coef = r_debh(0) - t_debh(0) * a_coef * c_alpha
                        End If
                        r_dep = c_alpha * a_coef * t_dep + b_coef
                        ' Ticks for values off pas_h point the other way from the labelled ones
                        ' and are a full l_tiret long.
                        t_arr = t_dep + l_tiret
                        r_arr = r_dep - (t_arr - t_dep) * c_alpha / a_coef
                    Else
                        r_dep = rmax + larg_aire / (40 * fy)
                        t_dep = (h_spec - coeff_h_2 * r_dep) / (coeff_h_1 + coeff_h_3 * r_dep)
                        t_arr = t_dep + l_tiret
                        r_arr = (h_spec - coeff_h_1 * t_arr) / (coeff_h_2 + coeff_h_3 * t_arr)
                    End If
                    pene.DashStyle = Drawing2D.DashStyle.Solid
                    dc.DrawLine(pene, xini + fx * (t_dep - debts), ymax - fy * r_dep, _
                    xini + fx * (t_arr - debts), ymax - fy * r_arr)
                End If
            Next h_spec

            pene.Dispose()
            brh.Dispose()
        End If

        '----------------------------------------
        'Traçage du volume spécifique
        '----------------------------------------

        If opt_diag(5) = True Then
            'Définition du crayon
            pe = New System.Drawing.Pen(color_v)
            'Définition de la brosse
            mybr = New System.Drawing.SolidBrush(color_v)
            'Définition type ligne
            Select Case type_line_v
                Case 0                                        '	Ligne continue
                    pe.DashStyle = Drawing2D.DashStyle.Solid
                Case 1                                        '	Ligne cirées
                    pe.DashPattern = New Single() {2.5, 2.5, 2.5, 2.5}
                    'dash, space, dash, space en unités pixels du stylo
                Case 2                                        '	Ligne mixte : traits
                    pe.DashPattern = New Single() {5, 2.5, 5, 2.5}
                    'continus en 5 pixels
                Case 3                                        '	Ligne mixte 2 : traits
                    pe.DashPattern = New Single() {12.5, 2.5, 7.5, 2.5}
                    'continus en 12,5 pixels
            End Select

            'Position volume maximal
            c_v_as = CSng(Math.Round(461.52 * _
            (273.15 + fints) * (0.6219773791 + 0.001 * _
            rmax) / per, 2))

            'Position volume minimal
            t_bulb = debts
            r_hum = r_ts_fi(ht, t_bulb, 100)

            ' v = 461.52·(273.15 + t)·(0.6219773791 + r/1000)/p. Since 461.52 × 0.6219773791 ≈
            ' 287.05, the dry-air constant is what remains at r = 0.
            c_v_ai = CSng(461.52 * (273.15 + t_bulb) * (0.6219773791 + _
            0.001 * r_ts_fi(ht, t_bulb, 100)) / per)
            c_v_ai = CSng(Math.Round(c_v_ai, 2))

            prov2 = per * c_v_ai
            ' This is the dry-air temperature for that volume, the r = 0 end of its line.
            t_fin = -273.15 + prov2 / 287.055

            t_bulb = debts - 2

            r_hum = 1000 * (-0.6219773791 + (prov2 / (461.52 * _
            (t_bulb + 273.15))))

            If t_bulb <= debts Then
                ' Since t_bulb was just set to debts - 2, drawing starts one pas_v above the
                ' rounded minimum.
                c_v_ai = c_v_ai + pas_v
            End If

            'Calcul de l'angle
            angle = 180 + 180 * Atan(r_hum / (c_alpha * (t_bulb - _
            t_fin))) / PI
            'Recherche position axe
            w = dc.MeasureString("0,999", fo1)
            ' angle, set just above from the chord between (t_fin, 0) and (debts - 2, r_hum), is
            ' in degrees with 180 added for the label rotation.
            prov = w.Width * Cos(angle * c_alpha * PI / 180)
            ' Labels go where Round(v·1000) Mod a_v = 0. pas_v 0.005 labels every 0.010 m³/kg
            ' (0.800 yes, 0.805 no), 0.01 labels every 0.020, and 0.02 and 0.05 label every line.
            Select Case pas_v
                Case 0.005F
                    a_v = 10
                Case 0.01F
                    a_v = 20
                Case 0.02F
                    a_v = 2
                Case 0.05F
                    a_v = 5
            End Select
            i = 0
            For vol_m = c_v_ai To c_v_as Step pas_v
                ' Example: v = 0.83 at 101325 Pa gives 84100 / 287.055 − 273.15 ≈ 19.8 °C.
                prov2 = per * vol_m : r_hum = 0 : t_bulb = _
                -273.15 + prov2 / 287.055

                'Initialisation de la position du texte
                t_dep = t_bulb - 0.4
                pente = 0
                ' Lines starting beyond fints begin on the right edge, and pente then holds the
                ' label height in pixels.
                If t_bulb > fints Then          'Si > t_sèc maximale
                    t_bulb = fints
                    r_hum = 1000 * (-0.6219773791 + (prov2 / (461.52 _
                    * (t_bulb + 273.15))))
                    t_dep = t_bulb - 0.65 * (fints - _
                    debts) / 70
                    pente = prov + fy * 1000.0 * (-0.6219773791 + _
                    (prov2 / (461.52 * (t_bulb + 273.15))))
                End If
                t_prec = t_bulb : r_prec = r_hum
                'Recherche du point sur la courbe de saturation
                n_pas = 0
                x_r_n = 0
                pas_tr = 3
                ' Walks left in steps from 3 down to 0.01 °C until the vapour-pressure ratio
                ' reaches 1. It also stops within 0.5 % of 1, or when above rmax and not yet
                ' saturated.
                Do Until x_r_n >= 1
                    t_bulb = t_bulb - pas_tr
                    r_hum = 1000 * (-0.6219773791 + (prov2 / (461.52 _
                     * (t_bulb + 273.15))))
                    x_r_n = ppv_r(ht, r_hum) / pvs(t_bulb)
                    If Abs(x_r_n - 1) <= 0.005 Or r_hum > rmax And _
                    x_r_n <= 1 Then Exit Do
                    If x_r_n > 1 And Not n_pas = 5 Then
                        t_bulb = t_bulb + pas_tr
                        x_r_n = 0 : r_hum = 0 : n_pas = n_pas + 1

                        Select Case n_pas - 1
                            Case 0
                                pas_tr = 1
                            Case 1
                                pas_tr = 0.5
                            Case 2
                                pas_tr = 0.1
                            Case 3
                                pas_tr = 0.05
                            Case 4
                                pas_tr = 0.01
                        End Select
                    End If
                Loop

                'Haut du diagramme
                If r_hum > rmax Then
                    ' Above rmax, the end is moved to the top edge.
                    r_hum = rmax
                    t_bulb = -273.15 + (vol_m * per / (461.52 _
                    * (0.6219773791 + (rmax * 0.001))))
                End If

                If t_bulb < fints Then
                    dc.DrawLine(pe, xini + fx * (t_prec - _
                    debts), ymax - fy * r_prec, xini + fx _
                    * (t_bulb - debts), ymax - fy * r_hum)

                    '		Texte du volume
                    If (Math.Round(vol_m * 1000) Mod a_v) = 0 And pente < fy * rmax Then
                        dc.TranslateTransform(xini + fx * _
                        (t_dep - debts), ymax - pente)
                        dc.RotateTransform(-angle)
                        dc.FillRectangle(bf, 0, 0, w.Width, _
                        w.Height)
                        dc.DrawString(Format(Math.Round(vol_m, 3), _
                        "0.000"), fo1, mybr, 0, 0)
                        '		Inscrire le texte
                        dc.ResetTransform()
                    End If
                    ' i remembers the last drawn line for the caption below; if none is drawn it
                    ' stays 0 and the caption uses c_v_ai.
                    i = ((vol_m - c_v_ai) / pas_v)
                End If
            Next vol_m

            'Texte de l'axe des volumes
            texte = "Volume spécifique [m3/kgas]"
            w = dc.MeasureString(texte, fo1)
            prov = w.Width
            vol_m = i * pas_v + c_v_ai
            ' If the chosen line leaves the right edge within 7 g/kg of rmax, the caption moves
            ' down one line.
            If rmax - 1000 * (-0.6219773791 + (per * vol_m / _
            (461.52 * (fints + 273.15)))) < 7 Then
                vol_m = vol_m - pas_v
            End If

            'Angle de la droite de volume
            r_hum = 0
            t_bulb = -273.15 + (per * vol_m / 287.055)
            rs = rmax
            t_fin = -273.15 + vol_m * per / (461.52 * (0.6219773791 + rs * 0.001))
            angle = 180 + 180 * Atan((rs - r_hum) / (c_alpha * (t_fin - t_bulb))) / PI

            t_bulb = -273.15 + (vol_m * per / 287.055)
            If t_bulb > fints Then
                t_bulb = fints
            End If

            'Vérification de la place du texte
            t_dep = t_bulb - 3
            r_dep = 3 * c_alpha * Tan((180 - angle) * PI / 180) + _
            1000 * (-0.6219773790951638 + vol_m * per / (461.52 * (t_bulb - 1 + 273.15))) + _
            Cos(Atan(angle * PI / 180)) * w.Height / fx
            ' Steps back one more line if the caption start would fall beyond saturation or above
            ' rmax.
            If hr_ts_r(ht, t_dep, r_dep) > 100 Or _
            r_dep > rmax Then
                vol_m = vol_m - pas_v
            End If

            t_bulb = -273.15 + (vol_m * per / 287.055)
            If t_bulb > fints Then
                t_bulb = fints
            End If
            ' The caption is placed 1 °C left and lifted by about one text height converted to
            ' g/kg.
            t_bulb = t_bulb - 1
            r_hum = 1000 * (-0.6219773791 + _
            (vol_m * per / (461.52 * (t_bulb + 273.15)))) + _
            Cos(Atan(angle * PI / 180)) * _
            w.Height / fx

            dc.TranslateTransform(xini + fx * (t_bulb - debts), ymax - fy * r_hum)
            dc.RotateTransform(-angle)
            dc.FillRectangle(bf, 0, 0, w.Width, w.Height)
            dc.DrawString(texte, fo1, mybr, 0, 0)

            dc.ResetTransform()

            'Libération des espaces mémoire
            pe.Dispose() : mybr.Dispose()
        End If

        '----------------------------------------
        'Textes des humidités relatives graduées
        '----------------------------------------

        If (opt_diag(4) = True) Then
            '	Définition des brosses
            br5 = New System.Drawing.SolidBrush(color_hr2)

            pas_tr = 0.01 * pas_hr
            '		Initialisation décompte humidité relative
            x_r_n = 1 - pas_tr

            Do Until x_r_n <= 0
                ' Each label sits 1 °C left of where saturation meets rmax, on its own curve,
                ' rotated to that curve's slope.
                t_bulb = ts_fi_r(ht, 100, rmax) - 1
                If fints - t_bulb < 3 Then
                    t_bulb = t_bulb - 3
                End If

                '		Recherche de la pente par rapport à l'axe des x
                pente = (r_ts_fi(ht, t_bulb + 2, x_r_n * _
                100) - r_ts_fi(ht, t_bulb, x_r_n * 100)) _
                / (c_alpha * 2)

                angle = Atan(pente) * 180 / PI          '	Angle en degré
                dc.TranslateTransform(xini + fx * (t_bulb _
                - debts + 0.2), ymax - fy * r_ts_fi(ht, t_bulb, _
                x_r_n * 100))

                '		Rotation de l'affichage
                dc.RotateTransform(-angle)
                ' The same two-decimal rounding keeps label texts such as "80%" free of float
                ' residue.
                w = dc.MeasureString(x_r_n * 100 & "%", fo1)
                dc.FillRectangle(bf, 0, 0, w.Width, w.Height)
                dc.DrawString(x_r_n * 100 & "%", fo1, br5, 0, 0)
                'Retour au repère initial
                dc.ResetTransform()

                x_r_n = x_r_n - pas_tr
                '	Décompte constant
                x_r_n = Math.Round(x_r_n, 2)     '	Arrondi décompte
            Loop

            t_bulb = ts_fi_r(ht, 100, rmax) - 1
            If fints - t_bulb < 3 Then
                t_bulb = t_bulb - 3
            End If
            ' The caption follows the pas_hr curve, using the slope of its 5 °C chord from t_bulb
            ' + 5 to t_bulb + 10.
            pente = fy * (r_ts_fi(ht, t_bulb + 10, pas_hr) - _
            r_ts_fi(ht, t_bulb + 5, pas_hr)) / (fx * 5)
            angle = Atan(pente) * 180 / PI          '	Angle en degré
            dc.TranslateTransform(xini + fx * (t_bulb - debts + 5), ymax - fy * r_ts_fi _
            (ht, t_bulb + 4.5, pas_hr))
            dc.RotateTransform(-angle)
            w = dc.MeasureString("Humidité relative [%]", fo1)
            dc.FillRectangle(bf, 0, 0, w.Width, w.Height)
            dc.DrawString("Humidité relative [%]", fo1, br5, 0, 0)
            dc.ResetTransform()

            '	Libération de l'espace mémoire
            br5.Dispose()
        End If

        '	Espace titre : diagramme de l'air humide
        br1 = New SolidBrush(Color.MediumBlue)
        dc.DrawString("DIAGRAMME DE L'AIR HUMIDE", fo3, br1, 0, 0)

        brv = New System.Drawing.SolidBrush(Color.MediumBlue)

        '	Pression ambiante
        dc.DrawString("Pression atmosphérique " & Int(pt(ht)) & _
               " Pa" & "    Altitude " & ht & " m", fo2, brv, 0, 20)

        '	Espace marque diagramme
        fo4 = New Font("Arial", 6, FontStyle.Regular)
        w = dc.MeasureString("© PsychroDiag(Q.R 2007)", _
        fo1)
        dc.DrawString("© PsychroDiag(Q.R 2007)", fo4, brv, (haut_aire _
        - w.Width), (larg_aire - w.Height))

        fo1.Dispose() : fo2.Dispose() : fo3.Dispose()
        fo4.Dispose() : br1.Dispose() : bf.Dispose()
        brv.Dispose()

        ' Only the Graphics created on the bitmap is disposed; in print mode dc is the caller's g
        ' and stays open.
        If (TypeOf ctr Is Windows.Forms.PictureBox) Then
            dc.Dispose()
            ctr.Image = MyBitMap
        End If

    End Sub

End Module
