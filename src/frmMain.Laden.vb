' Runs the screen form's startup and input handling: key and mouse events go to shared handlers,
' and Load reads an XML setup file into shared fields, ends the program when wralrivia.exe is
' running and WDP_aktiv is set, and sizes the form to the chosen monitor. Load then sets the flags
' UserRes, AlleRes, SaveRes, StandardRes and EgalRes from the saved file's ResourcenID. It uses
' those flags to mark which Win-RalriviaSCR???.resources files may play and ends the program if
' none qualify. Res_abspielen then plays the marked files in random order through the shared
' managers rm and rm_Fahrzeugbild.
Option Explicit On
Option Infer Off
Imports System.IO
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Dimensionierung Datentypen"

    ''' <summary>
    ''' Starts as True in Load, so Load's process check applies unless the setup file sets this
    ''' element to False.
    ''' </summary>
    Dim WDP_aktiv As Boolean
#End Region

#Region "Tastendruck"
    Private Sub frmMain_KeyDown(ByVal sender As System.Object, _
       ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The key is passed as its enum name text, so Tastenabfrage must compare names such as
        ' "Escape".
        Tastenabfrage(e.KeyCode.ToString)
    End Sub

    Private Sub frmMain_MouseDown(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Maustastenabfrage(e.Button)
    End Sub

    ''' <summary>
    ''' Clicks on Zug go to the same handler as clicks on the form, so the control does not block
    ''' the form's mouse handling.
    ''' </summary>
    Private Sub Zug_MouseDown(ByVal sender As System.Object, _
       ByVal e As System.Windows.Forms.MouseEventArgs) Handles Zug.MouseDown
        Maustastenabfrage(e.Button)
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As System.Object, _
       ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        'Wenn die Maus bewegt wurde, wird die Toleranz um 1 erhöht
        If e.X <> MausX Or e.Y <> MausY Then gTolerance += 1 ' e.X ungleich MausX (vorherige Mausposition) oder e.Y ungleich alter MausY
        MausX = e.X
        MausY = e.Y
        'Sub Mausabfrage (Alle relevanten Prüfungen bei Bewegung) wird aufgerufen
        Mausabfrage(gTolerance)
    End Sub
#End Region

    ''' <summary>
    ''' Walks every process and compares the lower-cased path of its main module. Processes whose
    ''' module cannot be read throw and are skipped by the empty Catch. Returns False when nothing
    ''' matches.
    ''' </summary>
    Private Function IsAppRunning(ByVal sFilename As String) As Boolean
        Dim blnResult As Boolean
        Dim procListe() As System.Diagnostics.Process ' dynamisches Feld
        Dim proc As System.Diagnostics.Process
        Dim isRunning As Boolean
        Dim pfadDatei As String


        procListe = System.Diagnostics.Process.GetProcesses()
        For Each proc In procListe
            Try
                pfadDatei = proc.MainModule.FileName.ToLower
                ' The leading separator makes only a whole file name match. A file such as
                ' "xwralrivia.exe" does not count.
                isRunning = (pfadDatei.IndexOf(Path.DirectorySeparatorChar & sFilename.ToLower()) > 0)
                If isRunning Then
                    blnResult = True
                    Exit For
                End If
            Catch ex As System.Exception
            End Try
        Next
        Return blnResult
    End Function

    ''' <summary>
    ''' The defaults are set before the setup file is read, so an element missing from the file
    ''' keeps its default value.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load
        Dim datei As String
        Call Pfad_XMLDatei()
        Geschwindigkeit = 0
        'Dateiname deklarieren und Text zuordnen
        Save_Dateiname = ""
        WDP_aktiv = True
        HintergrundTransparent = False
        UserText = ""
        Display = ""
        Fahrzeugbild = ""

        ' einlesen der Setupdatei aus dem Anwendungsverzeichnis
        'Prüfen ob Vorgaben gesetzt wurden (z.B. Geschwindigkeit)
        datei = Aplikationspfad & Setupdatei
        ' If the setup file is absent, all defaults stay. CInt and CBool throw on text that is not
        ' numeric or Boolean, and a repeated element overwrites the earlier value.
        If File.Exists(datei) Then
            Dim settingsReader As New System.Xml.XmlTextReader(datei)
            While settingsReader.Read
                If settingsReader.IsStartElement Then
                    If settingsReader.LocalName = "Start_SCR_Datei" Then Save_Dateiname = settingsReader.ReadElementString()
                    If settingsReader.LocalName = "Geschwindigkeit" Then Geschwindigkeit = CInt(settingsReader.ReadElementString())
                    If settingsReader.LocalName = "WDP_aktiv" Then WDP_aktiv = CBool(settingsReader.ReadElementString())
                    If settingsReader.LocalName = "Transparent" Then HintergrundTransparent = CBool(settingsReader.ReadElementString())
                    If settingsReader.LocalName = "User_Text" Then UserText = settingsReader.ReadElementString()
                    If settingsReader.LocalName = "Display" Then Display = settingsReader.ReadElementString()
                    If settingsReader.LocalName = "Fahrzeugbild" Then Fahrzeugbild = settingsReader.ReadElementString()
                End If
            End While
            settingsReader.Close()
        End If
        ' The check uses And rather than AndAlso, so the process scan runs even when WDP_aktiv is
        ' False. End stops the whole program right after Close.
        If IsAppRunning("wralrivia.exe") And WDP_aktiv Then
            Me.Close()
            End
        End If

        'Monitor ermitteln
        Call Monitore_ermitteln()
        ' The user resource counts only when the user text is 15 to 40 characters long and the
        ' user picture file exists.
        If Len(UserText) > 14 And Len(UserText) < 41 And File.Exists(Aplikationspfad & UserBildDatei) Then
            UserResource_anzeigen = True
        Else
            UserResource_anzeigen = False
        End If
        'Aktuelle Bild anzeigen
        If File.Exists(Save_Dateiname & ".resources") Then
            rm = System.Resources.ResourceManager.CreateFileBasedResourceManager(Save_Dateiname, ".", Nothing)
            ' Only the ID is read here, and the shared manager is released at once, before the
            ' flags are set.
            ResourcenID = rm.GetObject("ResourcenID").ToString()
            rm.ReleaseAllResources()
            'Aktuelle ResourcenID
            If ResourcenID = "USE" And UserResource_anzeigen = True Then
                UserRes = True
            End If

            If ResourcenID = "USE" And UserResource_anzeigen = False Then
                'Prüfen ob Resource vorhanden
                Call StandardResource_suchen()
            End If

            If ResourcenID = "ALL" Then
                AlleRes = True
            End If

            ' Any other ID gives SaveRes, but only if StandardResource_suchen or other code has
            ' not already set StandardRes or EgalRes.
            If ResourcenID <> "ALL" And ResourcenID <> "USE" And Not StandardRes And Not EgalRes Then
                SaveRes = True
            End If
        Else
            'Prüfen ob Resource vorhanden
            Call StandardResource_suchen()
        End If

        'wieviele Resourcen sind vorhanden?
        Resanzahl = Directory.GetFiles(My.Application.Info.DirectoryPath, "Win-RalriviaSCR???.resources").Length
        Dim i As Integer = 0
        If Resanzahl > 0 Then
            ' Arrays get Resanzahl+1 slots because i is raised before use, so indices 1 to
            ' Resanzahl hold files and slot 0 stays unused.
            ReDim ResNameAll(Resanzahl)
            ReDim ResNameAllPlay(Resanzahl)
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath, FileIO.SearchOption.SearchTopLevelOnly, "Win-RalriviaSCR???.resources")
                i = i + 1
                ' Strips the 10 characters of ".resources", because the resource manager expects
                ' the base name without extension, e.g. "...\Win-RalriviaSCR012.resources" becomes
                ' "...\Win-RalriviaSCR012".
                ResNameAll(i) = Mid$(foundFile, 1, Len(foundFile) - 10)
                rm = System.Resources.ResourceManager.CreateFileBasedResourceManager(ResNameAll(i), ".", Nothing)
                ResourcenID = rm.GetObject("ResourcenID").ToString()
                rm.ReleaseAllResources()

                ' Only the first matching branch applies. Every selection clears EgalRes, so with
                ' only EgalRes set, just the first qualifying file plays. For example, with three
                ' plain-ID files, file 1 is marked and files 2 and 3 are not.
                ResNameAllPlay(i) = False
                If (ResourcenID = "USE" And UserResource_anzeigen = True) And (UserRes Or AlleRes Or EgalRes) Then
                    ResNameAllPlay(i) = True
                    Res_vorhanden = True
                    EgalRes = False
                    'Prüfen ob ResourcenID aktuell oder über Standard vorhanden ist
                ElseIf ResourcenID = aktuelle_ResourcenID And (StandardRes Or AlleRes Or EgalRes) Then
                    ResNameAllPlay(i) = True
                    Res_vorhanden = True
                    EgalRes = False
                    'geladene Datei
                ElseIf Save_Dateiname & ".resources" = foundFile And SaveRes Then
                    ResNameAllPlay(i) = True
                    Res_vorhanden = True
                    EgalRes = False
                    'Res_ID weder "ALL" noch "USE" und Alle Resourcen oder Egal Resourcen Ja
                ElseIf ResourcenID <> "ALL" And ResourcenID <> "USE" And (AlleRes Or EgalRes) Then
                    ResNameAllPlay(i) = True
                    Res_vorhanden = True
                    EgalRes = False
                End If
            Next
        End If

        ' No file was marked for playing, so the form closes and the program ends before anything
        ' is drawn.
        If Not Res_vorhanden Then
            Me.Close()
            End
        End If

        ' Fahrzeugbildauswahl
        If Fahrzeugbild = "" Then
            Fahrzeugbild_Resource = ""
        Else
            ' Pads the number to three digits to build the file name, e.g. "7" becomes "007" and
            ' gives Win-RalriviaSCR007.
            If Len(Fahrzeugbild) = 1 Then Fahrzeugbild_Resource = "00" & Fahrzeugbild
            If Len(Fahrzeugbild) = 2 Then Fahrzeugbild_Resource = "0" & Fahrzeugbild
            If Len(Fahrzeugbild) = 3 Then Fahrzeugbild_Resource = Fahrzeugbild
            ' CInt throws if the setting is not numeric. The numbers 0 and 6 are handled like an
            ' empty setting.
            If CInt(Fahrzeugbild_Resource) = 0 Or CInt(Fahrzeugbild_Resource) = 6 Then
                Fahrzeugbild_Resource = ""
            Else
                Fahrzeugbild_Resource = My.Application.Info.DirectoryPath & Path.DirectorySeparatorChar & "Win-RalriviaSCR" & Fahrzeugbild_Resource
                ' The name is cleared when its file is missing, so Res_abspielen then takes the
                ' vehicle image from each played file itself.
                If Not File.Exists(Fahrzeugbild_Resource & ".resources") Then Fahrzeugbild_Resource = ""
            End If
        End If

        Call Res_abspielen()
    End Sub

    ''' <summary>
    ''' Sets StandardRes when the file named by aktueller_SCR_Dateiname exists and its ID equals
    ''' aktuelle_ResourcenID. It sets EgalRes when the file is missing, and neither flag when the
    ''' IDs differ.
    ''' </summary>
    Private Sub StandardResource_suchen()
        'Prüfen ob Resource vorhanden
        If File.Exists(My.Application.Info.DirectoryPath & Path.DirectorySeparatorChar & aktueller_SCR_Dateiname & ".resources") Then
            rm = System.Resources.ResourceManager.CreateFileBasedResourceManager(My.Application.Info.DirectoryPath & Path.DirectorySeparatorChar & aktueller_SCR_Dateiname, ".", Nothing)
            ' Read into its own variable, so ResourcenID keeps the ID of the file that Load read.
            Dim StandardID As String = rm.GetObject("ResourcenID").ToString()
            rm.ReleaseAllResources()
            If StandardID = aktuelle_ResourcenID Then

                StandardRes = True
            End If
        Else
            EgalRes = True
        End If
    End Sub

    Private Sub Monitore_ermitteln()

        For Each bildschirm As Screen In Screen.AllScreens
            ' Matches the exact device name from the setup, for example "\\.\DISPLAY1".
            If bildschirm.DeviceName = Display Then
                ScreenBreite = bildschirm.Bounds.Width
                ScreenHoehe = bildschirm.Bounds.Height
                ScreenOben = bildschirm.Bounds.Top
                ScreenLinks = bildschirm.Bounds.Left
                Me.Width = ScreenBreite
                Me.Height = ScreenHoehe
                Exit For
            End If
        Next
        ' This runs even when no screen matched, and the form then takes whatever values the
        ' screen fields already hold.
        Me.Location = New Point(ScreenLinks, ScreenOben)
        Me.Width = ScreenBreite
        Me.Height = ScreenHoehe
    End Sub

    ''' <summary>
    ''' Builds a random order by retrying draws until an index is unmarked. Each pass marks one new
    ''' index, so after Resanzahl passes no file has played twice.
    ''' </summary>
    Private Sub Res_abspielen()
        'Resources in zufälliger Reihenfolge abspielen, bei Resource "ALL" Resourcen nicht mehrfach abspielen.
        ReDim aktuellRes(Resanzahl)
        For Schleife_C = 0 To Resanzahl Step 1
            aktuellRes(Schleife_C) = False
        Next
        Schleife_C = 0
        Do Until Schleife_C = Resanzahl
            ' Reseeds from the system timer on every pass.
            Randomize() ' Generiert neuen Startwert für Zufallszahlen
            Schleife_D = Int(Zufall(1, Resanzahl))
            Do While aktuellRes(Schleife_D)
                Schleife_D = Int(Zufall(1, Resanzahl))
            Loop
            aktuellRes(Schleife_D) = True
            If ResNameAllPlay(Schleife_D) Then
                rm = System.Resources.ResourceManager.CreateFileBasedResourceManager(ResNameAll(Schleife_D), ".", Nothing)
                ResourcenID = rm.GetObject("ResourcenID").ToString()

                ' Comparing with "" only tests for a non-empty name. Files with ID "USE" take the
                ' vehicle image from the chosen vehicle file, and all other files use their own.
                If ResourcenID = "USE" And Fahrzeugbild_Resource > "" Then
                    rm_Fahrzeugbild = System.Resources.ResourceManager.CreateFileBasedResourceManager(Fahrzeugbild_Resource, ".", Nothing)
                Else
                    rm_Fahrzeugbild = System.Resources.ResourceManager.CreateFileBasedResourceManager(ResNameAll(Schleife_D), ".", Nothing)
                End If
                ' Both managers stay open while Res_lesen and Gleisplan_zeichnen run and are
                ' released only after drawing.
                Call Res_lesen()

                Call Gleisplan_zeichnen()
                rm.ReleaseAllResources()
                rm_Fahrzeugbild.ReleaseAllResources()

            End If

            Schleife_C = Schleife_C + 1
        Loop
        ' Restart is enabled only after every index has been visited, including those not marked
        ' for playing.
        Restart.Enabled = True
    End Sub

End Class
