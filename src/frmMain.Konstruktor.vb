' Builds the main form through the designer's InitializeComponent, releases its designer
' components on disposal, and declares the form-level flags, counters, position arrays and
' stopwatch that its state is kept in.
Imports System.Threading
Imports System.Media
Imports System.Resources

Partial Public Class frmMain

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose; the base class call runs in
        ' either case.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

#End Region

#Region " Variablen "

    Private Res_vorhanden As Boolean = False
    Private ResName As String = ""
    Private X_Wert As Integer = 0
    Private Y_Wert As Integer = 0

    ''' <summary>
    ''' Visual Basic array bounds are inclusive, so the grid is (Wuerfel_Waagerecht + 1) by
    ''' (Wuerfel_Senkrecht + 1) cells, all starting False.
    ''' </summary>
    Private Position(,) As Boolean = New Boolean(Wuerfel_Waagerecht, Wuerfel_Senkrecht) {}

    Private Rechts_Links As Integer = 0

    Dim Abladepause As Integer = 0

    Dim OsternOk As Boolean = False
    Dim KarnevalOK As Boolean = False
    Dim WeihnachtenOk As Boolean = False
    Dim NeujahrOk As Boolean = False

    ''' <summary>
    ''' An upper bound of 7 gives eight entries, indices 0 through 7, each starting at 0.
    ''' </summary>
    Dim xPosAbladen(7) As Integer
    Dim yPosAbladen(7) As Integer
    Dim WinkelAbladen(7) As Integer

    Dim UserResource_anzeigen As Boolean = False
    Dim allres As Boolean = False
    Dim UserRes As Boolean = False
    Dim StandardRes As Boolean = False
    Dim SaveRes As Boolean = False
    Dim AlleRes As Boolean = False
    Dim EgalRes As Boolean = False

    ''' <summary>
    ''' The stopwatch starts out stopped, with zero elapsed time.
    ''' </summary>
    Private Stoppuhr As New System.Diagnostics.Stopwatch

#End Region

End Class
