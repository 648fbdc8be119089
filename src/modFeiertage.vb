Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Strings

Module modFeiertage

    ' Ostersonntag berechnen
    Public Function Ostern() As Boolean
        Dim a, b, c, e, f, h, i As Integer
        Dim Monat, Tag As Integer
        ' The four-digit year string is converted implicitly to Integer.
        Dim Jahr As Integer = Format(Now, "yyyy")

        'Berechnung des Ostersonntages nach Gaus und Gaussreichem
        f = Jahr Mod 19 + 1
        a = Jahr \ 100 + 1
        b = 3 * a \ 4 - 12
        c = (8 * a + 5) \ 25 - 5
        i = 5 * Jahr \ 4 - b - 10
        e = (11 * f + 20 + c - b) Mod 30
        If e < 0 Then e = e + 30
        If (e = 25 AndAlso f > 11) OrElse e = 24 Then e = e + 1
        ' h counts days from the start of March; above 31 it falls in April. Example: h = 35 gives
        ' April 4.
        h = 44 - e
        If h < 21 Then h = h + 30
        h = h + (7 - (i + h) Mod 7)
        If h > 31 Then
            Monat = 4
            Tag = h - 31
        Else
            Monat = 3
            Tag = h
        End If

        'Hat "Ostersonntag" den Rückgabewert True?
        ' DateSerial carries a day before the 1st or after the month's end into the next month, so
        ' Good Friday on 30 March still counts when Easter falls on 1 April.
        If Today = DateSerial(Jahr, Monat, Tag - 2) Then
            Return True
        ElseIf Today = DateSerial(Jahr, Monat, Tag - 1) Then
            Return True
        ElseIf Today = DateSerial(Jahr, Monat, Tag) Then
            Return True
        ElseIf Today = DateSerial(Jahr, Monat, Tag + 1) Then
            Return True
        Else
            Return False
        End If
    End Function

    ' Halloween abfragen
    Public Function Halloween() As Boolean
        If Now.Month = 10 And Now.Day = 31 Then
            Return True
        Else
            Return False
        End If
    End Function

    ' Karneval abfragen
    Public Function Karneval() As Boolean
        ' Only 11 November counts.
        If Now.Month = 11 And Now.Day = 11 Then
            Return True
        Else
            Return False
        End If
    End Function

    ' Weihnachten abfragen
    Public Function Weihnachten() As Boolean
        If Now.Month = 12 And Now.Day = 24 Then
            Return True
        ElseIf Now.Month = 12 And Now.Day = 25 Then
            Return True
        ElseIf Now.Month = 12 And Now.Day = 26 Then
            Return True
        Else
            Return False
        End If
    End Function

    ' Neujahr abfragen
    Public Function Neujahr() As Boolean
        ' Covers both 31 December and 1 January.
        If Now.Month = 12 And Now.Day = 31 Then
            Return True
        ElseIf Now.Month = 1 And Now.Day = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

End Module
