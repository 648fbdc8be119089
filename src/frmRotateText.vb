' Shows text revolving around a circle in a borderless, always-on-top window whose white areas are
' see-through. Load turns the text into an outline path and sizes a square form to the circle's
' radius R. Each timer tick turns StartAngle and redraws the bent path. Key and mouse events go to
' modTastaturMaus.
Imports System.Drawing.Drawing2D

Public Class frmRotateText

    Protected StartAngle As Single = 0
    Protected Bmp As Bitmap
    Protected Path As GraphicsPath = New GraphicsPath()

    Private R As Double

#Region "Tastatur- und Mausabfrage"

    Private Sub frmRotateText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        modTastaturMaus.Tastenabfrage(e.KeyCode.ToString())

    End Sub

    Private Sub frmRotateText_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        modTastaturMaus.Maustastenabfrage(e.Button)

    End Sub

    Private Sub frmRotateText_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' gTolerance only grows when the pointer moved away from the last stored position.
        If e.X <> modTastaturMaus.MausX Or e.Y <> modTastaturMaus.MausY Then
            modTastaturMaus.gTolerance += 1
        End If

        modTastaturMaus.MausX = e.X
        modTastaturMaus.MausY = e.Y
        modTastaturMaus.Mausabfrage(modTastaturMaus.gTolerance)

    End Sub

#End Region

    Private Sub RotateText_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' DrawText clears to white, so only the filled text remains visible.
        Me.TransparencyKey = Color.White
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.BackColor = Color.White
        Me.TopMost = True

        ' Longer text gets a smaller size: 28 characters give 40, 31 give 32.
        If Len(DrawingText) > 30 Then Rotation_Texthoehe = 32 _
            Else If Len(DrawingText) > 25 Then Rotation_Texthoehe = 40 _
            Else Rotation_Texthoehe = 48

        Path.AddString(DrawingText, Me.Font.FontFamily, Me.Font.Style, Rotation_Texthoehe, New Point(0, 0), New StringFormat())

        Dim rect As RectangleF = Path.GetBounds

        Dim w As Double = rect.Width + rect.X
        Dim h As Double = rect.Height + rect.Y
        ' The text's bottom lies on the circle whose circumference equals w, with its height
        ' outside it. For example, w = 628 and h = 50 give R = 150 and a 300-pixel form.
        R = w / 2 / Math.PI + h

        Me.Width = R * 2
        Me.Height = R * 2
        Me.Location = New Point(ScreenBreite - CInt(R * 2) + ScreenLinks - xPos_RotateText, ScreenOben + yPos_RotateText)

    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' A step of π/200 per tick makes one counter-clockwise turn every 400 ticks.
        StartAngle -= CSng(Math.PI / 200)
        DrawText()

    End Sub

    Private Sub DrawText()
        Dim rect As RectangleF = Path.GetBounds
        Dim PointFs() As PointF = Path.PathPoints
        Dim w As Double = rect.Width + rect.X
        Dim h As Double = rect.Height + rect.Y
        R = w / 2 / Math.PI + h
        Dim cx As Double = R
        Dim cy As Double = R

        If Bmp Is Nothing Then Bmp = New Bitmap(CInt(R * 2), CInt(R * 2))
        Dim bm_gr As Graphics = Graphics.FromImage(Bmp)
        bm_gr.Clear(Color.White)

        Dim angle As Double
        Dim i As Integer
        For i = 0 To PointFs.GetUpperBound(0)
            ' A point's x becomes an angle, with w spanning a full turn. Its distance below the
            ' top becomes depth inward from the rim, so glyph tops face outward.
            angle = PointFs(i).X * 2 * Math.PI / w + StartAngle
            PointFs(i).X = cx + (R - PointFs(i).Y) * Math.Sin(angle)
            PointFs(i).Y = cy - (R - PointFs(i).Y) * Math.Cos(angle)
        Next i

        Dim rect2 As Rectangle = New Rectangle(cx - R, cy - R, 2 * R, 2 * R)
        Dim br As Brush = New LinearGradientBrush(rect2, Color.LightYellow, Color.DarkBlue, LinearGradientMode.BackwardDiagonal)
        ' The bent points keep the original path types, so curves and figure ends are preserved.
        Dim Path2 As GraphicsPath = New GraphicsPath(PointFs, Path.PathTypes)
        bm_gr.FillPath(br, Path2)

        Dim gr As Graphics = Me.CreateGraphics()
        gr.TranslateTransform((Me.ClientSize.Width - Bmp.Width) / 2, (Me.ClientSize.Height - Bmp.Height) / 2)
        gr.DrawImage(Bmp, 0, 0)
        Path2.Dispose()
        gr.Dispose()
        br.Dispose()
        bm_gr.Dispose()

    End Sub

End Class
