Imports System.Net
Imports System.Threading
Imports SoftwareUpdate

Public Class UpdateControllerTests

    ''' <summary>
    ''' Serves one file as an update server does: the file with Last-Modified, or 304 when
    ''' If-Modified-Since is not older than it.
    ''' </summary>
    Private Shared Function ServeOnce(ByVal strUrl As String, ByVal dtModified As Date, ByVal abytFile() As Byte) As Thread
        Dim hlListener As New HttpListener
        hlListener.Prefixes.Add(strUrl)
        hlListener.Start()
        Dim tServer As New Thread(Sub()
                                      Dim hlcContext As HttpListenerContext = hlListener.GetContext()
                                      Dim strSince As String = hlcContext.Request.Headers("If-Modified-Since")
                                      If strSince IsNot Nothing AndAlso Date.Parse(strSince).ToUniversalTime() >= dtModified Then
                                          hlcContext.Response.StatusCode = 304
                                      Else
                                          hlcContext.Response.Headers("Last-Modified") = dtModified.ToString("R")
                                          hlcContext.Response.ContentLength64 = abytFile.Length
                                          hlcContext.Response.OutputStream.Write(abytFile, 0, abytFile.Length)
                                      End If
                                      hlcContext.Response.Close()
                                      hlListener.Stop()
                                  End Sub)
        tServer.Start()
        Return tServer
    End Function

    <Fact>
    Public Sub DownloadUpdate_SavesANewerFile_AndAnswersFalseOnNotModified()
        Dim strDir As String = Path.GetDirectoryName(GetType(UpdateController).Assembly.Location)
        File.Delete(Path.Combine(strDir, "installdate.xml"))
        Dim strUrl As String = "http://127.0.0.1:" & FreePort() & "/"
        Dim dtModified As Date = Date.UtcNow.AddDays(1).Date

        Dim objUpdate As New UpdateController(strUrl & "install.cab")
        Dim tServer As Thread = ServeOnce(strUrl, dtModified, New Byte() {1, 2, 3})
        Assert.True(objUpdate.DownloadUpdate())
        tServer.Join()
        Assert.Equal(New Byte() {1, 2, 3}, File.ReadAllBytes(Path.Combine(strDir, "install.cab")))
        Assert.Equal(dtModified, objUpdate.LastUpdateTimestamp.ToUniversalTime())

        tServer = ServeOnce(strUrl, dtModified, New Byte() {4})
        Assert.False(objUpdate.DownloadUpdate())
        tServer.Join()
    End Sub

    <Fact>
    Public Sub ASyncsUpdate_HandsItToUpdateExe_AndCanRunAgainAfterCleanup()
        Dim strDir As String = Path.GetDirectoryName(GetType(UpdateController).Assembly.Location)
        File.Delete(Path.Combine(strDir, "installdate.xml"))
        UpdateController.Cleanup()
        g_objSettings = New clsSettings With {.SoftwareUpdateUrl = "http://127.0.0.1:" & FreePort() & "/install.cab"}

        For intRun As Integer = 1 To 2
            Dim tServer As Thread = ServeOnce(g_objSettings.SoftwareUpdateUrl.Replace("install.cab", ""), Date.UtcNow.AddDays(intRun).Date, New Byte() {1})
            Using objTask As New clsSoftwareUpdateTask
                objTask.StartTask()
                PumpUntil(Function() objTask.Complete)
                ' update.exe waits for this process to end, then would stop it: it is ended first.
                For Each strProcess As String In Directory.GetDirectories("/proc").Where(Function(d) IsNumeric(Path.GetFileName(d)))
                    If File.Exists(strProcess & "/cmdline") AndAlso File.ReadAllText(strProcess & "/cmdline").Contains(Path.Combine(strDir, "update.exe")) Then Process.GetProcessById(CInt(Path.GetFileName(strProcess))).Kill()
                Next
                Assert.Equal(ProofOfDelivery.UpdateStatus.RestartRequired, objTask.Status)
            End Using
            tServer.Join()

            Dim xeJob As XElement = XElement.Load(Path.Combine(strDir, "update.xml"))
            Assert.Equal(Process.GetCurrentProcess.Id.ToString, xeJob.Element("pid").Value)
            Assert.Equal(Path.Combine(strDir, "ProofOfDelivery.exe"), xeJob.Element("appstart").Value)
            Assert.True(File.Exists(Path.Combine(strDir, "update.exe")))
            Assert.True(File.Exists(Path.Combine(strDir, "installdate.xml")))
            UpdateController.Cleanup()
            Assert.False(File.Exists(Path.Combine(strDir, "update.exe")))
        Next
    End Sub

    <Fact>
    Public Sub TheInstaller_ReportsADamagedCab()
        Dim strCab As String = Path.Combine(Path.GetTempPath(), "damaged.cab")
        File.WriteAllText(strCab, "not a cabinet")

        Dim exFailure As IOException = Assert.Throws(Of IOException)(Sub() Call New clsCabInstaller(strCab).Install())

        Assert.Equal("Failed to install CAB file. Exit Code = 1", exFailure.Message)
    End Sub

    <Fact>
    Public Sub DownloadUpdate_ThrowsUpdateException_WhenNothingAnswers()
        Dim objUpdate As New UpdateController("http://127.0.0.1:" & FreePort() & "/install.cab")
        Assert.Throws(Of UpdateException)(Function() objUpdate.DownloadUpdate())
    End Sub

End Class
