' Builds and plays one display cycle of a track plan on this form. Gleisplan_zeichnen drives the
' cycle: it composes a background logo, text lines and up to four logos, fades the form in, then
' marks every grid cell once in random order and hands each one to Block_einschieben. Along the
' way it may show a block's picture and surprise windows, then it runs the scrolling credits and
' fades out. The drawing helpers all paint into Gleisbild.BackgroundImage in place. Every wait
' goes through Pause_machen, which keeps the message loop running during the long blocking
' sequence.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents WDP_Logo As System.Windows.Forms.PictureBox

#Region "Variablen"
    'Schrift
    Private xPos_WDPLogo As Integer
    Private yPos_WDPLogo As Integer
    ''' <summary>
    ''' Lets WDPLogo_zeichnen draw the logo onto the track image.
    ''' </summary>
    Private WDPLogo_anzeigen As Boolean
    ''' <summary>
    ''' Lets Abspann scroll the logo above the credits text.
    ''' </summary>
    Private WDPLogo_Abspann As Boolean

#End Region

#Region "Bildmanipulation"
    ''' <summary>
    ''' Returns a new b by h bitmap and leaves img untouched, so the caller decides whether the old
    ''' image is still needed.
    ''' </summary>
    Public Function ZoomImage(ByVal img As Image, ByVal b As Integer, ByVal h As Integer) As Image
        Dim thumb As New Bitmap(b, h)
        Using g As Graphics = Graphics.FromImage(thumb)
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            ' The edge pixels are mirrored outward, so the scaled edges stay opaque.
            Using Rand As New ImageAttributes
                Rand.SetWrapMode(WrapMode.TileFlipXY)
                g.DrawImage(img, New Rectangle(0, 0, b, h), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, Rand)
            End Using
        End Using

        Return thumb
    End Function
