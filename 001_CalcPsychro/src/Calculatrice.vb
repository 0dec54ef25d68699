' Implements a moist-air calculator window: the user picks two known quantities out of six
' (dry-bulb temperature, relative humidity, humidity ratio, wet-bulb temperature, dew point,
' specific enthalpy) with two spin boxes, types their values and an altitude, and calculs derives
' the other four through Equations. The string sequence ties everything together: its first two
' digits are the codes of the chosen inputs and its last four the codes of the derived outputs
' named by nom(3) to nom(6). scroll_cond rebuilds sequence on every spin change, calculs
' dispatches on its first two digits, and clip_Click uses it to put inputs and results back in
' fixed order for a report window. The enthalpy formula chosen in NumericUpDown1 only writes
' coeff_h_1 to coeff_h_3 and then reruns the calculation.
Option Compare Text
Imports CalcPsychro.Equations
Imports CalcPsychro.Declarations
Imports CalcPsychro.Pressepapier
Imports System.Drawing.Bitmap
Imports System.Drawing.Color
Public Class Calculatrice

    ''' <summary>
    ''' Slots 1 to 6 hold quantity codes in the same order as sequence; slot 0 is unused. Codes
    ''' follow caption_nom: 1 ts, 2 hr, 3 r, 4 th, 5 tr, 6 h.
    ''' </summary>
    Private num_chaine(6) As Integer
    ''' <summary>
    ''' Always a permutation of "123456"; "123456" at load means ts and hr are the inputs.
    ''' </summary>
    Private sequence As String
    ''' <summary>
    ''' Direction of the last spin change: 1 up, -1 down, 0 unchanged; scroll_cond uses it to step
    ''' past a value equal to the other spin box.
    ''' </summary>
    Public sens As Integer
    ''' <summary>
    ''' nom(1) and nom(2) name the two inputs, nom(3) to nom(6) the four results; each Tag holds the
    ''' short code that calculs reads to route values.
    ''' </summary>
    Private nom(6) As Label
    ''' <summary>
    ''' cond(Index) chooses the quantity shown in nom(Index + 1) and typed in txt(Index).
    ''' </summary>
    Private cond(1) As NumericUpDown
    ''' <summary>
    ''' param(1) to param(4) receive the four routed results; slot 8 is not filled and the clearing
    ''' loops skip it, v8 being written directly.
    ''' </summary>
    Private param(12) As Label
    Private txt(1) As TextBox

    'Grandeurs de l'air humide
    Private enth As Double
    ''' <summary>
    ''' Altitude in metres, read from TextBox1; it feeds every Equations call that takes alt.
    ''' </summary>
    Private alt As Double
    ''' <summary>
    ''' Loop counters kept at class level: scroll_cond uses compteur1 and compteur3, calculs uses
    ''' compteur2.
    ''' </summary>
    Private compteur1 As Integer
    Private compteur2 As Integer
    Private compteur3 As Integer
    Private ts As Double
    Private r As Double
    Private libelle As String
    Private hr As Double
    Private th As Double
    Private tr As Double
    ''' <summary>
    ''' Saturation pressure used only by the cases where r and hr are the inputs.
    ''' </summary>
    Private p_sat As Double
    Private formule As String
    Private etiquette As String

    ''' <summary>
    ''' Sets up the whole application before any input: French culture, disabled clipboard button,
    ''' default sequence and enthalpy coefficients matching choice 1, and the control arrays.
    ''' </summary>
    Private Sub calculatrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'modèle de données applicables à tout l'application
        Dim nombre_Francais As New System.Globalization.CultureInfo("fr-FR")
        ' With fr-FR, CSng and CStr read and write a comma as the decimal separator, so the text
        ' boxes expect values such as "21,5".
        Application.CurrentCulture = nombre_Francais
        Application.EnableVisualStyles()

        'Désactiver "Presse-papier"
        clip.Enabled = False
        'Modèle de données par défaut
        sequence = "123456"

        'Définition retenue pour le calcul de l'enthalpie h spécifique
        coeff_h_1 = 1
        coeff_h_2 = 2.49
        coeff_h_3 = 0.00196

        'Rendre transparent certaines images de fond de la fiche
        Dim pic1 As Bitmap = New Bitmap(PictureBox1.BackgroundImage)
        Dim pic2 As Bitmap = New Bitmap(PictureBox2.BackgroundImage)
        ' Copying into a Bitmap is needed because MakeTransparent is a Bitmap method; every
        ' fuchsia pixel becomes transparent.
        pic1.MakeTransparent(Fuchsia)
        pic2.MakeTransparent(Fuchsia)
        Me.PictureBox1.BackgroundImage = pic1
        Me.PictureBox2.BackgroundImage = pic2

        'Construction des tableaux 1
        nom(1) = nom1
        ' Index 0 stays empty so that nom(k) matches sequence position k.
        nom(2) = nom2
        nom(3) = nom3
        nom(4) = nom4
        nom(5) = nom5
        nom(6) = nom6
        'Construction des tableaux 2
        cond(0) = NumericUpDown2
        cond(1) = NumericUpDown3
        'Construction des tableaux 3
        param(1) = v1
        ' param(k) and vk share the same number, which calculs relies on when it writes to
        ' param(compteur2 - 2).
        param(2) = v2
        param(3) = v3
        param(4) = v4
        param(5) = v5
        param(6) = v6
        param(7) = v7
        param(9) = v9
        param(10) = v10
        param(11) = v11
        param(12) = v12
        'Construction des tableaux 4
        txt(0) = TextBox2
        txt(1) = TextBox3
    End Sub

    ''' <summary>
    ''' Selects one of three enthalpy formulas, of the form h = a.ts + r.(b + c.ts).
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        NumericUpDown1.ValueChanged
        'Choix de la manière de calculer h

        'Définition retenue pour le calcul de l'enthalpie h spécifique
        If NumericUpDown1.Value > 3 Then NumericUpDown1.Value = 1
        ' Keeps the choice cycling through 1 to 3: a value past 3 goes to 1 and one under 1 goes
        ' to 3. Assigning Value raises this handler again before the current run continues.
        If NumericUpDown1.Value < 1 Then NumericUpDown1.Value = 3

        Select Case NumericUpDown1.Value
            Case 1
                ' il s'agit du choix "1"
                formule = "h = 1,0000.ts + r.(2490 + 1,960.ts)"
                ' The displayed formula takes r in kg/kg, while r here is in g/kg, so b and c are
                ' divided by 1000: 2490 becomes 2.49 and 1.960 becomes 0.00196.
                coeff_h_1 = 1
                coeff_h_2 = 2.49
                coeff_h_3 = 0.00196
            Case 2
                ' il s'agit du choix "2"
                formule = "h = 1,0045.ts + r.(2498 + 1,880.ts)"
                coeff_h_1 = 1.0045
                coeff_h_2 = 2.498
                coeff_h_3 = 0.00188
            Case 3
                ' il s'agit du choix "3"
                formule = "h = 1,0060.ts + r.(2501 + 1,805.ts) 'ASHRAE'"
                coeff_h_1 = 1.006
                coeff_h_2 = 2.501
                coeff_h_3 = 0.001805
        End Select
        h.Text = formule
        ' When both input boxes are filled, the results are computed again straight away, so they
        ' always match the formula just chosen.
        NumericUpDown1.Tag = NumericUpDown1.Value

        'Recalculer h
        If TextBox2.Text <> "" And TextBox3.Text <> "" Then _
            calc_Click(sender, e)
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
         Button2.Click
        Application.Exit()
    End Sub

    Private Sub calc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        calc.Click
        calculs()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles _
        LinkLabel1.LinkClicked
        ' Opens the default mail client through a mailto link.
        System.Diagnostics.Process.Start("mailto:contact@auteur.example")
    End Sub

    Private Sub LinkLabel1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        LinkLabel1.MouseLeave
        ' The link text blends with the background until the mouse passes over it.
        LinkLabel1.LinkColor = System.Drawing.SystemColors.Control
    End Sub

    Private Sub LinkLabel1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
        LinkLabel1.MouseMove
        LinkLabel1.LinkColor = Drawing.Color.Blue
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        TextBox1.KeyPress
        ' Enter moves the focus along TextBox1, TextBox2, TextBox3 and then calc; setting Handled
        ' stops the key from reaching the text box.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            TextBox2.Focus()
        End If
    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        TextBox1.LostFocus
        ' An empty altitude becomes "0", so the CSng below always gets a number string.
        If TextBox1.Text = "" Then TextBox1.Text = "0"
        lstfocus(TextBox1, 0, False)
        ' v8 shows the atmospheric pressure for this altitude, rounded to 0.1, even before any
        ' calculation.
        v8.Text = CStr(Math.Round(Equations.pt(CSng(TextBox1.Text)), 1))
    End Sub

    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        TextBox2.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            TextBox3.Focus()
        End If
    End Sub

    Private Sub TextBox2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        TextBox2.LostFocus
        Dim cond As String
        ' The first digit of sequence is the code of the first input; temperature and enthalpy
        ' codes (1, 4, 5, 6) pass True, humidity codes (2, 3) pass False.
        cond = Strings.Left(sequence, 1)
        Select Case cond
            Case "1", "4", "5", "6"
                lstfocus(TextBox2, 3, True)
            Case "2", "3"
                lstfocus(TextBox2, 3, False)
        End Select
    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        TextBox3.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            calc.Focus()
        End If
    End Sub

    Private Sub TextBox3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        TextBox3.LostFocus
        Dim cond As String
        ' The second digit of sequence is the code of the second input, with the same split as for
        ' TextBox2.
        cond = Mid(sequence, 2, 1)
        Select Case cond
            Case "1", "4", "5", "6"
                lstfocus(TextBox3, 5, True)
            Case "2", "3"
                lstfocus(TextBox3, 5, False)
        End Select
    End Sub

    Private Sub NumericUpDown2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        NumericUpDown2.ValueChanged
        ' Tag holds the previous value, so comparing with it gives the direction. Wrapping beyond
        ' 6 or below 1 assigns Value, which runs this handler again inside the current one;
        ' because sens is a field, the nested run can change it before the outer scroll_cond call.
        If NumericUpDown2.Value = CInt(NumericUpDown2.Tag) Then
            sens = 0
        Else
            If NumericUpDown2.Value > CInt(NumericUpDown2.Tag) Then
                sens = 1
            Else
                sens = -1
            End If
            If NumericUpDown2.Value > 6 Then NumericUpDown2.Value = 1
            If NumericUpDown2.Value < 1 Then NumericUpDown2.Value = 6
            scroll_cond(0, sens)
            NumericUpDown2.Tag = NumericUpDown2.Value
        End If
    End Sub

    Private Sub NumericUpDown3_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        NumericUpDown3.ValueChanged

        If NumericUpDown3.Value = CInt(NumericUpDown3.Tag) Then
            sens = 0
        Else
            If NumericUpDown3.Value > CInt(NumericUpDown3.Tag) Then
                sens = 1
            Else
                sens = -1
            End If
            ' Going past 6 wraps to 1, or to 2 when the first spin box already holds 1, so the two
            ' choices stay different.
            If NumericUpDown3.Value > 6 Then
                If NumericUpDown2.Value = 1 Then
                    NumericUpDown3.Value = 2
                Else
                    NumericUpDown3.Value = 1
                End If
            End If
            ' Going below 1 always wraps to 6; scroll_cond then handles any clash with the first
            ' choice.
            If NumericUpDown3.Value < 1 Then NumericUpDown3.Value = 6

            scroll_cond(1, sens)
            NumericUpDown3.Tag = NumericUpDown3.Value
        End If
    End Sub

    ''' <summary>
    ''' Turns a quantity code into its label text and its Tag code. For a code outside 1 to 6, the
    ''' text and tag from the previous call are used again.
    ''' </summary>
    Public Sub caption_nom(ByVal ctrl As Control, ByVal n As Integer)
        'Libellé et étiquette de la donnée choisie
        Select Case n
            Case 1
                etiquette = "ts"
                libelle = "Température sèche ..........................................................                            [ °C ]"
            Case 2
                etiquette = "hr"
                libelle = "Humidité relative ..............................................................                             [ % ]"
            Case 3
                etiquette = "r"
                libelle = "Humidité absolue ..............................................................                        [ geau/kgas ]"
            Case 4
                etiquette = "th"
                libelle = "Température de bulbe humide ..........................................                            [ °C ]"
            Case 5
                etiquette = "tr"
                libelle = "Température de rosée ......................................................                             [ °C ]"
            Case 6
                etiquette = "h"
                libelle = "Enthalpie spécifique .........................................................                         [ kJ/kgas ]"
        End Select
        ctrl.Text = libelle
        ctrl.Tag = etiquette
    End Sub

    ''' <summary>
    ''' If both spin boxes now hold the same code, the one just moved takes one more step in the
    ''' same direction. Example: cond(0) = 2 and cond(1) moved up from 1 to 2 gives cond(1) = 3.
    ''' </summary>
    Public Sub scroll_cond(ByVal Index As Integer, ByVal sens As Integer)
        'Les deux données choisies doivent être différentes
        If cond(0).Value = cond(1).Value Then cond(Index).Value = cond(Index).Value + sens
        caption_nom(nom(Index + 1), CInt(cond(Index).Value))
        num_chaine(1) = CInt(cond(0).Value)
        num_chaine(2) = CInt(cond(1).Value)

        'Reconstruction de la séquence des données
        sequence = "123456"
        ' Removes the first input code from "123456", then the second from what is left, and puts
        ' both in front. Example: inputs 4 and 2 give "12356", then "1356", then "421356".
        For compteur1 = 1 To 6
            If Mid(sequence, compteur1, 1) = CStr(num_chaine(1)) Then
                ' The lengths 6 - compteur1 and 5 - compteur3 take the rest of the string; later
                ' passes of the loops work on the shorter string and find no further match, since
                ' each digit occurs once.
                sequence = Mid(sequence, 1, compteur1 - 1) & Mid(sequence, compteur1 + 1, 6 - compteur1)
                For compteur3 = 1 To 5
                    If Mid(sequence, compteur3, 1) = CStr(num_chaine(2)) Then
                        sequence = Mid(sequence, 1, compteur3 - 1) & Mid(sequence, compteur3 + 1, 5 - compteur3)
                        Exit For
                    End If
                Next
            End If
        Next
        sequence = CStr(num_chaine(1)) & CStr(num_chaine(2)) & sequence

        For compteur1 = 3 To 6
            ' Positions 3 to 6 are the four derived quantities, in ascending code order; their
            ' labels and tags are set here.
            num_chaine(compteur1) = CInt(Mid(sequence, compteur1, 1))
            caption_nom(nom(compteur1), num_chaine(compteur1))
        Next

        'Effacer les résultats
        For compteur1 = 1 To 7
            ' Results are cleared because they belong to the previous pair of inputs.
            param(compteur1).Text = ""
        Next
        For compteur1 = 9 To 12
            param(compteur1).Text = ""
        Next
    End Sub

    ''' <summary>
    ''' Checks that both inputs are present, reads the altitude, then runs one branch per ordered
    ''' input pair, each deriving the missing quantities in an order where every value needed is
    ''' already known. The results are then checked against the limits and shown.
    ''' </summary>
    Public Sub calculs()
        Dim reponse As MsgBoxResult
        Dim choix As String
        Dim grandeur As String

        'Vérifier que les deux données sont saisies
        For compteur2 = 0 To 1
            If txt(compteur2).Text = "" Then
                reponse = MsgBox(vbCrLf & "Entrez au moins deux données" & vbCrLf, MsgBoxStyle.Exclamation, "Données incomplètes")
                txt(compteur2).Focus()
                Exit Sub
            End If
        Next

        ' CSng uses the current French culture; text it cannot parse raises an exception here.
        alt = CSng(TextBox1.Text)
        ' This is only a warning: the calculation goes on with the altitude as typed.
        If alt > 3000 Then reponse = MsgBox(vbCrLf & "Maximum : 3000 mètres" & vbCrLf, MsgBoxStyle.Exclamation, "Altitude hors limites")

        ' The two-digit key is first input code then second, so "12" and "21" are the same pair
        ' with the text boxes swapped.
        choix = Strings.Left(sequence, 2)
        Select Case choix
            Case "12"
                ts = CSng(txt(0).Text)
                hr = CSng(txt(1).Text)
                r = Equations.r_ts_fi(alt, ts, hr)
                th = Equations.th_ts_fi(alt, ts, hr)
                ' tr is computed only when r > 0; otherwise it keeps its last value and the
                ' display shows "Air sec" in its place.
                If r > 0 Then tr = Equations.tr_ts_fi(ts, hr)
                enth = Equations.h_ts_fi(alt, ts, hr)
            Case "13"
                ts = CSng(txt(0).Text)
                r = CSng(txt(1).Text)
                hr = Equations.hr_ts_r(alt, ts, r)
                th = Equations.th_ts_fi(alt, ts, hr)
                tr = Equations.tr_ts_fi(ts, hr)
                enth = Equations.h_ts_fi(alt, ts, hr)
            Case "14"
                ts = CSng(txt(0).Text)
                th = CSng(txt(1).Text)
                r = Equations.r_ts_th(alt, ts, th)
                hr = Equations.hr_ts_r(alt, ts, r)
                If r > 0 Then tr = Equations.tr_ts_fi(ts, hr)
                enth = Equations.h_ts_fi(alt, ts, hr)
            Case "15"
                ts = CSng(txt(0).Text)
                tr = CSng(txt(1).Text)
                ' r is taken at 100 % humidity at the dew point, which gives the vapour content of
                ' the air.
                r = Equations.r_fi_tr(alt, 100, tr)
                hr = Equations.hr_ts_r(alt, ts, r)
                th = Equations.th_ts_fi(alt, ts, hr)
                enth = Equations.h_ts_fi(alt, ts, hr)
            Case "16"
                ts = CSng(txt(0).Text)
                enth = CSng(txt(1).Text)
                r = Equations.r_ts_h(ts, enth)
                hr = Equations.hr_ts_r(alt, ts, r)
                If r > 0 Then tr = Equations.tr_ts_fi(ts, hr)
                th = Equations.th_ts_fi(alt, ts, hr)
            Case "21"
                hr = CSng(txt(0).Text)
                ts = CSng(txt(1).Text)
                r = Equations.r_ts_fi(alt, ts, hr)
                th = Equations.th_ts_fi(alt, ts, hr)
                If r > 0 Then tr = Equations.tr_ts_fi(ts, hr)
                enth = Equations.h_ts_fi(alt, ts, hr)
            Case "23"
                hr = CSng(txt(0).Text)
                r = CSng(txt(1).Text)
                ' Saturation pressure at ts is the partial vapour pressure for r, times 100
                ' divided by hr; the next line inverts a logarithmic saturation-pressure curve to
                ' get ts.
                p_sat = 100 * Equations.ppv_r(alt, r) / hr
                ts = 237.4765 * (Math.Log(p_sat) - 6.4146) / (23.6936 - Math.Log(p_sat))
                th = Equations.th_ts_fi(alt, ts, hr)
                enth = Equations.h_ts_fi(alt, ts, hr)
                tr = Equations.tr_ts_fi(ts, hr)
            Case "24"
                hr = CSng(txt(0).Text)
                th = CSng(txt(1).Text)
                ts = Equations.ts_th_fi(alt, th, hr)
                r = Equations.r_ts_fi(alt, ts, hr)
                If r > 0 Then tr = Equations.tr_ts_fi(ts, hr)
                enth = Equations.h_ts_fi(alt, ts, hr)
            Case "25"
                hr = CSng(txt(0).Text)
                tr = CSng(txt(1).Text)
                r = Equations.r_fi_tr(alt, 100, tr)
                ts = Equations.ts_fi_r(alt, hr, r)
                th = Equations.th_ts_fi(alt, ts, hr)
                enth = Equations.h_ts_fi(alt, ts, hr)
            Case "26"
                hr = CSng(txt(0).Text)
                enth = CSng(txt(1).Text)
                ts = Equations.ts_h_fi(alt, enth, hr)
                r = Equations.r_ts_fi(alt, ts, hr)
                th = Equations.th_ts_fi(alt, ts, hr)
                If r > 0 Then tr = Equations.tr_ts_fi(ts, hr)
            Case "31"
                r = CSng(txt(0).Text)
                ts = CSng(txt(1).Text)
                hr = Equations.hr_ts_r(alt, ts, r)
                th = Equations.th_ts_fi(alt, ts, hr)
                tr = Equations.tr_ts_fi(ts, hr)
                enth = Equations.h_ts_fi(alt, ts, hr)
            Case "32"
                r = CSng(txt(0).Text)
                hr = CSng(txt(1).Text)
                p_sat = 100 * Equations.ppv_r(alt, r) / hr
                ts = 237.4765 * (Math.Log(p_sat) - 6.4146) / (23.6936 - Math.Log(p_sat))
                th = Equations.th_ts_fi(alt, ts, hr)
                enth = Equations.h_ts_fi(alt, ts, hr)
                tr = Equations.tr_ts_fi(ts, hr)
            Case "34"
                r = CSng(txt(0).Text)
                th = CSng(txt(1).Text)
                ts = Equations.ts_th_r(alt, th, r)
                hr = Equations.hr_ts_r(alt, ts, r)
                If r > 0 Then tr = Equations.tr_ts_fi(ts, hr)
                enth = Equations.h_ts_fi(alt, ts, hr)
            ' Pairs 35, 46, 53 and 64 compute nothing; they are rejected first in the checks
            ' below.
            Case "35"
            Case "36"
                r = CSng(txt(0).Text)
                enth = CSng(txt(1).Text)
                ts = Equations.ts_h_r(enth, r)
                hr = Equations.hr_ts_r(alt, ts, r)
                th = Equations.th_ts_fi(alt, ts, hr)
                If r > 0 Then tr = Equations.tr_ts_fi(ts, hr)
            Case "41"
                th = CSng(txt(0).Text)
                ts = CSng(txt(1).Text)
                r = Equations.r_ts_th(alt, ts, th)
                hr = Equations.hr_ts_r(alt, ts, r)
                If r > 0 Then tr = Equations.tr_ts_fi(ts, hr)
                enth = Equations.h_ts_fi(alt, ts, hr)
            Case "42"
                th = CSng(txt(0).Text)
                hr = CSng(txt(1).Text)
                ts = Equations.ts_th_fi(alt, th, hr)
                r = Equations.r_ts_fi(alt, ts, hr)
                If r > 0 Then tr = Equations.tr_ts_fi(ts, hr)
                enth = Equations.h_ts_fi(alt, ts, hr)
            Case "43"
                th = CSng(txt(0).Text)
                r = CSng(txt(1).Text)
                ts = Equations.ts_th_r(alt, th, r)
                hr = Equations.hr_ts_r(alt, ts, r)
                If r > 0 Then tr = Equations.tr_ts_fi(ts, hr)
                enth = Equations.h_ts_fi(alt, ts, hr)
            Case "45"
                th = CSng(txt(0).Text)
                tr = CSng(txt(1).Text)
                ts = Equations.ts_th_tr(alt, th, tr)
                r = Equations.r_fi_tr(alt, 100, tr)
                hr = Equations.hr_ts_r(alt, ts, r)
                enth = Equations.h_ts_fi(alt, ts, hr)
            Case "46"
            Case "51"
                tr = CSng(txt(0).Text)
                ts = CSng(txt(1).Text)
                r = Equations.r_fi_tr(alt, 100, tr)
                hr = Equations.hr_ts_r(alt, ts, r)
                th = Equations.th_ts_fi(alt, ts, hr)
                enth = Equations.h_ts_fi(alt, ts, hr)
            Case "52"
                tr = CSng(txt(0).Text)
                hr = CSng(txt(1).Text)
                r = Equations.r_fi_tr(alt, 100, tr)
                ts = Equations.ts_fi_r(alt, hr, r)
                th = Equations.th_ts_fi(alt, ts, hr)
                enth = Equations.h_ts_fi(alt, ts, hr)
            Case "53"
            Case "54"
                tr = CSng(txt(0).Text)
                th = CSng(txt(1).Text)
                ts = Equations.ts_th_tr(alt, th, tr)
                r = Equations.r_fi_tr(alt, 100, tr)
                hr = Equations.hr_ts_r(alt, ts, r)
                enth = Equations.h_ts_fi(alt, ts, hr)
            Case "56"
                tr = CSng(txt(0).Text)
                enth = CSng(txt(1).Text)
                ts = Equations.ts_h_tr(alt, enth, tr)
                r = Equations.r_fi_tr(alt, 100, tr)
                hr = Equations.hr_ts_r(alt, ts, r)
                th = Equations.th_ts_fi(alt, ts, hr)
            Case "61"
                enth = CSng(txt(0).Text)
                ts = CSng(txt(1).Text)
                r = Equations.r_ts_h(ts, enth)
                hr = Equations.hr_ts_r(alt, ts, r)
                If r > 0 Then tr = Equations.tr_ts_fi(ts, hr)
                th = Equations.th_ts_fi(alt, ts, hr)
            Case "62"
                enth = CSng(txt(0).Text)
                hr = CSng(txt(1).Text)
                ts = Equations.ts_h_fi(alt, enth, hr)
                r = Equations.r_ts_fi(alt, ts, hr)
                th = Equations.th_ts_fi(alt, ts, hr)
                If r > 0 Then tr = Equations.tr_ts_fi(ts, hr)
            Case "63"
                enth = CSng(txt(0).Text)
                r = CSng(txt(1).Text)
                ts = Equations.ts_h_r(enth, r)
                hr = Equations.hr_ts_r(alt, ts, r)
                th = Equations.th_ts_fi(alt, ts, hr)
                If r > 0 Then tr = Equations.tr_ts_fi(ts, hr)
            Case "64"
            Case "65"
                enth = CSng(txt(0).Text)
                tr = CSng(txt(1).Text)
                ts = Equations.ts_h_tr(alt, enth, tr)
                r = Equations.r_fi_tr(alt, 100, tr)
                hr = Equations.hr_ts_r(alt, ts, r)
                th = Equations.th_ts_fi(alt, ts, hr)
        End Select

        'Contrôle des limites puis affichage des résultats
        If Strings.Left(sequence, 2) = "35" Or Strings.Left(sequence, 2) = "53" Or Strings.Left(sequence, 2) = "46" Or Strings.Left(sequence, 2) = "64" Then
            reponse = MsgBox(vbCrLf & "Changer un des deux paramètres" & vbCrLf, MsgBoxStyle.Exclamation, "Calcul impossible")
        ElseIf ts < -35 Or ts > 80 Then
            reponse = MsgBox(vbCrLf & "Minimum : -35°C   ;  Maximum : 80°C" & vbCrLf, MsgBoxStyle.Exclamation, "Température sèche hors limites")
        ElseIf hr < 0 Or hr > 100.005 Then
            reponse = MsgBox(vbCrLf & "Minimum : 0%   ;  Maximum : 100%" & vbCrLf, MsgBoxStyle.Exclamation, "Humidité relative hors limites")
        ElseIf enth < -35 Or enth > 1534.2 Then
            reponse = MsgBox(vbCrLf & "Minimum : -35 kJ/kgas ;  Maximum : 1534,2 kJ/kgas" & vbCrLf, MsgBoxStyle.Exclamation, "Enthalpie hors limites")
        ElseIf r < 0 Or r > 549.4 Then
            reponse = MsgBox(vbCrLf & "Minimum : 0 g/kgas   ;  Maximum : 50 g/kgas" & vbCrLf, MsgBoxStyle.Exclamation, "Humidité absolue hors limites")
        Else
            ' Each output label's Tag decides which value goes to v1 to v4. Example: sequence
            ' "421356" gives tags ts, r, tr, h, so v1 = ts, v2 = r, v3 = tr, v4 = h, each rounded
            ' to 3 decimals.
            For compteur2 = 3 To 6
                grandeur = CStr(nom(compteur2).Tag)
                Select Case grandeur
                    Case "ts"
                        param(compteur2 - 2).Text = CStr(Math.Round(ts, 3))
                    Case "hr"
                        param(compteur2 - 2).Text = CStr(Math.Round(hr, 3))
                    Case "r"
                        param(compteur2 - 2).Text = CStr(Math.Round(r, 3))
                    Case "th"
                        param(compteur2 - 2).Text = CStr(Math.Round(th, 3))
                    Case "tr"
                        If r > 0 Then
                            param(compteur2 - 2).Text = CStr(Math.Round(tr, 3))
                        Else
                            param(compteur2 - 2).Text = "Air sec"
                        End If
                    Case "h"
                        param(compteur2 - 2).Text = CStr(Math.Round(enth, 3))
                End Select
            Next
            ' v5 to v10 always show the same quantities: saturation pressure at ts and at th,
            ' partial vapour pressure, atmospheric pressure, specific volume, and the inverse of
            ' the density.
            v5.Text = CStr(Math.Round(Equations.pvs(ts), 2))
            v6.Text = CStr(Math.Round(Equations.pvs(th), 2))
            v7.Text = CStr(Math.Round(Equations.ppv_ts_fi(ts, hr), 2))
            v8.Text = CStr(Math.Round(Equations.pt(alt), 1))
            v9.Text = CStr(Math.Round(Equations.vm_ts_fi(alt, ts, hr), 4))
            v10.Text = CStr(Math.Round(1 / Equations.ro_ts_fi(alt, ts, hr), 4))
            ' Latent heat and vapour enthalpy are shown only for ts at or above 0 °C with some
            ' moisture present; otherwise the labels and values are hidden.
            If ts >= 0 And r > 0 Then
                Label13.Visible = True
                Label14.Visible = True
                v11.Visible = True
                v12.Visible = True
                v11.Text = CStr(Math.Round(Equations.lv(ts), 2))
                v12.Text = CStr(Math.Round(Equations.hv(ts), 2))
            Else
                Label13.Visible = False
                Label14.Visible = False
                v11.Visible = False
                v12.Visible = False
            End If
            ' The report button becomes usable only after results have passed every check.
            clip.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Builds a text report in the fixed order ts, hr, r, th, tr, h: c1 to c6 are filled first from
    ''' the two inputs by their codes, then from v1 to v4 by the derived codes.
    ''' </summary>
    Private Sub clip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        clip.Click
        Dim c1 As String = ""
        Dim c2 As String = ""
        Dim c3 As String = ""
        Dim c4 As String = ""
        Dim c5 As String = ""
        Dim c6 As String = ""

        ' The report goes into TextBox1 of the pressepapier window. Text is added and never
        ' cleared, so each click adds a new block; setting X to Nothing only drops this local
        ' reference.
        Dim X As pressepapier = pressepapier

        Dim cond As String = Strings.Left(sequence, 1)
        Select Case cond
            Case "1"
                c1 = txt(0).Text
            Case "2"
                c2 = txt(0).Text
            Case "3"
                c3 = txt(0).Text
            Case "4"
                c4 = txt(0).Text
            Case "5"
                c5 = txt(0).Text
            Case "6"
                c6 = txt(0).Text
        End Select
        cond = Mid(sequence, 2, 1)
        Select Case cond
            Case "1"
                c1 = txt(1).Text
            Case "2"
                c2 = txt(1).Text
            Case "3"
                c3 = txt(1).Text
            Case "4"
                c4 = txt(1).Text
            Case "5"
                c5 = txt(1).Text
            Case "6"
                c6 = txt(1).Text
        End Select

        ' Each of the four blocks sends one of v1 to v4 to the slot of the quantity at that output
        ' position. Example: pair "42" leaves codes 1, 3, 5, 6, so v1 goes to c1, v2 to c3, v3 to
        ' c5 and v4 to c6.
        cond = Strings.Left(sequence, 2)
        Select Case cond
            Case "12", "21"
                c3 = v1.Text
            Case "13", "14", "15", "16", "31", "41", "51", "61"
                c2 = v1.Text
            Case "23", "24", "25", "26", "32", "34", "36", "42", "43", "45", "52", "54", "56", "62", "63", "65"
                c1 = v1.Text
        End Select

        cond = Strings.Left(sequence, 2)
        Select Case cond
            Case "12", "13", "21", "23", "31", "32"
                c4 = v2.Text
            Case "14", "15", "16", "24", "25", "26", "41", "42", "51", "52", "61", "62"
                c3 = v2.Text
            Case "34", "36", "43", "45", "54", "56", "63", "65"
                c2 = v2.Text
        End Select

        cond = Strings.Left(sequence, 2)
        Select Case cond
            Case "12", "13", "14", "21", "23", "24", "31", "32", "34", "41", "42", "43"
                c5 = v3.Text
            Case "15", "16", "25", "26", "36", "51", "52", "61", "62", "63"
                c4 = v3.Text
            Case "45", "54", "56", "65"
                c3 = v3.Text
        End Select

        cond = Strings.Left(sequence, 2)
        Select Case cond
            Case "12", "13", "14", "15", "21", "23", "24", "25", "31", "32", "34", "41", "42", "43", "45", "51", _
                "52", "54"
                c6 = v4.Text
            Case "16", "26", "36", "61", "62", "63"
                c5 = v4.Text
            Case "56", "65"
                c4 = v4.Text
        End Select
        ' The quantities always have the same lines; values such as v11 and v12 are taken as
        ' displayed, even when they are hidden.
        X.TextBox1.AppendText(vbCrLf & "Altitude : " & TextBox1.Text & " [m]")
        X.TextBox1.AppendText(vbCrLf & "Température sèche : " & c1 & " [°C]")
        X.TextBox1.AppendText(vbCrLf & "Humidité relative : " & c2 & " [%]")
        X.TextBox1.AppendText(vbCrLf & "Humidité absolue : " & c3 & " [g/kgas]")
        X.TextBox1.AppendText(vbCrLf & "Température de bulbe humide : " & c4 & " [°C]")
        X.TextBox1.AppendText(vbCrLf & "Température de rosée : " & c5 & " [°C]")
        X.TextBox1.AppendText(vbCrLf & "Enthalpie spécifique : " & c6 & " [kJ/kgas]")
        X.TextBox1.AppendText(vbCrLf & "Pression de vapeur saturante à la température sèche : " & v5.Text & " [Pa]")
        X.TextBox1.AppendText(vbCrLf & "Pression de vapeur saturante à la température humide : " & v6.Text & " [Pa]")
        X.TextBox1.AppendText(vbCrLf & "Pression partielle de vapeur d'eau :" & v7.Text & " [Pa]")
        X.TextBox1.AppendText(vbCrLf & "Pression atmosphérique : " & v8.Text & " [Pa]")
        X.TextBox1.AppendText(vbCrLf & "Volume spécifique : " & v9.Text & " [m3/kgas]")
        X.TextBox1.AppendText(vbCrLf & "Volume massique de l'air humide : " & v10.Text & " [m3/kg]")
        X.TextBox1.AppendText(vbCrLf & "Chaleur latente de vaporisation de l'eau :" & v11.Text & " [kJ/kg]")
        X.TextBox1.AppendText(vbCrLf & "Enthalpie de la vapeur d'eau : " & v12.Text & " [kJ/kg]")
        X.Show()
        X = Nothing
    End Sub

End Class
