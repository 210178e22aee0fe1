Imports System.Net
Imports System.Net.Sockets

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What several tests share: a free local port, and a new database made as the program makes it.
''' </summary>
Module TestHelpers

    Public Function FreePort() As Integer
        Dim tlListener As New TcpListener(IPAddress.Loopback, 0)
        tlListener.Start()
        FreePort = CType(tlListener.LocalEndpoint, IPEndPoint).Port
        tlListener.Stop()
    End Function

    ''' <summary>
    ''' Removes the database, its backup and the photos, then lets CheckDatabase make them anew.
    ''' </summary>
    Public Sub NewDatabase()
        g_objSettings = New clsSettings
        File.Delete(modDatabase.DatabaseFile)
        File.Delete(modDatabase.BackupDatabaseFile)
        If Directory.Exists(GetPhotoFolder()) Then Directory.Delete(GetPhotoFolder(), True)
        modDatabase.CheckDatabase()
    End Sub

End Module
