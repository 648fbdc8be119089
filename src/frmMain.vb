Imports System.Threading

Partial Public Class frmMain

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a different object to
    ''' such a field moves those handlers onto the new object.
    ''' </summary>
    Friend WithEvents Gleisbild As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Eight boxes per direction, L and R, hold the driving frames Takt1 to Takt8; the Abladen_R
    ''' and Abladen_L boxes below do the same for unloading.
    ''' </summary>
    Friend WithEvents Lokbild_L_Takt1 As System.Windows.Forms.PictureBox
    Friend WithEvents Lokbild_L_Takt2 As System.Windows.Forms.PictureBox
    Friend WithEvents Lokbild_L_Takt3 As System.Windows.Forms.PictureBox
    Friend WithEvents Lokbild_L_Takt4 As System.Windows.Forms.PictureBox
    Friend WithEvents Lokbild_L_Takt5 As System.Windows.Forms.PictureBox
    Friend WithEvents Lokbild_L_Takt6 As System.Windows.Forms.PictureBox
    Friend WithEvents Lokbild_L_Takt7 As System.Windows.Forms.PictureBox
    Friend WithEvents Lokbild_L_Takt8 As System.Windows.Forms.PictureBox
    Friend WithEvents Lokbild_R_Takt1 As System.Windows.Forms.PictureBox
    Friend WithEvents Lokbild_R_Takt2 As System.Windows.Forms.PictureBox
    Friend WithEvents Lokbild_R_Takt3 As System.Windows.Forms.PictureBox
    Friend WithEvents Lokbild_R_Takt4 As System.Windows.Forms.PictureBox
    Friend WithEvents Lokbild_R_Takt5 As System.Windows.Forms.PictureBox
    Friend WithEvents Lokbild_R_Takt6 As System.Windows.Forms.PictureBox
    Friend WithEvents Lokbild_R_Takt7 As System.Windows.Forms.PictureBox
    Friend WithEvents Lokbild_R_Takt8 As System.Windows.Forms.PictureBox
    Friend WithEvents Abladen_R_Takt1 As System.Windows.Forms.PictureBox
    Friend WithEvents Abladen_R_Takt2 As System.Windows.Forms.PictureBox
    Friend WithEvents Abladen_R_Takt3 As System.Windows.Forms.PictureBox
    Friend WithEvents Abladen_R_Takt4 As System.Windows.Forms.PictureBox
    Friend WithEvents Abladen_R_Takt5 As System.Windows.Forms.PictureBox
    Friend WithEvents Abladen_R_Takt6 As System.Windows.Forms.PictureBox
    Friend WithEvents Abladen_R_Takt7 As System.Windows.Forms.PictureBox
    Friend WithEvents Abladen_R_Takt8 As System.Windows.Forms.PictureBox
    Friend WithEvents Abladen_L_Takt1 As System.Windows.Forms.PictureBox
    Friend WithEvents Abladen_L_Takt2 As System.Windows.Forms.PictureBox
    Friend WithEvents Abladen_L_Takt3 As System.Windows.Forms.PictureBox
    Friend WithEvents Abladen_L_Takt4 As System.Windows.Forms.PictureBox
    Friend WithEvents Abladen_L_Takt5 As System.Windows.Forms.PictureBox
    Friend WithEvents Abladen_L_Takt6 As System.Windows.Forms.PictureBox
    Friend WithEvents Abladen_L_Takt7 As System.Windows.Forms.PictureBox
    Friend WithEvents Abladen_L_Takt8 As System.Windows.Forms.PictureBox
    Friend WithEvents Zug As System.Windows.Forms.PictureBox
    Friend WithEvents VALVOLIO_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents Logo2 As System.Windows.Forms.PictureBox
    Friend WithEvents Logo3 As System.Windows.Forms.PictureBox
    Friend WithEvents Logo4 As System.Windows.Forms.PictureBox
    Friend WithEvents HintergrundLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Schienenbild As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Being a Windows Forms Timer, it raises Tick on the UI thread, so a Tick handler may touch
    ''' the form's controls directly.
    ''' </summary>
    Friend WithEvents Restart As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents LadungBMP As System.Windows.Forms.PictureBox
    Friend WithEvents LadungRotateBMP As System.Windows.Forms.PictureBox
    Friend WithEvents OsternBMP As System.Windows.Forms.PictureBox
    Friend WithEvents HalloweenBMP As System.Windows.Forms.PictureBox
    Friend WithEvents KarnevalBMP As System.Windows.Forms.PictureBox
    Friend WithEvents WeihnachtenBMP As System.Windows.Forms.PictureBox
    Friend WithEvents NeujahrBMP As System.Windows.Forms.PictureBox
