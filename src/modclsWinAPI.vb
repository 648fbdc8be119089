' Declares user32 calls and constants for embedding a form in another window given by a 32-bit
' handle. Together they read the host's client size, add WS_CHILD to the form's style, reparent
' the form and then place it.
Imports System.Runtime.InteropServices

Public Class modclsWinAPI

    Public Const SWP_NOACTIVATE As Integer = 16
    Public Const SWP_NOZORDER As Integer = 4
    Public Const SWP_SHOWWINDOW As Integer = 64
    Public Const GWL_STYLE As Integer = (-16)
    ''' <summary>
    ''' This bit is OR-ed into the style read through GWL_STYLE, so the window's other style bits
    ''' are kept.
    ''' </summary>
    Public Const WS_CHILD As Integer = 1073741824
    Public Const GWL_HWNDPARENT As Integer = (-8)
    ''' <summary>
    ''' When SWP_NOZORDER is among the flags, SetWindowPos ignores this insert-after value.
    ''' </summary>
    Public Const HWND_TOP As Integer = 0

    <DllImport("user32", EntryPoint:="GetClientRect", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Shared Function GetClientRect(ByVal hwnd As Integer, ByRef lpRect As RECT) As Integer
    End Function

    <DllImport("user32", EntryPoint:="GetWindowLongA", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Shared Function GetWindowLong(ByVal hwnd As Integer, ByVal nIndex As Integer) As Integer
    End Function

    <DllImport("user32", EntryPoint:="SetWindowLongA", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Shared Function SetWindowLong(ByVal hwnd As Integer, ByVal nIndex As Integer, ByVal dwNewInteger As Integer) As Integer
    End Function

    <DllImport("user32", EntryPoint:="SetWindowPos", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Shared Function SetWindowPos(ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    End Function

    <DllImport("user32", EntryPoint:="SetParent", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Public Shared Function SetParent(ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer
    End Function


    ''' <summary>
    ''' Four Integers in declaration order, matching the Win32 RECT filled ByRef by GetClientRect. A
    ''' client rectangle starts at 0, so right and bottom give its width and height.
    ''' </summary>
    Public Structure RECT
        Public left As Integer
        Public top As Integer
        Public right As Integer
        Public bottom As Integer
    End Structure

End Class
