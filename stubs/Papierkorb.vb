' Stand-in for one member of Visual Basic's run-time library that fails under Mono:
' My.Computer.FileSystem.DeleteFile(Datei, UIOption, RecycleOption.SendToRecycleBin) throws
' DirectoryNotFoundException there for an existing file. The program's own My.Computer hands its
' FileSystem to this class: DeleteFile moves the file into the user's freedesktop trash (Trash/files
' under the user's data folder, with its entry in Trash/info), as the recycle bin would keep it;
' GetFiles stays the run-time library's own.
Imports Microsoft.VisualBasic.FileIO

Namespace My

    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property FileSystem As Papierkorb_Dateisystem
            Get
                Return New Papierkorb_Dateisystem
            End Get
        End Property
    End Class

    Friend Class Papierkorb_Dateisystem

        Public Function GetFiles(ByVal Verzeichnis As String, ByVal Suchart As SearchOption, ByVal ParamArray Muster() As String) As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
            Return Microsoft.VisualBasic.FileIO.FileSystem.GetFiles(Verzeichnis, Suchart, Muster)
        End Function

        ' Die einzige Verwendung schickt die Datei in den Papierkorb.
        Public Sub DeleteFile(ByVal Datei As String, ByVal Anzeige As UIOption, ByVal Papierkorb As RecycleOption)
            Dim Korb As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Trash")
            Dim Vollname As String = IO.Path.GetFullPath(Datei)
            Dim Name As String = IO.Path.GetFileName(Vollname)
            Dim Nummer As Integer = 1

            IO.Directory.CreateDirectory(IO.Path.Combine(Korb, "files"))
            IO.Directory.CreateDirectory(IO.Path.Combine(Korb, "info"))
            ' Ein gleichnamiger Eintrag im Papierkorb bleibt erhalten, die neue Datei bekommt eine Nummer.
            Do While IO.File.Exists(IO.Path.Combine(Korb, "info", Name & ".trashinfo"))
                Nummer += 1
                Name = IO.Path.GetFileNameWithoutExtension(Vollname) & "." & Nummer & IO.Path.GetExtension(Vollname)
            Loop
            IO.File.WriteAllText(IO.Path.Combine(Korb, "info", Name & ".trashinfo"), "[Trash Info]" & vbLf & _
                                 "Path=" & New Uri(Vollname).AbsolutePath & vbLf & _
                                 "DeletionDate=" & Now.ToString("yyyy-MM-ddTHH:mm:ss") & vbLf)
            IO.File.Move(Vollname, IO.Path.Combine(Korb, "files", Name))
        End Sub

    End Class

End Namespace