#Region "Variablen und weitere Objekte"

    ''' <summary>
    ''' Like every array field here, this stays Nothing until it is dimensioned or assigned, and
    ''' indexing it before that throws a NullReferenceException.
    ''' </summary>
    Public sDisplay() As String
    Private PauseZeit As Boolean     'Timer für die vorgegebene Pause
    Private Geschwindigkeit As Integer   'Geschwindigkeit von dem User eingesetzt
    Private VALVOLIO_aktiv As Boolean 'Angabe ob Win-Ralrivia aktiv war, sonst Standardwerte nehmen
    Private Blende As Integer   'Blende = 0 bedeutet Automatik, Blende > 0 bedeutet die Pause
    Private Sonstiges As String 'Kann Nicht Win-Ralrivia - Sachen angeben; was das Programmm im Anschluss tun soll, sowie nur markierte Sachen anzeigen zu lassen
    Private aktuellRes() As Boolean   'Wenn aktueller Res. gerade Abgespielt wird, wird es hier gespeichert
    Private Resanzahl As Integer     'Anzahl der gefunden Res. - Dateien
    Private ResNameAll() As String    'Array für die gefundenen Res. - Dateien
    Private ResNameAllPlay() As Boolean    'Auch hier: Welche Dateien sind markiert
    Private rm As Resources.ResourceManager     'Resource-Manager, der alle Ressourcen enthält
    Private rm_Fahrzeugbild As Resources.ResourceManager '2. Resource-Manager für die Ersatzbilder, vor allen für
    'Win-Ralrivia - Professional - Version
    Private Save_Dateiname As String 'Wenn die Datei neu geschrieben werden muss, wird hier der aktuelle Dateiname zwischengespeichert
    Private Zaehler As Integer    'Zählervariable für die Animation
    ''' <summary>
    ''' Colours are kept as Integer codes, as are Hintergrundfarbe and TransFarbe, not as Color
    ''' values, so each use has to convert them.
    ''' </summary>
    Private Schriftfarbe As Integer
    Private Schriftart As String
    ''' <summary>
    ''' The font style flags are Strings, like Schriftgroesse, not Booleans, so they are tested as
    ''' text.
    ''' </summary>
    Private Fettschrift As String
    Private Schriftgroesse As String
    Private Unterstrichen As String
    Private Kursivschrift As String
    Private Ladung_anzeigen As Boolean   'Gibt an, ob eine Ladung Drucksache.bmp oder Drucksache2s angezeigt wird
    Private xPosLadung, yPosLadung As Integer    'Position der Ladung festlegen
    Private Ladungshoehe As Integer
    Private Ladungsbreite As Integer
    Private PausevorWeiterfahrt As Integer    'Pause vor Weiterfahrt
    Private PausevorAbladen As Integer      'Pause vor dem Abladen
    Private xPos_Username As Integer     'Position der Usernamens festlegen
    Private yPos_Username As Integer
    Private xPos_Zugname As Integer   'Position des Zuges festlegen
    Private yPos_Zugname As Integer
    Private xPos_Gleisplanname As Integer   'Position des Gleisplans festlegen
    Private yPos_Gleisplanname As Integer
    Private xPos_VALVOLIOLogo As Integer   'Position des VALVOLIO_Logos festlegen
    Private yPos_VALVOLIOLogo As Integer
    Private xPos_Logo2 As Integer   'Position des 2. Logos festlegen
    Private yPos_Logo2 As Integer
    Private xPos_Logo3 As Integer     '3. Logo positionieren
    Private yPos_Logo3 As Integer
    Private xPos_Logo4 As Integer
    Private yPos_Logo4 As Integer
    Private Logo2_anzeigen As Boolean
    Private Logo3_anzeigen As Boolean
    Private Logo4_anzeigen As Boolean
    ''' <summary>
    ''' Each Bitmap and Graphics below holds a GDI+ handle; when one of these fields is replaced,
    ''' dispose the old object first, or its handle stays open until the finalizer runs.
    ''' </summary>
    Private oBitmap As Bitmap
    Private oGraphic As Graphics
    Private Tempbild_Schiene As Bitmap    'Bitmap für die Schiene
    Private Tempgrafik_Schiene As Graphics
    Private TempBMP As Bitmap     'Bitmap für die Ladung
    Private TempGra As Graphics
    Private TempBild_Gleisplan As Bitmap     'Bitmap und Grafik für Gleisplan und Lokbild
    Private TempBild_Lok As Bitmap
    Private TempGrafik_Gleisplan As Graphics
    Private TempGrafik_Lok As Graphics
    Private Bilddatei_Gleisplan, Bilddatei_Lok As String
    ''' <summary>
    ''' One As clause types every name on its line, so all four are Integer; the same holds for the
    ''' lines with Schleife_A to D, Takt, the two file names and the unload arrays.
    ''' </summary>
    Private Wuerfelbreite As Integer
    Private Wuerfelhoehe As Integer   'Koordinaten des Wuerfels
    Private Wuerfel_Waagerecht, Wuerfel_Senkrecht As Integer 'Wuerfelgroesse waagerecht und senkrecht
    Private Schleife_A, Schleife_B, Schleife_C, Schleife_D As Integer 'Schleifenvariablen definieren
    Private Blockanzahl As Integer     'Zählervariable für die Anzahl der Blöcke
    Private Lokbreite, Lokhoehe As Integer
    Private Stepweite As Integer
    Private Schienenebene As Boolean    'Entscheidung, ob die aktuelle Schiene die direkt zu durchfahrende ist
    Private Wert As String 'Variable zum Einlesen von den Position.Xml - Dateien
    Private Zuggeschwindigkeit As String '- '-
    Private Kommerziell As String '- '-
    Private Abladegeschwindigkeit As String '- '-
    Private ResourcenID As String '- '-
    Private Schienenhoehe As String 'Schienehöhe aus Gleisplan.Xml auslesen
    Private TransFarbe As Integer 'Farbcode der Transparenten Farbe im Zug
    Private Abladeposition_rechts, Abladeposition_links, Takt As Integer   'Momentane Abladeposition sowie die Taktgeschwindigkeit
    Private Gleisplanname As String 'Variable, um den Gleisplanname weiterzugeben
    Private Zugname As String 'Für die Unterschrift Zugname
    Private Zug_Animation As Integer 'Zugtakt
    Private Ablade_Animation As Integer 'ablade_Animationstakt
    Private Abladen_Reverse As Boolean 'Animation Abladen rückwärts
    Private Username As String 'Variable für den Usernamen
    Private Gleisplanname_anzeigen As Boolean 'Boolean für den anzuzeigenden Gleisplan anzeigen
    Private Username_anzeigen As Boolean   'Boolean für den Username anzeigen
    Private Zugname_anzeigen As Boolean   'Boolean fpür den Zug anzeigen
    Private VALVOLIOLogo_anzeigen As Boolean    'VALVOLIO_Logo anzeigen
    Private VALVOLIOLogo_Abspann As Boolean   'VALVOLIO_Logo oder AbspannLogo anzeigen
    Private Erstellungsdatum As String  'Erstellungsdatum, falls geschrieben werden kann, wird es hier zwischengespeichert
    Private Hintergrundfarbe As Integer    'Hintergrundfarbe
    Private HalloweenOk As Boolean    'Für Sonderresourcen 
    ''' <summary>
    ''' With 1024x768 as the base, a factor of 1.25 fits 1280x960, and an x of 400 then lands at
    ''' 500.
    ''' </summary>
    Private Faktor As Double     'Faktor, um die Koordinaten der 1024x768-Auflösung in eine Auflösung umzurechnen, die der User eingestellt hat
    Private Merker As Integer    'Merker für die aktuell angefahrene Schiene
    Private OsternLadung_anzeigen, KarnevalLadung_anzeigen, WeihnachtenLadung_anzeigen, NeujahrLadung_anzeigen, Halloween_anzeigen As Boolean 'Sonderressourcen Boolsche Variablen
    Private LadungspositionIgnorieren As Boolean 'Boolean, um alle Ressource mit StandardPosition benutzen zu können, egal ob eine eigene Position vorliegt
    Private Wiederholungspause As Integer 'Wiederholungspause nach dem Abspielen
    Private Abspann_X_Text, Abspann_X_Bild, Abspann_Y_Text, Abspann_Y_Bild, Abspannschleife As Integer 'Variablen um den Text in alle 4 Ecken "fliegen" zu lassen
    ''' <summary>
    ''' Two factors let the axes scale apart; for 1920x1080 against 1024x768 they would be 1.875 and
    ''' 1.40625.
    ''' </summary>
    Private FaktorX, FaktorY As Double
    Private RotateBitmap As Bitmap 'Bitmap für die gedrehte Ladung
    Private HintergrundTransparent As Boolean 'Datei für den Transparenten Hintergrund
    Private UserText As String 'User_Text für die Lizenzdatein
    Private Pause_Diff As Integer 'Differenz der Pause nach der Stopuhr

#End Region

#Region "Ende"
    Private components As System.ComponentModel.IContainer
#End Region
End Class
