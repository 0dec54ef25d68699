' Handles the main window of a psychrometric chart. It loads the temperature and humidity-ratio
' bounds from t_min_diag, t_max_diag and r_max_diag, paints bevelled backgrounds for two panels,
' and calls trace.diag_ah with fond whenever a bound, the altitude or the window size changes. The
' shared charge flag stops those redraws during loading and while preferences are open, and each
' bound control keeps its last accepted value in Tag so that a rejected change can be rolled back.
' Mouse movement turns pixel positions back into temperature and humidity through xini, fx, fy and
' ymax to fill the readout labels, and the click counter bouton_diag drives the rectangle zoom.
' Printing first reads device capabilities into shared margin variables, and the page handler
' passes the page Graphics to trace.diag_ah in place of a control.
Imports System.Math
Imports System.Drawing.Imaging
Imports System.ComponentModel 'cursors

Partial Public Class Diagramme
    'déplacement du panel des valeurs (mouvement de champ)
    Dim pos_x, pos_y As Single
    Dim decal_x, decal_y As Single
    ''' <summary>
    ''' Rubber-band rectangle for the zoom selection, in fond client coordinates; it keeps its last
    ''' size from one mouse move to the next.
    ''' </summary>
    Dim lprect As New Rectangle
    Dim i As Integer
    Dim j As Integer
    Dim prov As Single

    Protected Overloads Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        ' vide--ne pas effacer le fond
    End Sub

    ''' <summary>
    ''' The bound handlers only draw when charge is False, so while charge is still set here the
    ''' three assignments cause no redraw; the one explicit draw comes at the end, just before
    ''' charge is cleared.
    ''' </summary>
    Private Sub Diagramme_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        gtemp.Value = t_min_diag
        ' Tag holds the last accepted value, and gtemp_ValueChanged puts it back when a new value
        ' is rejected.
        gtemp.Tag = gtemp.Value 'attribution d'une valeur à 'Tag' (= "texte" ou objet associé au contrôle)

        dtemp.Value = t_max_diag
        dtemp.Tag = dtemp.Value

        rtemp.Value = r_max_diag
        rtemp.Tag = rtemp.Value

        ' The altitude is kept as text and read back with Val on each redraw; Val gives 0 for text
        ' that does not start with a number.
        Altitude.Text = altit_def

        'init picture base
        'panel 1
        picture_bitmap = New Bitmap(Panel1.Width, Panel1.Height)
        Dim g As Graphics = Graphics.FromImage(picture_bitmap)
        Dim p_black As Pen
        p_black = New Pen(SystemColors.ButtonShadow)
        Dim p_white As Pen
        p_white = New Pen(SystemColors.ControlLightLight)
        Dim p_blackdark As Pen
        p_blackdark = New Pen(SystemColors.ControlDarkDark)
        Dim p_graydark As Pen
        p_graydark = New Pen(SystemColors.ControlDark)

        With g
            .Clear(SystemColors.Control)


            .DrawLine(p_black, 0, 0, 0, Panel1.Height) '*
            .DrawLine(p_black, 0, 0, Panel1.Width, 0) '*
            .DrawLine(p_white, 1, 1, 1, Panel1.Height - 1) '*
            .DrawLine(p_white, 1, 1, Panel1.Width - 1, 1) '*
            .DrawLine(p_blackdark, 0, Panel1.Height - 1, Panel1.Width, Panel1.Height - 1) '*
            .DrawLine(p_blackdark, Panel1.Width - 1, Panel1.Height - 2, Panel1.Width - 1, 1)
            .DrawLine(p_graydark, 1, Panel1.Height - 2, Panel1.Width - 2, Panel1.Height - 2)
            .DrawLine(p_graydark, Panel1.Width - 2, Panel1.Height - 2, Panel1.Width - 2, 2)
            ' Three etched separators, each a ControlDark line next to a ControlLightLight line,
            ' at y 25/26, 128/129 and 229/230, split Panel1 into sections.
            .DrawLine(p_white, 5, 26, Panel1.Width - 5, 26)
            .DrawLine(p_graydark, 5, 25, Panel1.Width - 5, 25)
            .DrawLine(p_white, 5, 128, Panel1.Width - 5, 128)
            .DrawLine(p_graydark, 5, 129, Panel1.Width - 5, 129)
            .DrawLine(p_white, 5, 229, Panel1.Width - 5, 229)
            .DrawLine(p_graydark, 5, 230, Panel1.Width - 5, 230)
            ' Disposing the Graphics ends drawing into picture_bitmap; the bitmap stays in use as
            ' the panel background.
            .Dispose()
        End With
        Panel1.BackgroundImage = picture_bitmap

        'panel 2
        picture_bitmap = New Bitmap(Panel2.Width, Panel2.Height)
        Dim draw_loading As Graphics = Graphics.FromImage(picture_bitmap)
        With draw_loading
            .Clear(SystemColors.Control)

            .DrawLine(p_black, 0, 0, 0, Panel2.Height) '*
            .DrawLine(p_black, 0, 0, Panel2.Width, 0) '*
            .DrawLine(p_white, 1, 1, 1, Panel2.Height - 1) '*
            .DrawLine(p_white, 1, 1, Panel2.Width - 1, 1) '*
            .DrawLine(p_blackdark, 0, Panel2.Height - 1, Panel2.Width, Panel2.Height - 1) '*
            .DrawLine(p_blackdark, Panel2.Width - 1, Panel2.Height - 2, Panel2.Width - 1, 1)
            .DrawLine(p_graydark, 1, Panel2.Height - 2, Panel2.Width - 2, Panel2.Height - 2)
            .DrawLine(p_graydark, Panel2.Width - 2, Panel2.Height - 2, Panel2.Width - 2, 2)
            .Dispose()
        End With
        Panel2.BackgroundImage = picture_bitmap

        ' Both panels shared the four pens, so they are disposed only after both bitmaps are
        ' drawn.
        p_blackdark.Dispose()
        p_graydark.Dispose()
        p_black.Dispose()
        p_white.Dispose()

        LoadCustomCursors()

        ' The first draw uses altit_def directly rather than Altitude.Text.
        trace.diag_ah(fond, Nothing, gtemp.Value, dtemp.Value, rtemp.Value, altit_def)
        charge = False
    End Sub

    ''' <summary>
    ''' fond is stretched to the whole form on every resize; only the redraw is skipped while
    ''' loading or minimised.
    ''' </summary>
    Private Sub Diagramme_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize

        fond.Left = 0 : fond.Top = 0
        fond.Width = Me.Width : fond.Height = Me.Height

        If Not charge And Me.WindowState <> FormWindowState.Minimized Then
            trace.diag_ah(fond, Nothing, gtemp.Value, dtemp.Value, rtemp.Value, Val(Altitude.Text))
        End If
    End Sub

    Private Sub quitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles quitter.Click
        Application.Exit()
        End
    End Sub

    ''' <summary>
    ''' A new lower bound is accepted only if the span stays above 25. For example, with dtemp at
    ''' 50, gtemp may go to 24, but 25 is rolled back to Tag. Assigning the old value back can
    ''' re-enter this handler, after which Tag is refreshed.
    ''' </summary>
    Private Sub gtemp_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gtemp.ValueChanged
        If Not charge Then
            If dtemp.Value - gtemp.Value > 25 Then
                trace.diag_ah(fond, Nothing, gtemp.Value, dtemp.Value, rtemp.Value, Val(Altitude.Text))
            Else
                gtemp.Value = gtemp.Tag 'récupère la valeur dans "Tag"
            End If
            gtemp.Tag = gtemp.Value
        End If
    End Sub

    ''' <summary>
    ''' Same rule from the upper side: dtemp must stay more than 25 above gtemp, so with gtemp at
    ''' -10 the lowest accepted dtemp is 16 and 15 reverts.
    ''' </summary>
    Private Sub dtemp_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtemp.ValueChanged
        If Not charge Then
            If dtemp.Value - gtemp.Value > 25 Then
                trace.diag_ah(fond, Nothing, gtemp.Value, dtemp.Value, rtemp.Value, Val(Altitude.Text))
            Else
                dtemp.Value = dtemp.Tag
            End If
            dtemp.Tag = dtemp.Value
        End If
    End Sub

    ''' <summary>
    ''' Values strictly between 9 and 41 are accepted, which for whole numbers means 10 through 40;
    ''' anything else reverts to Tag.
    ''' </summary>
    Private Sub rtemp_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtemp.ValueChanged
        If Not charge Then
            If rtemp.Value > 9 And rtemp.Value < 41 Then
                trace.diag_ah(fond, Nothing, gtemp.Value, dtemp.Value, rtemp.Value, Val(Altitude.Text))
            Else
                rtemp.Value = rtemp.Tag
            End If
            rtemp.Tag = rtemp.Value
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the default mail handler through the shell with a mailto link.
        Process.Start("mailto:contact@author.example")
    End Sub

    ''' <summary>
    ''' The link turns blue under the pointer, and MouseLeave sets it back to the control colour.
    ''' </summary>
    Private Sub LinkLabel1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LinkLabel1.MouseMove
        LinkLabel1.LinkColor = Color.Blue
    End Sub

    ''' <summary>
    ''' On Enter the altitude is normalised before drawing: empty text, 0, or anything Val reads
    ''' above 3000 becomes "0", so 3500 draws with altitude 0, while negative values pass through
    ''' unchanged.
    ''' </summary>
    Private Sub Altitude_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Altitude.KeyDown
        If e.KeyCode = Keys.Enter Then
            lstfocus(Altitude, 0)
            If Altitude.Text = "" Then
                Altitude.Text = "0"
            End If
            If Val(Altitude.Text) > 3000 Or Val(Altitude.Text) = 0 Then
                Altitude.Text = "0"
            End If
            trace.diag_ah(fond, Nothing, gtemp.Value, dtemp.Value, rtemp.Value, Val(Altitude.Text))
        End If
    End Sub

    ''' <summary>
    ''' Drags Panel2 by this label: the offset between the screen mouse position and the panel
    ''' location is stored on press, and MouseMove keeps that offset while the left button is held.
    ''' </summary>
    Private Sub Label7_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label7.MouseDown
        pos_x = MousePosition.X - Panel2.Left
        pos_y = MousePosition.Y - Panel2.Top
    End Sub

    Private Sub Label7_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label7.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Panel2.Left = MousePosition.X - pos_x
            Panel2.Top = MousePosition.Y - pos_y
        End If
    End Sub

    ''' <summary>
    ''' Hiding the panel also returns it to 115, 40, so the next time it is shown it ignores any
    ''' earlier dragging.
    ''' </summary>
    Private Sub com_param_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles com_param.Click
        Panel2.Visible = Not Panel2.Visible
        If Not Panel2.Visible Then
            Panel2.Left = 115 : Panel2.Top = 40
        End If
    End Sub

    Dim t_min_zoom As Integer
    Dim r_max_zoom As Integer
    Dim hmouse As Single

    ''' <summary>
    ''' In zoom mode, left clicks step bouton_diag through 1 and 2, storing the top-left corner and
    ''' then the bottom-right corner; a right click cancels at any point and shows Panel1 again.
    ''' </summary>
    Private Sub fond_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fond.MouseDown
        If zoom_diag Then
            If (e.Button = Windows.Forms.MouseButtons.Left) Then
                bouton_diag = bouton_diag + 1
                If bouton_diag > 2 Then bouton_diag = 0
                fond.Cursor = Cursors.Cross
            End If
            If (e.Button = Windows.Forms.MouseButtons.Right) Then
                bouton_diag = 0
                fond.Cursor = Cursors.Default
                zoom.Cursor = Cursors.Default
                zoom_diag = False
                Panel1.Visible = True
                fond.Refresh()
                Exit Sub
            End If
            If bouton_diag = 1 Then
                xm_diag(1) = e.X : ym_diag(1) = e.Y
            End If
            If bouton_diag = 2 Then
                xm_diag(2) = e.X : ym_diag(2) = e.Y
            End If
            If bouton_diag >= 2 Then
                ' The pixel x is turned back into a temperature with gtemp as the left origin. Mod
                ' on an Integer keeps the sign, so the value is cut toward zero to a multiple of
                ' 5. For example, with fx 10, xini 50 and gtemp 0, x 283 gives 23.3, then 23, then
                ' 20, while -7 becomes -5.
                t_min_zoom = ((xm_diag(1) - xini) + (fx * gtemp.Value)) / fx
                If (t_min_zoom Mod 5 <> 0) Then
                    t_min_zoom = t_min_zoom - (t_min_zoom Mod 5)
                End If
                t_max_zoom = ((xm_diag(2) - xini) + (fx * gtemp.Value)) / fx
                If (t_max_zoom Mod 5 <> 0) Then
                    t_max_zoom = t_max_zoom - (t_max_zoom Mod 5)
                End If
                ' The humidity ceiling comes from the first click's y, the top edge of the box;
                ' the second click's y is not used.
                r_max_zoom = (ymax - ym_diag(1)) / fy
                ' The box must meet the same span and ceiling rules as the spin handlers; accepted
                ' values are pushed through the bound controls, whose ValueChanged handlers check
                ' and draw, while a refused box only refreshes fond to erase the rectangle.
                If ((t_max_zoom - t_min_zoom) > 25 And r_max_zoom > 9) Then
                    gtemp.Value = t_min_zoom
                    dtemp.Value = t_max_zoom
                    rtemp.Value = r_max_zoom
                Else
                    fond.Refresh()
                End If

                ' Zoom mode ends after the second click whether or not the box was accepted.
                bouton_diag = 0
                zoom_diag = False
                fond.Cursor = Cursors.Default
                zoom.Cursor = Cursors.Default
                Panel1.Visible = True
            End If
        End If
    End Sub

    'curseur
    Dim t_max_zoom As Integer
    Dim hrmouse As Single

    ''' <summary>
    ''' These two lines invert the chart mapping: x starts at xini for gtemp with fx pixels per
    ''' degree, and y grows downward from ymax with fy pixels per unit of humidity ratio. For
    ''' example, with fx 10, xini 50 and gtemp 0, x 283 reads as 23.3 °C.
    ''' </summary>
    Private Sub fond_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fond.MouseMove
        'pour être plus rapide
        tmouse = (e.X - xini + (fx * gtemp.Value)) / fx
        rmouse = (ymax - e.Y) / fy
        ' tmouse and rmouse are computed on every move because the zoom code below needs them even
        ' when Panel2 is hidden.
        hrmouse = hr_ts_r(Val(Altitude.Text), tmouse, rmouse)
        hmouse = h_ts_r(tmouse, rmouse)
        If Panel2.Visible = True And Not zoom_diag Then
            ' Readings are shown only while hrmouse is at most 300.2 and the humidity is not
            ' negative; otherwise every field is cleared.
            If hrmouse <= 300.2 And rmouse >= 0 Then 'humidité relative en %
                fond.Cursor = Cursors.Cross
                val0.Text = " Température sèche : " + arrondi(tmouse).ToString + " °C"
                val1.Text = " Humidité relative : " + Math.Round(hrmouse, 1).ToString + " %"
                val2.Text = " Enthalpie spécifique : " + arrondi(hmouse).ToString + " kJ/kgas"
                val3.Text = " Humidité absolue : " + arrondi(rmouse).ToString + " geau/kgas"
                ' Wet-bulb temperature, dew point and specific volume are derived from temperature
                ' and relative humidity rather than from rmouse, with the altitude read afresh on
                ' each call.
                val4.Text = " Température humide : " + arrondi(th_ts_fi(Val(Altitude.Text), tmouse, hrmouse)).ToString + " °C"
                val5.Text = " Température de rosée : " + arrondi(tr_ts_fi(tmouse, hrmouse)).ToString + " °C"
                val6.Text = " Volume massique : " & Math.Round(vm_ts_fi(Val(Altitude.Text), tmouse, hrmouse), 3) & " m3/kgas"
                val7.Text = " Pression de vapeur saturante : " & Math.Round(pvs(tmouse), 1) & " Pa"
                val8.Text = " Pression partielle de vapeur : " & Math.Round(ppv_r(Val(Altitude.Text), rmouse), 1) & " Pa"
            Else
                fond.Cursor = Cursors.Default
                val0.Text = ""
                val1.Text = ""
                val2.Text = ""
                val3.Text = ""
                val4.Text = ""
                val5.Text = ""
                val6.Text = ""
                val7.Text = ""
                val8.Text = ""
            End If
        End If

        ' The rubber band is drawn only while the pointer is below and to the right of the first
        ' corner; Graphics.FromHwnd draws straight onto fond's window, so nothing is stored in
        ' fond.Image.
        If e.X > xm_diag(1) And e.Y > ym_diag(1) And bouton_diag = 1 And zoom_diag Then
            Dim cadre As Graphics = Graphics.FromHwnd(fond.Handle)
            ' Humidity is clamped to 0 through rtemp; past the right bound the pointer itself is
            ' moved 50 pixels inside the right edge, which sits at xini plus fx times the span.
            If rmouse > rtemp.Value Then rmouse = rtemp.Value
            If rmouse < 0 Then rmouse = 0
            ' If the pointer is left of the chart, the first corner snaps to the left edge xini.
            If tmouse < gtemp.Value Then
                xm_diag(1) = xini
                ControlPaint.DrawFocusRectangle(cadre, lprect)
            End If
            If tmouse > dtemp.Value Then
                tmouse = dtemp.Value

                Dim b As System.Drawing.Point = New System.Drawing.Point(xini + (fx * (dtemp.Value - gtemp.Value)) - 50, e.Y)
                Cursor.Position = fond.PointToScreen(b)
            End If

            lprect.X = xm_diag(1)
            lprect.Y = ym_diag(1)
            lprect.Width = e.X - xm_diag(1)
            lprect.Height = e.Y - ym_diag(1)
            ' Refresh repaints fond from its image and wipes the previous frame, so only the
            ' rectangle drawn after it stays visible.
            ControlPaint.DrawFocusRectangle(cadre, lprect)
            fond.Refresh()
            ControlPaint.DrawFocusRectangle(cadre, lprect)
            cadre.Dispose()
        End If
    End Sub


    Private Sub copie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles copie.Click
        ' Copies the image fond currently holds; printed output is drawn separately on the page.
        Clipboard.SetImage(fond.Image)
    End Sub

    ''' <summary>
    ''' Restores the bounds set at load and leaves zoom mode; the final draw covers the case where
    ''' the bound handlers did not draw.
    ''' </summary>
    Private Sub cent_p_cent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cent_p_cent.Click
        zoom_diag = False
        fond.Cursor = Cursors.Default
        zoom.Cursor = Cursors.Default
        gtemp.Value = t_min_diag
        dtemp.Value = t_max_diag
        rtemp.Value = r_max_diag

        trace.diag_ah(fond, Nothing, gtemp.Value, dtemp.Value, rtemp.Value, Val(Altitude.Text))
    End Sub

    ''' <summary>
    ''' Hiding both panels leaves clicks on fond to the zoom logic; Panel1 returns when the zoom
    ''' ends or is cancelled, and Panel2 stays hidden until com_param is clicked.
    ''' </summary>
    Private Sub zoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zoom.Click
        zoom_diag = True
        fond.Cursor = customCursors
        zoom.Cursor = customCursors
        Panel1.Visible = False
        Panel2.Visible = False
    End Sub

    ''' <summary>
    ''' caract_imprimante must run first, because it fills the shared margin, resolution and colour
    ''' values and sets erreurimprimante, which here blocks Print. Any exception, including one from
    ''' the dialog, is reported as a printer error.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim result As DialogResult
        Try
            result = PrintDialog1.ShowDialog()
            If (result = Windows.Forms.DialogResult.OK) Then
                caract_imprimante()
                Prt_diag.DefaultPageSettings.Landscape = True
                If Not erreurimprimante Then
                    Prt_diag.Print()
                End If
            End If
        Catch excpt As Exception
            MessageBox.Show("Imprimante non installée ou non valide", excpt.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Queries the printer named in Prt_diag through a measurement Graphics and GDI GetDeviceCaps.
    ''' Pixel sizes are divided by dots per inch and multiplied by 100 to give hundredths of an
    ''' inch, the unit of .NET page settings; for example, 4800 printable pixels at 600 dpi give
    ''' 800.
    ''' </summary>
    Public Sub caract_imprimante()
        Dim myGraphic As Graphics
        Dim lngDevCapsHdc As IntPtr
        Dim lngDevCapsHdc_int As Int32
        Dim bColour As Boolean
        Dim lngBitsPerPixel As Integer

        Dim ps As New Printing.PrinterSettings
        DefaultPrinter = Prt_diag.PrinterSettings.PrinterName

        If ps.PrinterName = "" Then
            erreurimprimante = True
        End If
        ps.PrinterName = DefaultPrinter 'PrintDoc.PrinterSettings.PrinterName

        myGraphic = ps.CreateMeasurementGraphics

        ' The HDC is released before the Graphics is disposed, at the end of the method.
        lngDevCapsHdc = myGraphic.GetHdc()

        lngDevCapsHdc_int = lngDevCapsHdc.ToInt64

        erreurimprimante = False
        If ps.DefaultPageSettings.PrinterSettings.IsValid = False Then
            erreurimprimante = True
        End If

        bColour = ps.DefaultPageSettings.PrinterSettings.SupportsColor
        lngBitsPerPixel = GetDeviceCaps(lngDevCapsHdc_int, BITSPIXEL)

        ' colprint is 2 for colour at 24 bits or more, 1 for 8-bit colour and 0 without colour
        ' support; other colour depths leave it unchanged.
        If bColour Then
            If lngBitsPerPixel >= 24 Then colprint = 2
            If lngBitsPerPixel = 8 Then colprint = 1
        Else
            colprint = 0
        End If

        dpiX = GetDeviceCaps(lngDevCapsHdc_int, LOGPIXELSX)
        dpiY = GetDeviceCaps(lngDevCapsHdc_int, LOGPIXELSY)

        Marge_gauche = GetDeviceCaps(lngDevCapsHdc_int, PHYSICALOFFSETX) * 100 / dpiX
        Marge_haut = GetDeviceCaps(lngDevCapsHdc_int, PHYSICALOFFSETY) * 100 / dpiY
        LargeurAireImprimable = GetDeviceCaps(lngDevCapsHdc_int, HORZRES) * 100 / dpiX
        HauteurAireImprimable = GetDeviceCaps(lngDevCapsHdc_int, VERTRES) * 100 / dpiY
        PhysWidth = GetDeviceCaps(lngDevCapsHdc_int, PHYSICALWIDTH) * 100 / dpiX
        PhysHeight = GetDeviceCaps(lngDevCapsHdc_int, PHYSICALHEIGHT) * 100 / dpiY
        ' Right and bottom margins are what remains of the physical page after the offset and
        ' printable size; for example, 850 wide with an offset of 25 and 800 printable leaves 25.
        Marge_droite = PhysWidth - LargeurAireImprimable - Marge_gauche
        Marge_bas = PhysHeight - HauteurAireImprimable - Marge_haut

        myGraphic.ReleaseHdc(lngDevCapsHdc)
        myGraphic.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the chart with the screen's bounds and altitude, passing the page Graphics in place of
    ''' the control; HasMorePages is left unset, so one page is printed.
    ''' </summary>
    Private Sub Prt_diag_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles Prt_diag.PrintPage
        trace.diag_ah(Nothing, e.Graphics, gtemp.Value, dtemp.Value, rtemp.Value, Val(Altitude.Text))
    End Sub

    Private Sub LinkLabel1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel1.MouseLeave
        LinkLabel1.LinkColor = SystemColors.Control
    End Sub



    ''' <summary>
    ''' Setting charge before showing preferences makes the bound and resize handlers skip drawing
    ''' for as long as it stays True.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        charge = True
        preferences.Show()
    End Sub
End Class
