''' <summary>
''' Centers the splash form on screen when it loads and resets its progress bar to empty on a 0–100
''' scale.
''' </summary>
Public NotInheritable Class frmSplashScreen

    Private Sub frmSplashScreen_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        StartPosition = FormStartPosition.CenterScreen
        pbProgress.Value = 0
        pbProgress.Minimum = 0
        pbProgress.Maximum = 100
        ' Each PerformStep call adds one, so 100 steps fill the bar.
        pbProgress.Step = 1

    End Sub

End Class
