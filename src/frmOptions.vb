' Runs the options dialog for a screensaver. On load it scans the program folder for screensaver
' resource files and reads the saved settings XML. From both it fills the screensaver, monitor and
' picture-number lists. Each file's display name goes into ComboBox1 and its path base into
' Select_Resource at the same index, while its ResourcenID decides which picture numbers ComboBox3
' offers and whether the user panel with text and picture can be shown. Choosing a monitor copies
' its bounds into the shared ScreenBreite, ScreenHoehe, ScreenOben and ScreenLinks values, which
' size the preview frame and any picture loaded from file. OK writes every setting back under the
' element names the load step reads, and replaces the saved user picture only when it was changed.
Imports System.Reflection
Imports System.Xml
Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic.FileIO
Imports System.Security.Permissions
Imports System.Resources


Public Class frmOptions

    Private SCR_FullName As String
    Private SCR_Name As String
    Private SCR_Pfad As String
    Private SCR_Extension As String
    Private SCR_Nummer As String
    Private PIN As String
    Private Anzeigename As String
    ''' <summary>
    ''' Created anew for each resource file in SCR_suchen and released once its two keys have been
    ''' read.
    ''' </summary>
    Private rm As ResourceManager
    Private SaveName As String
    ''' <summary>
    ''' Running position shared by ComboBox1 and Select_Resource, so the screensaver selected at
    ''' index n is stored at Select_Resource(n).
    ''' </summary>
    Private DateiIndex As Integer = 0
    ''' <summary>
    ''' Path plus base name of each resource file, indexed like ComboBox1; XMLSave writes the
    ''' selected entry as Start_SCR_Datei.
    ''' </summary>
    Private Select_Resource() As String
    Private Resourcen_Anzahl As Integer
    Private gefunden As Boolean = False
    ''' <summary>
    ''' Position in ComboBox3 of the saved picture number; stays 0 when that number is not offered.
    ''' </summary>
    Private Fahrzeug_Index As Integer = 0
    Private Geschwindigkeit As Integer
    ''' <summary>
    ''' Set only when a resource file with ResourcenID "USE" is found; without it the user panel
    ''' stays hidden.
    ''' </summary>
    Private UserSCR_anzeigen As Boolean = False
    ''' <summary>
    ''' Set by any change to the user picture; XMLSave rewrites the picture file only when it is
    ''' true.
    ''' </summary>
    Private User_Bild_change As Boolean = False
    Private UserText As String
    ''' <summary>
    ''' Captured once when the form is created, so monitors connected later are not listed until the
    ''' dialog is reopened.
    ''' </summary>
    Private oScreens As Screen() = Screen.AllScreens
    Private nScreenCount As Integer = oScreens.Length
    ''' <summary>
    ''' Field initializers run in order, so nScreenCount is already set here; the array has one slot
    ''' more than there are monitors and is indexed like ComboBox2.
    ''' </summary>
    Private Monitorname(0 To nScreenCount) As String
    ''' <summary>
    ''' Resource files minus those with ResourcenID "ALL"; shown in the tooltips and checked for
    ''' zero at the end of SCR_suchen.
    ''' </summary>
    Private resanz As Integer = 0
    Private EmailTo As String = "support@screensaver.example"
    Private Subjekt As String = "Betrifft Win-Ralrivia Bildschirmschoner "
    Private Body As String = "Hier Frage oder Hinweis eingeben!"
    ''' <summary>
    ''' Picture numbers as strings, in ComboBox3 order; each converts back to an ImageList3 index
    ''' when drawn.
    ''' </summary>
    Private Fahrzeug_items(0) As String

    Private Sub frmOptions_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Also closes the monitor identification window, which may still be open.
        frmIdent.Close()
    End Sub

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim iMajor As String
        Dim iMinor As String

        ' Aplikationspfad must hold the settings folder before the next line creates it;
        ' SCR_suchen reads and XMLSave writes under it.
        Pfad_XMLDatei()

        If Directory.Exists(Aplikationspfad) = False Then Directory.CreateDirectory(Aplikationspfad)

        ' For version 2.1 the label shows "2.1"; the mail link also appends this text to its
        ' subject.
        iMajor = Assembly.GetExecutingAssembly().GetName().Version.Major.ToString
        iMinor = Assembly.GetExecutingAssembly().GetName().Version.Minor.ToString

        Label3.Text = iMajor & "." & iMinor

        ' Must run before Monitore_suchen, because it loads the saved Display that preselects a
        ' monitor, and before the tooltips, because it computes resanz.
        SCR_suchen()
        Monitore_suchen()

        ToolTip1.SetToolTip(LinkLabel1, "Für Fragen und Hinweise" & vbNewLine & "bitte E-Mail senden!")
        ToolTip1.SetToolTip(PictureBox1, "Das Bild sollte in der Größe und dem Seitenverhältnis," & vbNewLine & "der gewählten Monitorauflösung entsprechen." & vbNewLine & "Somit wird eine verzerrungsfreie Anzeige erreicht.")
        ToolTip1.SetToolTip(PicLoad, "Das Bildschirmfoto wird vom" & vbNewLine & "aktuell ausgewähltem Monitor erstellt." & vbNewLine & "Das Setupfenster wird dabei ausgeblendet.")
        ToolTip1.SetToolTip(CheckBox2, "Das gilt nur für die Anlagenversion von Win-Ralrivia.")
        ToolTip1.SetToolTip(ComboBox1, "Es sind " & resanz.ToString & " verschiedene" & vbNewLine & "Bildschirmschoner vorhanden.")
        ToolTip1.SetToolTip(Label8, "Es sind " & resanz.ToString & " verschiedene" & vbNewLine & "Bildschirmschoner vorhanden.")

    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged

        frmIdent.Close()

        ' These shared values also set the target size for ZoomImage, so a picture loaded from
        ' file is scaled to this monitor's full bounds.
        ScreenBreite = oScreens(ComboBox2.SelectedIndex).Bounds.Width
        ScreenHoehe = oScreens(ComboBox2.SelectedIndex).Bounds.Height
        ScreenOben = oScreens(ComboBox2.SelectedIndex).Bounds.Top
        ScreenLinks = oScreens(ComboBox2.SelectedIndex).Bounds.Left

        ' For example, 1280x1024 gives 1.25 and picks the narrow 150x108 preview, while 1920x1080
        ' gives about 1.78 and picks the wide 213x108 one.
        If ScreenBreite / ScreenHoehe < 1.5 Then
            PictureBox1.Location = New Point(PictureBox3.Left + 46, PictureBox3.Top + 19)
            PictureBox1.Width = 150
            PictureBox1.Height = 108
            PictureBox3.BackgroundImage = ImageList2.Images(0)
        Else
            PictureBox1.Location = New Point(PictureBox3.Left + 15, PictureBox3.Top + 19)
            PictureBox1.Width = 213
            PictureBox1.Height = 108
            PictureBox3.BackgroundImage = ImageList2.Images(1)
        End If

        ' Redraws the missing-picture cross at the preview's new size.
        Userwerte_Test()

    End Sub

    Private Sub Monitorident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Monitorident.Click


        Dim monindx As Integer
        Dim x As Integer
        Dim y As Integer

        monindx = ComboBox2.SelectedIndex

        ' Centres the window on the chosen monitor: a monitor at Left 1920 with a 1920-wide
        ' working area and a 400-wide window gives 1920 + 760 = 2680.
        x = CInt(oScreens(monindx).Bounds.Left + _
            (oScreens(monindx).WorkingArea.Width - frmIdent.Width) / 2)

        y = CInt(oScreens(monindx).Bounds.Top + _
            (oScreens(monindx).WorkingArea.Height - frmIdent.Height) / 2)

        ' The chosen index is stored in the shared value before the window appears.
        MonitorIdentNummer = monindx
        frmIdent.Location = New Point(x, y)
        frmIdent.Show()

    End Sub

    Private Sub Monitore_suchen()

        ' With one monitor there is nothing to choose, so the list holds "1" and both controls are
        ' disabled.
        If nScreenCount < 2 Then
            ComboBox2.Items.Add("1")
            ComboBox2.SelectedIndex = 0

            Monitorname(0) = oScreens(0).DeviceName.ToString
            ComboBox2.Enabled = False
            Monitorident.Enabled = False

        Else
            ComboBox2.Enabled = True
            Monitorident.Enabled = True
            ' Items are shown as 1-based numbers while Monitorname stays 0-based. Each
            ' SelectedIndex assignment raises ComboBox2_SelectedIndexChanged.
            For x As Integer = 0 To nScreenCount - 1
                Monitorname(x) = oScreens(x).DeviceName.ToString
                ComboBox2.Items.Add((x + 1).ToString)
                If x = 0 Then ComboBox2.SelectedIndex = 0
                ' The saved device name wins. If no monitor matches, the first one stays selected.
                If Display = Monitorname(x) Then ComboBox2.SelectedIndex = x
            Next
        End If
    End Sub

    Private Sub SCR_suchen()

        ' Counts the matching resource files in the program folder. Zero skips the whole scan
        ' below.
        Resourcen_Anzahl = Directory.GetFiles(My.Application.Info.DirectoryPath, "Win-RalriviaSCR???.resources").Length
        resanz = Resourcen_Anzahl

        Dim Suchwert As Integer = 0
        ' Marks which picture numbers are offered, indexed by number; Suchwert counts the marks as
        ' they are set.
        Dim EinzelSCR(0 To 1000) As Boolean

        If Resourcen_Anzahl > 0 Then

            ' One slot more than there are files; only indexes 0 to count minus 1 are filled.
            ReDim Select_Resource(0 To Resourcen_Anzahl)

            ' Defaults that stay in force when the settings file or one of its elements is
            ' missing.
            Geschwindigkeit = 0
            SaveName = aktueller_SCR_Name
            SCR_Name = aktueller_SCR_Dateiname & ".resources"
            UserText = ""
            Display = ""

            If File.Exists(Aplikationspfad & Setupdatei) Then

                ' Each known element overwrites its default. The text is converted implicitly:
                ' XMLSave writes Booleans as "True"/"False" and the speed with Str, which adds a
                ' leading space for positive numbers.
                Dim xmlr As New XmlTextReader(Aplikationspfad & Setupdatei)
                xmlr.XmlResolver = Nothing
                Do While (xmlr.Read())
                    If (xmlr.IsStartElement()) Then
                        If xmlr.LocalName = "Start_SCR_Datei" Then SCR_Name = xmlr.ReadElementString()
                        If xmlr.LocalName = "Start_SCR_Name" Then SaveName = xmlr.ReadElementString()
                        If xmlr.LocalName = "Geschwindigkeit" Then Geschwindigkeit = xmlr.ReadElementString()
                        If xmlr.LocalName = "WDP_aktiv" Then CheckBox2.Checked = xmlr.ReadElementString()
                        If xmlr.LocalName = "Transparent" Then CheckBox3.Checked = xmlr.ReadElementString()
                        If xmlr.LocalName = "User_Text" Then UserText = xmlr.ReadElementString()
                        If xmlr.LocalName = "Display" Then Display = xmlr.ReadElementString()
                        If xmlr.LocalName = "Fahrzeugbild" Then Fahrzeugbild = xmlr.ReadElementString()
                    End If
                Loop
                xmlr.Close()

            End If

            ' The stored speed must lie within the TrackBar's Minimum to Maximum range.
            TrackBar1.Value = Geschwindigkeit

            For Each foundFile As String In My.Computer.FileSystem.GetFiles( _
                           My.Application.Info.DirectoryPath, FileIO.SearchOption.SearchTopLevelOnly, _
                           "Win-RalriviaSCR???.resources")

                SCR_FullName = foundFile
                ' 18 characters is "Win-RalriviaSCR" (15) plus the three-character number. This
                ' drops ".resources", because the file-based resource manager appends that
                ' extension to the base name itself.
                SCR_Name = Mid(System.IO.Path.GetFileName(foundFile), 1, 18)
                SCR_Pfad = Path.GetDirectoryName(foundFile)
                SCR_Extension = Path.GetExtension(foundFile)

                If SCR_Pfad.EndsWith(Path.DirectorySeparatorChar) = False Then SCR_Pfad = SCR_Pfad & Path.DirectorySeparatorChar

                ' Reads the file "base name.resources" from SCR_Pfad; each file has to contain the
                ' keys Anzeigename and ResourcenID.
                rm = ResourceManager.CreateFileBasedResourceManager(SCR_Pfad & SCR_Name, ".", Nothing)
                Anzeigename = rm.GetObject("Anzeigename").ToString

                ComboBox1.Items.Add(Anzeigename)
                Select_Resource(DateiIndex) = SCR_Pfad & SCR_Name

                Dim ResourcenID As String = rm.GetObject("ResourcenID").ToString
                ' Releases the files this manager has opened before the next file is read.
                rm.ReleaseAllResources()

                ' "ALL" does not count as its own screensaver, "USE" is the user screensaver, and
                ' "001" to "006" each offer the picture with that number.
                Select Case ResourcenID

                    Case "ALL"
                        resanz = resanz - 1
                    ' Loads the saved user picture, so the preview shows it even before the user
                    ' panel is opened.
                    Case "USE"
                        UserSCR_anzeigen = True
                        TextBox1.Text = UserText
                        If File.Exists(Aplikationspfad & UserBildDatei) Then
                            Dim strm As New FileStream(Aplikationspfad & UserBildDatei, FileMode.Open)
                            ' A copy, since a bitmap read from a stream needs that stream for its whole life.
                            Using Gespeichert As New Bitmap(strm)
                                PictureBox1.BackgroundImage = New Bitmap(Gespeichert)
                            End Using
                            strm.Close()
                        End If
                        ' Number 0 outranks 6 whatever the file order. If "006" came first, its
                        ' mark is moved to 0 and the count stays unchanged; if "USE" came first,
                        ' "006" is skipped.
                        If EinzelSCR(6) = False Then
                            Suchwert = Suchwert + 1
                            EinzelSCR(0) = True
                        Else
                            EinzelSCR(0) = True
                            EinzelSCR(6) = False
                        End If

                    Case "001"
                        Suchwert = Suchwert + 1
                        EinzelSCR(1) = True
                    Case "002"
                        Suchwert = Suchwert + 1
                        EinzelSCR(2) = True
                    Case "003"
                        ' Numbers 3 and 4 exclude each other, and whichever file comes first wins.
                        If EinzelSCR(4) = False Then
                            Suchwert = Suchwert + 1
                            EinzelSCR(3) = True
                        End If
                    Case "004"
                        If EinzelSCR(3) = False Then
                            Suchwert = Suchwert + 1
                            EinzelSCR(4) = True
                        End If
                    Case "005"
                        Suchwert = Suchwert + 1
                        EinzelSCR(5) = True
                    Case "006"
                        If EinzelSCR(0) = False Then
                            Suchwert = Suchwert + 1
                            EinzelSCR(6) = True
                        End If
                End Select

                ' The saved screensaver is matched by display name, not by file name.
                If SaveName = Anzeigename Then
                    ComboBox1.SelectedIndex = DateiIndex
                    gefunden = True
                End If

                DateiIndex = DateiIndex + 1

            Next

            If gefunden = False Then ComboBox1.SelectedIndex = 0

        End If

        ' Example: IDs USE, 003, 004 and 005 set marks 0, 3 and 5, so the array is {"0","3","5"};
        ' a saved Fahrzeugbild of "5" gives Fahrzeug_Index 2. With no files Suchwert is 0 and the
        ' array is empty.
        ReDim Fahrzeug_items(0 To Suchwert - 1)
        Dim indx1 As Integer = 0
        For i As Integer = 0 To 1000
            If EinzelSCR(i) Then
                Fahrzeug_items(indx1) = i.ToString
                If Fahrzeugbild = i.ToString Then Fahrzeug_Index = indx1
                indx1 = indx1 + 1
            End If
        Next
        ComboBox3.Items.AddRange(Fahrzeug_items)
        ComboBox3.DropDownStyle = ComboBoxStyle.DropDownList
        ' Variable owner drawing makes ComboBox3_MeasureItem and ComboBox3_DrawItem show each
        ' entry as its ImageList3 picture.
        ComboBox3.DrawMode = DrawMode.OwnerDrawVariable
        ComboBox3.ItemHeight = ImageList3.ImageSize.Height
        ComboBox3.Width = ImageList3.ImageSize.Width + 18
        ComboBox3.MaxDropDownItems = 4
        ' An empty list gets no selection.
        If ComboBox3.Items.Count > 0 Then ComboBox3.SelectedIndex = Fahrzeug_Index

        ' Only "ALL" files, or none at all, mean nothing can be chosen, so the dialog closes.
        If resanz = 0 Then
            MessageBox.Show("Es wurde kein WinRalrivia Bildschirmschoner gefunden!", "Achtung!", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Me.Close()
        End If


    End Sub

    Private Sub XMLSave()

        Dim _TextOut As XmlTextWriter    ' XML Dokument (Textausgabe)
        Dim _Unicode As UnicodeEncoding = New UnicodeEncoding

        ' Writes UTF-16 and replaces the whole settings file on every save.
        _TextOut = New XmlTextWriter(Aplikationspfad & Setupdatei, _Unicode) ' allgemeine Dokumentvorgaben einstellen:

        ' The element names must stay in step with the names SCR_suchen reads. Saving needs a
        ' selection in ComboBox1, ComboBox2 and ComboBox3.
        With _TextOut
            .Formatting = Formatting.Indented
            .Indentation = 4

            ' XML Dokument erstellen
            ' Dokument starten
            .WriteStartDocument()
            ' Wurzelelement
            .WriteStartElement("Einstellungen")
            ' Element
            .WriteStartElement("Start_SCR_Name")
            '' die Textausgabe
            .WriteString(CStr(ComboBox1.SelectedItem))
            ' schließen
            .WriteEndElement()
            ' Element
            .WriteStartElement("Start_SCR_Datei")
            '' die Textausgabe
            .WriteString(Select_Resource(ComboBox1.SelectedIndex))
            ' schließen
            .WriteEndElement()
            ' Element
            .WriteStartElement("Geschwindigkeit")
            '' die Textausgabe
            .WriteString(Str(TrackBar1.Value))
            ' schließen
            .WriteEndElement()
            ' Element
            .WriteStartElement("WDP_aktiv")
            '' die Textausgabe
            .WriteString(CStr(CheckBox2.Checked))
            ' schließen
            .WriteEndElement()
            ' Element
            .WriteStartElement("Transparent")
            '' die Textausgabe
            .WriteString(CStr(CheckBox3.Checked))
            ' schließen
            .WriteEndElement()
            ' Element
            .WriteStartElement("User_Text")
            '' die Textausgabe
            .WriteString(TextBox1.Text)
            ' schließen
            .WriteEndElement()
            ' Element
            .WriteStartElement("Display")
            '' die Textausgabe
            .WriteString(Monitorname(ComboBox2.SelectedIndex))
            ' schließen
            .WriteEndElement()
            ' Element
            .WriteStartElement("Fahrzeugbild")
            '' die Textausgabe
            .WriteString(CStr(ComboBox3.Items.Item(ComboBox3.SelectedIndex)))
            ' schließen
            .WriteEndElement()
            ' schließen der Wurzel...
            .WriteEndElement()
            ' Dokument beenden
            .Close()

        End With

        ' When the picture was not changed, the saved file is left as it is.
        If User_Bild_change Then

            ' The old file goes to the recycle bin first, so a cleared picture leaves no file and
            ' the next load shows the cross.
            If File.Exists(Aplikationspfad & UserBildDatei) Then My.Computer.FileSystem.DeleteFile(Aplikationspfad & UserBildDatei, UIOption.OnlyErrorDialogs, RecycleOption.SendToRecycleBin)
            If IsNothing(PictureBox1.BackgroundImage) = False Then PictureBox1.BackgroundImage.Save(Aplikationspfad & UserBildDatei, System.Drawing.Imaging.ImageFormat.Png)

        End If

    End Sub

    Private Sub PicLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLoad.Click

        ' Makes the dialog invisible so it does not appear in the screenshot.
        Opacity = 0

        Dim bm As Bitmap

        ' The working area leaves out the taskbar, so the image can be smaller than the monitor's
        ' full bounds.
        Dim rc As Rectangle = oScreens(ComboBox2.SelectedIndex).WorkingArea
        bm = New Bitmap(rc.Width, rc.Height)

        Using graphics1 As Graphics = Graphics.FromImage(bm)
            graphics1.CopyFromScreen(oScreens(ComboBox2.SelectedIndex).WorkingArea.Left, _
            oScreens(ComboBox2.SelectedIndex).WorkingArea.Top, _
            0, 0, bm.Size)
        End Using
        ' Raises BackgroundImageChanged, which runs Userwerte_Test. The flag makes XMLSave store
        ' the screenshot as PNG.
        PictureBox1.BackgroundImage = bm
        Opacity = 1
        User_Bild_change = True

    End Sub


    ''' <summary>
    ''' Stretches img to exactly b by h pixels without keeping its aspect ratio. The caller keeps
    ''' ownership of img and receives a new bitmap.
    ''' </summary>
    Public Function ZoomImage(ByVal img As Image, ByVal b As Integer, ByVal h As Integer) As Image

        Dim bmp As New Bitmap(b, h)
        Dim g As Graphics

        g = Graphics.FromImage(bmp)
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        ' The edge pixels are mirrored outward, so the stretched edges stay opaque.
        Dim Rand As New Imaging.ImageAttributes
        Rand.SetWrapMode(Drawing2D.WrapMode.TileFlipXY)
        g.DrawImage(img, New Rectangle(0, 0, b, h), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, Rand)
        Rand.Dispose()
        g.Dispose()
        Return bmp

    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        OpenFileDialog1.Title = "eigenes Bild für Win-Ralrivia Bildschirmschoner aussuchen"
        OpenFileDialog1.Filter = "Bilder (*.jpg/*.png/*.bmp/*.gif)|*.jpg;*.png;*.bmp;*.gif"
        OpenFileDialog1.FilterIndex = 1
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' Each BackgroundImage assignment raises BackgroundImageChanged, so the check runs for
            ' the raw picture and again for the scaled one.
            PictureBox1.BackgroundImage = Image.FromFile(OpenFileDialog1.FileName)

            ' Stretches the file's picture to the chosen monitor's full resolution and releases the file.
            Dim Datei_Bild As Image = PictureBox1.BackgroundImage
            PictureBox1.BackgroundImage = ZoomImage(Datei_Bild, ScreenBreite, ScreenHoehe)
            Datei_Bild.Dispose()

            User_Bild_change = True
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' On OK, XMLSave deletes the saved file and writes none, because no picture remains.
        PictureBox1.BackgroundImage = Nothing
        User_Bild_change = True

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Closes without saving, so every change made in the dialog is lost.
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Saves before closing, while all controls still hold their values.
        XMLSave()
        Me.Close()
    End Sub


    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        LinkLabel1.LinkVisited = True


        Try
            ' Opens the system's default handler for mailto links; the subject carries the version
            ' shown in Label3.
            System.Diagnostics.Process.Start("mailto:" & EmailTo & "?subject=" & Subjekt & Label3.Text & "&body=" & Body & "%0A")
        Catch ex As Exception
            ' Starting the mailto link fails when no mail handler is registered, so a message is
            ' shown instead.
            MessageBox.Show("Kein Standard E-Mail Programm gefunden!" & vbNewLine & "Bitte E-Mail an: kontakt@screensaver.example", "Achtung!", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        ' The user panel is shown only when a "USE" file exists and its entry is selected;
        ' otherwise the form is cut off just left of Panel1.
        If UserSCR_anzeigen = False Or ComboBox1.SelectedItem <> "User-Bildschirmschoner" Then

            Width = Panel1.Left - 10

        Else

            Userwerte_Test()
            ' Widens the form to reveal Panel1 with a 20-pixel margin, after refreshing the check
            ' marks.
            Width = Panel1.Left + Panel1.Width + 20

        End If

    End Sub

    ''' <summary>
    ''' Marks each user input that is not valid in light yellow and sets the overall status picture
    ''' in PictureBox2.
    ''' </summary>
    Private Sub Userwerte_Test()

        ' Without a picture, a red cross sized to the current preview is drawn as the foreground
        ' Image over the yellow background.
        If IsNothing(PictureBox1.BackgroundImage) Then

            PictureBox1.BackColor = Color.LightYellow

            Dim img As New Bitmap(PictureBox1.Width, PictureBox1.Height)
            Dim g As Graphics = Graphics.FromImage(img)

            g.DrawLine(Pens.Red, 0, 0, PictureBox1.Width, PictureBox1.Height)
            g.DrawLine(Pens.Red, 0, PictureBox1.Height, PictureBox1.Width, 0)
            g.Dispose()

            If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose() ' Releases the last cross.
            PictureBox1.Image = img
            PictureBox1.Refresh()
        Else

            PictureBox1.Image = Nothing
            PictureBox1.Refresh()
            PictureBox1.BackColor = Control.DefaultBackColor

        End If

        ' Text of 15 to 40 characters is valid; 14 or 41 characters turn the box yellow.
        If Len(TextBox1.Text) > 14 And Len(TextBox1.Text) < 41 Then
            TextBox1.BackColor = Control.DefaultBackColor
        Else
            TextBox1.BackColor = Color.LightYellow
        End If

        ' ImageList1 image 1 appears only when the text length is valid and a picture is present;
        ' for example, 20 characters without a picture still show image 0.
        If Len(TextBox1.Text) < 15 Or Len(TextBox1.Text) > 40 Or IsNothing(PictureBox1.BackgroundImage) Then
            PictureBox2.BackgroundImage = ImageList1.Images(0)
        Else
            PictureBox2.BackgroundImage = ImageList1.Images(1)
        End If

    End Sub

   
    ''' <summary>
    ''' Every kind of picture change runs the check: file, screenshot, clearing or a saved picture
    ''' at load.
    ''' </summary>
    Private Sub PictureBox1_BackgroundImageChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.BackgroundImageChanged
        Userwerte_Test()
    End Sub


    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Userwerte_Test()
    End Sub

    Private Sub ComboBox3_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBox3.DrawItem

        ' Index -1 means there is no item to draw. Otherwise the item's text, such as "3", selects
        ' ImageList3 image 3.
        If e.Index <> -1 Then
            e.Graphics.DrawImage(ImageList3.Images(CInt(Fahrzeug_items(e.Index))), e.Bounds.Left, e.Bounds.Top) 'Draw it   
        End If

    End Sub

    Private Sub ComboBox3_MeasureItem(sender As Object, e As System.Windows.Forms.MeasureItemEventArgs) Handles ComboBox3.MeasureItem
        ' Each entry is exactly as large as one ImageList3 picture, matching the ItemHeight set in
        ' SCR_suchen.
        e.ItemHeight = ImageList3.ImageSize.Height
        e.ItemWidth = ImageList3.ImageSize.Width
    End Sub

  
End Class
