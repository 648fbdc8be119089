' Runs Res_abspielen once when the Restart timer fires.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub Restart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Restart.Tick

        ' Stopping the timer first makes each enabling of it fire only once.
        Restart.Enabled = False

        Res_abspielen()

    End Sub

End Class
