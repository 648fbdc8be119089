Imports System.Reflection

''' <summary>
''' Hilfen der Tests: eigene Ordner für Einstellungen und Papierkorb, das Programm als Prozess unter
''' dem X-Display der Tests, der Einstellungsdialog und ein Halt des Bildschirmschoners, sobald er
''' sein erstes Bild aufbaut.
''' </summary>
Public Module Hilfen

    Public ReadOnly Programmordner As String = Path.GetDirectoryName(GetType(Hilfen).Assembly.Location)
    Public ReadOnly Programm As String = Path.Combine(Programmordner, "WinRalriviaBildschirmschoner.exe")

    Public Class Halt
        Inherits Exception
    End Class

    ' Unter faketime gestartet: "Feiertage" gibt die fünf Feiertagsabfragen aus, "Ladung" die Farbe
    ' der Ladung, die der Zug des Standard-Bildschirmschoners an diesem Tag trägt.
    Public Sub Main(ByVal Argumente() As String)
        If Argumente(0) = "Feiertage" Then
            Console.WriteLine(String.Join(" ", Ostern(), Halloween(), Karneval(), Weihnachten(), Neujahr()))
        Else
            Console.WriteLine(Farbe(Bis_zum_ersten_Bild().LadungBMP.BackgroundImage, 30, 20).ToArgb.ToString("X8"))
        End If
    End Sub

    ' Leere Ordner für Einstellungen (ApplicationData) und Papierkorb (LocalApplicationData); die
    ' Maus ruht dabei auf dem zweiten Bildschirm, wo keines der Fenster des Programms liegt.
    Public Sub Neue_Umgebung()
        Dim Ordner As String = Path.Combine(Path.GetTempPath(), "wrbs-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Ordner, "config"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Ordner, "data"))
        Ausgabe("xdotool", "mousemove 799 599")
    End Sub

    Public Function Einstellungsordner() As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Datenverzeichnis)
    End Function

    Public Function Starten(ByVal Datei As String, ByVal Argumente As String) As Process
        Return Process.Start(New ProcessStartInfo(Datei, Argumente) With {.UseShellExecute = False, .RedirectStandardOutput = True})
    End Function

    Public Function Ausgabe(ByVal Datei As String, ByVal Argumente As String) As String
        Using p As Process = Starten(Datei, Argumente)
            Dim Text As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return Text.Trim()
        End Using
    End Function

    Public Function Programm_starten(ByVal Schalter As String) As Process
        Return Starten("mono", """" & Programm & """ " & Schalter)
    End Function

    ' Die Nummern der Fenster mit diesem Namen, sobald eines erscheint (höchstens 20 Sekunden).
    Public Function Fenster(ByVal Name As String) As String
        Return Ausgabe("timeout", "20 xdotool search --sync --name """ & Name & """")
    End Function

    Public Sub Beenden(ByVal p As Process)
        If Not p.HasExited Then p.Kill()
        p.WaitForExit()
    End Sub

    Public Function Farbe(ByVal Bild As Image, ByVal x As Integer, ByVal y As Integer) As Color
        Return CType(Bild, Bitmap).GetPixel(x, y)
    End Function

    Public Function Feld(ByVal Objekt As Object, ByVal Name As String) As Object
        Return Objekt.GetType().GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Objekt)
    End Function

    ' Lädt frmMain wie Application.Run, hält aber an, sobald Gleisplan_zeichnen das erste Bild
    ' setzt: Load hat dann gewählt, was spielt, und Res_lesen den ersten Bildschirmschoner gelesen.
    Public Function Bis_zum_ersten_Bild() As frmMain
        Dim f As New frmMain
        AddHandler f.BackgroundImageChanged, Sub() Throw New Halt
        Try
            GetType(frmMain).GetMethod("frmMain_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
        Catch ex As TargetInvocationException When TypeOf ex.InnerException Is Halt
        End Try
        Return f
    End Function

    ' Die Dateien, die frmMain_Load zum Abspielen markiert hat, nach ihrer ResourcenID.
    Public Function Gespielte(ByVal f As frmMain) As String()
        Dim Namen() As String = CType(Feld(f, "ResNameAll"), String())
        Dim Spielen() As Boolean = CType(Feld(f, "ResNameAllPlay"), Boolean())
        Return Enumerable.Range(1, Namen.Length - 1).Where(Function(i) Spielen(i)) _
            .Select(Function(i) Resources.ResourceManager.CreateFileBasedResourceManager(Namen(i), ".", Nothing).GetString("ResourcenID")) _
            .OrderBy(Function(s) s).ToArray()
    End Function

    Public Function Dialog_oeffnen() As frmOptions
        Dim d As New frmOptions
        d.Show()
        Application.DoEvents()
        Return d
    End Function

    ' Im Dialog wählen und übernehmen; Bildschirmfoto nimmt ein Bild vom Bildschirm auf.
    Public Sub Einstellen(ByVal Anzeigename As String, Optional ByVal Text As String = Nothing, Optional ByVal Bildschirmfoto As Boolean = False)
        Dim d As frmOptions = Dialog_oeffnen()
        d.ComboBox1.SelectedItem = Anzeigename
        If Text IsNot Nothing Then d.TextBox1.Text = Text
        If Bildschirmfoto Then d.PicLoad.PerformClick()
        d.btnOK.PerformClick()
        Application.DoEvents()
    End Sub

End Module