#End Region

    ''' <summary>
    ''' Counts Takt through 1 to Zug_Animation and wraps. For example, with Zug_Animation = 4 it
    ''' goes 1, 2, 3, 4, 1. A Takt of 0 or out of range also restarts at 1.
    ''' </summary>
    Private Sub Takt_erhöhen()
        If Takt > 0 And Takt < Zug_Animation Then
            Takt += 1
        Else
            Takt = 1
        End If
    End Sub

    ''' <summary>
    ''' Sleeps in 10 ms slices with DoEvents after each, so the form keeps painting and reacting
    ''' during long waits. For example, 35 ms gives three 10 ms slices plus 5 ms. Values below 1
    ''' become 1.
    ''' </summary>
    Private Sub Pause_machen(ByVal Milli_Sekunden As Integer)
        If Milli_Sekunden < 1 Then Milli_Sekunden = 1
        Dim Zehnerschritte = Milli_Sekunden \ 10
        Dim Rest = Milli_Sekunden Mod 10

        For i As Integer = 0 To Zehnerschritte - 1
            Thread.Sleep(10)
            Application.DoEvents()
        Next
        If (Rest > 0) Then
            Thread.Sleep(Rest)
            Application.DoEvents()
        End If
    End Sub

    Public Sub Text_schreiben()
        Dim MyFont As Font
        ' Nothing converts to the zero style, which is Regular, so the flags below only add Bold,
        ' Underline and Italic on top.
        Dim MyFontStyle As FontStyle = Nothing
        Dim myBrush As SolidBrush

        ' The style settings are strings, so only the exact text "True" switches a style on.
        If Fettschrift = "True" Then
            MyFontStyle = FontStyle.Bold
        End If

        If Unterstrichen = "True" Then
            MyFontStyle = MyFontStyle Or FontStyle.Underline
        End If

        If Kursivschrift = "True" Then
            MyFontStyle = MyFontStyle Or FontStyle.Italic
        End If

        MyFont = New Drawing.Font(Schriftart, CInt(Schriftgroesse), MyFontStyle)
        myBrush = New SolidBrush(Color.FromArgb(Schriftfarbe))

        ' Each enabled line is drawn straight into Gleisbild's background image at its stored
        ' position scaled by FaktorX and FaktorY. Assigning the image back to BackgroundImage
        ' keeps it as the control's background.
        If Gleisplanname_anzeigen Then
            oBitmap = Gleisbild.BackgroundImage
            oGraphic = Graphics.FromImage(oBitmap)
            oGraphic.DrawString(Gleisplanname, MyFont, myBrush, xPos_Gleisplanname * FaktorX, yPos_Gleisplanname * FaktorY)
            Gleisbild.BackgroundImage = oBitmap
            oGraphic.Dispose()
        End If

        If Username_anzeigen Then
            oBitmap = Gleisbild.BackgroundImage
            oGraphic = Graphics.FromImage(oBitmap)
            oGraphic.DrawString(Username, MyFont, myBrush, xPos_Username * FaktorX, yPos_Username * FaktorY)
            Gleisbild.BackgroundImage = oBitmap
            oGraphic.Dispose()
        End If

        If Zugname_anzeigen Then
            oBitmap = Gleisbild.BackgroundImage
            oGraphic = Graphics.FromImage(oBitmap)
            oGraphic.DrawString(Zugname, MyFont, myBrush, xPos_Zugname * FaktorX, yPos_Zugname * FaktorY)
            Gleisbild.BackgroundImage = oBitmap
            oGraphic.Dispose()
        End If
        MyFont.Dispose()
        myBrush.Dispose()

    End Sub 'Text_schreiben

    Public Sub WDPLogo_zeichnen()
        ' Each logo is drawn only if it has an image and its display flag is set. The height is
        ' scaled by FaktorX, like the width, so a logo keeps its aspect ratio while only its
        ' position uses both factors.
        If Not IsNothing(WDP_Logo.BackgroundImage) And WDPLogo_anzeigen Then
            Dim source = New Rectangle(0, 0, WDP_Logo.BackgroundImage.Width, WDP_Logo.BackgroundImage.Height)
            Dim dest = New Rectangle(xPos_WDPLogo * FaktorX, yPos_WDPLogo * FaktorY, WDP_Logo.BackgroundImage.Width * FaktorX, WDP_Logo.BackgroundImage.Height * FaktorX)
            oBitmap = Gleisbild.BackgroundImage
            oGraphic = Graphics.FromImage(oBitmap)
            oGraphic.DrawImage(WDP_Logo.BackgroundImage, dest, source, GraphicsUnit.Pixel)
            Gleisbild.BackgroundImage = oBitmap
            oGraphic.Dispose()
        End If

        If Not IsNothing(Logo2.BackgroundImage) And Logo2_anzeigen Then
            Dim source = New Rectangle(0, 0, Logo2.BackgroundImage.Width, Logo2.BackgroundImage.Height)
            Dim dest = New Rectangle(xPos_Logo2 * FaktorX, yPos_Logo2 * FaktorY, Logo2.BackgroundImage.Width * FaktorX, Logo2.BackgroundImage.Height * FaktorX)
            oBitmap = Gleisbild.BackgroundImage
            oGraphic = Graphics.FromImage(oBitmap)
            oGraphic.DrawImage(Logo2.BackgroundImage, dest, source, GraphicsUnit.Pixel)
            Gleisbild.BackgroundImage = oBitmap
            oGraphic.Dispose()
        End If

        If Not IsNothing(Logo3.BackgroundImage) And Logo3_anzeigen Then
            Dim source = New Rectangle(0, 0, Logo3.BackgroundImage.Width, Logo3.BackgroundImage.Height)
            Dim dest = New Rectangle(xPos_Logo3 * FaktorX, yPos_Logo3 * FaktorY, Logo3.BackgroundImage.Width * FaktorX, Logo3.BackgroundImage.Height * FaktorX)
            oBitmap = Gleisbild.BackgroundImage
            oGraphic = Graphics.FromImage(oBitmap)
            oGraphic.DrawImage(Logo3.BackgroundImage, dest, source, GraphicsUnit.Pixel)
            Gleisbild.BackgroundImage = oBitmap
            oGraphic.Dispose()
        End If

        If Not IsNothing(Logo4.BackgroundImage) And Logo4_anzeigen Then
            Dim source = New Rectangle(0, 0, Logo4.BackgroundImage.Width, Logo4.BackgroundImage.Height)
            Dim dest = New Rectangle(xPos_Logo4 * FaktorX, yPos_Logo4 * FaktorY, Logo4.BackgroundImage.Width * FaktorX, Logo4.BackgroundImage.Height * FaktorX)
            oBitmap = Gleisbild.BackgroundImage
            oGraphic = Graphics.FromImage(oBitmap)
            oGraphic.DrawImage(Logo4.BackgroundImage, dest, source, GraphicsUnit.Pixel)
            Gleisbild.BackgroundImage = oBitmap
            oGraphic.Dispose()
        End If

    End Sub 'WDPLogo_zeichnen

    Public Sub Hintergrund_zeichnen()
        If Not IsNothing(HintergrundLogo.BackgroundImage) Then
            ' Replaces the logo with a copy half the screen wide and keeps the aspect ratio. For
            ' example, on a 1920 wide screen an 800 by 400 logo becomes 960 by 480. Because the
            ' stored image is replaced, later calls scale the already scaled copy.
            HintergrundLogo.BackgroundImage = Me.ZoomImage(HintergrundLogo.BackgroundImage, ScreenBreite * 0.5, ScreenBreite * 0.5 / (HintergrundLogo.BackgroundImage.Width / HintergrundLogo.BackgroundImage.Height))
            Dim source = New Rectangle(0, 0, HintergrundLogo.BackgroundImage.Width, HintergrundLogo.BackgroundImage.Height)
            ' Centres the scaled logo on the screen, for example x = (1920 - 960) / 2 = 480.
            Dim dest = New Rectangle((ScreenBreite - HintergrundLogo.BackgroundImage.Width) / 2, (ScreenHoehe - HintergrundLogo.BackgroundImage.Height) / 2, HintergrundLogo.BackgroundImage.Width, HintergrundLogo.BackgroundImage.Height)
            TempGrafik_Gleisplan.DrawImage(HintergrundLogo.BackgroundImage, dest, source, GraphicsUnit.Pixel)
        End If
    End Sub 'Hintergrund_zeichnen

    Public Sub Gleisplan_zeichnen()
        Cursor.Hide()
        TempGrafik_Gleisplan.Clear(Color.FromArgb(Hintergrundfarbe))
        TempGrafik_Lok.Clear(Color.FromArgb(Hintergrundfarbe))

        ' When transparency is on, every pixel in the background colour becomes see-through.
        ' Nothing turns the key off.
        If HintergrundTransparent Then
            Me.TransparencyKey = Color.FromArgb(Hintergrundfarbe)
        Else
            Me.TransparencyKey = Nothing
        End If

        ' Background, text and logos are drawn before the form is made visible, so the fade-in
        ' shows the finished picture.
        Hintergrund_zeichnen()
        Text_schreiben()
        WDPLogo_zeichnen()

        Me.Opacity = 0
        Me.BackgroundImage = TempBild_Gleisplan

        ' 101 steps of 50 ms fade the form in over about five seconds.
        For Blende = 0 To 100
            Me.Opacity = Blende / 100
            Pause_machen(50)
        Next Blende

        frmRotateText.Show()
        frmUhr.Show()

        Pause_machen(2000)

        Blockanzahl = 0
        X_Wert = 0
        Y_Wert = 0

        ' Sized for one more than the number of cells, because it is filled from index 1 to
        ' Blockanzahl.
        Dim Esteregg(Wuerfel_Waagerecht * Wuerfel_Senkrecht) As Integer

        ' Frees every cell and counts them, so Blockanzahl equals the number of free cells from
        ' here on.
        For Schleife_A = 0 To Wuerfel_Waagerecht - 1 'waagerecht
            For Schleife_B = 0 To Wuerfel_Senkrecht - 1 'senkrecht
                Position(Schleife_A, Schleife_B) = False
                Blockanzahl += 1
                Esteregg(Blockanzahl) = 0
            Next
        Next


        If Esteregganzeige Then
            Dim EstereggJeweils As Integer
            Dim Plazierungszaehler As Integer
            ' Splits the blocks into equal slots, one surprise per slot. For example, 100 blocks
            ' with 3 + 2 surprises gives slots of 20 starting at 1, 21, 41, 61 and 81. A slot holds
            ' at least one block, so with more surprises than blocks each block gets one.
            EstereggJeweils = Math.Max(1, Blockanzahl \ Math.Max(1, AnzahlEsteregg + AnzahlEsteregg2))

            Randomize()
            ' The upper bound drops the leftover blocks. For example, 103 blocks with slots of 20
            ' give starts 1 to 81, and blocks 101 to 103 get no surprise.
            For Schleife_A = 1 To Blockanzahl - (Blockanzahl Mod EstereggJeweils) Step EstereggJeweils
                EE = Int(Zufall(1, 2))

                ' A type whose count is used up falls back to the other type. The counters are
                ' decremented in place, so afterwards they hold the number of surprises left
                ' unplaced.
                If EE = 1 And AnzahlEsteregg > 0 Then
                    AnzahlEsteregg = AnzahlEsteregg - 1
                ElseIf EE = 2 And AnzahlEsteregg2 > 0 Then
                    AnzahlEsteregg2 = AnzahlEsteregg2 - 1
                ElseIf EE = 1 And AnzahlEsteregg = 0 And AnzahlEsteregg2 > 0 Then
                    AnzahlEsteregg2 = AnzahlEsteregg2 - 1
                    EE = 2
                ElseIf EE = 2 And AnzahlEsteregg2 = 0 And AnzahlEsteregg > 0 Then
                    AnzahlEsteregg = AnzahlEsteregg - 1
                    EE = 1
                Else
                    ' Both types are used up, so the slots that are left stay empty.
                    Exit For
                End If

                Plazierungszaehler = Int(Zufall(Schleife_A, Schleife_A + EstereggJeweils - 1))
                Esteregg(Plazierungszaehler) = EE
            Next

        End If


        Y_Wert = Int(Zufall(0, Wuerfel_Senkrecht - 1))
        X_Wert = Int(Zufall(0, Wuerfel_Waagerecht - 1))

        ' Each pass marks exactly one free cell and lowers Blockanzahl by one, so the loop ends
        ' once every cell has been placed.
        Do While Not (Blockanzahl = 0)

            ' Draws new coordinates until it hits a free cell. A free cell always exists here
            ' because Blockanzahl still counts the free cells.
            Do Until Position(X_Wert, Y_Wert) = False
                X_Wert = Int(Zufall(0, Wuerfel_Waagerecht - 1))
                Y_Wert = Int(Zufall(0, Wuerfel_Senkrecht - 1))
            Loop

            Position(X_Wert, Y_Wert) = True

            ' Flips the direction for every block, so successive blocks are passed to
            ' Block_einschieben with alternating values.
            If Rechts_Links = 0 Then
                Rechts_Links = 1
            Else
                Rechts_Links = 0
            End If

            ' The block's picture is skipped whenever any of the holiday flags is set.
            If Ladung_anzeigen And Not HalloweenOk And Not KarnevalOK And Not OsternOk And Not WeihnachtenOk And Not NeujahrOk Then
                ' Cuts the chosen cell out of the track image and stretches it onto a white
                ' Ladungsbreite by Ladungshoehe bitmap. The bitmap takes its resolution from
                ' Gleisbild's graphics.
                Dim source = New Rectangle(X_Wert * Wuerfelbreite, Y_Wert * Wuerfelhoehe, Wuerfelbreite, Wuerfelhoehe)
                Dim dest = New Rectangle(0, 0, Ladungsbreite, Ladungshoehe)
                Dim LadungBild As Bitmap
                Using Aufloesung As Graphics = Gleisbild.CreateGraphics
                    LadungBild = New Bitmap(Ladungsbreite, Ladungshoehe, Aufloesung)
                End Using
                TempGra = Graphics.FromImage(LadungBild)
                TempGra.Clear(Color.White)
                TempGra.DrawImage(Gleisbild.BackgroundImage, dest, source, GraphicsUnit.Pixel)
                TempGra.Dispose()
                If LadungBMP.BackgroundImage IsNot Nothing Then LadungBMP.BackgroundImage.Dispose() ' Releases the last block's picture.
                LadungBMP.BackgroundImage = LadungBild
            End If

            ' Surprises are looked up by the remaining block count, not by cell. They therefore
            ' appear at fixed points in the placement order, wherever the random cell happens to
            ' be.
            If Esteregganzeige And Esteregg(Blockanzahl) > 0 Then
                EE = Esteregg(Blockanzahl)
                frmEsteregg.Show()
            End If

            Block_einschieben(Rechts_Links)
            Blockanzahl -= 1
        Loop


        Pause_machen(3000)

        Abspann()

        Pause_machen(Wiederholungspause)

        frmRotateText.Close()
        frmUhr.Close()

        ' Mirrors the fade-in: 101 steps of 50 ms after the side forms are closed.
        For Blende = 100 To 0 Step -1
            Me.Opacity = Blende / 100
            Pause_machen(50)
        Next Blende

        Pause_machen(500)

    End Sub 'Gleisplan_zeichnen

    Private Sub Abspann()
        ' The credits run only when Sonstiges holds text.
        If Sonstiges > "" Then
            Panel1.Width = 620
            Panel1.Height = ScreenHoehe / 2
            ' The panel is 620 wide, half the screen high, centred horizontally and placed a
            ' quarter of the screen down.
            Panel1.Location = New Point((ScreenBreite - Panel1.Width) / 2, ScreenHoehe / 4)

            Label1.Text = Sonstiges

            If Not IsNothing(WDP_Logo.BackgroundImage) And WDPLogo_Abspann Then
                ' Logos wider than 600 shrink to 600 wide and keep their ratio. For example, 1200
                ' by 300 becomes 600 by 150.
                If WDP_Logo.BackgroundImage.Width > 600 Then
                    WDP_Logo.BackgroundImage = ZoomImage(WDP_Logo.BackgroundImage, 600, WDP_Logo.BackgroundImage.Height / (WDP_Logo.BackgroundImage.Width / 600))
                End If

                Abspann_X_Bild = (Panel1.Width - WDP_Logo.BackgroundImage.Width) / 2
                ' Logo and text start at the panel's bottom edge, just out of view, and are
                ' scrolled up into it.
                Abspann_Y_Bild = Panel1.Height
                WDP_Logo.Location = New Point(Abspann_X_Bild, Abspann_Y_Bild)

                Abspann_X_Text = (Panel1.Width - Label1.Width) / 2
                Abspann_Y_Text = Panel1.Height + WDP_Logo.BackgroundImage.Height
            Else
                Abspann_X_Text = (Panel1.Width - Label1.Width) / 2
                Abspann_Y_Text = Panel1.Height

            End If

            Label1.Location = New Point(Abspann_X_Text, Abspann_Y_Text)

            Panel1.Visible = True
            Pause_machen(1000)

            Me.Refresh()

            If Not WDPLogo_Abspann Or IsNothing(WDP_Logo.BackgroundImage) Then
                ' Moves the text up 1 pixel every 60 ms until it has left the top. For example, a
                ' 540 high panel and a 200 high label take 741 steps, about 44 seconds.
                For Abspannschleife = Panel1.Height To -(Label1.Height) Step -1
                    Label1.Location = New Point(Abspann_X_Text, Abspannschleife)
                    Pause_machen(60)
                Next
            Else
                ' The logo leads, and the text follows 50 pixels below it. The loop runs until
                ' both have passed the top.
                For Abspannschleife = Panel1.Height To -(WDP_Logo.BackgroundImage.Height + Label1.Height + 50) Step -1
                    WDP_Logo.Location = New Point(Abspann_X_Bild, Abspannschleife)
                    Label1.Location = New Point(Abspann_X_Text, Abspannschleife + WDP_Logo.BackgroundImage.Height + 50)
                    Pause_machen(60)
                Next
            End If

            Pause_machen(1000)

            Panel1.Visible = False
            Me.Refresh()
        End If
    End Sub 'Abspann

    Private Sub Zeitmessung_On()
        Stoppuhr.Restart()
    End Sub

    ''' <summary>
    ''' Pads a measured step to a target length. When elapsed time plus the pause equals 50 -
    ''' Geschwindigkeit + ms, the pause never drops below ms. For example, with Geschwindigkeit 20,
    ''' ms 10 and 15 ms elapsed the pause is 25 ms. With 40 ms elapsed the value 0 is raised to 10.
    ''' </summary>
    Private Sub Zeitmessung_Off(ByVal ms As Integer)
        Stoppuhr.Stop()
        Pause_Diff = 50 - Geschwindigkeit + ms - Stoppuhr.ElapsedMilliseconds
        If Pause_Diff < ms Then Pause_Diff = ms
        Pause_machen(Pause_Diff)
    End Sub

End Class
