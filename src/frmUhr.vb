' Shows an analog clock and weekday label in a borderless, always-on-top window. Each Uhrtakt tick
' calls Uhr_zeichnen. It copies the background into a fresh 142x161 face and draws the hands on a
' separate 142x142 bitmap, which it composites onto the face. The face is assigned to ZeigerUhr,
' and the previous face is disposed. Key presses and mouse input are handed to shared routines.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Text

Public Class frmUhr

    Private Sub frmUhr_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Tastenabfrage(e.KeyCode.ToString)
    End Sub

    Private Sub ZeigerUhr_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ZeigerUhr.MouseDown
        Maustastenabfrage(e.Button)
    End Sub

    Private Sub ZeigerUhr_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ZeigerUhr.MouseMove
        ' The count passed to Mausabfrage rises only when the pointer's position differs from the
        ' last recorded MausX and MausY.
        If e.X <> MausX Or e.Y <> MausY Then
            gTolerance += 1
        End If
        MausX = e.X
        MausY = e.Y
        Mausabfrage(gTolerance)
    End Sub

    Private Sub Uhr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        FormBorderStyle = Windows.Forms.FormBorderStyle.None
        TopMost = True
        Width = BackgroundImage.Width
        Height = BackgroundImage.Height

        ' Converts the stored offsets into screen coordinates in place, with y measured up from
        ' the bottom. For example, ScreenHoehe 1080, ScreenOben 0, a 161-pixel-high form and
        ' yPos_Uhr 50 give 869.
        xPos_Uhr += ScreenLinks
        yPos_Uhr = ScreenHoehe + ScreenOben - Height - yPos_Uhr
        Me.Location = New Point(xPos_Uhr, yPos_Uhr)

        ZeigerUhr.Location = New Point(0, 0)
        ZeigerUhr.Width = 142
        ZeigerUhr.Height = 161
        ' Because of this parent, (63, 105) is relative to ZeigerUhr, which sits at the form's
        ' origin.
        Wochentaganzeige.Parent = ZeigerUhr
        Wochentaganzeige.Location = New Point(63, 105)

        Uhr_zeichnen()

    End Sub

    Public Sub Uhr_zeichnen()
        '********************************************************************
        '* Analoge Uhr mit der Funktion "Rotate_Bitmap" erstellt
        '********************************************************************

        Dim Volltag As String = ""                  ' Enthält den Wochentag
        ' DayOfWeek runs from Sunday = 0 to Saturday = 6, and every value has a case, so Volltag
        ' is always set.
        Select Case Now.DayOfWeek
            Case 1
                Volltag = "Mo"
            Case 2
                Volltag = "Di"
            Case 3
                Volltag = "Mi"
            Case 4
                Volltag = "Do"
            Case 5
                Volltag = "Fr"
            Case 6
                Volltag = "Sa"
            Case 0
                Volltag = "So"
        End Select

        ' Grafiken definieren
        Dim Uhr As New Bitmap(142, 142)
        Dim Uhr_gr As Graphics = Graphics.FromImage(Uhr)

        ' Same size as ZeigerUhr. This bitmap becomes the control's image, so it is not disposed
        ' in this call.
        Dim HGruende As New Bitmap(142, 161)
        Dim HGruende_gr As Graphics = Graphics.FromImage(HGruende)

        ' Zeigerdefinitionen (Farbe und Stiftstärke)
        Dim StiftLinie As New Pen(Color.Black, 2)
        Dim StiftStunden As New Pen(Color.Black, 3)
        Dim StiftSekunden As New Pen(Color.Red, 2)

        Dim std As Integer = DateTime.Now.Hour
        Dim min As Integer = DateTime.Now.Minute
        Dim sec As Integer = DateTime.Now.Second

        '***************************************************************
        Dim HG_rectSource As Rectangle = New Rectangle(0, 0, 142, 161)
        '                                    |  |---->   X-/Y-Position (linke obere Ecke)
        '                                    |---->      X-/Y-Position (linke obere Ecke)
        Dim HG_rectZiel As Rectangle = New Rectangle(0, 0, 142, 161)
        '                                     |  |-->    Abstand bis Rechter Rand
        '                                     |-->       Abstand bis unterer Rand

        ' Hintergrund initialisieren...
        HGruende_gr.DrawImage(Me.BackgroundImage, _
                                HG_rectZiel, _
                                HG_rectSource, _
                                GraphicsUnit.Pixel)

        ' The face of the last tick is released once the new one is shown.
        Dim AlteUhr As Image = ZeigerUhr.BackgroundImage
        ZeigerUhr.BackgroundImage = HGruende
        If AlteUhr IsNot Nothing Then AlteUhr.Dispose()


        ' Endkappe (auch LineCaps möglich)
        StiftLinie.EndCap = Drawing2D.LineCap.Triangle
        StiftLinie.StartCap = Drawing2D.LineCap.RoundAnchor

        ' Rendervorgaben Malfläche
        Uhr_gr.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        Uhr_gr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit


        ' 1. Stundenzeiger zeichen (braucht eine eigene Rotation)
        ' Justierung auf 12-Stunden Anzeigeformat
        If std > 12 Then
            ' Maps hours 13 to 23 to 1 to 11. Hours 0 and 12 both point up, because -90 and 270
            ' degrees coincide.
            std -= 12
        End If

        Wochentaganzeige.Text = Volltag
        Wochentaganzeige.Visible = True

        ' Rotates about the centre (71, 71): move the centre to the origin, rotate, then move it
        ' back, with each step appended. At 0 degrees the line points to 3 o'clock.
        Uhr_gr.TranslateTransform(-71, -71)
        ' Turns 30 degrees per hour plus half a degree per minute. At 3:30, -90 + 90 + 15 = 15
        ' degrees, which is halfway to 4.
        Uhr_gr.RotateTransform(-90 + std * 30 + min \ 2, Drawing2D.MatrixOrder.Append)
        Uhr_gr.TranslateTransform(71, 71, Drawing2D.MatrixOrder.Append)
        Uhr_gr.DrawLine(StiftStunden, 71, 71, 95, 71)
        ' Without this reset, the minute hand's rotation would stack on this one.
        Uhr_gr.ResetTransform()
        StiftStunden.Dispose()

        ' 2. Minutenzeiger zeichnen
        Uhr_gr.TranslateTransform(-71, -71)
        ' Turns 6 degrees per minute plus up to 5 more across the minute. At 20 minutes 45
        ' seconds, -90 + 120 + 4 = 34 degrees.
        Uhr_gr.RotateTransform(-90 + min * 6 + sec \ 10, Drawing2D.MatrixOrder.Append)
        Uhr_gr.TranslateTransform(71, 71, Drawing2D.MatrixOrder.Append)
        Uhr_gr.DrawLine(StiftLinie, 71, 71, 105, 71)
        StiftLinie.Dispose()
        Uhr_gr.ResetTransform()

        ' 3. Sekundenzeiger zeichnen
        If Sekundenzeiger_anzeigen Then
            Uhr_gr.TranslateTransform(-71, -71)
            Uhr_gr.RotateTransform(-90 + sec * 6, Drawing2D.MatrixOrder.Append)
            Uhr_gr.TranslateTransform(71, 71, Drawing2D.MatrixOrder.Append)
            Uhr_gr.DrawLine(StiftSekunden, 71, 71, 105, 71)
            StiftSekunden.Dispose()
        End If

        ' Shifting the hands 17 pixels down puts their centre at (71, 88) on the face.
        Dim rectSource As Rectangle = New Rectangle(0, 0, 142, 142)
        '                                   |  |---->   X-/Y-Position (linke obere Ecke)
        '                                   |---->      X-/Y-Position (linke obere Ecke)
        Dim rectZiel As Rectangle = New Rectangle(0, 17, 142, 142)
        '                                     |  |-->    Abstand bis Rechter Rand
        '                                     |-->       Abstand bis unterer Rand

        ' Uhr auf den Hintergrund zeichnen...
        HGruende_gr.DrawImage(Uhr, _
                                rectZiel, _
                                rectSource, _
                                GraphicsUnit.Pixel)

        ZeigerUhr.BackgroundImage = HGruende
        ' ZeigerUhr keeps HGruende until the next redraw disposes it. Only the drawing surfaces
        ' and the hand bitmap are released here.
        Uhr_gr.Dispose()
        HGruende_gr.Dispose()
        Uhr.Dispose()

    End Sub

    Private Sub Uhrtakt_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Uhrtakt.Tick
        Uhr_zeichnen()
    End Sub
End Class
