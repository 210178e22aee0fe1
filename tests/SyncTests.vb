''' <summary>
''' Runs the full sync form against an OfficeServer and checks both its status lines and what
''' arrives in the database. RunSync shows frmSync, pumps messages until Close is enabled, and
''' returns each status line, marking red ones with " [red]". SetUpDevice gives each test a fresh
''' database and points the sync, software update, tracking service and one enabled source with
''' prefix AA at the same server. The tests then vary the update file, disable the source, or add a
''' second source that nobody answers.
''' </summary>
Public Class SyncTests

    ''' <summary>
    ''' Runs frmSync as the sign-in screen and the main menu do, until Close is enabled; returns the
    ''' status list's lines.
    ''' </summary>
    Private Shared Function RunSync() As String()
        Using frmSync As New frmSync
            frmSync.Show()
            ' PumpUntil also returns after 60 seconds, so the assertion below catches a sync that
            ' never finished.
            PumpUntil(Function() frmSync.butClose.Enabled)
            Assert.True(frmSync.butClose.Enabled)
            ' The status list is found by name, searching child controls too.
            Return (From lviTask As ListViewItem In CType(frmSync.Controls.Find("lvStatus", True)(0), ListView).Items
                    Select lviTask.Text & If(lviTask.ForeColor = Color.Red, " [red]", "")).ToArray
        End Using
    End Function

    Private Shared Sub SetUpDevice(ByVal objServer As OfficeServer)
        NewDatabase()
        g_objSettings.SyncAddress = objServer.Url
        ' The update is looked for as install.cab in the server's files folder.
        g_objSettings.SoftwareUpdateUrl = objServer.Url & "install.cab"
        g_objSettings.SyncSources.Add(New clsSettings.SyncSource("Head Office", "AA", objServer.Url, True))
        g_objSettings.GpsValtatiaApiUrl = objServer.Url
    End Sub

    <Fact>
    Public Sub ASync_RunsEveryPhase_AndItsEmployeesSignIn()
        Using objServer As New OfficeServer
            SetUpDevice(objServer)
            ' A published update no newer than the program: the check finds nothing to install.
            File.WriteAllText(Path.Combine(objServer.DataFolder, "files", "install.cab"), "")
            ' An empty file dated 2000 is not newer than the program, so the update phase reports
            ' Complete without installing anything.
            File.SetLastWriteTimeUtc(Path.Combine(objServer.DataFolder, "files", "install.cab"), #1/1/2000#)
            ' Gives the sync a provisioned device ID and key, as the provisioning form would store
            ' them.
            Dim objDevice As ValtatiaGps.DeviceProvisionData = New ValtatiaGps.API With {.Url = objServer.Url}.ProvisionDevice("PROVISION-1")
            g_objSettings.GpsDestination = clsSettings.GpsUploadDestination.ValtatiaGPS
            g_objSettings.GpsDeviceID = objDevice.DeviceID
            g_objSettings.GpsDevicePassword = objDevice.PrivateKey

            ' Phase order: software update, the source, settings update, master, then the source
            ' again. The source appears twice.
            Assert.Equal({"Software Update - Complete", "Head Office - Complete", "Update Settings - Complete", "Master - Complete", "Head Office - Complete"}, RunSync())

            ' The device name comes from the server's settings.
            Assert.Equal("Handheld 1", g_objSettings.DeviceName)
            Dim dtOrders As DataTable = clsDbOrder.SelectDataTable()
            ' Orders come back in table order, AA101, AA103 and AA102, each tagged with the source
            ' prefix AA.
            Assert.Equal({"AA101", "AA103", "AA102"}, From drOrder As DataRow In dtOrders.Rows Select CStr(drOrder("InvoiceNo")))
            Assert.All(dtOrders.Rows.Cast(Of DataRow), Sub(drOrder) Assert.Equal("AA", drOrder("Source")))
            Dim drEmployee As DataRow = clsDbEmployee.SelectDataTable(SQLCECreateParameter("@EmployeeID", 1)).Rows(0)
            ' The employee's hash and salt arrive intact: the first password matches and the other
            ' does not.
            Assert.True(AuthenticatePassword("alex1", drEmployee("EmployeePasswordHash"), drEmployee("EmployeePasswordSalt")))
            Assert.False(AuthenticatePassword("sam2", drEmployee("EmployeePasswordHash"), drEmployee("EmployeePasswordSalt")))
            Assert.Equal(2, clsDbReturnTemplate.SelectDataTable().Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub WithEverySourceDisabled_TheSyncEnds_AndEachSourceSendsItsReturns()
        Using objServer As New OfficeServer
            SetUpDevice(objServer)
            ' Even with no source enabled, the sync still reaches its master phase, and the stored
            ' return and its photo are sent once.
            g_objSettings.SyncSources(0).Enabled = False
            Dim intReturnID As Integer = clsDbReturns.Insert(New clsDbReturns.ReturnRecord(1, 1, "AA102", "Hill Cafe") With {.ReturnedCartonCount = 1, .Notes = "Torn"})
            File.WriteAllBytes(Path.Combine(GetPhotoFolder(), GetPhotoFileName("AA102")), New Byte() {5})
            clsDbPicture.Insert(1, 1, Nothing, intReturnID, "Hill Cafe", "AA102", Date.Now, "AA102_1.jpg")

            Assert.Equal("Master - Complete", RunSync().Last)

            Assert.StartsWith("UploadReturn:", Assert.Single(objServer.Received()))
            Assert.Equal({5}, File.ReadAllBytes(Path.Combine(objServer.DataFolder, "received", "photos", "AA102_1.jpg")))
            Assert.Empty(clsDbReturns.SelectDataTable().Rows)
        End Using
    End Sub

    <Fact>
    Public Sub ASourceThatDoesNotAnswer_FailsItsTasks_AndTheSyncStillEnds()
        Using objServer As New OfficeServer
            SetUpDevice(objServer)
            ' A second enabled source on a free port with no listener.
            g_objSettings.SyncSources.Add(New clsSettings.SyncSource("Closed Office", "BB", "http://127.0.0.1:" & FreePort() & "/", True))

            Dim astrLines() As String = RunSync()

            ' The unanswered source shows two red contact lines, one for each of its two places in
            ' the phase order.
            Assert.Equal(2, astrLines.Where(Function(s) s.StartsWith("Closed Office - Contacting server (") AndAlso s.EndsWith("[red]")).Count)
            ' Here the first line still shows the update check text instead of Complete.
            Assert.StartsWith("Software Update - Checking for updates (", astrLines(0))
            Assert.Contains("Master - Complete", astrLines)
            ' The answering source still delivers its three orders.
            Assert.Equal(3, clsDbOrder.SelectDataTable().Rows.Count)
        End Using
    End Sub

End Class
