''' <summary>
''' Shows a borderless, topmost 430×430 window in the bottom-right corner of the screen, where a
''' corner picture rolls open, waits, rolls shut and then closes the window. On load, the corner
''' bitmap gets its transparent colour, and depending on EE one of two extra pictures is drawn into
''' the template. Timer3 fires once, then starts Timer1, whose ticks drive AufZuRollen. AufZuRollen
''' moves the shared xTemp/yTemp offset by Stepweite per tick. When opening ends, Timer2 starts, and
''' its single tick after Pause switches the same Timer1 ticks to closing.
''' </summary>
Public Class frmEsteregg
#Region "Variablendeklarationen"
    ''' <summary>
    ''' Last offset the opening may reach. Together with Stepweite it sets the number of animation
    ''' frames.
    ''' </summary>
    Dim XY_Koordinate As Integer = 274
    Dim X_Ecke As Integer = 430
    Dim Y_Ecke As Integer = 430
    Dim Stepweite As Integer = 6
    Dim Geschwindigkeit As Integer = 50
    Dim Pause As Integer = 6000
    Dim Aufklappen As Boolean = False
    Dim Zuklappen As Boolean = False
    Dim xTemp As Integer
    Dim yTemp As Integer
    Dim bitmapEcke As Bitmap
    Dim bitmapSchablone As Bitmap
    Dim grafikSchablone As Graphics
#End Region
#Region "Eingaben über Tastatur und Maus"
    Private Sub frmEsteregg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Call Tastenabfrage(e.KeyCode.ToString)
    End Sub
    Private Sub frmEsteregg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Call Maustastenabfrage(e.Button)
    End Sub
    Private Sub frmEsteregg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' gTolerance rises only when the pointer really moved to new coordinates. Repeated events
        ' at the same position do not count.
        If e.X <> MausX Or e.Y <> MausY Then gTolerance += 1
        MausX = e.X
        MausY = e.Y
        Call Mausabfrage(gTolerance)
    End Sub
#End Region
#Region "Eintreten"

    Private Sub frmEsteregg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Initialisierung
        xTemp = 0
        yTemp = 0
        bitmapEcke = CType(PicEcke.BackgroundImage, Bitmap)
        bitmapSchablone = CType(PicSchablone.BackgroundImage, Bitmap)

        'Transparenzkey bestimmen
        bitmapEcke.MakeTransparent(bitmapEcke.GetPixel(PicEcke.BackgroundImage.Width - 1, PicEcke.BackgroundImage.Height - 1))
        ' The corner bitmap's bottom-right pixel colour becomes transparent in the bitmap itself.
        PicEcke.BackgroundImage = bitmapEcke

        'ESTEREGG
        If EE = 1 Then

            'Easter-Egg1_Beschreibung

            'Transparenzkey für Bitmap bestimmen
            bitmapEsteregg.MakeTransparent(bitmapEcke.GetPixel(0, 0))

            'Einfügen der EE1-Kopfbilder in die Schablone
            grafikSchablone = Graphics.FromImage(bitmapSchablone)
            Dim Rechteck_Quelle As New Rectangle(0, 0, bitmapEsteregg.Width, bitmapEsteregg.Height)
            ' The target rectangle ends at (X_Ecke, Y_Ecke), so the extra picture sits flush in
            ' the template's bottom-right corner.
            Dim Rechteck_Ziel As New Rectangle(X_Ecke - bitmapEsteregg.Width, Y_Ecke - bitmapEsteregg.Height, bitmapEsteregg.Width, bitmapEsteregg.Height)
            grafikSchablone.DrawImage(bitmapEsteregg, Rechteck_Ziel, Rechteck_Quelle, GraphicsUnit.Pixel)

        ElseIf EE = 2 Then

            'Easter-Egg2_Beschreibung

            'Transparenzkey für Bitmap bestimmen
            bitmapEsteregg2.MakeTransparent(bitmapEcke.GetPixel(0, 0))

            'Einfügen der EE2-Kopfbilder in die Schablone
            grafikSchablone = Graphics.FromImage(bitmapSchablone)
            Dim Rechteck_Quelle As New Rectangle(0, 0, bitmapEsteregg2.Width, bitmapEsteregg2.Height)
            Dim Rechteck_Ziel As New Rectangle(X_Ecke - bitmapEsteregg2.Width, Y_Ecke - bitmapEsteregg2.Height, bitmapEsteregg2.Width, bitmapEsteregg2.Height)
            grafikSchablone.DrawImage(bitmapEsteregg2, Rechteck_Ziel, Rechteck_Quelle, GraphicsUnit.Pixel)


        End If

        'Aussehen
        BackColor = bitmapEcke.GetPixel(0, 0)
        ' BackColor and TransparencyKey are the same colour, so the bare form background shows
        ' through.
        TransparencyKey = bitmapEcke.GetPixel(0, 0)
        FormBorderStyle = Windows.Forms.FormBorderStyle.None
        TopMost = True
        Width = X_Ecke
        Height = Y_Ecke
        ' Width and Height are set just before, so the window ends exactly at the right and bottom
        ' edges of the screen area.
        Location = New Point(ScreenLinks + ScreenBreite - Width, ScreenOben + ScreenHoehe - Height)

        'Animation
        Zuklappen = False
        Aufklappen = True
        Timer1.Interval = Geschwindigkeit
        Timer2.Interval = Pause
        ' Timer3 delays the start of the animation by 10 ms after loading.
        Timer3.Interval = 10
        Timer3.Enabled = True

    End Sub
