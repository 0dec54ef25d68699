Imports System.Reflection

Module routine

    Public Const NUM_OF_CURSORS As Integer = 0
    Public customCursors As Cursor
    Private cursorFileName As String = "zoom.ico"

    Public Sub main()

        ' The settings file stores decimals with a comma (the step "=0,01" below), and valeur_fich
        ' converts text to Single with the current culture, so this culture must be set before any
        ' value is read.
        Application.CurrentCulture = New System.Globalization.CultureInfo("fr-FR")
        '
        Dim numfich As Integer
        Dim USERLINE(50) As String
        Dim i As Short

        numfich = FreeFile()

        Try

            ' Lit les précisions relatifs aux paramètres par défaut
            chemin = My.Application.Info.DirectoryPath
            FileOpen(numfich, chemin & "\PsychroDiag.ini", OpenMode.Input, OpenAccess.Read)
            ' Index i is the 0-based line number in the file, so each index below must match the
            ' layout written in the rebuild branch (46 lines, 0 to 45). A shorter file makes
            ' LineInput throw EndOfStreamException, which is an IOException and so leads to the
            ' rebuild.
            For i = 0 To 45
                USERLINE(i) = LineInput(numfich)
            Next i
            FileClose(numfich)

            altit_def = valeur_fich(USERLINE(3))
            type_diag = valeur_fich(USERLINE(6))
            '---------------------------------------------------------------------------------------------------------------
            Select Case type_diag
                Case 1 'Type Porcher
                    coeff_h_1 = 1.0
                    coeff_h_2 = 2.49
                    coeff_h_3 = 0.00196
                Case 2 'Type Carrier
                    coeff_h_1 = 1.0045
                    coeff_h_2 = 2.498
                    coeff_h_3 = 0.00188
                Case 3 'Type Ashrae
                    coeff_h_1 = 1.006
                    coeff_h_2 = 2.501
                    coeff_h_3 = 0.001805
            End Select
            '---------------------------------------------------------------------------------------------------------------
            color_fond = Color.FromArgb(valeur_fich(USERLINE(7)))
            t_min_diag = valeur_fich(USERLINE(10))
            t_max_diag = valeur_fich(USERLINE(11))
            r_max_diag = valeur_fich(USERLINE(12))
            ' The stored flag 1 becomes -1 and then True when assigned, and 0 becomes False. Any
            ' other non-zero number also means shown.
            opt_diag(0) = (valeur_fich(USERLINE(14))) * -1
            pas_ts = valeur_fich(USERLINE(15))
            color_ts = Color.FromArgb(valeur_fich(USERLINE(16)))
            type_line_ts = valeur_fich(USERLINE(17))
            opt_diag(1) = (valeur_fich(USERLINE(19))) * -1
            pas_r = valeur_fich(USERLINE(20))
            color_r = Color.FromArgb(valeur_fich(USERLINE(21)))
            type_line_r = valeur_fich(USERLINE(22))
            opt_diag(2) = (valeur_fich(USERLINE(24))) * -1
            pas_h = valeur_fich(USERLINE(25))
            color_h = Color.FromArgb(valeur_fich(USERLINE(26)))
            type_line_h = valeur_fich(USERLINE(27))
            opt_diag(3) = (valeur_fich(USERLINE(29))) * -1
            pas_th = valeur_fich(USERLINE(30))
            color_th = Color.FromArgb(valeur_fich(USERLINE(31)))
            type_line_th = valeur_fich(USERLINE(32))
            opt_diag(4) = (valeur_fich(USERLINE(34))) * -1
            pas_hr = valeur_fich(USERLINE(35))
            color_hr = Color.FromArgb(valeur_fich(USERLINE(36)))
            ' This is a second colour derived from the same stored value. For the default -65536
            ' it gives -65536 - 8519680 = -8585216, the value the rebuild branch sets directly.
            color_hr2 = Color.FromArgb(valeur_fich(USERLINE(36)) - 8519680)
            type_line_hr = valeur_fich(USERLINE(37))
            opt_diag(5) = (valeur_fich(USERLINE(39))) * -1
            pas_v = (valeur_fich(USERLINE(40)))
            color_v = Color.FromArgb(valeur_fich(USERLINE(41)))
            type_line_v = valeur_fich(USERLINE(42))
            opt_diag(6) = (valeur_fich(USERLINE(44))) * -1
            color_pvs = Color.FromArgb(valeur_fich(USERLINE(45)))

            Erase USERLINE
            charge = True
            Application.SetCompatibleTextRenderingDefault(False)
            Application.EnableVisualStyles()
            Application.Run(Diagramme)

        Catch exc As System.IO.IOException
            ' The same file number is reused for writing, so it is closed first.
            FileClose(numfich)
            response = MsgBox(vbNewLine & _
            "FICHIER PsychroDiag.ini introuvable ou non lisible." _
            & vbNewLine & _
            "Le fichier va être restauré si possible.", _
            MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, _
            "ERREUR DE LECTURE DE FICHIER INITIALISATION")
            '------------------------------------------------------------------------------------------------------
            FileOpen(numfich, chemin & "\PsychroDiag.ini", OpenMode.Output, OpenAccess.Write)
            ' The write order fixes the line indices read in the Try block. Inserting or removing
            ' a line here shifts every value after it.
            Print(numfich, "Fichier de préférence de PsychroDiag" & vbNewLine)
            Print(numfich, vbNewLine)
            Print(numfich, "[Altitude de référence]" & vbNewLine)
            Print(numfich, "altitude (m) =0" & vbNewLine)
            Print(numfich, vbNewLine)
            Print(numfich, "[Référence du diagramme]" & vbNewLine)
            Print(numfich, "Type de diagramme (1 Porcher,2 Carrier,3 Ashrae) =1" & vbNewLine)
            Print(numfich, "Couleur de fond d'écran =-1" & vbNewLine)
            Print(numfich, vbNewLine)
            Print(numfich, "[Bornes du diagramme de l'air humide]" & vbNewLine)
            Print(numfich, "Température sèche minimale(°C)=-15" & vbNewLine)
            Print(numfich, "Température sèche maximale(°C)=55" & vbNewLine)
            Print(numfich, "Humidité absolue maximale(g/kgas)=30" & vbNewLine)
            Print(numfich, vbNewLine)
            Print(numfich, "Afficher Isothermes de bulbe sec =1" & vbNewLine)
            Print(numfich, "Pas (1,2,5 (°C)) =1" & vbNewLine)
            Print(numfich, "Couleur Isothermes =-12490271" & vbNewLine)
            Print(numfich, "Type de trait (0,1,2,3)=0" & vbNewLine)
            Print(numfich, vbNewLine)

            Print(numfich, "Afficher Isohydres =1" & vbNewLine)
            Print(numfich, "Pas (0.5,1,2,5 (g/kgas)) =1" & vbNewLine)
            Print(numfich, "Couleur Isohydres =-12799119" & vbNewLine)
            Print(numfich, "Type de trait (0,1,2,3)=0" & vbNewLine)
            Print(numfich, vbNewLine)

            Print(numfich, "Afficher Isenthalpes =1" & vbNewLine)
            Print(numfich, "Pas (1,2,5,10 (kJ/kgas) )=10" & vbNewLine)
            Print(numfich, "Couleur Isenthalpes =-8364032" & vbNewLine)
            Print(numfich, "Type de trait (0,1,2,3)=0" & vbNewLine)
            Print(numfich, vbNewLine)

            Print(numfich, "Afficher Isothermes de bulbe humide =1" & vbNewLine)
            Print(numfich, "Pas (1,2,5 (°C)) =1" & vbNewLine)
            Print(numfich, "Couleur Isothermes =-16744320" & vbNewLine)
            Print(numfich, "Type de trait (0,1,2,3)=3" & vbNewLine)
            Print(numfich, vbNewLine)

            Print(numfich, "Afficher Humidité relative ( courbes < 100 %) =1" & vbNewLine)
            Print(numfich, "Pas (5,10,20 (%) )=10" & vbNewLine)
            Print(numfich, "Couleur Humidité relative =-65536" & vbNewLine)
            Print(numfich, "Type de trait (0,1,2,3)=0" & vbNewLine)
            Print(numfich, vbNewLine)

            Print(numfich, "Afficher Isochores =1" & vbNewLine)
            Print(numfich, "Pas (0.005,0.01,0.02,0.05 (m3/kgas)) =0,01" & vbNewLine)
            Print(numfich, "Couleur Isochore =-8355712" & vbNewLine)
            Print(numfich, "Type de trait (0,1,2,3)=0" & vbNewLine)
            Print(numfich, vbNewLine)

            Print(numfich, "Afficher axe pression de vapeur saturante =0" & vbNewLine)
            Print(numfich, "Couleur pvs =-16777216")
            FileClose(numfich)


            ' The defaults are assigned directly instead of reading back the file just written.
            altit_def = 0
            type_diag = 1
            coeff_h_1 = 1.0
            coeff_h_2 = 2.49
            coeff_h_3 = 0.00196
            color_fond = Color.FromArgb(-1)
            t_min_diag = -15
            t_max_diag = 55
            r_max_diag = 30
            opt_diag(0) = True
            pas_ts = 1
            color_ts = Color.FromArgb(-12490271)
            type_line_ts = 0

            opt_diag(1) = True
            pas_r = 1
            color_r = Color.FromArgb(-12799119)
            type_line_r = 0

            opt_diag(2) = True
            pas_h = 10
            color_h = Color.FromArgb(-8364032)
            type_line_h = 0

            opt_diag(3) = True
            pas_th = 1
            color_th = Color.FromArgb(-16744320)
            type_line_th = 3

            opt_diag(4) = True
            pas_hr = 10
            color_hr = Color.FromArgb(-65536)
            color_hr2 = Color.FromArgb(-8585216)
            type_line_hr = 0

            opt_diag(5) = True
            pas_v = 0.01
            color_v = Color.FromArgb(-8355712)
            type_line_v = 0
            opt_diag(6) = False
            color_pvs = Color.FromArgb(-16777216)
            Erase USERLINE
            charge = True
            Application.SetCompatibleTextRenderingDefault(False)
            Application.EnableVisualStyles()
            Application.Run(Diagramme)
        Finally
            ' This runs once the main form closes, whichever branch started it.
            Application.Exit()

        End Try

    End Sub

    Function valeur_fich(ByVal a As String) As Single

        Dim valeur As Single
        Static i As Integer

        ' The scan runs from the end, so the text after the last "=" is the value. For example,
        ' "altitude (m) =0" gives 0. Labels may contain commas and brackets but no "=".
        For i = Len(a) To 0 Step -1
            If (Mid(a, i, 1) = "=") Then Exit For
        Next i
        ' If "=" is the last character, the value is 1, which reads as "shown" for the display
        ' flags.
        If (Len(a) - i <> 0) Then
            ' s'il y a valeur
            valeur = Right(a, Len(a) - i)        ' on lit le champ valeur
        Else
            valeur = 1
        End If
        valeur_fich = valeur

    End Function

    Public Sub lstfocus(ByVal txt As System.Windows.Forms.TextBox, ByVal ndec As Integer)

