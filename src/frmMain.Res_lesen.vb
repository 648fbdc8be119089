' Reads every display setting and image from two resource managers and stores them in the form's
' shared fields: rm holds layout, text, logos and holiday loads, and rm_Fahrzeugbild holds the
' vehicle, rail, load and unloading animation. The screen aspect ratio picks between the normal
' and the 16:9 variants of the track image and logo positions. The track image is scaled to the
' screen, and the obstacle grid cell size is derived from it. Vehicle, rail and load are then
' shrunk by one common factor when they would not fit into one cell. The order of steps matters,
' because later values are computed from earlier ones. The method ends by preparing the
' transparent, resized frame bitmaps and the off-screen drawing surfaces used elsewhere.
Imports System.IO
Imports System.Environment
Imports System.Resources

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub Res_lesen()
        'Resourcen-Files entweder aus default-Ressource-File oder fest installierter Ressourcen-Datei
        'laden, abhängig von der eingestellten ResourcenID
        ResourcenID = rm.GetObject("ResourcenID").ToString
        Sonstiges = rm.GetObject("Sonstiges").ToString
        ' Round-trips through CBool, so any text CBool accepts ("True", "False" or numeric text)
        ' is stored in normalized Boolean text form. Other text throws InvalidCastException.
        Kommerziell = CStr(CBool(rm.GetObject("Kommerziell").ToString))
        Wert = rm.GetObject("Wert").ToString
        ' These grid counts must be read before the aspect check below, which may overwrite the
        ' horizontal count. They must also be read before ReDim Position and the cell size
        ' calculation that use them.
        Wuerfel_Waagerecht = CInt(rm.GetObject("Wuerfel_waagerecht").ToString)
        Wuerfel_Senkrecht = CInt(rm.GetObject("Wuerfel_senkrecht").ToString)
        Wiederholungspause = CInt(rm.GetObject("Wiederholungspause").ToString)
        ' Like every ToString-then-convert read in this method, this throws NullReferenceException
        ' if the resource key is absent, because GetObject then returns Nothing.
        Hintergrundfarbe = Integer.Parse(rm.GetObject("Hintergrundfarbe").ToString) 'Hintergrundfarbe überschreiben (durch die internationale Integer.Parse - Methode wird das Problem mit den Punkten oder Kommas als 1000er-Trennzeichen umgangen 
        'Wenn Screen-Verhältnis kleiner als 1:1,5, dann das normale Gleisplanbild laden, sonst das Gleisplanbild mit dem 16:9-Seitenverhältnis
        If (ScreenBreite / ScreenHoehe) < 1.5 Then
            ' Narrow screens, for example 1280x1024 with a ratio of 1.25, take this branch.
            ' 1920x1080 gives about 1.78 and takes the 16:9 image instead.
            Gleisbild.BackgroundImage = rm.GetObject("Gleisplanbild")
            ' With equal counts on both axes, the cells on a narrow screen come out nearly square.
            ' For example, 1280/10 and 1024/10 give 128 and 102 before the +1 below.
            Wuerfel_Waagerecht = Wuerfel_Senkrecht 'Und die Hindernisse mit gleicher Breite und Höhe skalieren
        Else
            Gleisbild.BackgroundImage = rm.GetObject("Gleisplanbild16zu9")
        End If
        'Wenn die UserID bei der Installation eingegeben wurde, so wird ein vorhandenes Benutzerbild (so vorhanden) geladen und angezeigt.
        If (ResourcenID = "USE") And (System.IO.File.Exists(Aplikationspfad & UserBildDatei)) Then
            ' Replaces the resource image only when the user-text mode is set and the file exists.
            ' Otherwise the aspect-based choice above stays in effect.
            Gleisbild.BackgroundImage = System.Drawing.Image.FromFile(Aplikationspfad & UserBildDatei)
        End If

        ' The factors are taken from the unscaled image, so they must be computed before the
        ' ZoomImage call replaces it. For example, a 1600-wide image on a 1920-wide screen gives
        ' FaktorX = 1.2.
        FaktorX = ScreenBreite / Gleisbild.BackgroundImage.Width
        FaktorY = ScreenHoehe / Gleisbild.BackgroundImage.Height
        Gleisbild.BackgroundImage = ZoomImage(Gleisbild.BackgroundImage, ScreenBreite, ScreenHoehe)
        ' VB ReDim takes upper bounds, so this gives (Wuerfel_Waagerecht+1) x
        ' (Wuerfel_Senkrecht+1) elements. Any earlier contents are discarded.
        ReDim Position(Wuerfel_Waagerecht, Wuerfel_Senkrecht)
        WDPLogo_anzeigen = CBool(rm.GetObject("WDPLogo_anzeigen").ToString)
        WDPLogo_Abspann = CBool(rm.GetObject("WDPLogo_Abspann").ToString)
        WDP_Logo.BackgroundImage = rm.GetObject("WDPLogo")
        If Not IsNothing(WDP_Logo.BackgroundImage) Then
            'Bitmap transparent machen
            oBitmap = WDP_Logo.BackgroundImage
            ' Every pixel with the same colour as the top-left one becomes transparent. The
            ' resource must therefore be a Bitmap, because oBitmap is assigned from the control's
            ' Image.
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            WDP_Logo.BackgroundImage = oBitmap
            'Auf die Größe des Bildes in der Ressource anpassen
            WDP_Logo.Width = WDP_Logo.BackgroundImage.Width
            ' The control is sized to the logo's native pixel size, with no screen scaling
            ' applied.
            WDP_Logo.Height = WDP_Logo.BackgroundImage.Height
        End If
        'Lage der Logos und Texte je nach Seitenverhältnis des Bildschirms
        If (ScreenBreite / ScreenHoehe) < 1.5 Then
            ' Uses the same 1.5 threshold as the track image choice, so positions always match the
            ' track image variant chosen above, unless a user image replaced it.
            xPos_WDPLogo = CInt(rm.GetObject("xPos_WDPLogo").ToString)
            yPos_WDPLogo = CInt(rm.GetObject("yPos_WDPLogo").ToString)
            xPos_Logo2 = CInt(rm.GetObject("xPos_Logo2").ToString)
            yPos_Logo2 = CInt(rm.GetObject("yPos_Logo2").ToString)
            xPos_Logo3 = CInt(rm.GetObject("xPos_Logo3").ToString)
            yPos_Logo3 = CInt(rm.GetObject("yPos_Logo3").ToString)
            xPos_Logo4 = CInt(rm.GetObject("xPos_Logo4").ToString)
            yPos_Logo4 = CInt(rm.GetObject("yPos_Logo4").ToString)
            xPos_Username = CInt(rm.GetObject("xPos_Username").ToString)
            yPos_Username = CInt(rm.GetObject("yPos_Username").ToString)
            xPos_Zugname = CInt(rm.GetObject("xPos_Zugname").ToString)
            yPos_Zugname = CInt(rm.GetObject("yPos_Zugname").ToString)
            xPos_Gleisplanname = CInt(rm.GetObject("xPos_Gleisplanname").ToString)
            yPos_Gleisplanname = CInt(rm.GetObject("yPos_Gleisplanname").ToString)
        Else ' 16zu9 und auch breiter -> z.B. WIDE-Screen 21:9
            ' Every ratio of 1.5 or wider, including 21:9, reads the keys with the _16zu9 suffix.
            xPos_WDPLogo = CInt(rm.GetObject("xPos_WDPLogo_16zu9").ToString)
            yPos_WDPLogo = CInt(rm.GetObject("yPos_WDPLogo_16zu9").ToString)
            xPos_Logo2 = CInt(rm.GetObject("xPos_Logo2_16zu9").ToString)
            yPos_Logo2 = CInt(rm.GetObject("yPos_Logo2_16zu9").ToString)
            xPos_Logo3 = CInt(rm.GetObject("xPos_Logo3_16zu9").ToString)
            yPos_Logo3 = CInt(rm.GetObject("yPos_Logo3_16zu9").ToString)
            xPos_Logo4 = CInt(rm.GetObject("xPos_Logo4_16zu9").ToString)
            yPos_Logo4 = CInt(rm.GetObject("yPos_Logo4_16zu9").ToString)
            xPos_Username = CInt(rm.GetObject("xPos_Username_16zu9").ToString)
            yPos_Username = CInt(rm.GetObject("yPos_Username_16zu9").ToString)
            xPos_Zugname = CInt(rm.GetObject("xPos_Zugname_16zu9").ToString)
            yPos_Zugname = CInt(rm.GetObject("yPos_Zugname_16zu9").ToString)
            xPos_Gleisplanname = CInt(rm.GetObject("xPos_Gleisplanname_16zu9").ToString)
            yPos_Gleisplanname = CInt(rm.GetObject("yPos_Gleisplanname_16zu9").ToString)
        End If
        ' If the resource is absent, the control has no image and the transparency step is
        ' skipped. The display flag below is still read.
        Logo2.BackgroundImage = rm.GetObject("Logo2")
        If Not IsNothing(Logo2.BackgroundImage) Then
            'Bitmap transparent machen
            oBitmap = Logo2.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Logo2.BackgroundImage = oBitmap
        End If
        ' Unlike most Boolean reads here, the object is converted directly and not through
        ' ToString.
        Logo2_anzeigen = CBool(rm.GetObject("Logo2_anzeigen"))
        '-----------
        Logo3.BackgroundImage = rm.GetObject("Logo3")
        If Not IsNothing(Logo3.BackgroundImage) Then
            'Bitmap transparent machen
            oBitmap = Logo3.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Logo3.BackgroundImage = oBitmap
        End If
        Logo3_anzeigen = CBool(rm.GetObject("Logo3_anzeigen"))
        '-----------
        Logo4.BackgroundImage = rm.GetObject("Logo4")
        If Not IsNothing(Logo4.BackgroundImage) Then
            'Bitmap transparent machen
            oBitmap = Logo4.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Logo4.BackgroundImage = oBitmap
        End If
        Logo4_anzeigen = CBool(rm.GetObject("Logo4_anzeigen"))
        '---------------------------------------------------------------
        OsternLadung_anzeigen = CBool(rm.GetObject("OsternLadung_anzeigen").ToString)
        ' The Boolean field name differs from the resource key: HalloweenLadung_anzeigen feeds
        ' Halloween_anzeigen.
        Halloween_anzeigen = CBool(rm.GetObject("HalloweenLadung_anzeigen").ToString)
        KarnevalLadung_anzeigen = CBool(rm.GetObject("KarnevalLadung_anzeigen").ToString)
        WeihnachtenLadung_anzeigen = CBool(rm.GetObject("WeihnachtenLadung_anzeigen").ToString)
        NeujahrLadung_anzeigen = CBool(rm.GetObject("NeujahrLadung_anzeigen").ToString)
        'Festtage ermitteln -----------------------------------------------------------
        OsternOk = Ostern()
        HalloweenOk = Halloween()
        KarnevalOK = Karneval()
        WeihnachtenOk = Weihnachten()
        NeujahrOk = Neujahr()
        ' All five holiday images are assigned whether or not their holiday is active. Only the
        ' selection further down decides which one is shown.
        OsternBMP.BackgroundImage = rm.GetObject("OsternLadung")
        HalloweenBMP.BackgroundImage = rm.GetObject("HalloweenLadung")
        KarnevalBMP.BackgroundImage = rm.GetObject("KarnevalLadung")
        WeihnachtenBMP.BackgroundImage = rm.GetObject("WeihnachtenLadung")
        NeujahrBMP.BackgroundImage = rm.GetObject("NeujahrLadung")
        '-----------------------------------------------------------------------------------
        Ladung_anzeigen = CBool(rm_Fahrzeugbild.GetObject("Ladung_anzeigen").ToString)
        xPosLadung = CInt(rm_Fahrzeugbild.GetObject("xPosLadung").ToString)
        yPosLadung = CInt(rm_Fahrzeugbild.GetObject("yPosLadung").ToString)
        Ladungsbreite = CInt(rm_Fahrzeugbild.GetObject("Ladungsbreite").ToString)
        Ladungshoehe = CInt(rm_Fahrzeugbild.GetObject("Ladungshoehe").ToString)
        ' The user text replaces the resource display name only in USE mode, and only when it is
        ' 15 to 40 characters long. Shorter or longer text falls back to Anzeigename.
        If (ResourcenID = "USE") And (Len(UserText) > 14) And (Len(UserText) < 41) Then
            DrawingText = "  *  " & UserText
        Else
            DrawingText = "  *  " & rm.GetObject("Anzeigename").ToString
        End If
        Gleisplanname = rm.GetObject("Gleisplanname").ToString
        Gleisplanname_anzeigen = CBool(rm.GetObject("Gleisplanname_anzeigen").ToString)
        Username = rm.GetObject("Username").ToString
        Username_anzeigen = CBool(rm.GetObject("Username_anzeigen").ToString)
        Zugname = rm.GetObject("Zugname").ToString
        Zugname_anzeigen = CBool(rm.GetObject("Zugname_anzeigen").ToString)
        ' Font settings are kept as raw resource text; they are converted wherever they are used.
        Schriftfarbe = Integer.Parse(rm.GetObject("Schriftfarbe").ToString) 'Schriftfarbe überschreiben (durch die internationale Integer.Parse - Methode wird das Problem mit den Punkten oder Kommas als 1000er-Trennzeichen umgangen 
        Schriftart = rm.GetObject("Schriftart").ToString
        Fettschrift = rm.GetObject("Fettschrift").ToString
        Schriftgroesse = rm.GetObject("Schriftgroesse").ToString
        Unterstrichen = rm.GetObject("Unterstrichen").ToString
        Kursivschrift = rm.GetObject("Kursivschrift").ToString
        Versionsinfo = rm.GetObject("Versionsinfo").ToString
        ' Only the first character of the version text is used. For example, "3.2" gives 3. Empty
        ' text throws ArgumentOutOfRangeException, and a non-digit first character throws
        ' FormatException.
        VersionsNummer = Convert.ToInt16(Versionsinfo.Substring(0, 1))
        HintergrundLogo.BackgroundImage = rm.GetObject("Hintergrundlogo")
        ' The egg bitmaps and counts are read only when the display flag is set. Otherwise the
        ' fields keep whatever they held before.
        Esteregganzeige = CBool(rm.GetObject("Esteregg_anzeigen").ToString)
        If Esteregganzeige Then
            bitmapEsteregg = rm.GetObject("Esteregg")
            bitmapEsteregg2 = rm.GetObject("Esteregg2")
            AnzahlEsteregg = CInt(rm.GetObject("AnzahlEsteregg").ToString)
            AnzahlEsteregg2 = CInt(rm.GetObject("AnzahlEsteregg2").ToString)
        End If
        Erstellungsdatum = rm.GetObject("Erstellungsdatum").ToString

        'Damit bei Mondlandschaften auch ebene Hindernisse möglich sind, muss bei ebener Anzeige die Würfelgröße der Hindernisse
        '1 breiter und höher sein als der Bildschirm, der Hintergrund wird dann Transparent, wenn der Lokhintergrund als erstes
        'Pixel (auf dem 0,0-Punkt gewählt wird)
        Wuerfelbreite = CInt(Int(ScreenBreite / Wuerfel_Waagerecht) + 1)
        ' Int truncates before the +1. For example, 1920/16 = 120 gives a width of 121, and
        ' 1080/10 = 108 gives a height of 109, so the cells together always cover at least the
        ' whole screen.
        Wuerfelhoehe = CInt(Int(ScreenHoehe / Wuerfel_Senkrecht) + 1)
        'Zuganimation einlesen
        '----------------------------------------------------------------
        Zug_Animation = CInt(rm_Fahrzeugbild.GetObject("Zug_Animation").ToString)
        Stepweite = CInt(rm_Fahrzeugbild.GetObject("Stepweite").ToString)
        Lokbreite = CInt(rm_Fahrzeugbild.GetObject("Lokbreite").ToString)
        ' Normalized through CInt, so the stored text is always an integer. Non-numeric text
        ' throws here.
        Zuggeschwindigkeit = CStr(CInt(rm_Fahrzeugbild.GetObject("Zuggeschwindigkeit").ToString))
        Lokhoehe = CInt(rm_Fahrzeugbild.GetObject("Lokhoehe").ToString)
        ' Stored as integer text, but it is used arithmetically in the fit check below, which
        ' relies on VB's implicit conversion of numeric strings.
        Schienenhoehe = CStr(CInt(rm_Fahrzeugbild.GetObject("Schienenhoehe").ToString))
        Schienenebene = CBool(rm_Fahrzeugbild.GetObject("Schienenebene").ToString)
        Schienenbild.BackgroundImage = rm_Fahrzeugbild.GetObject("Schiene")
        Using Aufloesung As Graphics = Schienenbild.CreateGraphics
            ' The Graphics object only supplies the resolution for the new bitmap. It is disposed
            ' at End Using, while the bitmap lives on in the field.
            Tempbild_Schiene = New Bitmap(ScreenBreite, Schienenbild.BackgroundImage.Height, Aufloesung)
        End Using
        ' This Graphics object is kept in a field and is not disposed here.
        Tempgrafik_Schiene = Graphics.FromImage(Tempbild_Schiene)
        Tempgrafik_Schiene.Clear(Color.White)
        ' The source rectangle covers the whole rail image, so each tile is copied 1:1 without
        ' scaling.
        Dim Quellrechteck_Schiene As New Rectangle(0, 0, Schienenbild.BackgroundImage.Width, Schienenbild.BackgroundImage.Height)
        ' Die Schiene 1:1 in das Bild kopieren (Solange, bis das Feld gefüllt ist.)
        For Schleife_A = 0 To ScreenBreite Step Schienenbild.BackgroundImage.Width
            ' With a tile width of 200 on a 1920 screen, Schleife_A takes the values 0, 200 up to
            ' 1800, giving 10 tiles. The last tile runs past the bitmap edge and is clipped. The
            ' rail image must be wider than 0, or the step would never advance.
            Dim Abschnitt As New Rectangle(Schleife_A, 0, Schienenbild.BackgroundImage.Width, Schienenbild.BackgroundImage.Height)
            ' In this DrawImage overload the first rectangle is the destination and the second the
            ' source, so Abschnitt places the tile and Quellrechteck_Schiene selects the whole rail
            ' image.
            Tempgrafik_Schiene.DrawImage(Schienenbild.BackgroundImage, Abschnitt, Quellrechteck_Schiene, GraphicsUnit.Pixel)
        Next 'Hier reicht die Schleife bis zur vollen Bildschirmgröße, nicht durch die Würfelanzahl gesteuert.
        ' The first tile covers (0,0), so the transparency colour is the rail image's own top-left
        ' pixel and not the white used to clear the bitmap.
        Tempbild_Schiene.MakeTransparent(Tempbild_Schiene.GetPixel(0, 0))
        Schienenbild.BackgroundImage = Tempbild_Schiene
        'Wenn Lok und Schiene höher als ein Würfel sind, alles mit dem Faktor verkleinern
        If (Lokhoehe + Schienenbild.BackgroundImage.Height - Schienenhoehe) > Wuerfelhoehe Then
            ' In that example, Faktor = 140/109 ≈ 1.284. A locomotive 400 wide then becomes
            ' CInt(311.5) = 312 (banker's rounding), and 120 high becomes 93.
            Faktor = (Lokhoehe + Schienenbild.BackgroundImage.Height - Schienenhoehe) / Wuerfelhoehe
            Lokbreite = CInt(Lokbreite / Faktor)
            Lokhoehe = CInt(Lokhoehe / Faktor)
            ' The rail keeps the full screen width, and only its height is divided by the factor.
            Schienenbild.BackgroundImage = ZoomImage(Schienenbild.BackgroundImage, ScreenBreite, CInt(Schienenbild.BackgroundImage.Height / Faktor))
            Schienenhoehe = CStr(Schienenhoehe / Faktor)
            Ladungsbreite = CInt(Ladungsbreite / Faktor)
            Ladungshoehe = CInt(Ladungshoehe / Faktor)
            xPosLadung = CInt(xPosLadung / Faktor)
            ' The load offsets are scaled by the same factor, so the load stays in the same place
            ' relative to the shrunken vehicle.
            yPosLadung = CInt(yPosLadung / Faktor)
        Else
            ' Setting Faktor to 1 makes every later division by Faktor neutral, including the
            ' unload point and the eight unload positions.
            Faktor = 1
        End If
        If Zug_Animation > 0 Then
            ' Right-facing frames use resource numbers 1 to 8, and the matching left-facing frames
            ' use 9 to 16. Each block below loads one pair, so Zug_Animation = 3 loads "Zug 1" to
            ' "Zug 3" and "Zug 9" to "Zug 11".
            Lokbild_R_Takt1.BackgroundImage = rm_Fahrzeugbild.GetObject("Zug 1")
            oBitmap = Lokbild_R_Takt1.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Lokbild_R_Takt1.BackgroundImage = oBitmap
            ' The frame is made transparent first and then scaled to the locomotive size, which
            ' may already have been reduced by Faktor.
            Lokbild_R_Takt1.BackgroundImage = ZoomImage(Lokbild_R_Takt1.BackgroundImage, Lokbreite, Lokhoehe)
            Lokbild_L_Takt1.BackgroundImage = rm_Fahrzeugbild.GetObject("Zug 9")
            oBitmap = Lokbild_L_Takt1.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Lokbild_L_Takt1.BackgroundImage = oBitmap
            Lokbild_L_Takt1.BackgroundImage = ZoomImage(Lokbild_L_Takt1.BackgroundImage, Lokbreite, Lokhoehe)
        End If
        If Zug_Animation > 1 Then
            Lokbild_R_Takt2.BackgroundImage = rm_Fahrzeugbild.GetObject("Zug 2")
            oBitmap = Lokbild_R_Takt2.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Lokbild_R_Takt2.BackgroundImage = oBitmap
            Lokbild_R_Takt2.BackgroundImage = ZoomImage(Lokbild_R_Takt2.BackgroundImage, Lokbreite, Lokhoehe)
            Lokbild_L_Takt2.BackgroundImage = rm_Fahrzeugbild.GetObject("Zug 10")
            oBitmap = Lokbild_L_Takt2.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Lokbild_L_Takt2.BackgroundImage = oBitmap
            Lokbild_L_Takt2.BackgroundImage = ZoomImage(Lokbild_L_Takt2.BackgroundImage, Lokbreite, Lokhoehe)
        End If
        If Zug_Animation > 2 Then
            Lokbild_R_Takt3.BackgroundImage = rm_Fahrzeugbild.GetObject("Zug 3")
            oBitmap = Lokbild_R_Takt3.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Lokbild_R_Takt3.BackgroundImage = oBitmap
            Lokbild_R_Takt3.BackgroundImage = ZoomImage(Lokbild_R_Takt3.BackgroundImage, Lokbreite, Lokhoehe)
            Lokbild_L_Takt3.BackgroundImage = rm_Fahrzeugbild.GetObject("Zug 11")
            oBitmap = Lokbild_L_Takt3.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Lokbild_L_Takt3.BackgroundImage = oBitmap
            Lokbild_L_Takt3.BackgroundImage = ZoomImage(Lokbild_L_Takt3.BackgroundImage, Lokbreite, Lokhoehe)
        End If
        If Zug_Animation > 3 Then
            Lokbild_R_Takt4.BackgroundImage = rm_Fahrzeugbild.GetObject("Zug 4")
            oBitmap = Lokbild_R_Takt4.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Lokbild_R_Takt4.BackgroundImage = oBitmap
            Lokbild_R_Takt4.BackgroundImage = ZoomImage(Lokbild_R_Takt4.BackgroundImage, Lokbreite, Lokhoehe)
            Lokbild_L_Takt4.BackgroundImage = rm_Fahrzeugbild.GetObject("Zug 12")
            oBitmap = Lokbild_L_Takt4.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Lokbild_L_Takt4.BackgroundImage = oBitmap
            Lokbild_L_Takt4.BackgroundImage = ZoomImage(Lokbild_L_Takt4.BackgroundImage, Lokbreite, Lokhoehe)
        End If
        If Zug_Animation > 4 Then
            Lokbild_R_Takt5.BackgroundImage = rm_Fahrzeugbild.GetObject("Zug 5")
            oBitmap = Lokbild_R_Takt5.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Lokbild_R_Takt5.BackgroundImage = oBitmap
            Lokbild_R_Takt5.BackgroundImage = ZoomImage(Lokbild_R_Takt5.BackgroundImage, Lokbreite, Lokhoehe)
            Lokbild_L_Takt5.BackgroundImage = rm_Fahrzeugbild.GetObject("Zug 13")
            oBitmap = Lokbild_L_Takt5.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Lokbild_L_Takt5.BackgroundImage = oBitmap
            Lokbild_L_Takt5.BackgroundImage = ZoomImage(Lokbild_L_Takt5.BackgroundImage, Lokbreite, Lokhoehe)
        End If
        If Zug_Animation > 5 Then
            Lokbild_R_Takt6.BackgroundImage = rm_Fahrzeugbild.GetObject("Zug 6")
            oBitmap = Lokbild_R_Takt6.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Lokbild_R_Takt6.BackgroundImage = oBitmap
            Lokbild_R_Takt6.BackgroundImage = ZoomImage(Lokbild_R_Takt6.BackgroundImage, Lokbreite, Lokhoehe)
            Lokbild_L_Takt6.BackgroundImage = rm_Fahrzeugbild.GetObject("Zug 14")
            oBitmap = Lokbild_L_Takt6.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Lokbild_L_Takt6.BackgroundImage = oBitmap
            Lokbild_L_Takt6.BackgroundImage = ZoomImage(Lokbild_L_Takt6.BackgroundImage, Lokbreite, Lokhoehe)
        End If
        If Zug_Animation > 6 Then
            Lokbild_R_Takt7.BackgroundImage = rm_Fahrzeugbild.GetObject("Zug 7")
            oBitmap = Lokbild_R_Takt7.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Lokbild_R_Takt7.BackgroundImage = oBitmap
            Lokbild_R_Takt7.BackgroundImage = ZoomImage(Lokbild_R_Takt7.BackgroundImage, Lokbreite, Lokhoehe)
            Lokbild_L_Takt7.BackgroundImage = rm_Fahrzeugbild.GetObject("Zug 15")
            oBitmap = Lokbild_L_Takt7.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Lokbild_L_Takt7.BackgroundImage = oBitmap
            Lokbild_L_Takt7.BackgroundImage = ZoomImage(Lokbild_L_Takt7.BackgroundImage, Lokbreite, Lokhoehe)
        End If
        ' Values above 8 still load only eight frames per direction.
        If Zug_Animation > 7 Then
            Lokbild_R_Takt8.BackgroundImage = rm_Fahrzeugbild.GetObject("Zug 8")
            oBitmap = Lokbild_R_Takt8.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Lokbild_R_Takt8.BackgroundImage = oBitmap
            Lokbild_R_Takt8.BackgroundImage = ZoomImage(Lokbild_R_Takt8.BackgroundImage, Lokbreite, Lokhoehe)
            Lokbild_L_Takt8.BackgroundImage = rm_Fahrzeugbild.GetObject("Zug 16")
            oBitmap = Lokbild_L_Takt8.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Lokbild_L_Takt8.BackgroundImage = oBitmap
            Lokbild_L_Takt8.BackgroundImage = ZoomImage(Lokbild_L_Takt8.BackgroundImage, Lokbreite, Lokhoehe)
        End If
        ' Abladepunkt von rechts, mit dem Faktor skaliert und um eine halbe Würfelbreite verschoben; links ergibt sich aus der Lokbildbreite:
        Abladeposition_rechts = CInt((CInt(rm_Fahrzeugbild.GetObject("Ablade_Punkt").ToString) / Faktor) - (Wuerfelbreite / 2))
        ' The left-facing frames are mirror images, so the same point is measured from the other
        ' edge of the scaled frame, less one cell width. This needs Lokbild_R_Takt1 to have an
        ' image, which is only loaded when Zug_Animation is greater than 0.
        Abladeposition_links = Lokbild_R_Takt1.BackgroundImage.Width - Abladeposition_rechts - Wuerfelbreite
        Ablade_Animation = CInt(rm_Fahrzeugbild.GetObject("Ablade_Animation").ToString)
        PausevorAbladen = CInt(rm_Fahrzeugbild.GetObject("PausevorAbladen").ToString)
        Abladegeschwindigkeit = CStr(CInt(rm_Fahrzeugbild.GetObject("Abladegeschwindigkeit").ToString))
        Abladepause = CInt(rm_Fahrzeugbild.GetObject("Abladepause").ToString)
        PausevorWeiterfahrt = CInt(rm_Fahrzeugbild.GetObject("PausevorWeiterfahrt").ToString)
        ' This only stores the resource flag; nothing in this method branches on it.
        Abladen_Reverse = CBool(rm_Fahrzeugbild.GetObject("AbladenReverse").ToString)
        LadungspositionIgnorieren = CBool(rm_Fahrzeugbild.GetObject("LadungspositionIgnorieren").ToString)
        'Speziell gesetzte Abladepunkte angeben (für das realistische Abladen mit dem Kran)
        If LadungspositionIgnorieren <> True Then
            ' Eight fixed unload points are read. Their positions are divided by Faktor, like the
            ' other vehicle coordinates.
            xPosAbladen(0) = CInt(CInt(rm_Fahrzeugbild.GetObject("xPosAbladen1").ToString) / Faktor)
            xPosAbladen(1) = CInt(CInt(rm_Fahrzeugbild.GetObject("xPosAbladen2").ToString) / Faktor)
            xPosAbladen(2) = CInt(CInt(rm_Fahrzeugbild.GetObject("xPosAbladen3").ToString) / Faktor)
            xPosAbladen(3) = CInt(CInt(rm_Fahrzeugbild.GetObject("xPosAbladen4").ToString) / Faktor)
            xPosAbladen(4) = CInt(CInt(rm_Fahrzeugbild.GetObject("xPosAbladen5").ToString) / Faktor)
            xPosAbladen(5) = CInt(CInt(rm_Fahrzeugbild.GetObject("xPosAbladen6").ToString) / Faktor)
            xPosAbladen(6) = CInt(CInt(rm_Fahrzeugbild.GetObject("xPosAbladen7").ToString) / Faktor)
            xPosAbladen(7) = CInt(CInt(rm_Fahrzeugbild.GetObject("xPosAbladen8").ToString) / Faktor)
            yPosAbladen(0) = CInt(CInt(rm_Fahrzeugbild.GetObject("yPosAbladen1").ToString) / Faktor)
            yPosAbladen(1) = CInt(CInt(rm_Fahrzeugbild.GetObject("yPosAbladen2").ToString) / Faktor)
            yPosAbladen(2) = CInt(CInt(rm_Fahrzeugbild.GetObject("yPosAbladen3").ToString) / Faktor)
            yPosAbladen(3) = CInt(CInt(rm_Fahrzeugbild.GetObject("yPosAbladen4").ToString) / Faktor)
            yPosAbladen(4) = CInt(CInt(rm_Fahrzeugbild.GetObject("yPosAbladen5").ToString) / Faktor)
            yPosAbladen(5) = CInt(CInt(rm_Fahrzeugbild.GetObject("yPosAbladen6").ToString) / Faktor)
            yPosAbladen(6) = CInt(CInt(rm_Fahrzeugbild.GetObject("yPosAbladen7").ToString) / Faktor)
            yPosAbladen(7) = CInt(CInt(rm_Fahrzeugbild.GetObject("yPosAbladen8").ToString) / Faktor)
            'Winkel der Ladung an den Abladepunkten
            WinkelAbladen(0) = CInt(rm_Fahrzeugbild.GetObject("WinkelAbladen1").ToString)
            WinkelAbladen(1) = CInt(rm_Fahrzeugbild.GetObject("WinkelAbladen2").ToString)
            WinkelAbladen(2) = CInt(rm_Fahrzeugbild.GetObject("WinkelAbladen3").ToString)
            WinkelAbladen(3) = CInt(rm_Fahrzeugbild.GetObject("WinkelAbladen4").ToString)
            WinkelAbladen(4) = CInt(rm_Fahrzeugbild.GetObject("WinkelAbladen5").ToString)
            WinkelAbladen(5) = CInt(rm_Fahrzeugbild.GetObject("WinkelAbladen6").ToString)
            WinkelAbladen(6) = CInt(rm_Fahrzeugbild.GetObject("WinkelAbladen7").ToString)
            WinkelAbladen(7) = CInt(rm_Fahrzeugbild.GetObject("WinkelAbladen8").ToString)
        Else
            ' Without individual points, all eight slots take the already scaled load position at
            ' an angle of 0, so the load is always dropped where it sits on the vehicle.
            For Zaehler = 0 To 7
                xPosAbladen(Zaehler) = xPosLadung
                yPosAbladen(Zaehler) = yPosLadung
                WinkelAbladen(Zaehler) = 0
            Next
        End If
        'Falls eine Abladeanimation mit Bildern der Ladebewegung (abladen) vorliegt, diese laden
        '-----------------------------------------------------------------------------------------------------
        If Ablade_Animation > 0 Then
            ' Unloading frames follow the same numbering as the driving frames: 1 to 8 face right
            ' and 9 to 16 face left. They are scaled to the same locomotive size so the frames can
            ' be swapped without moving.
            Abladen_R_Takt1.BackgroundImage = rm_Fahrzeugbild.GetObject("Abladen 1")
            oBitmap = Abladen_R_Takt1.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Abladen_R_Takt1.BackgroundImage = oBitmap
            Abladen_R_Takt1.BackgroundImage = ZoomImage(Abladen_R_Takt1.BackgroundImage, Lokbreite, Lokhoehe)
            Abladen_L_Takt1.BackgroundImage = rm_Fahrzeugbild.GetObject("Abladen 9")
            oBitmap = Abladen_L_Takt1.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Abladen_L_Takt1.BackgroundImage = oBitmap
            Abladen_L_Takt1.BackgroundImage = ZoomImage(Abladen_L_Takt1.BackgroundImage, Lokbreite, Lokhoehe)
        End If
        If Ablade_Animation > 1 Then
            Abladen_R_Takt2.BackgroundImage = rm_Fahrzeugbild.GetObject("Abladen 2")
            oBitmap = Abladen_R_Takt2.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Abladen_R_Takt2.BackgroundImage = oBitmap
            Abladen_R_Takt2.BackgroundImage = ZoomImage(Abladen_R_Takt2.BackgroundImage, Lokbreite, Lokhoehe)
            Abladen_L_Takt2.BackgroundImage = rm_Fahrzeugbild.GetObject("Abladen 10")
            oBitmap = Abladen_L_Takt2.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Abladen_L_Takt2.BackgroundImage = oBitmap
            Abladen_L_Takt2.BackgroundImage = ZoomImage(Abladen_L_Takt2.BackgroundImage, Lokbreite, Lokhoehe)
        End If
        If Ablade_Animation > 2 Then
            Abladen_R_Takt3.BackgroundImage = rm_Fahrzeugbild.GetObject("Abladen 3")
            oBitmap = Abladen_R_Takt3.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Abladen_R_Takt3.BackgroundImage = oBitmap
            Abladen_R_Takt3.BackgroundImage = ZoomImage(Abladen_R_Takt3.BackgroundImage, Lokbreite, Lokhoehe)
            Abladen_L_Takt3.BackgroundImage = rm_Fahrzeugbild.GetObject("Abladen 11")
            oBitmap = Abladen_L_Takt3.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Abladen_L_Takt3.BackgroundImage = oBitmap
            Abladen_L_Takt3.BackgroundImage = ZoomImage(Abladen_L_Takt3.BackgroundImage, Lokbreite, Lokhoehe)
        End If
        If Ablade_Animation > 3 Then
            Abladen_R_Takt4.BackgroundImage = rm_Fahrzeugbild.GetObject("Abladen 4")
            oBitmap = Abladen_R_Takt4.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Abladen_R_Takt4.BackgroundImage = oBitmap
            Abladen_R_Takt4.BackgroundImage = ZoomImage(Abladen_R_Takt4.BackgroundImage, Lokbreite, Lokhoehe)
            Abladen_L_Takt4.BackgroundImage = rm_Fahrzeugbild.GetObject("Abladen 12")
            oBitmap = Abladen_L_Takt4.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Abladen_L_Takt4.BackgroundImage = oBitmap
            Abladen_L_Takt4.BackgroundImage = ZoomImage(Abladen_L_Takt4.BackgroundImage, Lokbreite, Lokhoehe)
        End If
        If Ablade_Animation > 4 Then
            Abladen_R_Takt5.BackgroundImage = rm_Fahrzeugbild.GetObject("Abladen 5")
            oBitmap = Abladen_R_Takt5.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Abladen_R_Takt5.BackgroundImage = oBitmap
            Abladen_R_Takt5.BackgroundImage = ZoomImage(Abladen_R_Takt5.BackgroundImage, Lokbreite, Lokhoehe)
            Abladen_L_Takt5.BackgroundImage = rm_Fahrzeugbild.GetObject("Abladen 13")
            oBitmap = Abladen_L_Takt5.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Abladen_L_Takt5.BackgroundImage = oBitmap
            Abladen_L_Takt5.BackgroundImage = ZoomImage(Abladen_L_Takt5.BackgroundImage, Lokbreite, Lokhoehe)
        End If
        If Ablade_Animation > 5 Then
            Abladen_R_Takt6.BackgroundImage = rm_Fahrzeugbild.GetObject("Abladen 6")
            oBitmap = Abladen_R_Takt6.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Abladen_R_Takt6.BackgroundImage = oBitmap
            Abladen_R_Takt6.BackgroundImage = ZoomImage(Abladen_R_Takt6.BackgroundImage, Lokbreite, Lokhoehe)
            Abladen_L_Takt6.BackgroundImage = rm_Fahrzeugbild.GetObject("Abladen 14")
            oBitmap = Abladen_L_Takt6.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Abladen_L_Takt6.BackgroundImage = oBitmap
            Abladen_L_Takt6.BackgroundImage = ZoomImage(Abladen_L_Takt6.BackgroundImage, Lokbreite, Lokhoehe)
        End If
        If Ablade_Animation > 6 Then
            Abladen_R_Takt7.BackgroundImage = rm_Fahrzeugbild.GetObject("Abladen 7")
            oBitmap = Abladen_R_Takt7.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Abladen_R_Takt7.BackgroundImage = oBitmap
            Abladen_R_Takt7.BackgroundImage = ZoomImage(Abladen_R_Takt7.BackgroundImage, Lokbreite, Lokhoehe)
            Abladen_L_Takt7.BackgroundImage = rm_Fahrzeugbild.GetObject("Abladen 15")
            oBitmap = Abladen_L_Takt7.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Abladen_L_Takt7.BackgroundImage = oBitmap
            Abladen_L_Takt7.BackgroundImage = ZoomImage(Abladen_L_Takt7.BackgroundImage, Lokbreite, Lokhoehe)
        End If
        If Ablade_Animation > 7 Then
            Abladen_R_Takt8.BackgroundImage = rm_Fahrzeugbild.GetObject("Abladen 8")
            oBitmap = Abladen_R_Takt8.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Abladen_R_Takt8.BackgroundImage = oBitmap
            Abladen_R_Takt8.BackgroundImage = ZoomImage(Abladen_R_Takt8.BackgroundImage, Lokbreite, Lokhoehe)
            Abladen_L_Takt8.BackgroundImage = rm_Fahrzeugbild.GetObject("Abladen 16")
            oBitmap = Abladen_L_Takt8.BackgroundImage
            oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
            Abladen_L_Takt8.BackgroundImage = oBitmap
            Abladen_L_Takt8.BackgroundImage = ZoomImage(Abladen_L_Takt8.BackgroundImage, Lokbreite, Lokhoehe)
        End If
        'Bild und Grafik zum Überlagern und Graphics-Objekte bereitstellen
        Using Aufloesung As Graphics = Gleisbild.CreateGraphics
            ' The track composite covers the full screen. Its Graphics object is kept in a field
            ' for the drawing done later.
            TempBild_Gleisplan = New Bitmap(ScreenBreite, ScreenHoehe, Aufloesung)
        End Using
        TempGrafik_Gleisplan = Graphics.FromImage(TempBild_Gleisplan)
        Using Aufloesung As Graphics = Lokbild_R_Takt1.CreateGraphics
            ' The locomotive strip is as wide as the screen and one cell high, the same size the
            ' Zug control gets below.
            TempBild_Lok = New Bitmap(ScreenBreite, Wuerfelhoehe, Aufloesung)
        End Using
        TempGrafik_Lok = Graphics.FromImage(TempBild_Lok)
        Zug.Height = Wuerfelhoehe
        Zug.Width = ScreenBreite
        'Ladung anzeigen
        '----------------------------------------------------------------------------------------------
        If Ladung_anzeigen = True Then
            ' The checks run in a fixed priority order: Ostern, Halloween, Karneval, Weihnachten,
            ' Neujahr. The first holiday that is both active and enabled wins. If none match,
            ' LadungBMP keeps the image it already had.
            If (OsternOk = True) And (OsternLadung_anzeigen = True) Then
                LadungBMP.BackgroundImage = OsternBMP.BackgroundImage
            ElseIf (HalloweenOk = True) And (Halloween_anzeigen = True) Then
                LadungBMP.BackgroundImage = HalloweenBMP.BackgroundImage
            ElseIf (KarnevalOK = True) And (KarnevalLadung_anzeigen = True) Then
                LadungBMP.BackgroundImage = KarnevalBMP.BackgroundImage
            ElseIf (WeihnachtenOk = True) And (WeihnachtenLadung_anzeigen = True) Then
                LadungBMP.BackgroundImage = WeihnachtenBMP.BackgroundImage
            ElseIf (NeujahrOk = True) And (NeujahrLadung_anzeigen = True) Then
                LadungBMP.BackgroundImage = NeujahrBMP.BackgroundImage
            End If
            ' A holiday whose image resource is absent leaves LadungBMP without an image, and then
            ' no transparency or scaling is attempted.
            If Not IsNothing(LadungBMP.BackgroundImage) Then
                oBitmap = LadungBMP.BackgroundImage
                oBitmap.MakeTransparent(oBitmap.GetPixel(0, 0))
                LadungBMP.BackgroundImage = oBitmap
                ' The load size used here has already been divided by Faktor when the vehicle was
                ' shrunk.
                LadungBMP.BackgroundImage = ZoomImage(LadungBMP.BackgroundImage, Ladungsbreite, Ladungshoehe)
            Else
                ' With no load image, all holiday flags are cleared, so any later code that reads
                ' them sees no holiday as active.
                OsternOk = False
                HalloweenOk = False
                KarnevalOK = False
                WeihnachtenOk = False
                NeujahrOk = False
            End If
        End If
    End Sub
End Class
