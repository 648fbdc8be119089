Option Explicit On

Module modMain

    '=======================================================================================================
    ' Die Funktion GetAsyncKeyState kann auf 2 Arten nützliche informationen bereitstellen:
    '
    ' Rückgabewert = 0
    ' Die angeregte Taste wurde nicht seit dem letzten Aufruf (kann auch ein anderes
    ' Programm sein) gedrückt und noch wird sie als eine Taste gedrückt gesehen.
    '
    ' Der Rückgabewert ist größer 0 und größer 32767 (65536 - 32767)
    ' Die angeregte Taste wurde gedrückt seit dem letzten Aufruf
    '
    Private Declare Function GetAsyncKeyState Lib "User32" (ByVal vKey As Integer) As Short


    ''' <summary>
    ''' Dispatch follows the screensaver switches: "/s" full screen, "/c" options, "/p
    ''' &lt;handle&gt;" preview. The switch is read from GetCommandLineArgs, where index 0 is the
    ''' exe path, so the switch is always index 1.
    ''' </summary>
    Public Sub Main(ByVal args() As String)

        Dim frmMain As New frmMain
        Dim frmOptions As New frmOptions
        Dim frmPreview As New frmPreview

        Dim Befehlzeilenargumente() As String               ' Die Befehlszeilenargumente
        Dim Anzahl_der_Zeilenargumente As Integer           ' Anzahl der Befehlszeilenargumente
        Dim SchalterType As String                          ' Der Schaltertyp

        ' Any exception while choosing or running a form ends in the message box below, including
        ' a non-numeric preview handle from Int32.Parse.
        Try
            'Allows single instance of application
            If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
                Application.Exit()
            End If

            Befehlzeilenargumente = Environment.GetCommandLineArgs()        ' Die ZeilenArgumente Array füllen
            Anzahl_der_Zeilenargumente = Befehlzeilenargumente.Length       ' Anzahl der Elemente im Array
            Select Case Anzahl_der_Zeilenargumente
                Case 0, 1                                                       ' Ist nur das Exe-File gefunden worden oder das Array ist leer
                    frmMain.sDisplay = Befehlzeilenargumente
                    ' Without a switch, holding Ctrl at start opens the options page instead of
                    ' the full screen.
                    If My.Computer.Keyboard.CtrlKeyDown Then                ' wenn die Ctrl-Taste gedrückt ist
                        Application.Run(frmOptions)                         ' Die Optionsseite aufrufen
                    Else
                        Application.Run(frmMain)                            ' Der Startform aufrufen
                    End If
                Case Else
                    ' Only the first two characters count after lowering, so "/S", "/c:1234" and
                    ' "/p" all match their switch.
                    SchalterType = Mid(Befehlzeilenargumente(1).ToLower, 1, 2)      ' Den Schaltertype abfragen (Immer der 2. Übergabeparameter)
                    If SchalterType = "/p" Then                                     ' Wenn es die Vorschau ist
                        ' The preview needs the parent window handle as third argument; without it
                        ' the full-screen form runs instead.
                        If Befehlzeilenargumente.Length > 2 Then
                            SetForm(frmPreview, Befehlzeilenargumente(2))
                            Application.Run(frmPreview)
                        Else
                            frmMain.sDisplay = Befehlzeilenargumente
                            Application.Run(frmMain)
                        End If
                    ElseIf SchalterType = "/c" Then                                 ' Wenn es die Optionsseite ist
                        Application.Run(frmOptions)
                    ElseIf SchalterType = "/s" Then
                        frmMain.sDisplay = Befehlzeilenargumente
                        Application.Run(frmMain)
                    Else                                                            ' andere Formen
                        frmMain.sDisplay = Befehlzeilenargumente
                        Application.Run(frmMain)
                    End If
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Beim laden des Bildschirmschoners" & vbNewLine & _
                                         "ist ein Fehler aufgetreten.", _
                                         MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Embeds the form as a child of the window whose decimal handle is in arg, sized to that
    ''' window's client area.
    ''' </summary>
    Private Sub SetForm(ByRef frm As System.Windows.Forms.Form, ByRef arg As String)
        Dim hwnd As Integer
        Dim r As modclsWinAPI.RECT
        Dim winstyle As Integer

        hwnd = Int32.Parse(arg)
        r = New modclsWinAPI.RECT()

        ' GetClientRect always returns left and top as 0, so right and bottom are the width and
        ' height.
        modclsWinAPI.GetClientRect(hwnd, r)

        With frm
            .WindowState = FormWindowState.Normal
            .FormBorderStyle = FormBorderStyle.None
            .Width = r.right
            .Height = r.bottom
        End With

        ' WS_CHILD is added before SetParent so the form acts as a child of the preview area
        ' rather than a top-level window.
        winstyle = modclsWinAPI.GetWindowLong(frm.Handle.ToInt32, modclsWinAPI.GWL_STYLE)
        winstyle = winstyle Or modclsWinAPI.WS_CHILD
        modclsWinAPI.SetWindowLong(frm.Handle.ToInt32, modclsWinAPI.GWL_STYLE, winstyle)
        modclsWinAPI.SetParent(frm.Handle.ToInt32, hwnd)
        modclsWinAPI.SetWindowLong(frm.Handle.ToInt32, modclsWinAPI.GWL_HWNDPARENT, hwnd)
        ' With SWP_NOZORDER, HWND_TOP is ignored. The form is shown without taking focus.
        modclsWinAPI.SetWindowPos(frm.Handle.ToInt32, modclsWinAPI.HWND_TOP, r.left, r.top, r.right, r.bottom, modclsWinAPI.SWP_NOACTIVATE Or modclsWinAPI.SWP_SHOWWINDOW Or modclsWinAPI.SWP_NOZORDER)

    End Sub

End Module
