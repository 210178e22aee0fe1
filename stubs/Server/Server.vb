' Stand-in for the office's servers: the DeliverySyncService and ValtatiaGPS API SOAP services and
' the update files. It answers any host name at the port given, keeps its data in office.xml in the
' folder given, records every upload under received/ there, and serves files/ there. It takes any
' key: it stands in for the sign-in part too.
'
'   mono Server.exe PORT DATA_FOLDER
Imports System.Data
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Imports System.Xml.Linq

Module Server

    Private ReadOnly s_nsSoap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private m_strData As String
    Private m_xdOffice As XDocument

    Sub Main(ByVal args() As String)
        m_strData = Path.GetFullPath(args(1))
        m_xdOffice = XDocument.Load(Path.Combine(m_strData, "office.xml"))
        Dim hlListener As New HttpListener
        ' Any host name on the port: an address that the code names can be pointed at this machine.
        hlListener.Prefixes.Add("http://*:" & args(0) & "/")
        hlListener.Start()
        Console.WriteLine("Listening on port " & args(0) & " with " & m_strData)

        Do
            Dim hlcContext As HttpListenerContext = hlListener.GetContext()
            Try
                If hlcContext.Request.HttpMethod = "GET" Then
                    ServeFile(hlcContext)
                Else
                    SyncLock m_xdOffice
                        Answer(hlcContext)
                    End SyncLock
                End If
            Catch ex As Exception
                Console.WriteLine(ex)
            End Try
            hlcContext.Response.Close()
        Loop
    End Sub

    Private Sub Send(ByVal hlcContext As HttpListenerContext, ByVal intStatus As Integer, ByVal abytBody() As Byte, ByVal strType As String)
        hlcContext.Response.StatusCode = intStatus
        hlcContext.Response.ContentType = strType
        hlcContext.Response.ContentLength64 = abytBody.Length
        hlcContext.Response.OutputStream.Write(abytBody, 0, abytBody.Length)
    End Sub

    ''' <summary>
    ''' A file of files/ with Last-Modified, or 304 when If-Modified-Since is not older than it.
    ''' </summary>
    Private Sub ServeFile(ByVal hlcContext As HttpListenerContext)
        Dim fiFile As New FileInfo(Path.Combine(m_strData, "files", hlcContext.Request.Url.AbsolutePath.TrimStart("/"c)))
        If Not fiFile.Exists Then
            Send(hlcContext, 404, New Byte() {}, "text/plain")
            Return
        End If
        Dim dtModified As Date = fiFile.LastWriteTimeUtc.AddTicks(-(fiFile.LastWriteTimeUtc.Ticks Mod TimeSpan.TicksPerSecond))
        Dim strSince As String = hlcContext.Request.Headers("If-Modified-Since")
        If strSince IsNot Nothing AndAlso DateTime.Parse(strSince, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal) >= dtModified Then
            Send(hlcContext, 304, New Byte() {}, "text/plain")
        Else
            hlcContext.Response.Headers("Last-Modified") = dtModified.ToString("R")
            Send(hlcContext, 200, File.ReadAllBytes(fiFile.FullName), "application/octet-stream")
        End If
    End Sub

    Private Sub Answer(ByVal hlcContext As HttpListenerContext)
        Dim xeCall As XElement = XDocument.Load(hlcContext.Request.InputStream).Root.Element(s_nsSoap + "Body").Elements().First()
        Dim ns As XNamespace = xeCall.Name.Namespace
        Dim strOperation As String = xeCall.Name.LocalName
        Dim objResult As Object = Nothing

        Try
            Select Case strOperation
                Case "GetTimeDate"
                    objResult = DateTime.UtcNow.ToString("yyyy-MM-ddTHH:mm:ss.fffffff", CultureInfo.InvariantCulture)
                Case "GetVehicleDataTable"
                    objResult = Table("Vehicle", "VehicleID", "VehicleName")
                Case "GetEmployeeDataTable"
                    objResult = EmployeeTable()
                Case "GetPaymentTypeDataTable"
                    objResult = Table("PaymentType", "PaymentTypeID", "PaymentName")
                Case "GetReturnTemplateDataTable"
                    objResult = Table("ReturnTemplate", "ReturnTemplateID", "ReturnTemplateText")
                Case "GetOrderDataTable"
                    objResult = Table("Order", "OrderID", "DeliveryID", "VehicleID", "EmployeeID", "OrderDate", "Priority", "CompanyName", "DeliverAddress", "DeliverSuburb", "DeliverState", "DeliverPostCode", "Instructions", "OrderNumber", "InvoiceNo", "CartonCount", "HookCount", "OrderComplete")
                Case "UploadOrder2"
                    Record(xeCall)
                    Dim dctOrder As Dictionary(Of String, String) = Entries(xeCall.Element(ns + "adeOrder"))
                    For Each xeOrder As XElement In m_xdOffice.Root.Elements("Order")
                        If CStr(xeOrder.Attribute("OrderID")) = dctOrder("OrderID") AndAlso CStr(xeOrder.Attribute("DeliveryID")) = dctOrder("DeliveryID") Then
                            xeOrder.SetAttributeValue("OrderComplete", "true")
                        End If
                    Next
                    m_xdOffice.Save(Path.Combine(m_strData, "office.xml"))
                Case "UploadPhoto"
                    Record(xeCall)
                    Dim dctPhoto As Dictionary(Of String, String) = Entries(xeCall.Element(ns + "adePhoto"))
                    File.WriteAllBytes(Path.Combine(m_strData, "received", "photos", dctPhoto("FileName")), Convert.FromBase64String(dctPhoto("Image")))
                Case "UploadReturn", "UploadGps", "UploadGpsData"
                    Record(xeCall)
                Case "ProvisionDevice"
                    Dim xeKey As XElement = m_xdOffice.Root.Elements("ProvisioningKey").FirstOrDefault(Function(x) CStr(x.Attribute("Key")) = xeCall.Element(ns + "strKey").Value)
                    If xeKey Is Nothing Then Throw New ApplicationException("Unknown provisioning key.")
                    Dim xeDevice As New XElement("Device", New XAttribute("DeviceID", Guid.NewGuid()), New XAttribute("PrivateKey", Convert.ToBase64String(RandomBytes(24))), New XAttribute("Name", CStr(xeKey.Attribute("DeviceName"))))
                    m_xdOffice.Root.Add(xeDevice)
                    m_xdOffice.Save(Path.Combine(m_strData, "office.xml"))
                    objResult = {New XElement(ns + "DeviceID", CStr(xeDevice.Attribute("DeviceID"))), New XElement(ns + "PrivateKey", CStr(xeDevice.Attribute("PrivateKey"))), New XElement(ns + "DeviceName", CStr(xeDevice.Attribute("Name")))}
                Case "GetDeviceConfig"
                    Dim xeDevice As XElement = m_xdOffice.Root.Elements("Device").FirstOrDefault(Function(x) CStr(x.Attribute("DeviceID")) = xeCall.Element(ns + "gDeviceID").Value)
                    If xeDevice Is Nothing Then Throw New ApplicationException("Unknown device.")
                    Dim xeConfig As XElement = m_xdOffice.Root.Element("Config")
                    objResult = {New XElement(ns + "Name", CStr(xeDevice.Attribute("Name"))),
                                 New XElement(ns + "MasterServer", CStr(xeConfig.Attribute("MasterServer"))),
                                 New XElement(ns + "Servers", From xeServer In m_xdOffice.Root.Elements("Server")
                                                              Select New XElement(ns + "ConfiguredServer", From strName In {"Name", "Prefix", "Url"} Select New XElement(ns + strName, CStr(xeServer.Attribute(strName))))),
                                 New XElement(ns + "GpsSampleInterval", CStr(xeConfig.Attribute("GpsSampleInterval"))),
                                 New XElement(ns + "GpsUploadInterval", CStr(xeConfig.Attribute("GpsUploadInterval"))),
                                 New XElement(ns + "ContractorMode", CStr(xeConfig.Attribute("ContractorMode")))}
                Case Else
                    Throw New ApplicationException("Unknown operation " & strOperation & ".")
            End Select
        Catch ex As ApplicationException
            Send(hlcContext, 500, Envelope(New XElement(s_nsSoap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message), New XElement("detail"))), "text/xml; charset=utf-8")
            Return
        End Try

        If TypeOf objResult Is DataTable Then objResult = DataTableXml(objResult)
        Send(hlcContext, 200, Envelope(New XElement(ns + (strOperation & "Response"), If(objResult Is Nothing, Nothing, New XElement(ns + (strOperation & "Result"), objResult)))), "text/xml; charset=utf-8")
    End Sub

    Private Function Envelope(ByVal xeContent As XElement) As Byte()
        Return Encoding.UTF8.GetBytes(New XElement(s_nsSoap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", s_nsSoap), New XElement(s_nsSoap + "Body", xeContent)).ToString(SaveOptions.DisableFormatting))
    End Function

    ''' <summary>
    ''' A DataTable as .NET writes it in a message: its schema followed by a diffgram.
    ''' </summary>
    Private Function DataTableXml(ByVal dtTable As DataTable) As IEnumerable(Of XNode)
        Dim sbXml As New StringBuilder
        Using xwWriter As XmlWriter = XmlWriter.Create(sbXml)
            xwWriter.WriteStartElement("x")
            dtTable.WriteXmlSchema(xwWriter)
            dtTable.WriteXml(xwWriter, XmlWriteMode.DiffGram)
            xwWriter.WriteEndElement()
        End Using
        Return XElement.Parse(sbXml.ToString).Nodes
    End Function

    ''' <summary>
    ''' The office.xml elements of one kind as a table, a column per attribute named. IDs, counts and
    ''' priorities are integers, OrderComplete a Boolean and OrderDate a date; an order with no
    ''' OrderDate is for today.
    ''' </summary>
    Private Function Table(ByVal strName As String, ByVal ParamArray astrColumns() As String) As DataTable
        Dim dtTable As New DataTable(strName)
        For Each strColumn As String In astrColumns
            Dim tType As Type = GetType(String)
            If strColumn.EndsWith("ID") OrElse strColumn.EndsWith("Count") OrElse strColumn = "Priority" Then tType = GetType(Integer)
            If strColumn = "OrderComplete" Then tType = GetType(Boolean)
            If strColumn = "OrderDate" Then tType = GetType(DateTime)
            dtTable.Columns.Add(strColumn, tType)
        Next
        For Each xeRow As XElement In m_xdOffice.Root.Elements(strName)
            Dim drRow As DataRow = dtTable.NewRow()
            For Each dcColumn As DataColumn In dtTable.Columns
                Dim strValue As String = CStr(xeRow.Attribute(dcColumn.ColumnName))
                If strValue Is Nothing Then
                    drRow(dcColumn) = If(dcColumn.DataType Is GetType(String), "", If(dcColumn.DataType Is GetType(DateTime), CObj(DateTime.Today), 0))
                Else
                    drRow(dcColumn) = Convert.ChangeType(strValue, dcColumn.DataType, CultureInfo.InvariantCulture)
                End If
            Next
            dtTable.Rows.Add(drRow)
        Next
        dtTable.AcceptChanges()
        Return dtTable
    End Function

    ''' <summary>
    ''' Each employee's password, from office.xml, as a fresh 16-byte salt and the MD5 of the salt
    ''' followed by the password's UTF-8 bytes.
    ''' </summary>
    Private Function EmployeeTable() As DataTable
        Dim dtTable As DataTable = Table("Employee", "EmployeeID", "EmployeeName")
        dtTable.Columns.Add("EmployeePasswordHash", GetType(Byte()))
        dtTable.Columns.Add("EmployeePasswordSalt", GetType(Byte()))
        For Each drRow As DataRow In dtTable.Rows
            Dim strPassword As String = CStr(m_xdOffice.Root.Elements("Employee").First(Function(x) CInt(x.Attribute("EmployeeID")) = CInt(drRow("EmployeeID"))).Attribute("Password"))
            Dim abytSalt() As Byte = RandomBytes(16)
            drRow("EmployeePasswordSalt") = abytSalt
            drRow("EmployeePasswordHash") = MD5.Create().ComputeHash(abytSalt.Concat(Encoding.UTF8.GetBytes(strPassword)).ToArray)
        Next
        Return dtTable
    End Function

    Private Function RandomBytes(ByVal intCount As Integer) As Byte()
        Dim abytBytes(intCount - 1) As Byte
        RandomNumberGenerator.Create().GetBytes(abytBytes)
        Return abytBytes
    End Function

    Private Function Entries(ByVal xeArray As XElement) As Dictionary(Of String, String)
        Return xeArray.Elements().ToDictionary(Function(x) x.Elements().First(Function(k) k.Name.LocalName = "Key").Value,
                                               Function(x) x.Elements().First(Function(k) k.Name.LocalName = "Value").Value)
    End Function

    ''' <summary>
    ''' Keeps the call as received/NNNN-Operation.xml, and each image in it (a photo row's Image
    ''' beside its FileName) as received/photos/FileName.
    ''' </summary>
    Private Sub Record(ByVal xeCall As XElement)
        Dim strFolder As String = Path.Combine(m_strData, "received")
        Directory.CreateDirectory(Path.Combine(strFolder, "photos"))
        xeCall.Save(Path.Combine(strFolder, (Directory.GetFiles(strFolder).Length + 1).ToString("0000") & "-" & xeCall.Name.LocalName & ".xml"))

        For Each xeImage As XElement In xeCall.Descendants().Where(Function(x) x.Name.LocalName = "Image").ToList
            Dim xeName As XElement = xeImage.Parent.Elements().FirstOrDefault(Function(x) x.Name.LocalName = "FileName")
            If xeName IsNot Nothing Then File.WriteAllBytes(Path.Combine(strFolder, "photos", xeName.Value), Convert.FromBase64String(xeImage.Value))
        Next
    End Sub

End Module
