Imports SoftwareUpdate

''' <summary>
''' Tests for updating via UpdateController, clsSoftwareUpdateTask and clsCabInstaller; the first
''' two tests read and write install.cab, installdate.xml, update.exe and update.xml in the folder
''' of the UpdateController assembly, so leftovers are removed first.
''' </summary>
Public Class UpdateControllerTests

    ''' <summary>
    ''' Publishes an update on the server stand-in, last modified on dtModified (UTC).
    ''' </summary>
    Private Shared Function Publish(ByVal objServer As OfficeServer, ByVal abytFile() As Byte, ByVal dtModified As Date) As String
        ' The returned URL is the server's Url with the file name appended directly.
        Dim strFile As String = Path.Combine(objServer.DataFolder, "files", "install.cab")
        File.WriteAllBytes(strFile, abytFile)
        ' Setting the write time gives the served file a known modification time, which the first
        ' test compares with LastUpdateTimestamp.
        File.SetLastWriteTimeUtc(strFile, dtModified)
        Return objServer.Url & "install.cab"
    End Function

    <Fact>
    Public Sub DownloadUpdate_SavesANewerFile_AndAnswersFalseOnNotModified()
        Dim strDir As String = Path.GetDirectoryName(GetType(UpdateController).Assembly.Location)
        ' Removing installdate.xml clears any timestamp saved by an earlier run, so the first
        ' download counts as new.
        File.Delete(Path.Combine(strDir, "installdate.xml"))
        ' Truncating to midnight removes sub-second parts that a second-precision timestamp would
        ' lose.
        Dim dtModified As Date = Date.UtcNow.AddDays(1).Date

        Using objServer As New OfficeServer
            Dim objUpdate As New UpdateController(Publish(objServer, New Byte() {1, 2, 3}, dtModified))
            Assert.True(objUpdate.DownloadUpdate())
            Assert.Equal(New Byte() {1, 2, 3}, File.ReadAllBytes(Path.Combine(strDir, "install.cab")))
            ' dtModified is UTC, so the stored timestamp is converted before the exact comparison.
            Assert.Equal(dtModified, objUpdate.LastUpdateTimestamp.ToUniversalTime())

            ' The file and its modification time are unchanged, so a second download is expected
            ' to report nothing new.
            Assert.False(objUpdate.DownloadUpdate())
        End Using
    End Sub

    <Fact>
    Public Sub ASyncsUpdate_HandsItToUpdateExe_AndCanRunAgainAfterCleanup()
        Dim strDir As String = Path.GetDirectoryName(GetType(UpdateController).Assembly.Location)
        File.Delete(Path.Combine(strDir, "installdate.xml"))
        ' A fresh clsSettings and a prior Cleanup keep earlier state out of this test.
        UpdateController.Cleanup()
        g_objSettings = New clsSettings
        Using objServer As New OfficeServer
            For intRun As Integer = 1 To 2
                ' Each run publishes a later date (one day ahead, then two), so the second run
                ' also finds a newer file.
                g_objSettings.SoftwareUpdateUrl = Publish(objServer, New Byte() {1}, Date.UtcNow.AddDays(intRun).Date)
                Using objTask As New clsSoftwareUpdateTask
                    objTask.StartTask()
                    PumpUntil(Function() objTask.Complete)
                    ' update.exe waits for this process to end, then would stop it: it is ended first.
                    For Each strProcess As String In Directory.GetDirectories("/proc").Where(Function(d) IsNumeric(Path.GetFileName(d)))
                        ' Numeric /proc entries are process ids; a process is killed when its
                        ' command line contains this folder's update.exe path.
                        If File.Exists(strProcess & "/cmdline") AndAlso File.ReadAllText(strProcess & "/cmdline").Contains(Path.Combine(strDir, "update.exe")) Then Process.GetProcessById(CInt(Path.GetFileName(strProcess))).Kill()
                    Next
                    Assert.Equal(ProofOfDelivery.UpdateStatus.RestartRequired, objTask.Status)
                End Using

                Dim xeJob As XElement = XElement.Load(Path.Combine(strDir, "update.xml"))
                ' update.xml names this process as the one to wait for and ProofOfDelivery.exe as
                ' the program to start afterwards.
                Assert.Equal(Process.GetCurrentProcess.Id.ToString, xeJob.Element("pid").Value)
                Assert.Equal(Path.Combine(strDir, "ProofOfDelivery.exe"), xeJob.Element("appstart").Value)
                Assert.True(File.Exists(Path.Combine(strDir, "update.exe")))
                Assert.True(File.Exists(Path.Combine(strDir, "installdate.xml")))
                ' Cleanup must delete update.exe before the next run.
                UpdateController.Cleanup()
                Assert.False(File.Exists(Path.Combine(strDir, "update.exe")))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub TheInstaller_ReportsADamagedCab()
        Dim strCab As String = Path.Combine(Path.GetTempPath(), "damaged.cab")
        File.WriteAllText(strCab, "not a cabinet")

        ' Call lets the constructor and Install run as one statement inside the lambda.
        Dim exFailure As IOException = Assert.Throws(Of IOException)(Sub() Call New clsCabInstaller(strCab).Install())

        Assert.Equal("Failed to install CAB file. Exit Code = 1", exFailure.Message)
    End Sub

    <Fact>
    Public Sub DownloadUpdate_ThrowsUpdateException_WhenNothingAnswers()
        Dim objUpdate As New UpdateController("http://127.0.0.1:" & FreePort() & "/install.cab")
        ' A Function lambda is used because DownloadUpdate returns a value; no server is started,
        ' so nothing answers.
        Assert.Throws(Of UpdateException)(Function() objUpdate.DownloadUpdate())
    End Sub

End Class
