Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Xml

''' <summary>
''' The device's settings, kept in Settings.xml in the program folder: one element per property,
''' named as the property, and SyncSources holding one SyncSource element per source. A missing file
''' or element leaves the default.
''' </summary>
Public Class clsSettings

    ''' <summary>
    ''' Besides matching the settings combo's texts, these names are the stored text in
    ''' Settings.xml, so renaming a member makes an older file's value fail to convert on load.
    ''' </summary>
    Public Enum DeviceTypeEnum
        Intermec
        Honeywell
    End Enum

    ''' <summary>
    ''' The names match the GPS destination combo's texts on the settings screen.
    ''' </summary>
    Public Enum GpsUploadDestination
        CompanyServer
        ValtatiaGPS
    End Enum

    ''' <summary>
    ''' Sources are saved as attributes of SyncSource elements, not through SimpleProperties.
    ''' </summary>
    Public Class SyncSource
        Public Sub New(ByVal strName As String, ByVal strPrefix As String, ByVal strAddress As String, ByVal blnEnabled As Boolean)
            Name = strName
            Prefix = strPrefix
            Address = strAddress
            Enabled = blnEnabled
        End Sub

        Public Property Name As String
        Public Property Prefix As String
        Public Property Address As String
        Public Property Enabled As Boolean
    End Class

    ''' <summary>
    ''' Every initializer below is the value kept when the file or its element is missing.
    ''' </summary>
    Public Property DeviceType As DeviceTypeEnum = DeviceTypeEnum.Honeywell
    Public Property DeviceName As String = ""
    Public Property ContractorMode As Boolean
    Public Property SyncAddress As String = ""
    ''' <summary>The sync password, sent only as a key made from it.</summary>
    Public Property UpdateKeyCleartext As String = ""
    Public Property SoftwareUpdateUrl As String = ""
    Public Property GpsDestination As GpsUploadDestination = GpsUploadDestination.CompanyServer
    Public Property GpsValtatiaApiUrl As String = ""
    ''' <summary>
    ''' Guid.Empty together with an empty password is what frmSettings treats as not yet
    ''' provisioned.
    ''' </summary>
    Public Property GpsDeviceID As Guid = Guid.Empty
    Public Property GpsDevicePassword As String = ""
    ''' <summary>
    ''' Saved through TimeSpan's converter as invariant text, so 60 seconds is stored as 00:01:00.
    ''' </summary>
    Public Property GpsSampleInterval As TimeSpan = TimeSpan.FromSeconds(60)
    Public Property GpsUploadInterval As TimeSpan = TimeSpan.FromSeconds(300)
    ''' <summary>Below 0 means none.</summary>
    Public Property EmployeeID As Integer = -1
    ''' <summary>Below 0 means none.</summary>
    Public Property VehicleID As Integer = -1
    ''' <summary>The empty password, so a new device can be set up.</summary>
    Public Property SettingsPasswordMD5 As String = MD5("")
    Public Property ExitPasswordMD5 As String = MD5("exit")
    ''' <summary>
    ''' Loading appends to this list, so a new instance starts empty and holds only the file's
    ''' sources.
    ''' </summary>
    Public Property SyncSources As New List(Of SyncSource)

    Public Shared ReadOnly Property SettingsFile() As String
        Get
            Return Path.Combine(GetAppFolder(), "Settings.xml")
        End Get
    End Property

    ''' <summary>
    ''' Every public instance property except SyncSources is persisted by name. A new property is
    ''' saved and loaded automatically, provided its type's TypeDescriptor converter round-trips
    ''' invariant text. The Shared SettingsFile is excluded by BindingFlags.Instance.
    ''' </summary>
    Private Shared Function SimpleProperties() As IEnumerable(Of PropertyInfo)
        Return From piProperty In GetType(clsSettings).GetProperties(BindingFlags.Public Or BindingFlags.Instance) _
               Where piProperty.Name <> "SyncSources"
    End Function

    Public Shared Function LoadSettings() As clsSettings
        Dim objSettings As New clsSettings

        ' With no file, the defaults and an empty source list are returned.
        If File.Exists(SettingsFile) Then
            Dim xmlFile As New XmlDocument()
            'Do not resolve external resources
            xmlFile.XmlResolver = Nothing
            xmlFile.Load(SettingsFile)

            For Each piProperty As PropertyInfo In SimpleProperties()
                ' The indexer gives the first child element of that name, or Nothing, which keeps
                ' the default.
                Dim xeValue As XmlElement = xmlFile.DocumentElement(piProperty.Name)
                If xeValue IsNot Nothing Then
                    ' Text the converter cannot read, such as letters for EmployeeID, throws out
                    ' of LoadSettings, since nothing here catches it.
                    piProperty.SetValue(objSettings, TypeDescriptor.GetConverter(piProperty.PropertyType).ConvertFromInvariantString(xeValue.InnerText), Nothing)
                End If
            Next
            For Each xeSource As XmlElement In xmlFile.DocumentElement.SelectNodes("SyncSources/SyncSource")
                ' A missing attribute reads as an empty string, and XmlConvert.ToBoolean throws on
                ' that, so Enabled must be present and must be true, false, 1 or 0.
                objSettings.SyncSources.Add(New SyncSource(xeSource.GetAttribute("Name"), xeSource.GetAttribute("Prefix"), xeSource.GetAttribute("Address"), XmlConvert.ToBoolean(xeSource.GetAttribute("Enabled"))))
            Next
        End If

        Return objSettings
    End Function

    ''' <summary>
    ''' The document is rebuilt from scratch, so anything else in the old file is lost when it is
    ''' saved.
    ''' </summary>
    Public Sub SaveSettings()
        Dim xmlFile As New XmlDocument()
        Dim xeRoot As XmlElement = xmlFile.CreateElement("Settings")
        xmlFile.AppendChild(xeRoot)

        For Each piProperty As PropertyInfo In SimpleProperties()
            ' Values are written as invariant text, for example EmployeeID -1 as "-1" and
            ' GpsUploadInterval of 300 seconds as 00:05:00.
            xeRoot.AppendChild(xmlFile.CreateElement(piProperty.Name)).InnerText = TypeDescriptor.GetConverter(piProperty.PropertyType).ConvertToInvariantString(piProperty.GetValue(Me, Nothing))
        Next
        Dim xeSources As XmlElement = xeRoot.AppendChild(xmlFile.CreateElement("SyncSources"))
        For Each objSource As SyncSource In SyncSources
            Dim xeSource As XmlElement = xeSources.AppendChild(xmlFile.CreateElement("SyncSource"))
            xeSource.SetAttribute("Name", objSource.Name)
            xeSource.SetAttribute("Prefix", objSource.Prefix)
            xeSource.SetAttribute("Address", objSource.Address)
            xeSource.SetAttribute("Enabled", XmlConvert.ToString(objSource.Enabled))
        Next

        ' Overwrites the whole file.
        xmlFile.Save(SettingsFile)
    End Sub

End Class
