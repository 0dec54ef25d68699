Imports VB = Microsoft.VisualBasic

Module déclarations

#Region "Déclaration Globale pour API GDI32"

    ''' <summary>
    ''' nIndex takes one of the constants below; each result is in the unit that constant names:
    ''' pixels, device units, bits or a count.
    ''' </summary>
    Public Declare Function GetDeviceCaps Lib "gdi32" _
    (ByVal hdc As Integer, ByVal nIndex As Integer) As Integer

    'The GetDeviceCaps function retrieves device-specific information about a device.

    'LOGPIXELSX Logical pixels/inch in X
    'LOGPIXELSY Logical pixels/inch in Y

    Public Const HORZRES As Short = 8        ' Horizontal width in pixels
    Public Const VERTRES As Short = 10       ' Vertical height in pixels
    Public Const LOGPIXELSX As Short = 88          ' Logical pixels/inch in X
    Public Const LOGPIXELSY As Short = 90          ' Logical pixels/inch in Y
    ''' <summary>
    ''' These four results are in device units. Dividing by the LOGPIXELSX or LOGPIXELSY result
    ''' gives inches.
    ''' </summary>
    Public Const PHYSICALWIDTH As Short = 110 ' Physical Width in device units
    Public Const PHYSICALHEIGHT As Short = 111 ' Physical Height in device units
    Public Const PHYSICALOFFSETX As Short = 112 ' Physical Printable Area x margin
    Public Const PHYSICALOFFSETY As Short = 113 ' Physical Printable Area y margin
    Public Const NUMCOLORS As Short = 24 ' Number of entries in the device's color table, if the device has a color depth of no more than 8 bits per pixel. For devices with greater color depths, 1 is returned.
    Public Const NUMBRUSHES As Short = 16         ' Number of device-specific brushes.
    Public Const COLORRES As Short = 108  '   Actual color resolution of the device, in bits per pixel. This index is valid only if the device driver sets the RC_PALETTE bit in the RASTERCAPS index.
    Public Const BITSPIXEL As Short = 12         ' Number of bits per pixel.
    Public Const PLANES As Short = 14            ' Number of planes.
    Public Const RASTERCAPS As Short = 38        ' Bit mask indicating the raster capabilities of the device. following values identifies the raster capabilities used by a device.
    Public Const SIZEPALETTE As Short = 104      ' Number of entries in the system palette. This index is valid only if the device driver sets the RC_PALETTE bit in the RASTERCAPS index.


#End Region

#Region "Déclaration Global pour Impression Gdi32"

    ''' <summary>
    ''' Both dpiX and dpiY are Single, since one As clause types every name in the list.
    ''' </summary>
    Public dpiX, dpiY As Single 'dpi de la carte graphique
    Public Marge_gauche As Integer
    Public Marge_droite As Integer
    Public Marge_haut As Integer
    Public Marge_bas As Integer
    Public PhysHeight As Integer
    Public PhysWidth As Integer
    Public LargeurAireImprimable As Integer ' dans le PhysWidth
    Public HauteurAireImprimable As Integer ' dans le physHeight
    Public erreurimprimante As Boolean
    Public DefaultPrinter As String
    Public colprint As Integer 'pour backcolor
#End Region

#Region "Déclaration GLOBALES DIAGRAMME"

    Public bouton_diag As Integer


    ''' <summary>
    ''' Each of these six arrays holds 51 entries, indices 0 to 50, because VB array bounds are
    ''' inclusive.
    ''' </summary>
    Public t_debh(50) As Single
    Public r_debh(50) As Single
    Public t_finh(50) As Single
    Public r_finh(50) As Single
    Public decalage(50) As Single
    Public h_part(50) As Single

    ''' <summary>
    ''' Three entries each, indices 0 to 2.
    ''' </summary>
    Public xm_diag(2) As Integer
    Public ym_diag(2) As Integer
    ''' <summary>
    ''' Seven flags, indices 0 to 6.
    ''' </summary>
    Public opt_diag(6) As Boolean

    Public response As MsgBoxResult
    Public Res As Long
    Public charge As Boolean
    Public picture_bitmap As Bitmap
    Public MyBitMap As Bitmap

    Public tmouse As Single
    Public rmouse As Single
    Public zoom_diag As Boolean
    Public sauve_bitmap As Bitmap 'sauvegarde l'image avant rectangle de sélection

    Public marge_h As Single
    Public marge_v As Single

    ''' <summary>
    ''' Coefficients of h = coeff_h_1·t + r·(coeff_h_2 + coeff_h_3·t), used by every enthalpy and
    ''' inverse-enthalpy function in equations. They must be set before any of those runs. Left at
    ''' zero, r_ts_h and ts_h_r divide by zero and return Infinity or NaN.
    ''' </summary>
    Public coeff_h_1 As Single
    Public coeff_h_2 As Single
    Public coeff_h_3 As Single

    Public epaisseur As Single

    Public chemin As String

    Public debtemp As Short
    Public fintemp As Short
    Public dbtp As Short
    Public t_h_inter As Single
    Public r_h_inter As Single
    Public h_inter As Single
    Public div_dt As Single
    Public t_ini_h As Single
    Public r_ini_h As Single
    Public ini_h As Single
    Public nb_dh As Integer
    Public angle_h As Single

    'angle d'inclinaison de r et de h
    Public angle As Single


    'limites du diagramme
    Public xmax As Single
    Public ymax As Single
    Public rmax As Single
    Public xini As Single
    Public yini As Single
    Public fx As Single
    Public fy As Single
    Public fx_calc As Single
    Public fy_calc As Single

    Public vol_m As Single

    ''' <summary>
    ''' vm, tr, th and rs share names with parameters in equations, so those functions read their
    ''' own arguments and never these globals.
    ''' </summary>
    Public vm As Single
    Public phi As Single
    Public tr As Single
    Public th As Single
    Public rs As Single

    'altitude par defaut
    Public altit_def As Single

    ' définition des types de diagramme
    ' 2: pas d'isenthalpes ni de Rs et th compris en dessous des Ts
    ' 3: avec isenthalpes de 20 à 120 kj/kg auquel s'additionne la 
    'triplement du pas à -20° et divisé par deux pour le pas de 120
    ' 5: pas des isenthlpes de 10
    Public type_diag As Short
    Public color_fond As Color

    'Pour les températures sèches
    Public t_min_diag As Short

    Public t_max_diag As Short
    Public r_max_diag As Short
    ' series (valeur ts)
    ' saut de température entre chaque isotherme
    Public pas_ts As Short
    Public color_ts As Color
    Public type_line_ts As Short
    ' x ( valeur r)
    ' saut de r (g/kg air sec) entre chaque droite à r constnt
    Public pas_r As Single
    Public color_r As Color
    Public type_line_r As Short

    ' Isenthalpe (8000 pour 8kj/kg)
    Public pas_h As Short
    Public color_h As Color
    Public type_line_h As Short

    ' valeur theta (th) en °c
    Public pas_th As Short
    Public color_th As Color
    Public type_line_th As Short

    ' valeur hr (hr)
    'saut de l'hr entre chaque courbe (hr = 10 = 10%)
    Public pas_hr As Short
    Public color_hr As Color
    Public color_hr2 As Color
    Public type_line_hr As Short

    ' volume massique
    Public pas_v As Single
    Public color_v As Color
    Public type_line_v As Short

    ' pression de vapeur saturante
    Public color_pvs As Color

#End Region

End Module
