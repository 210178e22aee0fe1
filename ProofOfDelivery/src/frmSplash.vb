''' <summary>
''' Form with a progress bar and status label that callers refresh through UpdateStatus.
''' </summary>
Public Class frmSplash

    Public Sub UpdateStatus(ByVal intProgress As Integer, ByVal intMax As Integer, ByVal strStatus As String)
        ' Maximum is set before Value, so a value above the old maximum does not throw.
        pbProgress.Maximum = intMax
        pbProgress.Value = intProgress
        lblStatus.Text = strStatus
        ' Repaints at once, so changes show while the caller keeps the UI thread busy.
        Me.Update()
    End Sub
End Class
