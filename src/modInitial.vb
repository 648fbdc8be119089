''' <summary>
''' Public settings with defaults, shared across the program.
''' </summary>
Module modInitial

    ' Variable Initialisierung
    Public bitmapEsteregg As Drawing.Bitmap
    Public bitmapEsteregg2 As Drawing.Bitmap

    Public DrawingText As String = " W i n - D i g i p e t"
    Public Rotation_Texthoehe As Integer = 48
    Public Display As String = ""               ' Auf welchem Bildschirm soll die Anzeige stattfinden
    Public Fahrzeugbild As String = ""          ' Welches Fahrzeug soll in der Anzeige angezeigt werden

    Public MonitorIdentNummer As Integer = 1
    Public ScreenOben As Integer = 0            ' Standart 0
    Public ScreenLinks As Integer = 0           ' Standart because probably the left screen is the primary screen
    ''' <summary>
    ''' Read once from the primary screen when the module is first used. ScreenLinks and ScreenOben
    ''' are offsets into the same desktop.
    ''' </summary>
    Public ScreenBreite As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
    Public ScreenHoehe As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height

    ' Uhr
    Public Sekundenzeiger_anzeigen As Boolean = True

    Public xPos_Uhr As Integer = 50             ' Horizontale Position
    Public yPos_Uhr As Integer = 50             ' Vertikale Position

    Public xPos_RotateText As Integer = 25      ' Horizontale Position
    Public yPos_RotateText As Integer = 25      ' Vertikale Position


    Public Versionsinfo As String = ""
    Public VersionsNummer As Integer = 0
    Public aktueller_SCR_Name As String = "Win-Ralrivia 2015"
    Public aktueller_SCR_Dateiname As String = "Win-RalriviaSCR006"
    Public aktuelle_ResourcenID As String = "006"
    Public Datenverzeichnis As String = "Win-Ralrivia Bildschirmschoner"
    Public Setupdatei As String = "Win-Ralrivia Bildschirmschoner Einstellungen.xml"
    Public Aplikationspfad As String = ""
    Public UserBildDatei As String = "UserBild.png"
    Public Fahrzeugbild_Resource As String = ""

    Public Esteregganzeige As Boolean = False   ' Ist ein Esteregg  (Blitzviech) in der Anzeige.
    Public AnzahlEsteregg As Integer = 0        ' Anzahl der Eiermänner (Blitzviech) in der Anzeige.
    Public AnzahlEsteregg2 As Integer = 0       ' Anzahl der Eiermänner (Elch) in der Anzeige.

    Public EE As Integer = 0

    ' Rückgabe eines Strings, versehen mit dem Pfadtrennzeichen am Ende.
    Public Function Backslash(ByVal Stringname As String) As String
        ' Only non-empty input gets a trailing separator. Empty input or Nothing is returned
        ' unchanged.
        If Stringname > "" Then
            If Not (Stringname.EndsWith(IO.Path.DirectorySeparatorChar)) Then
                Stringname &= IO.Path.DirectorySeparatorChar
            End If
        End If
        Return Stringname
    End Function

    ' Zufallszahl von Untergrenze bis unter Obergrenze + 1: Int() des Ergebnisses trifft jede ganze
    ' Zahl von Untergrenze bis Obergrenze gleich oft. Randomize ruft der Aufrufer.
    Public Function Zufall(ByVal Untergrenze As Integer, ByVal Obergrenze As Integer) As Double
        Return Untergrenze + (Obergrenze - Untergrenze + 1) * CDbl(Rnd())
    End Function

    ' Aufnahmeort der Setup Datei festlegen.
    ' Diese liegt im Verzeichnis AnwendungsDaten\Win-Ralrivia Bildschirmschoner
    Public Sub Pfad_XMLDatei()
        ' With a debugger attached, settings sit beside the exe, otherwise under the user's
        ' roaming application data folder.
        If Debugger.IsAttached Then
            Aplikationspfad = My.Application.Info.DirectoryPath
        Else
            Aplikationspfad = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        End If
        ' Applied before and after appending, so the path always ends in the separator and Setupdatei or
        ' UserBildDatei can be appended directly.
        Aplikationspfad = Backslash(Aplikationspfad)
        Aplikationspfad &= Datenverzeichnis
        Aplikationspfad = Backslash(Aplikationspfad)
    End Sub


End Module
