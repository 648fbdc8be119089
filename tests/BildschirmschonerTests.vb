Imports System.Xml.Linq

''' <summary>
''' Der Bildschirmschoner im Prozess der Tests: eine ganze Runde, welche Dateien frmMain_Load
''' abspielt, und unter faketime die Feiertage mit ihrer Ladung.
''' </summary>
Public Class BildschirmschonerTests

    ''' <summary>
    ''' Each test starts from its own empty settings and trash folders, with the mouse parked on the
    ''' second screen, so nothing saved by an earlier test can change which file Load picks.
    ''' </summary>
    Public Sub New()
        Neue_Umgebung()
    End Sub

    <Fact>
    Public Sub Eine_Runde_des_Standard_Bildschirmschoners_baut_den_ganzen_Plan()
        Dim f As New frmMain
        Try
            f.Show()
            Dim Bild As Image = f.BackgroundImage
            Dim Plan As Image = f.Gleisbild.BackgroundImage
            ' With fresh settings, Show runs the whole Load path, and the private field
            ' ResourcenID must then name the file the default choice plays.
            Assert.Equal("006", Feld(f, "ResourcenID"))
            ' Sampling every seventh pixel in both directions covers the whole picture at a
            ' fraction of the GetPixel calls; Farbe casts to Bitmap, so both backgrounds must be
            ' bitmaps.
            For x As Integer = 0 To Bild.Width - 1 Step 7
                For y As Integer = 0 To Bild.Height - 1 Step 7
                    Assert.Equal(Farbe(Plan, x, y), Farbe(Bild, x, y))
                Next
            Next
        Finally
            f.Dispose()
        End Try
    End Sub

    ' Die Überraschungen werden auf die Blöcke verteilt, bevor der erste Block kommt. Mehr als
    ' Blöcke sind, bekommt jeder Block eine; keine übrig (wie nach einer Runde), keiner.
    <Theory>
    <InlineData(9, True)>
    <InlineData(0, False)>
    Public Sub Die_Ueberraschungen_verteilen_sich_auf_die_Bloecke(ByVal Anzahl As Integer, ByVal Gezeigt As Boolean)
        ' Stopping right after Load lets the test set the surprise counters before any drawing
        ' happens, overriding whatever Load left in them.
        Dim f As frmMain = Bis_zum_ersten_Bild()
        Try
            AnzahlEsteregg = Anzahl
            AnzahlEsteregg2 = 0
            ' The first change of the train image ends drawing with Halt; by then the surprises
            ' have been handed out, so a frmEsteregg for one of them is already open.
            AddHandler f.Zug.BackgroundImageChanged, Sub() Throw New Halt
            Assert.Throws(Of Halt)(Sub() f.Gleisplan_zeichnen())
            Assert.Equal(Gezeigt, Application.OpenForms.OfType(Of frmEsteregg).Any())
        Finally
            ' The open forms are copied with ToList first, because closing a form removes it from
            ' OpenForms while the loop would still be walking it.
            For Each Offen As Form In Application.OpenForms.Cast(Of Form).ToList()
                Offen.Close()
            Next
            f.Dispose()
        End Try
    End Sub

    ' Ohne Logo läuft der Abspann mit dem Text allein.
    <Fact>
    Public Sub Der_Abspann_laeuft_auch_ohne_Logo()
        Dim f As frmMain = Bis_zum_ersten_Bild()
        Try
            f.WDP_Logo.BackgroundImage = Nothing
            ' The handler stops the run once Label1's top has moved above Panel1's height; getting
            ' that far with a missing logo is the pass condition.
            AddHandler f.Label1.LocationChanged, Sub() If f.Label1.Top < f.Panel1.Height Then Throw New Halt
            Dim Abspann = GetType(frmMain).GetMethod("Abspann", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            ' Invoke wraps Halt in a TargetInvocationException, so its InnerException must be
            ' Halt; any other error, such as one from the missing logo, fails the IsType check.
            Assert.IsType(Of Halt)(Assert.Throws(Of Reflection.TargetInvocationException)(Function() Abspann.Invoke(f, Nothing)).InnerException)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Die_Uhr_gibt_das_Bild_des_letzten_Takts_frei()
        Using Uhr As New frmUhr
            Uhr.Uhr_zeichnen()
            Dim Vorher As Image = Uhr.ZeigerUhr.BackgroundImage
            Uhr.Uhr_zeichnen()
            ' The first picture must be disposed by the second call; reading Width of a disposed
            ' GDI+ image throws ArgumentException, which is how the disposal shows.
            Assert.Throws(Of ArgumentException)(Function() Vorher.Width)
        End Using
    End Sub

    <Theory>
    <InlineData("zu kurzer Text", "006")>
    <InlineData("alle", "001 006")>
    <InlineData("Datei fehlt", "006")>
    Public Sub Load_waehlt_die_Dateien_zum_Abspielen(ByVal Fall As String, ByVal Erwartet As String)
        Select Case Fall
            Case "zu kurzer Text"
                ' A 14-character text leaves the user saver invalid, so Load falls back to the
                ' default file alone.
                Einstellen("User-Bildschirmschoner", "Vierzehn Zeich", True)
            Case "alle"
                Einstellen("Alle Bildschirmschoner")
            Case "Datei fehlt"
                Einstellen("Win-Ralrivia Rangierlok")
                ' The saved XML is edited directly so that Start_SCR_Datei names a file that does
                ' not exist; Load must then play the default file instead.
                Dim Datei As String = Path.Combine(Einstellungsordner(), Setupdatei)
                Dim Einstellungen As XDocument = XDocument.Load(Datei)
                Einstellungen.Root.Element("Start_SCR_Datei").Value = Path.Combine(Programmordner, "Win-RalriviaSCR999")
                Einstellungen.Save(Datei)
        End Select
        ' Gespielte returns the sorted ResourcenIDs of the files Load marked, so "alle" must
        ' produce exactly "001 006".
        Assert.Equal(Erwartet, String.Join(" ", Gespielte(Bis_zum_ersten_Bild())))
    End Sub

    <Theory>
    <InlineData("2027-03-25", "False False False False False")>
    <InlineData("2027-03-26", "True False False False False")>
    <InlineData("2027-03-29", "True False False False False")>
    <InlineData("2027-03-30", "False False False False False")>
    <InlineData("2026-04-02", "False False False False False")>
    <InlineData("2026-04-03", "True False False False False")>
    <InlineData("2026-04-06", "True False False False False")>
    <InlineData("2026-04-07", "False False False False False")>
    <InlineData("2026-10-30", "False False False False False")>
    <InlineData("2026-10-31", "False True False False False")>
    <InlineData("2026-11-01", "False False False False False")>
    <InlineData("2026-11-10", "False False False False False")>
    <InlineData("2026-11-11", "False False True False False")>
    <InlineData("2026-11-12", "False False False False False")>
    <InlineData("2026-12-23", "False False False False False")>
    <InlineData("2026-12-24", "False False False True False")>
    <InlineData("2026-12-26", "False False False True False")>
    <InlineData("2026-12-27", "False False False False False")>
    <InlineData("2026-12-30", "False False False False False")>
    <InlineData("2026-12-31", "False False False False True")>
    <InlineData("2027-01-01", "False False False False True")>
    <InlineData("2027-01-02", "False False False False False")>
    Public Sub Die_Feiertage_gelten_an_ihren_Tagen(ByVal Tag As String, ByVal Ostern_Halloween_Karneval_Weihnachten_Neujahr As String)
        ' The rows give each holiday's edges as a day before, a first day, a last day and a day
        ' after; the five flags follow the order in the parameter name.
        Assert.Equal(Ostern_Halloween_Karneval_Weihnachten_Neujahr, Am_Tag(Tag, "Feiertage"))
    End Sub

    ' Was Main dieser Tests-Exe unter faketime an jenem Tag ausgibt.
    Private Function Am_Tag(ByVal Tag As String, ByVal Frage As String) As String
        ' The holiday checks read the current date, so each row starts this test assembly as a
        ' separate mono process under faketime, with the clock fixed at noon; Main prints the
        ' answer and Ausgabe returns it trimmed.
        Return Ausgabe("faketime", "'" & Tag & " 12:00:00' mono """ & GetType(Hilfen).Assembly.Location & """ " & Frage)
    End Function

    <Fact>
    Public Sub An_Ostern_traegt_der_Zug_die_Osterladung()
        ' The expected colour comes straight from the default file's resource OsternLadung. Pixel
        ' (30, 20) is formatted as eight hex ARGB digits, exactly as Main's "Ladung" branch prints
        ' it.
        Dim Standard = Resources.ResourceManager.CreateFileBasedResourceManager(Path.Combine(Programmordner, aktueller_SCR_Dateiname), ".", Nothing)
        Dim Osterladung As Color = Farbe(CType(Standard.GetObject("OsternLadung"), Image), 30, 20)
        Assert.Equal(Osterladung.ToArgb.ToString("X8"), Am_Tag("2027-03-28", "Ladung"))
    End Sub

End Class