#End Region
#Region "Zuklappen"
    Private Sub AufZuRollen()

        'Bitmap und Ecke initialisieren
        Dim bitmapTiefe As New Bitmap(bitmapSchablone)
        ' Each tick builds a fresh frame on a copy of the template and draws the shifted corner
        ' bitmap over it.
        Dim grafikTiefe As Graphics = Graphics.FromImage(bitmapTiefe)
        Dim Rechteck_Ziel As New Rectangle(0, 0, X_Ecke, Y_Ecke)

        'Aufrollen
        If Aufklappen Then

            ' Starting from 0, the offset grows in steps of 6 up to 270. The next test, 276,
            ' fails, so one final frame at offset 273 follows. That makes 45 steps of 50 ms each.
            If xTemp + Stepweite < XY_Koordinate Then

                'Zählen
                xTemp += Stepweite
                yTemp += Stepweite

                'Aufrollen
                Dim Rechteck_Quelle As New Rectangle(xTemp, yTemp, X_Ecke, Y_Ecke)
                ' The source rectangle moves diagonally with the offset, so a different part of
                ' the corner bitmap fills the whole form.
                grafikTiefe.DrawImage(bitmapEcke, Rechteck_Ziel, Rechteck_Quelle, GraphicsUnit.Pixel)
                If BackgroundImage IsNot Nothing Then BackgroundImage.Dispose() ' Releases the last tick's picture.
                BackgroundImage = bitmapTiefe

            Else

                'Ende der Aufrollanimation
                Dim Rechteck_Quelle As New Rectangle(XY_Koordinate - 1, XY_Koordinate - 1, X_Ecke, Y_Ecke)
                ' The final open frame always uses offset 273, while xTemp stays at 270, the value
                ' closing counts down from.
                grafikTiefe.DrawImage(bitmapEcke, Rechteck_Ziel, Rechteck_Quelle, GraphicsUnit.Pixel)
                If BackgroundImage IsNot Nothing Then BackgroundImage.Dispose() ' Releases the last tick's picture.
                BackgroundImage = bitmapTiefe
                Aufklappen = False
                ' Timer1 keeps ticking, but with both flags false the ticks draw nothing until
                ' Timer2 sets Zuklappen.
                Timer2.Enabled = True

            End If

            'Zusammenrollen
        ElseIf Zuklappen Then

            ' From 270, closing steps down to 0 in 45 frames. Only when a further step would go
            ' below 0 is the form closed.
            If xTemp - Stepweite >= 0 Then

                'Zählen
                xTemp -= Stepweite
                yTemp -= Stepweite

                'Zusammenrollen
                Dim Rechteck_Quelle As New Rectangle(xTemp, yTemp, X_Ecke, Y_Ecke)
                grafikTiefe.DrawImage(bitmapEcke, Rechteck_Ziel, Rechteck_Quelle, GraphicsUnit.Pixel)
                If BackgroundImage IsNot Nothing Then BackgroundImage.Dispose() ' Releases the last tick's picture.
                BackgroundImage = bitmapTiefe

            Else

                'Ende der Zusammenrollanimation
                Close()

            End If
        End If
        grafikTiefe.Dispose()
        If BackgroundImage IsNot bitmapTiefe Then bitmapTiefe.Dispose() ' A tick that shows nothing new keeps no copy.
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        AufZuRollen()
    End Sub


    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Disabling the timer here makes the pause a one-time event.
        Timer2.Enabled = False
        Zuklappen = True
    End Sub
#End Region

    Private Sub Timer3_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer3.Tick
        Timer3.Enabled = False
        ' The form becomes fully opaque only at the moment the animation starts.
        Me.Opacity = 1
        Timer1.Enabled = True
    End Sub
End Class
