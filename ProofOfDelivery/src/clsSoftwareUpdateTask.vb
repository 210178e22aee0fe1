' Checks the configured update URL for new software. If DownloadUpdate reports an update,
' PerformUpdate applies it and the task ends in RestartRequired; otherwise it ends in Complete.
Imports System.Web.Services.Protocols

Public Class clsSoftwareUpdateTask
    Inherits clsUpdateTask

    Public Sub New()
        MyBase.New("Software Update")
    End Sub

    Protected Overrides Sub DoWork()
        ' The controller is built fresh on each run from the URL currently in the settings.
        Dim objUpdate As New SoftwareUpdate.UpdateController(g_objSettings.SoftwareUpdateUrl)

        UpdateStatus(ProofOfDelivery.UpdateStatus.Contacting, "Checking for updates")

        If objUpdate.DownloadUpdate() Then
            UpdateStatus(ProofOfDelivery.UpdateStatus.Processing, "Updating")

            ' Location is the path of the running assembly, which is what the update replaces.
            objUpdate.PerformUpdate(System.Reflection.Assembly.GetExecutingAssembly.Location)

            UpdateStatus(ProofOfDelivery.UpdateStatus.RestartRequired, "Restart required")
        Else
            UpdateStatus(ProofOfDelivery.UpdateStatus.Complete, "Complete")
        End If
    End Sub
End Class
