''' <summary>
''' Checks settings persistence and the sync sources editor. A SaveSettings and LoadSettings round
''' trip keeps the chosen fields and sync sources, including a disabled source. The editor test
''' works on g_objSettings. It shows that unsaved edits prompt once, and that a blank entry is
''' refused on OK and never reaches the global list.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub SavedSettings_AreReadBack_SyncSourcesIncluded()
        Dim objSettings As New clsSettings With {.DeviceName = "Van 4", .GpsDestination = clsSettings.GpsUploadDestination.ValtatiaGPS,
                                                 .GpsUploadInterval = TimeSpan.FromSeconds(90), .GpsDeviceID = Guid.NewGuid, .VehicleID = 3}
        objSettings.SyncSources.Add(New clsSettings.SyncSource("North", "NO", "http://127.0.0.1:1/", False))
        objSettings.SaveSettings()

        Dim objRead As clsSettings = clsSettings.LoadSettings()
        ' Deleted before the assertions run, so a failing assertion does not leave the file behind
        ' for other tests.
        File.Delete(clsSettings.SettingsFile)

        Assert.Equal("Van 4", objRead.DeviceName)
        Assert.Equal(clsSettings.GpsUploadDestination.ValtatiaGPS, objRead.GpsDestination)
        Assert.Equal(TimeSpan.FromSeconds(90), objRead.GpsUploadInterval)
        Assert.Equal(objSettings.GpsDeviceID, objRead.GpsDeviceID)
        Assert.Equal(3, objRead.VehicleID)
        ' EmployeeID was never set and reads back as -1.
        Assert.Equal(-1, objRead.EmployeeID)
        Dim objSource As clsSettings.SyncSource = Assert.Single(objRead.SyncSources)
        Assert.Equal({"North", "NO", "http://127.0.0.1:1/"}, {objSource.Name, objSource.Prefix, objSource.Address})
        Assert.False(objSource.Enabled)
    End Sub

    <Fact>
    Public Sub SyncSources_NewAfterAnEditAsksOnce_AndOkKeepsAnInvalidEntryOut()
        g_objSettings = New clsSettings
        g_objSettings.SyncSources.Add(New clsSettings.SyncSource("North", "NO", "http://127.0.0.1:1/", True))

        Using frmSources As New frmSettingsSyncSources
            frmSources.Show()
            frmSources.txtName.Text = "North 2"
            ' Editing the name and then pressing New asks once about the unsaved entry. Answering
            ' No drops "North 2" and adds a blank row, leaving "North" and "".
            Assert.Single(AnswerDialogs(Sub() frmSources.butNew.PerformClick(), DialogResult.No))
            Assert.Equal({"North", ""}, From drSource As DataRow In CType(frmSources.dgSyncSources.DataSource, DataTable).Rows Select drSource("Name"))

            ' OK first asks about the blank entry; the default answer tries to save it, which
            ' fails on the missing name.
            Assert.Equal({"Entry not saved. Save it now?Save Entry", "Please enter a name.Sync Sources"}, AnswerDialogs(Sub() frmSources.butOk.PerformClick()))
            ' The refused entry keeps the form open, and the global sources still hold only
            ' "North".
            Assert.Equal(DialogResult.None, frmSources.DialogResult)
            Assert.Equal({"North"}, From objSource In g_objSettings.SyncSources Select objSource.Name)
        End Using
    End Sub

End Class
