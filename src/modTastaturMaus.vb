''' <summary>
''' Tastatur- und Mausabfrage aller Fenster des Bildschirmschoners: eine Taste oder ein Mausklick
''' beendet ihn sofort, Mausbewegungen erst, wenn gTolerance die kleine Schwelle überschreitet.
''' </summary>
Module modTastaturMaus

    Public MausX As Integer                     ' Letzte Mausposition
    Public MausY As Integer
    Public gTolerance As Integer = 0            ' Anzahl der Mausbewegungen

    Public Sub Tastenabfrage(ByVal Taste As String)
        End
    End Sub

    Public Sub Maustastenabfrage(ByVal Maustaste As MouseButtons)
        End
    End Sub

    ' Die Bewegungen, die ein Fenster beim Erscheinen unter der ruhenden Maus erhält, beenden nichts.
    Public Sub Mausabfrage(ByVal Anzahl As Integer)
        If Anzahl > 5 Then End
    End Sub

End Module
