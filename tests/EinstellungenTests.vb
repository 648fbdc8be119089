''' <summary>
''' Der Einstellungsdialog im Prozess der Tests, und was der Bildschirmschoner aus seinen
''' Einstellungen macht.
''' </summary>
Public Class EinstellungenTests

    ''' <summary>
    ''' Fresh settings per test, so the dialog opens on its default choice and with no user picture.
    ''' </summary>
    Public Sub New()
        Neue_Umgebung()
    End Sub

    <Fact>
    Public Sub Die_Liste_zeigt_den_Anzeigenamen_jeder_Datei()
        Dim d As frmOptions = Dialog_oeffnen()
        Try
            ' The items are sorted before comparing, so the check holds whatever order the dialog
            ' fills the list in; with nothing saved, the default entry is selected.
            Assert.Equal({"Alle Bildschirmschoner", "User-Bildschirmschoner", "Win-Ralrivia 2015", "Win-Ralrivia Rangierlok"},
                         d.ComboBox1.Items.Cast(Of String).OrderBy(Function(s) s))
            Assert.Equal("Win-Ralrivia 2015", d.ComboBox1.SelectedItem)
        Finally
            d.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Identifizieren_zeigt_die_Nummer_auf_dem_zweiten_Monitor()
        Dim d As frmOptions = Dialog_oeffnen()
        Try
            d.ComboBox2.SelectedIndex = 1
            ' Index 1 of ComboBox2 is the second monitor; the click shows the default frmIdent
            ' instance, which must label it "2".
            d.Monitorident.PerformClick()
            Dim Ident As frmIdent = Global.WinRalriviaBildschirmschoner.My.MyProject.Forms.frmIdent
            Assert.True(Ident.Visible)
            Assert.Equal("2", Ident.Label1.Text)
            ' The window's horizontal centre must lie within two pixels of half the second
            ' screen's width.
            Assert.InRange(Ident.Left + Ident.Width \ 2 - Screen.AllScreens(1).Bounds.Width \ 2, -2, 2)
            d.ComboBox2.SelectedIndex = 0
            ' Choosing the first monitor again must dispose the identification window, not merely
            ' hide it.
            Assert.True(Ident.IsDisposed)
        Finally
            d.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Der_gewaehlte_Bildschirmschoner_spielt_allein()
        Einstellen("Win-Ralrivia Rangierlok")
        Dim d As frmOptions = Dialog_oeffnen()
        ' Reopening the dialog shows that the choice was saved; Load must then mark only the file
        ' whose ResourcenID is "001".
        Assert.Equal("Win-Ralrivia Rangierlok", d.ComboBox1.SelectedItem)
        d.Close()
        Assert.Equal({"001"}, Gespielte(Bis_zum_ersten_Bild()))
    End Sub

    <Fact>
    Public Sub Text_Bild_und_Fahrzeug_des_Benutzers_finden_sich_wieder()
        ' A complete user setup is entered: a long enough text, a screenshot taken through PicLoad
        ' and vehicle "1". OK saves it all, and the second dialog reads it back.
        Dim d As frmOptions = Dialog_oeffnen()
        d.ComboBox1.SelectedItem = "User-Bildschirmschoner"
        d.TextBox1.Text = "Bahnhof Ralrivia am Fluss"
        d.PicLoad.PerformClick()
        d.ComboBox3.SelectedItem = "1"
        d.btnOK.PerformClick()

        d = Dialog_oeffnen()
        Assert.Equal("Bahnhof Ralrivia am Fluss", d.TextBox1.Text)
        Assert.NotNull(d.PictureBox1.BackgroundImage)
        Assert.Equal("1", d.ComboBox3.SelectedItem)
        d.Close()

        Dim f As frmMain = Bis_zum_ersten_Bild()
        Assert.Equal({"USE"}, Gespielte(f))
        ' Load plays only the user file "USE" and prefixes its text with two spaces, an asterisk
        ' and two spaces.
        Assert.Equal("  *  Bahnhof Ralrivia am Fluss", DrawingText)
        Dim Benutzerbild As Image = Image.FromFile(Path.Combine(Einstellungsordner(), UserBildDatei))
        Dim Plan As Image = f.Gleisbild.BackgroundImage
        ' The centre pixels of the saved user picture and the track plan background must match, so
        ' the plan shows the user's picture.
        Assert.Equal(Farbe(Benutzerbild, Benutzerbild.Width \ 2, Benutzerbild.Height \ 2), Farbe(Plan, Plan.Width \ 2, Plan.Height \ 2))
        Dim Lok001 = Resources.ResourceManager.CreateFileBasedResourceManager(Path.Combine(Programmordner, "Win-RalriviaSCR001"), ".", Nothing).GetObject("Zug 1")
        ' Vehicle "1" must be taken from resource "Zug 1" of file 001: pixel (25, 7) of that image
        ' must match the centre of the first right-hand locomotive frame.
        Assert.Equal(Farbe(Lok001, 25, 7), Farbe(f.Lokbild_R_Takt1.BackgroundImage, f.Lokbild_R_Takt1.BackgroundImage.Width \ 2, f.Lokbild_R_Takt1.BackgroundImage.Height \ 2))
    End Sub

    <Fact>
    Public Sub Ein_neues_Bild_schickt_das_alte_in_den_Papierkorb()
        ' Das Bildschirmfoto nimmt den zweiten, größeren Monitor auf, auf dem ein einfarbiger Vorhang
        ' steht; seine untere rechte Ecke verdeckt der Dialog nicht.
        For Each Hintergrund As Color In {Color.Red, Color.Blue}
            ' Each round covers the second screen with a borderless single-colour form. A 1x1 copy
            ' of the screen, taken 5 pixels inside the form's lower right corner, is polled until
            ' that colour really shows, so the screenshot cannot catch the previous state.
            Using Vorhang As New Form With {.BackColor = Hintergrund, .FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual, .Bounds = Screen.AllScreens(1).Bounds}
                Vorhang.Show()
                Using Punkt As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(Punkt)
                    Do
                        Application.DoEvents()
                        g.CopyFromScreen(Vorhang.Right - 5, Vorhang.Bottom - 5, 0, 0, Punkt.Size)
                    Loop Until Punkt.GetPixel(0, 0).ToArgb = Hintergrund.ToArgb
                End Using
                Dim d As frmOptions = Dialog_oeffnen()
                d.ComboBox1.SelectedItem = "User-Bildschirmschoner"
                d.TextBox1.Text = "Bahnhof Ralrivia am Fluss"
                ' Monitor index 1 is the second screen. Saving a second time replaces the red
                ' picture, which must then be moved to the trash rather than overwritten.
                d.ComboBox2.SelectedIndex = 1
                d.PicLoad.PerformClick()
                d.btnOK.PerformClick()
            End Using
        Next
        Dim Korb As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Trash")
        ' The corner is taken relative to the picture, so it lands on the curtain only if the
        ' screenshot covers exactly the second screen.
        Dim Ecke As New Point(Screen.AllScreens(1).Bounds.Width - 5, Screen.AllScreens(1).Bounds.Height - 5)
        Assert.Equal(Color.Blue.ToArgb, Farbe(Image.FromFile(Path.Combine(Einstellungsordner(), UserBildDatei)), Ecke.X, Ecke.Y).ToArgb)
        Assert.Equal(Color.Red.ToArgb, Farbe(Image.FromFile(Path.Combine(Korb, "files", UserBildDatei)), Ecke.X, Ecke.Y).ToArgb)
        ' The trash entry must carry the same URI path form that DeleteFile writes, naming the
        ' picture's former place in the settings folder.
        Assert.Contains("Path=" & New Uri(Path.Combine(Einstellungsordner(), UserBildDatei)).AbsolutePath, File.ReadAllText(Path.Combine(Korb, "info", UserBildDatei & ".trashinfo")))
    End Sub

    <Fact>
    Public Sub Ohne_gueltigen_Text_und_Bild_markiert_der_Dialog_die_Felder()
        Dim d As frmOptions = Dialog_oeffnen()
        Try
            d.ComboBox1.SelectedItem = "User-Bildschirmschoner"
            d.TextBox1.Text = "Vierzehn Zeich"
            ' Fourteen characters turn the box light yellow and fifteen restore the default
            ' colour, so fifteen is the shortest accepted text.
            Assert.Equal(Color.LightYellow, d.TextBox1.BackColor)

            d.TextBox1.Text = "Fünfzehn Zeiche"
            Assert.Equal(Control.DefaultBackColor, d.TextBox1.BackColor)
            Assert.NotNull(d.PictureBox1.Image)
            ' Image identity is checked through one pixel at (5, 5): before a picture exists,
            ' PictureBox2 shows ImageList image 0; after PicLoad it shows image 1 and the
            ' PictureBox1 marker is cleared.
            Assert.Equal(Farbe(d.ImageList1.Images(0), 5, 5), Farbe(d.PictureBox2.BackgroundImage, 5, 5))

            d.PicLoad.PerformClick()
            Assert.Null(d.PictureBox1.Image)
            Assert.Equal(Farbe(d.ImageList1.Images(1), 5, 5), Farbe(d.PictureBox2.BackgroundImage, 5, 5))
        Finally
            d.Close()
        End Try
    End Sub

    ' Die Fahrzeugliste hängt von der Reihenfolge der Dateien ab: die Tests verstecken die
    ' mitgelieferten und legen zwei Dateien an, deren erste die erste gefundene ist.
    <Theory>
    <InlineData("USE", "006", "0")>
    <InlineData("006", "USE", "0")>
    <InlineData("003", "004", "3")>
    <InlineData("004", "003", "4")>
    Public Sub USE_und_006_teilen_sich_ein_Fahrzeug_003_und_004_schliessen_sich_aus(ByVal Erste As String, ByVal Zweite As String, ByVal Fahrzeuge As String)
        Dim Mitgeliefert() As String = Directory.GetFiles(Programmordner, "Win-RalriviaSCR???.resources")
        For Each Datei As String In Mitgeliefert
            ' Appending ".versteckt" takes the shipped files out of the search pattern, and the
            ' Finally block renames them back even after a failure.
            File.Move(Datei, Datei & ".versteckt")
        Next
        Try
            For Each Nummer As String In {"901", "902"}
                File.WriteAllText(Path.Combine(Programmordner, "Win-RalriviaSCR" & Nummer & ".resources"), "")
            Next
            ' Two placeholder files are created, and the program's own GetFiles is asked for their
            ' order. The first file it finds then gets Erste, so the order the dialog sees is
            ' controlled without depending on the file names.
            Dim Gefunden() As String = Global.WinRalriviaBildschirmschoner.My.MyProject.Computer.FileSystem.GetFiles(Programmordner, FileIO.SearchOption.SearchTopLevelOnly, "Win-RalriviaSCR???.resources").ToArray()
            For i As Integer = 0 To 1
                ' The placeholder is deleted first, so ResourceWriter starts a new file in its
                ' place.
                File.Delete(Gefunden(i))
                Using w As New Resources.ResourceWriter(Gefunden(i))
                    w.AddResource("ResourcenID", If(i = 0, Erste, Zweite))
                    w.AddResource("Anzeigename", If(i = 0, Erste, Zweite))
                End Using
            Next
            Dim d As frmOptions = Dialog_oeffnen()
            ' USE with 006 in either order leaves vehicle "0". 003 and 004 exclude each other, so
            ' only the number of the first file found appears.
            Assert.Equal({Fahrzeuge}, d.ComboBox3.Items.Cast(Of String))
            d.Close()
        Finally
            For Each Datei As String In Directory.GetFiles(Programmordner, "Win-RalriviaSCR9??.resources")
                File.Delete(Datei)
            Next
            For Each Datei As String In Mitgeliefert
                File.Move(Datei & ".versteckt", Datei)
            Next
        End Try
    End Sub

End Class
