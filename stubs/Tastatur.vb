' Stand-in for one member of Visual Basic's run-time library that fails under Mono:
' My.Computer.Keyboard.CtrlKeyDown reads Control.ModifierKeys there, and Mono knows only the keys
' that its own windows have seen, so a Ctrl key held down before the start counts as up. The
' program's own My.Computer hands its Keyboard to this class, which asks the X display for the
' keys held down now.
Namespace My

    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property Keyboard As X_Tastatur
            Get
                Return New X_Tastatur
            End Get
        End Property
    End Class

    Friend Class X_Tastatur

        Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal Name As IntPtr) As IntPtr
        Private Declare Function XCloseDisplay Lib "libX11.so.6" (ByVal Anzeige As IntPtr) As Integer
        Private Declare Function XQueryKeymap Lib "libX11.so.6" (ByVal Anzeige As IntPtr, ByVal Tasten() As Byte) As Integer
        Private Declare Function XKeysymToKeycode Lib "libX11.so.6" (ByVal Anzeige As IntPtr, ByVal Keysym As IntPtr) As Byte

        Public ReadOnly Property CtrlKeyDown As Boolean
            Get
                Dim Anzeige As IntPtr = XOpenDisplay(IntPtr.Zero)
                Dim Tasten(31) As Byte
                Dim Gedrueckt As Boolean = False
                If Anzeige = IntPtr.Zero Then Return False
                XQueryKeymap(Anzeige, Tasten)
                ' Control_L und Control_R
                For Each Keysym As Integer In {&HFFE3, &HFFE4}
                    Dim Code As Byte = XKeysymToKeycode(Anzeige, New IntPtr(Keysym))
                    If Code > 0 AndAlso (Tasten(Code \ 8) And (1 << (Code Mod 8))) <> 0 Then Gedrueckt = True
                Next
                XCloseDisplay(Anzeige)
                Return Gedrueckt
            End Get
        End Property

    End Class

End Namespace
