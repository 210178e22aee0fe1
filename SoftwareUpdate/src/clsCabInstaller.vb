''' <summary>
''' Utility class for installing a CAB file to a Windows Mobile system. 
''' </summary>
Class clsCabInstaller
    Private m_strCabFile As String

    ''' <summary>
    ''' Creates a new instance of the <see cref="clsCabInstaller" /> class.
    ''' </summary>
    ''' <param name="strCabFile">Absolute path to the CAB file to install.</param>
    Public Sub New(ByVal strCabFile As String)
        m_strCabFile = strCabFile
    End Sub

    ''' <summary>
    ''' Installs or removes the CAB file specified.
    ''' </summary>
    ''' <param name="blnForce">Force install/removal even if program is already installed (defaults to <see langword="false" />).</param>
    Public Sub Install(Optional ByVal blnForce As Boolean = False)
        Using proInstall As New Process()
            With proInstall
                .StartInfo.FileName = "\windows\wceload.exe"
                .StartInfo.Arguments = "/noui """ & m_strCabFile & """"
                .StartInfo.UseShellExecute = True
                .Start()
                .WaitForExit()
                If .ExitCode <> 0 Then Throw New IO.IOException("Failed to install CAB file. Exit Code = " & .ExitCode)
            End With
        End Using
    End Sub
End Class
