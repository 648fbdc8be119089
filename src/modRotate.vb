Module modRotate
    ''' <summary>
    ''' Returns a new bitmap rotated by angle degrees around its centre and sized to the rotated
    ''' bounding box. Returns Nothing on invalid input or any exception. The caller owns the result.
    ''' </summary>
    Public Function Rotate_Bitmap( _
    ByVal bmp As Bitmap, _
    ByVal angle As Single, _
    Optional ByVal Zoom_Factor As Single = 1.0) _
    As Bitmap

        Try

            ' Make the background of the bitmap dark gray
            Dim BackgroundColor As Color = Color.DarkGray

            ' Make sure we have a valid Bitmap.
            If IsNothing(bmp) Then Return Nothing

            ' Make sure the angle is valid.
            If Single.IsNaN(angle) Then Return Nothing
            ' Angles beyond ±360 are rejected, not normalised.
            If Math.Abs(angle) > 360 Then Return Nothing

            ' Get the new Bitmap size.
            Dim wid As Integer = bmp.Width * Zoom_Factor
            ' Zoom is applied before the size check, so a zoomed side above 2048 fails even when
            ' the source is smaller. Example: 100 * 1.5 = 150.
            Dim hgt As Integer = bmp.Height * Zoom_Factor
            Dim new_width As Integer
            Dim new_height As Integer
            If Not Rotate_Bitmap_Size(wid, hgt, angle, new_width, new_height) _
                Then Return Nothing

            ' Create the new Bitmap and associated Graphics object.
            Dim new_bitmap As New Bitmap(new_width, new_height)
            Dim gr As Graphics = Graphics.FromImage(new_bitmap)

            ' Fill the new Bitmap dark gray.
            gr.Clear(BackgroundColor)

            ' Center of the new Bitmap.
            Dim center As New PointF(new_bitmap.Width / 2, new_bitmap.Height / 2)

            ' Rotate around the center.
            Dim transform_matrix As New System.Drawing.Drawing2D.Matrix
            ' Rotates about the centre of the larger target, where the image is also centred, so
            ' it turns in place.
            transform_matrix.RotateAt(angle, center)
            gr.Transform = transform_matrix

            ' Center the image.
            Dim src_rect As New Rectangle(0, 0, bmp.Width, bmp.Height)
            ' Example: 100x50 at 90° gives a 50x100 box, so dest_x = -25 and dest_y = 25.
            Dim dest_x As Integer = (new_width - wid) / 2
            Dim dest_y As Integer = (new_height - hgt) / 2
            Dim dest_rect As New Rectangle(dest_x, dest_y, wid, hgt)

            ' Draw the image onto the background.
            gr.DrawImage(bmp, dest_rect, src_rect, GraphicsUnit.Pixel)

            ' Clean up.
            new_bitmap.MakeTransparent(BackgroundColor)
            transform_matrix.Dispose()
            gr.Dispose()

            ' Return the result.
            Return new_bitmap

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ' Return the bounding box size for a rotated rectangle.
    Public Function Rotate_Bitmap_Size( _
        ByVal width As Integer, ByVal height As Integer, _
        ByVal angle As Single, _
        ByRef rotate_width As Integer, ByRef rotate_height As Integer) _
        As Boolean

        ' Initialize the return values.
        rotate_width = -1
        rotate_height = -1

        ' Make sure the width and height are greater than 0.
        If width < 1 Or height < 1 Then Return False

        ' Make sure the width and height are <= 2048.
        If width > 2048 Or height > 2048 Then Return False

        ' Make an array of corners describing the rectangle.
        Dim corners(3) As PointF
        corners(0).X = 0
        corners(0).Y = 0
        corners(1).X = 0
        corners(1).Y = height
        corners(2).X = width
        corners(2).Y = height
        corners(3).X = width
        corners(3).Y = 0
        Dim center As New PointF(width / 2, height / 2)

        ' Rotate.
        Dim transform_matrix As New System.Drawing.Drawing2D.Matrix
        transform_matrix.RotateAt(angle, center)
        transform_matrix.TransformPoints(corners)
        transform_matrix.Dispose()

        ' Find the corners' bounding rectangle.
        Dim min_x As Single = Single.MaxValue
        Dim max_x As Single = Single.MinValue
        Dim min_y As Single = Single.MaxValue
        Dim max_y As Single = Single.MinValue
        Dim i As Integer
        For i = 0 To 3
            min_x = Math.Min(corners(i).X, min_x)
            max_x = Math.Max(corners(i).X, max_x)
            min_y = Math.Min(corners(i).Y, min_y)
            max_y = Math.Max(corners(i).Y, max_y)
        Next i

        ' Validate bounding rectangle.
        rotate_width = max_x - min_x
        ' Single values are rounded when stored in Integer. A box that rounds below 1 is rejected.
        If rotate_width < 1 Then Return False
        rotate_height = max_y - min_y
        If rotate_height < 1 Then Return False

        Return True
    End Function
End Module
