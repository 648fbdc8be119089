''' <summary>
''' Die Hilfen, auf denen die Runde ruht: Zufall und die Größe einer gedrehten Ladung.
''' </summary>
Public Class RegelTests

    <Theory>
    <InlineData(0, 3)>
    <InlineData(1, 5)>
    Public Sub Zufall_trifft_jede_ganze_Zahl_von_a_bis_b(ByVal a As Integer, ByVal b As Integer)
        Dim Gezogen As New HashSet(Of Integer)
        Randomize()
        ' Twenty thousand draws, truncated with Int, must hit every integer from a to b and
        ' nothing outside; (1, 5) must give exactly 1 to 5.
        For i As Integer = 1 To 20000
            Gezogen.Add(CInt(Int(Zufall(a, b))))
        Next
        Assert.Equal(Enumerable.Range(a, b - a + 1), Gezogen.OrderBy(Function(z) z))
    End Sub

    <Fact>
    Public Sub Eine_Vierteldrehung_tauscht_Breite_und_Hoehe()
        Dim Breite, Hoehe As Integer
        ' Rotating 100x50 by 90 degrees returns True and 50x100.
        Assert.True(Rotate_Bitmap_Size(100, 50, 90, Breite, Hoehe))
        Assert.Equal({50, 100}, {Breite, Hoehe})
    End Sub

    <Theory>
    <InlineData(2049, 10)>
    <InlineData(0, 10)>
    Public Sub Eine_Seite_ueber_2048_oder_unter_1_gibt_False(ByVal Breite As Integer, ByVal Hoehe As Integer)
        ' A side above 2048 or below 1 makes the function return False.
        Assert.False(Rotate_Bitmap_Size(Breite, Hoehe, 30, 0, 0))
    End Sub

End Class
