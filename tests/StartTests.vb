''' <summary>
''' Das Programm als Prozess, wie Windows es startet: die drei Schalter, das Ende durch eine Taste
''' und der Verzicht, solange Win-Ralrivia läuft.
''' </summary>
Public Class StartTests

    Public Sub New()
        Neue_Umgebung()
    End Sub

    <Theory>
    <InlineData("/c", False)>
    <InlineData("", True)>
    Public Sub Schalter_c_oder_Strg_ohne_Schalter_oeffnet_die_Einstellungen(ByVal Schalter As String, ByVal Strg As Boolean)
        ' Ctrl is pressed at X level before the start, so only X_Tastatur's keymap query can see
        ' it. The Finally block releases it so later tests start with the key up.
        If Strg Then Ausgabe("xdotool", "keydown ctrl")
        Dim p As Process = Programm_starten(Schalter)
        Try
            Assert.NotEqual("", Fenster("Einstellungen Win-Ralrivia Bildschirmschoner"))
        Finally
            If Strg Then Ausgabe("xdotool", "keyup ctrl")
            Beenden(p)
        End Try
    End Sub

    <Fact>
    Public Sub Eine_Taste_beendet_den_Bildschirmschoner()
        ' Die Taste geht an das Fenster unter der Maus: oben rechts erscheint nach dem Einblenden der drehende Name.
        Dim Leer As String = Ausgabe("xdotool", "mousemove " & (Screen.PrimaryScreen.Bounds.Width - 40) & " 40 getmouselocation")
        Dim p As Process = Programm_starten("/s")
        Try
            Dim Bis As Date = Now.AddSeconds(30)
            Do While Ausgabe("xdotool", "getmouselocation") = Leer And Now < Bis
                Threading.Thread.Sleep(200)
            Loop
            Assert.False(p.HasExited)
            Ausgabe("xdotool", "key a")
            ' The process must still be running before the key and must end within five seconds
            ' after it.
            Assert.True(p.WaitForExit(5000))
        Finally
            Beenden(p)
        End Try
    End Sub

    <Fact>
    Public Sub Die_Vorschau_liegt_im_Fenster_des_Aufrufers()
        Dim Gastgeber As Process = Starten("xlogo", "-geometry 320x240+40+40")
        Dim p As Process = Nothing
        Try
            ' The host's window number is taken from the first line of the search and passed with
            ' /p.
            Dim Nummer As String = Ausgabe("timeout", "20 xdotool search --sync --class xlogo").Split(CChar(vbLf))(0)
            p = Programm_starten("/p " & Nummer)
            ' Die Zeile des Kindfensters frmPreview in der Liste der Kinder des Gastgebers.
            Dim Vorschau As Func(Of String) = Function() Ausgabe("xwininfo", "-children -id " & Nummer).Split(CChar(vbLf)).FirstOrDefault(Function(z) z.Contains("""frmPreview"""))
            Dim Bis As Date = Now.AddSeconds(20)
            Do While Vorschau() Is Nothing And Now < Bis
                Threading.Thread.Sleep(200)
            Loop
            ' After frmPreview appears among the host's children, one more second lets it take its
            ' final size; it must then fill the 320x240 host at offset 0,0.
            Threading.Thread.Sleep(1000)
            Assert.Contains("320x240+0+0", Vorschau())
        Finally
            If p IsNot Nothing Then Beenden(p)
            Beenden(Gastgeber)
        End Try
    End Sub

    <Fact>
    Public Sub Eine_Vorschau_ohne_Fensternummer_endet_im_Fehlerfenster()
        Dim p As Process = Programm_starten("/p keine-Zahl")
        Try
            ' A /p argument that is not a number must lead to a window whose title contains this
            ' text within 20 seconds.
            Assert.NotEqual("", Fenster("Beim laden des Bildschirmschoners"))
        Finally
            Beenden(p)
        End Try
    End Sub

    <Fact>
    Public Sub Laeuft_Win_Ralrivia_startet_er_nicht_solange_das_Kaestchen_gesetzt_ist()
        Dim Ordner As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Ordner)
        ' A copy of sleep named wralrivia.exe, running for 600 seconds, makes a matching process
        ' exist. With default settings, /s must quit within five seconds, and once CheckBox2 is
        ' cleared and saved it must keep running.
        File.Copy("/bin/sleep", Path.Combine(Ordner, "wralrivia.exe"))
        Dim Ralrivia As Process = Starten(Path.Combine(Ordner, "wralrivia.exe"), "600")
        Try
            Dim p As Process = Programm_starten("/s")
            Assert.True(p.WaitForExit(5000))

            Dim d As frmOptions = Dialog_oeffnen()
            d.CheckBox2.Checked = False
            d.btnOK.PerformClick()
            p = Programm_starten("/s")
            Assert.False(p.WaitForExit(5000))
            Beenden(p)
        Finally
            Beenden(Ralrivia)
        End Try
    End Sub

End Class