debut:
        ' Any error, such as CSng failing on "1,2,3", jumps to err. There the text is cleared, so
        ' after Resume debut the loop finds nothing and the field stays empty.
        On Error GoTo err
        Static i As Integer
        Static valeur As String
        Static ok As Boolean
        Static isinteg As Boolean

        ' These are Static, so they are reset on every entry, including the restart through Resume
        ' debut.
        valeur = ""
        isinteg = False

        ' A '-' adds nothing to the result and a '.' is copied as ','. Each skips to the next
        ' character, which is then checked as well. Codes 43 to 57 pass, which covers '+', ',',
        ' '-', '.', '/' and the digits.
        For i = 1 To Len(txt.Text)

            If Asc(Mid(txt.Text, i, 1)) = 45 Then
                valeur += ""

                ' The index is advanced only if another character follows; a last '-' or '.'
                ' ends the scan, so the checks below never read past the end of the text.
                If i < Len(txt.Text) Then i = i + 1 Else Exit For
            End If


            If Asc(Mid(txt.Text, i, 1)) = 46 Then
                valeur += ","

                If i < Len(txt.Text) Then i = i + 1 Else Exit For
            End If

            ok = (Asc(Mid(txt.Text, i, 1)) > 42) And (Asc(Mid(txt.Text, i, 1)) < 58)

            If Not ok Then

                valeur += ""
                isinteg = False

                response = MsgBox(vbNewLine & _
                "    Valeur non numérique    " _
                & vbNewLine, _
                MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Donnée erronée")
                txt.Focus()
            Else
                valeur += Mid(txt.Text, i, 1)

                isinteg = True

            End If
        Next i
        If valeur <> "" Then
            txt.Text = valeur
            If isinteg = True Then
                ' The rounded value is written back through the current culture. For example,
                ' "3.14159" with ndec = 2 becomes "3,14159", then 3.14, and is shown as "3,14".
                txt.Text = Math.Round(CSng(valeur), ndec)
            End If
        Else
            txt.Text = ""

        End If

        Exit Sub

err:

        isinteg = True

        txt.Text = ""
        response = MsgBox(vbNewLine & _
                   "    Valeur non numérique    " _
                   & vbNewLine, _
                   MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Donnée erronée")

        txt.Focus()

        Resume debut

    End Sub

    Public Sub LoadCustomCursors()

        Dim projectName As String = _
        [Assembly].GetExecutingAssembly.GetName().Name

        ' The manifest name is the assembly name, a dot, then "zoom.ico", so the icon must be an
        ' embedded resource at the project root.
        Dim resource As System.IO.Stream = _
           [Assembly].GetExecutingAssembly.GetManifestResourceStream( _
               projectName & "." & cursorFileName)

        customCursors = New Cursor(resource)

    End Sub

    Public Function GetMDIScaleHeight(ByVal mdi As System.Windows.Forms.Form) As Integer
        ' PURPOSE: Returns the desktop height of a Multiple Document Model
        '          form
        '
        ' NOTES:   Good to use to obtain room to scale controls on an MDI form
        '          or to obtain the maximum desktop height.  (i.e. - Excel
        '          allows 255 worksheets to be in their workbook document
        '          because the height of a workbook window does not exceed
        '          the MDI height)
        '
        ' USAGE:   (Ex.) To scale a control to the MDI max open documents
        '                   C1.Height = GetMDIScaleHeight(Me)
        '
        ' INPUT:   MDI form object
        '
        ' RETURNS: Maximum desktop height for MDI form object

        GetMDIScaleHeight = mdi.ClientSize.Height

        Dim ctlr As System.Windows.Forms.Control

        ' Only visible controls docked Top or Bottom directly on the form reduce the height.
        For Each ctlr In mdi.Controls
            With ctlr
                If .GetContainerControl Is mdi Then
                    If .Dock = DockStyle.Top Or .Dock = DockStyle.Bottom Then
                        If ctlr.Visible Then GetMDIScaleHeight = GetMDIScaleHeight - .Size.Height
                    End If
                End If
            End With
        Next

        ' subtract for border width and title bar,
        ' MDI client has its own border width
        GetMDIScaleHeight = GetMDIScaleHeight - 4
    End Function
    Public Function GetMDIScaleWidth(ByVal mdi As System.Windows.Forms.Form) As Integer
        ' PURPOSE: Returns the desktop width of a Multiple Document Model form
        '
        ' NOTES:   Good to use to obtain room to scale controls on an MDI form
        '          or to obtain the maximum desktop width.
        '
        ' USAGE:   (Ex.) To scale a control to the MDI max open documents
        '                   C1.Width = GetMDIScaleWidth(Me)
        '
        ' INPUT:   MDI form object
        '
        ' RETURNS: Maximum desktop width for MDI form object

        GetMDIScaleWidth = mdi.ClientSize.Width

        Dim ctlr As System.Windows.Forms.Control

        ' Controls docked Left or Right are subtracted whether they are visible or not.
        For Each ctlr In mdi.Controls
            With ctlr
                If .GetContainerControl Is mdi Then
                    If .Dock = DockStyle.Left Or .Dock = DockStyle.Right Then GetMDIScaleWidth = GetMDIScaleWidth - .Size.Width
                End If
            End With
        Next

        ' subtract for border width and title bar,
        ' MDI client has its own border width
        GetMDIScaleWidth = GetMDIScaleWidth - 4
    End Function

    ''' <summary>
    '''  arrondit au demi-dixième
    ''' </summary>
    Public Function arrondi(ByVal valeur As Single) As Single

        Dim fraction As Single

        ' This is the fractional part of valeur*10 scaled to 0..100. Int floors, so negative
        ' values round the same way. For example, -1.23 gives -13, a fraction of 0.7 and a result
        ' of -1.25.
        fraction = valeur * 10 - Int(valeur * 10)
        fraction = fraction * 100

        ' The result is the nearest multiple of 0.05. For example, 2.34 gives a fraction of 40, so
        ' 50 and 2.3 + 0.05 = 2.35. Likewise 2.37 gives 70, so 50 and 2.35, and 2.38 gives 80, so
        ' 100 and 2.4. Select Case takes the first matching range.
        Select Case fraction

            Case 0 To 25
                fraction = 0
            Case 25 To 75
                fraction = 50
            Case 75 To 100
                fraction = 100
            Case Else
        End Select
        arrondi = (Int(valeur * 10) / 10) + (fraction / 1000)

    End Function

End Module
