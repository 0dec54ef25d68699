' Holds shared public state and one routine that cleans a text box's content into a number.
' lstfocus keeps digits and a few symbols, turns '.' into ',', rounds to ndec decimals, and on a
' conversion error warns, clears the box and refocuses it. The coeff_h fields are read by the
' enthalpy functions in equations.
Option Compare Text
#Region "multi fichiers VB"
Module declarations
#Region "declaration des variables publiques"
    '=================================================================
    'declaration des variables publiques
    '=================================================================
    Public btn As System.Windows.Forms.Control
    ''' <summary>
    ''' These are 0 until assigned; equations uses them as h = coeff_h_1·t + r·(coeff_h_2 +
    ''' coeff_h_3·t).
    ''' </summary>
    Public coeff_h_1 As Single
    Public coeff_h_2 As Single
    Public coeff_h_3 As Single
    Public Res As Long
    Public comment As String
    Public contrl As Integer
    Public response As MsgBoxResult

#End Region
#Region "Lost focus"
    Public Sub lstfocus(ByVal txt As System.Windows.Forms.TextBox, ByVal ndec As Integer, ByVal signe As Boolean)
        Dim pos As Integer
        Dim valeur As String
        Dim ok, fin As Boolean

debut:
        On Error GoTo err
        valeur = ""
        fin = False
        ' With signe False a '-' is dropped and the next character is handled in the same pass;
        ' with signe True '-' is kept.
        Select Case signe
            Case False
                For pos = 1 To Len(txt.Text)
                    If Asc(Mid(txt.Text, pos, 1)) = 45 Then
                        valeur = valeur + ""
                        If pos < Len(txt.Text) Then pos = pos + 1 Else Exit For
                    End If
                    If Asc(Mid(txt.Text, pos, 1)) = 46 Then
                        valeur = valeur + ","
                        If pos < Len(txt.Text) Then pos = pos + 1 Else Exit For
                    End If
                    ' Codes 43 to 57 cover '+', ',', '-', '.', '/' and the digits; anything else
                    ' is skipped.
                    ok = ((Asc(Mid(txt.Text, pos, 1))) > 42) And ((Asc(Mid(txt.Text, pos, 1))) < 58)
                    If ok = False Then
                        valeur = valeur + ""
                    Else
                        valeur = valeur + Mid(txt.Text, pos, 1)
                    End If
                Next
            Case True
                For pos = 1 To Len(txt.Text)
                    If Asc(Mid(txt.Text, pos, 1)) = 46 Then
                        valeur = valeur + ","
                        If pos < Len(txt.Text) Then pos = pos + 1 Else Exit For
                    End If
                    ok = ((Asc(Mid(txt.Text, pos, 1))) > 42) And ((Asc(Mid(txt.Text, pos, 1))) < 58)
                    If ok = False Then
                        valeur = valeur + ""
                    Else
                        valeur = valeur + Mid(txt.Text, pos, 1)
                    End If
                Next
        End Select

        If valeur <> "" Then
            txt.Text = valeur
            If fin = True Then Exit Sub
            ' For example, "3.456" with ndec 2 becomes "3,456" before CSng; a parse failure jumps
            ' to err.
            txt.Text = Math.Round(CSng(valeur), ndec)
        Else
            txt.Text = ""
        End If
        Exit Sub
        'gestion des erreurs
err:    fin = True
        txt.Text = ""
        response = MsgBox(vbCrLf & "    Valeur non numérique    " & vbCrLf, MsgBoxStyle.Exclamation, "Donnée erronée")
        txt.Focus()
        ' The rerun sees the now empty box, leaves it empty and re-arms the handler.
        Resume debut

    End Sub
#End Region
End Module
#End Region
