''' <summary>
''' Zeigt beim Identifizieren die Nummer des gewählten Monitors, wie ComboBox2 sie auflistet.
''' </summary>
Public Class frmIdent

    Private Sub frmIdent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = (MonitorIdentNummer + 1).ToString
    End Sub

End Class
