''' <summary>
''' Lays out a preview window and moves two pictures across it in turns, sharing one position, xPic.
''' Load sizes the banner and label and parks both moving pictures just past the right edge. It then
''' seeds xPic just left of the form and starts the timer. Each tick moves PictureBox2 right by 2
''' until xPic passes the form's width, then PictureBox3 left from there until it clears the left
''' edge.
''' </summary>
Public Class frmPreview

    Dim xPic As Integer
    Dim Richtung As Boolean

    Private Sub frmPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim xBmp As Bitmap = CType(PictureBox2.BackgroundImage, Bitmap)
        Me.BackColor = xBmp.GetPixel(0, 0)

        PictureBox1.Width = Me.Width - (Me.Width / 10)
        PictureBox1.Height = PictureBox1.Width / 6
        PictureBox1.Top = 10
        PictureBox1.Left = (Me.Width - PictureBox1.Width) / 2

        lblName.Left = (Me.Width / 2) - (lblName.Width / 2)
        lblName.Top = Me.Height - lblName.Height - 5

        PictureBox2.Width = PictureBox2.BackgroundImage.Width
        PictureBox2.Height = PictureBox2.BackgroundImage.Height
        ' Centres the picture vertically in the gap between the banner's bottom edge and the
        ' label's top.
        PictureBox2.Top = ((lblName.Top - (PictureBox1.Top + PictureBox1.Height)) - PictureBox2.Height) / 2 + (PictureBox1.Top + PictureBox1.Height)
        PictureBox2.Left = Me.Width + 1

        PictureBox3.Width = PictureBox3.BackgroundImage.Width
        PictureBox3.Height = PictureBox3.BackgroundImage.Height
        PictureBox3.Top = ((lblName.Top - (PictureBox1.Top + PictureBox1.Height)) - PictureBox3.Height) / 2 + (PictureBox1.Top + PictureBox1.Height)
        PictureBox3.Left = Me.Width + 1

        xPic = -(PictureBox2.BackgroundImage.Width + 1)
        Richtung = True
        Timer1.Enabled = True

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Richtung = True Then
            If xPic > Me.Width Then Richtung = False Else xPic += 2
            PictureBox2.Left = xPic

        Else
            If xPic < -PictureBox3.BackgroundImage.Width Then Richtung = True Else xPic -= 2
            PictureBox3.Left = xPic

        End If

    End Sub

End Class
