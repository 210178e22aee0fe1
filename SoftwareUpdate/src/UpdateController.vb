Imports System.Xml

''' <summary>
''' Controls all processing for handling software updates.
''' </summary>
Public Class UpdateController
    Private m_strUpdateUrl As String
    Private m_dLastUpdateTimestamp As Date
    Private m_blnUpdateDownloaded As Boolean

    ''' <summary>
    ''' Creates a new instance of the <see cref="UpdateController" /> class.
    ''' </summary>
    ''' <param name="updateUrl">URL to check for updates.</param>
    ''' <exception cref="ArgumentNullException">The <paramref name="updateUrl" /> is <see langword="null" />.</exception>
    Public Sub New(ByVal updateUrl As String)
        If updateUrl Is Nothing Then Throw New ArgumentNullException("updateUrl", "Update URL not specified.")
        m_strUpdateUrl = updateUrl
        Call LoadUpdateTimestamp()
    End Sub

    ''' <summary>
    ''' URL to check for updates.
    ''' </summary>
    ''' <value>The URL to check for updates. This URL should point to a Cabinet file containing all files for the new installation.</value>
    ''' <returns>The URL to check for updates.</returns>
    ''' <remarks>This property corresponds to the <paramref name="updateUrl" /> parameter of the <see cref="New">initializing constructor</see>.</remarks>
    Public ReadOnly Property UpdateUrl() As String
        Get
            Return m_strUpdateUrl
        End Get
    End Property

    ''' <summary>
    ''' The last updated timestamp Software Update last downloaded.
    ''' </summary>
    ''' <value>The <see cref="Date" /> stamp of the last update downloaded by Software Update.</value>
    ''' <returns>The <see cref="Date" /> stamp of the last update.</returns>
    Public ReadOnly Property LastUpdateTimestamp() As Date
        Get
            Return m_dLastUpdateTimestamp
        End Get
    End Property

    ''' <summary>
    ''' Downloads the update specified by <see cref="UpdateUrl" />.
    ''' </summary>
    ''' <returns>A <see cref="bool"/> value indicating if the update was successfully retrieved or not.</returns>
    ''' <exception cref="UpdateException">Thrown if the update failed to download.</exception>
    ''' <remarks>After calling this method you should call <see cref="PerformUpdate" /> to install the new version.</remarks>
    Public Function DownloadUpdate() As Boolean
        Try
            Dim httPage As Net.HttpWebRequest = Net.WebRequest.Create(m_strUpdateUrl)
            httPage.IfModifiedSince = m_dLastUpdateTimestamp
            Using httResponse As Net.HttpWebResponse = httPage.GetResponse
                If httResponse.StatusCode = Net.HttpStatusCode.NotModified Then
                    'Last update matches
                    Return False
                End If
                Dim bData(4095) As Byte, iBytes As Integer
                Using ssSave As IO.FileStream = IO.File.Create(IO.Path.Combine(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "install.cab"))
                    Using sPage As IO.Stream = httResponse.GetResponseStream
                        Do
                            'Read a pile of the remote file
                            iBytes = sPage.Read(bData, 0, &H1000)
                            'Write what we read to disk
                            ssSave.Write(bData, 0, iBytes)
                            'Repeat until it's done.
                        Loop Until iBytes = 0
                    End Using
                End Using
                m_dLastUpdateTimestamp = httResponse.LastModified
                m_blnUpdateDownloaded = True
                Return True
            End Using
        Catch ex As Net.WebException
            'Catch 304 errors and return false
            Dim httResponse As Net.HttpWebResponse = ex.Response
            If Not httResponse Is Nothing Then
                If httResponse.StatusCode = Net.HttpStatusCode.NotModified Then Return False
            End If
            Throw New UpdateException("Failed to check for new update.", ex)
        Catch ex As Exception
            Throw New UpdateException("Failed to check for new update.", ex)
        End Try
    End Function

    ''' <summary>
    ''' Performs an update using the specified executable.
    ''' </summary>
    ''' <param name="strExecutable">Executable to start after the update is applied (this would be your main program).</param>
    ''' <exception cref="UpdateException">Thrown if an update failed. Also thrown if <see cref="DownloadUpdate" /> has not yet been called, or no new update is available.</exception>
    ''' <remarks>The current process using <see cref="UpdateController" /> is terminated, and a separate process is started.</remarks>
    Public Sub PerformUpdate(ByVal strExecutable As String)
        If Not m_blnUpdateDownloaded Then Throw New UpdateException("No update downloaded.")
        Call SaveUpdateJob(strExecutable)
        Dim strDir As String = New IO.FileInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).DirectoryName
        'Copy the assembly to a temp file
        IO.File.Copy(IO.Path.Combine(strDir, "SoftwareUpdate.exe"), IO.Path.Combine(strDir, "update.exe"))
        'Save the update timestamp to disk.
        Call SaveUpdateTimestamp()
        'Run the temp file to handle the update.
        Using proUpdate As New Process()
            With proUpdate
                .StartInfo.FileName = IO.Path.Combine(strDir, "update.exe")
                .StartInfo.UseShellExecute = False
                .StartInfo.WorkingDirectory = New IO.FileInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).DirectoryName
                .Start()
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Cleans up the temporary installation files.
    ''' </summary>
    ''' <remarks>This method is only needed if you want to clean up the temporary installation files manually.</remarks>
    Public Shared Sub Cleanup()
        Dim strDir As String = New IO.FileInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).DirectoryName
        Try
            If IO.File.Exists(IO.Path.Combine(strDir, "install.cab")) Then IO.File.Delete(IO.Path.Combine(strDir, "install.cab"))
        Catch Ex As Exception
            'We don't want to throw an exception
        End Try
        Try
            If IO.File.Exists(IO.Path.Combine(strDir, "update.xml")) Then IO.File.Delete(IO.Path.Combine(strDir, "update.xml"))
        Catch Ex As Exception
            'We don't want to throw an exception
        End Try
        Try
            If IO.File.Exists(IO.Path.Combine(strDir, "update.exe")) Then IO.File.Delete(IO.Path.Combine(strDir, "update.exe"))
        Catch Ex As Exception
            'We don't want to throw an exception
        End Try
    End Sub

    Private Sub SaveUpdateJob(ByVal strExecutable As String)
        Dim strFile As String = IO.Path.Combine(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "update.xml")
        Dim xmlFile As New XmlDocument()
        'Do not resolve external resources
        xmlFile.XmlResolver = Nothing

        Dim xeRoot As XmlElement = xmlFile.CreateElement("update")
        xeRoot.AppendChild(CreateXmlTextValue("pid", Process.GetCurrentProcess.Id, xmlFile))
        xeRoot.AppendChild(CreateXmlTextValue("appstart", strExecutable, xmlFile))
        xmlFile.AppendChild(xeRoot)
        xmlFile.Save(strFile)
    End Sub

    Private Sub LoadUpdateTimestamp()
        Dim strFile As String = IO.Path.Combine(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "installdate.xml")
        Dim xmlFile As New XmlDocument()
        'Do not resolve external resources
        xmlFile.XmlResolver = Nothing

        'See if we have an install date file first
        If IO.File.Exists(strFile) Then
            'Load the saved timestamp
            xmlFile.Load(strFile)
            Try
                m_dLastUpdateTimestamp = Date.ParseExact(xmlFile.DocumentElement("updatetimestamp").InnerText, "yyyy-MM-ddTHH:mm:ssZ", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.AssumeUniversal)
            Catch ex As Exception
            End Try
        Else
            'Revert to the executable date instead.
            m_dLastUpdateTimestamp = IO.File.GetLastWriteTime(System.Reflection.Assembly.GetExecutingAssembly.Location)
        End If
    End Sub

    Private Sub SaveUpdateTimestamp()
        Dim strFile As String = IO.Path.Combine(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "installdate.xml")
        Dim xmlFile As New XmlDocument()
        'Do not resolve external resources
        xmlFile.XmlResolver = Nothing

        'See if we have an install date file first
        If IO.File.Exists(strFile) Then
            'Load the existing file
            xmlFile.Load(strFile)
        Else
            'No update information on disk yet. Create the file.
            Dim xeRoot As XmlElement = xmlFile.CreateElement("update")
            xeRoot.AppendChild(CreateXmlTextValue("updatetimestamp", "", xmlFile))
            xmlFile.AppendChild(xeRoot)
        End If
        'Store the timestamp
        With xmlFile.DocumentElement
            .Item("updatetimestamp").InnerText = m_dLastUpdateTimestamp.ToUniversalTime().ToString("yyyy-MM-ddTHH:mm:ssZ", System.Globalization.CultureInfo.InvariantCulture)
        End With
        xmlFile.Save(strFile)
    End Sub

    Friend Function CreateXmlTextValue(ByVal strName As String, ByVal strValue As String, ByVal xdDocument As XmlDocument) As XmlElement
        Dim xeRoot As XmlElement = xdDocument.CreateElement(strName)
        xeRoot.AppendChild(xdDocument.CreateTextNode(strValue))
        Return xeRoot
    End Function
End Class

''' <summary>
''' An exception raised during processing the Update itself.
''' </summary>
Public Class UpdateException
    Inherits Exception

    Friend Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Friend Sub New(ByVal message As String, ByVal innerException As Exception)
        MyBase.New(message, innerException)
    End Sub
End Class
