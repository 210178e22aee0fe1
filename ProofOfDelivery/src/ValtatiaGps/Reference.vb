Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValtatiaGps
    
    ''' <summary>
    ''' SOAP client proxy for the GPS tracking service. Its default Url points to a remote host,
    ''' unlike the sync proxy. Network and server errors surface as WebException and SoapException.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="APISoap", [Namespace]:="http://valtatiagps.windowsazure.net/")>  _
    Public Class API
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The constructor only sets the endpoint. Callers may assign Url again before a call,
        ''' because every Invoke and BeginInvoke below sends to whatever Url holds at that moment.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' None of the methods takes an endpoint of its own, so replacing this value retargets
            ' every call this proxy makes.
            Me.Url = "http://valtatiagps.azurewebsites.net/API/API.asmx"
        End Sub
        
        ''' <summary>
        ''' This is a separate clock source from the sync service's GetTimeDate, and the two are not
        ''' compared here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://valtatiagps.windowsazure.net/GetTimeDate", RequestNamespace:="http://valtatiagps.windowsazure.net/", ResponseNamespace:="http://valtatiagps.windowsazure.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTimeDate() As Date
            ' New Object(-1) {} has upper bound -1, so its length is 0: the service method takes
            ' no arguments. Invoke builds the request from the attribute above, sends it
            ' synchronously, and returns the response values with the return value first.
            Dim results() As Object = Me.Invoke("GetTimeDate", New Object(-1) {})
            ' results(0) is the deserialized return value. CType only unboxes it to Date and does
            ' not convert its time zone or Kind.
            Return CType(results(0),Date)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking. The returned IAsyncResult must later be passed
        ''' to EndGetTimeDate, which is where the value and any failure appear.
        ''' </summary>
        Public Function BeginGetTimeDate(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetTimeDate", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks if the call is still running, then reads the value as GetTimeDate does. An
        ''' exception from the request is raised here, not in BeginGetTimeDate.
        ''' </summary>
        Public Function EndGetTimeDate(ByVal asyncResult As System.IAsyncResult) As Date
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Date)
        End Function
        
        ''' <summary>
        ''' Registers the device and returns its ID, private key and name. Returns Nothing if the
        ''' response element is empty.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://valtatiagps.windowsazure.net/ProvisionDevice", RequestNamespace:="http://valtatiagps.windowsazure.net/", ResponseNamespace:="http://valtatiagps.windowsazure.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProvisionDevice(ByVal strKey As String) As DeviceProvisionData
            ' The string given to Invoke must equal this method's name, because the proxy finds
            ' the method's SOAP metadata by that name. The argument array lists values in
            ' parameter order, here only strKey.
            Dim results() As Object = Me.Invoke("ProvisionDevice", New Object() {strKey})
            ' CType on a class type passes Nothing through unchanged, so the caller gets Nothing
            ' without an exception. Guard against it before reading PrivateKey or DeviceName.
            Return CType(results(0),DeviceProvisionData)
        End Function
        
        ''' <summary>
        ''' Same request as ProvisionDevice, started asynchronously. The callback runs on
        ''' completion, and asyncState comes back through the IAsyncResult.
        ''' </summary>
        Public Function BeginProvisionDevice(ByVal strKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ProvisionDevice", New Object() {strKey}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must receive the IAsyncResult from BeginProvisionDevice. The cast behaves exactly as in
        ''' the synchronous form.
        ''' </summary>
        Public Function EndProvisionDevice(ByVal asyncResult As System.IAsyncResult) As DeviceProvisionData
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DeviceProvisionData)
        End Function
        
        ''' <summary>
        ''' Each upload is identified by a temporal key plus the device ID returned from
        ''' ProvisionDevice. An empty ageEntries array still makes a round trip.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://valtatiagps.windowsazure.net/UploadGpsData", RequestNamespace:="http://valtatiagps.windowsazure.net/", ResponseNamespace:="http://valtatiagps.windowsazure.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UploadGpsData(ByVal strTemporalKey As String, ByVal gDeviceID As System.Guid, ByVal ageEntries() As GpsEntry)
            ' The three values sit in the same order as the parameters, because the proxy pairs
            ' them with the method's parameters by position. Nothing is returned, so the result
            ' array is dropped; a failed request still throws from Invoke.
            Me.Invoke("UploadGpsData", New Object() {strTemporalKey, gDeviceID, ageEntries})
        End Sub
        
        ''' <summary>
        ''' Asynchronous upload. Errors from the request are reported only when EndUploadGpsData is
        ''' called with the returned IAsyncResult.
        ''' </summary>
        Public Function BeginUploadGpsData(ByVal strTemporalKey As String, ByVal gDeviceID As System.Guid, ByVal ageEntries() As GpsEntry, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UploadGpsData", New Object() {strTemporalKey, gDeviceID, ageEntries}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' The result array is discarded because the operation returns nothing. The call still
        ''' matters: it waits for completion and raises any error from the upload.
        ''' </summary>
        Public Sub EndUploadGpsData(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' Returns Nothing when the response carries no array, so callers must check before
        ''' iterating. How dtTimestampAfter is written depends on its Kind: Utc adds Z, Local adds
        ''' the device offset, Unspecified adds neither.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://valtatiagps.windowsazure.net/DownloadGpsData", RequestNamespace:="http://valtatiagps.windowsazure.net/", ResponseNamespace:="http://valtatiagps.windowsazure.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadGpsData(ByVal strTemporalKey As String, ByVal strApiKey As String, ByVal dtTimestampAfter As Date) As GpsDownloadEntry()
            ' Unlike the upload, this call sends an API key beside the temporal key and no device
            ' ID. dtTimestampAfter is boxed into the array as is, so its Kind reaches the
            ' serializer unchanged.
            Dim results() As Object = Me.Invoke("DownloadGpsData", New Object() {strTemporalKey, strApiKey, dtTimestampAfter})
            ' Nothing stays Nothing through this cast. Otherwise the result is the array the
            ' serializer built, one GpsDownloadEntry per returned element.
            Return CType(results(0),GpsDownloadEntry())
        End Function
        
        ''' <summary>
        ''' Date is a value type, so boxing copies dtTimestampAfter here. Its value and Kind are
        ''' fixed at this call, even if the caller's variable changes before the request goes out.
        ''' </summary>
        Public Function BeginDownloadGpsData(ByVal strTemporalKey As String, ByVal strApiKey As String, ByVal dtTimestampAfter As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DownloadGpsData", New Object() {strTemporalKey, strApiKey, dtTimestampAfter}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must be given the IAsyncResult from BeginDownloadGpsData. The result needs the same
        ''' Nothing check as DownloadGpsData.
        ''' </summary>
        Public Function EndDownloadGpsData(ByVal asyncResult As System.IAsyncResult) As GpsDownloadEntry()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GpsDownloadEntry())
        End Function
        
        ''' <summary>
        ''' Returns Nothing if the response element is empty.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://valtatiagps.windowsazure.net/GetDeviceConfig", RequestNamespace:="http://valtatiagps.windowsazure.net/", ResponseNamespace:="http://valtatiagps.windowsazure.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDeviceConfig(ByVal strTemporalKey As String, ByVal gDeviceID As System.Guid) As DeviceParameters
            ' Sends the same pair of arguments as UploadGpsData, the temporal key and a device
            ' Guid, in that order.
            Dim results() As Object = Me.Invoke("GetDeviceConfig", New Object() {strTemporalKey, gDeviceID})
            ' A DeviceParameters that does come back can still hold default values in its Integer
            ' and Boolean fields, as its class comment describes.
            Return CType(results(0),DeviceParameters)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of GetDeviceConfig. The IAsyncResult must go to EndGetDeviceConfig.
        ''' </summary>
        Public Function BeginGetDeviceConfig(ByVal strTemporalKey As String, ByVal gDeviceID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetDeviceConfig", New Object() {strTemporalKey, gDeviceID}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Errors from the request surface here, and a Nothing result passes through the cast
        ''' unchanged.
        ''' </summary>
        Public Function EndGetDeviceConfig(ByVal asyncResult As System.IAsyncResult) As DeviceParameters
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DeviceParameters)
        End Function
    End Class
    
    ''' <summary>
    ''' Result of ProvisionDevice. DeviceID is a Guid value type, so it is never Nothing and keeps
    ''' its default when the element is absent.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://valtatiagps.windowsazure.net/")>  _
    Public Class DeviceProvisionData
        
        ''' <summary>
        ''' Holds Guid.Empty until it is set. The serializer fills it through the DeviceID property,
        ''' not by touching this field.
        ''' </summary>
        Private deviceIDField As System.Guid
        
        ''' <summary>
        ''' Stored exactly as received, with no check for Nothing or length.
        ''' </summary>
        Private privateKeyField As String
        
        Private deviceNameField As String
        
        ''' <summary>
        ''' XmlSerializer reads and writes public properties, so each one needs both Get and Set.
        ''' The private fields only back them.
        ''' </summary>
        Public Property DeviceID() As System.Guid
            Get
                Return Me.deviceIDField
            End Get
            Set
                Me.deviceIDField = value
            End Set
        End Property
        
        Public Property PrivateKey() As String
            Get
                Return Me.privateKeyField
            End Get
            Set
                Me.privateKeyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The setter accepts any string, including Nothing.
        ''' </summary>
        Public Property DeviceName() As String
            Get
                Return Me.deviceNameField
            End Get
            Set
                Me.deviceNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One entry of DeviceParameters.Servers.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://valtatiagps.windowsazure.net/")>  _
    Public Class ConfiguredServer
        
        ''' <summary>
        ''' Backing store for Name. Any string, including Nothing, is kept as given.
        ''' </summary>
        Private nameField As String
        
        Private prefixField As String
        
        Private urlField As String
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Prefix() As String
            Get
                Return Me.prefixField
            End Get
            Set
                Me.prefixField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain String, not a Uri, so nothing here checks its format. A malformed or missing value
        ''' reaches the caller as is.
        ''' </summary>
        Public Property Url() As String
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Configuration returned by GetDeviceConfig. The Integer and Boolean fields are value types.
    ''' When absent from the response they keep 0 and False, so zero intervals are possible input.
    ''' Servers can be Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://valtatiagps.windowsazure.net/")>  _
    Public Class DeviceParameters
        
        Private nameField As String
        
        Private masterServerField As String
        
        ''' <summary>
        ''' Callers should handle both Nothing and a zero-length array before indexing into it.
        ''' </summary>
        Private serversField() As ConfiguredServer
        
        ''' <summary>
        ''' No unit is carried in the message, so the service and its readers must agree on one.
        ''' </summary>
        Private gpsSampleIntervalField As Integer
        
        ''' <summary>
        ''' As with the sample interval, no unit or lower bound is enforced here. A value of 0 is
        ''' stored as given.
        ''' </summary>
        Private gpsUploadIntervalField As Integer
        
        ''' <summary>
        ''' Holds False both when the service sends false and when the element is absent, and the
        ''' two cases cannot be told apart.
        ''' </summary>
        Private contractorModeField As Boolean
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property MasterServer() As String
            Get
                Return Me.masterServerField
            End Get
            Set
                Me.masterServerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The setter stores the array reference itself. Arrays are reference types, so later
        ''' changes to the elements are visible through this property.
        ''' </summary>
        Public Property Servers() As ConfiguredServer()
            Get
                Return Me.serversField
            End Get
            Set
                Me.serversField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No range check is made; zero or negative values are kept and returned unchanged.
        ''' </summary>
        Public Property GpsSampleInterval() As Integer
            Get
                Return Me.gpsSampleIntervalField
            End Get
            Set
                Me.gpsSampleIntervalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same rules as GpsSampleInterval: any Integer is accepted, and 0 is the default when the
        ''' element is absent.
        ''' </summary>
        Public Property GpsUploadInterval() As Integer
            Get
                Return Me.gpsUploadIntervalField
            End Get
            Set
                Me.gpsUploadIntervalField = value
            End Set
        End Property
        
        Public Property ContractorMode() As Boolean
            Get
                Return Me.contractorModeField
            End Get
            Set
                Me.contractorModeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Entry returned by DownloadGpsData. It repeats GpsEntry's fields and adds the upload time and
    ''' the device that sent it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://valtatiagps.windowsazure.net/")>  _
    Public Class GpsDownloadEntry
        
        ''' <summary>
        ''' Holds the default Date when the element is absent. Nothing in this class compares it
        ''' with TimestampUTC.
        ''' </summary>
        Private uploadTimestampField As Date
        
        ''' <summary>
        ''' Guid.Empty when the element is absent, since Guid cannot be Nothing.
        ''' </summary>
        Private deviceIDField As System.Guid
        
        Private deviceNameField As String
        
        ''' <summary>
        ''' Integer, so 0 is returned when the element is missing, the same as a real employee
        ''' number of 0.
        ''' </summary>
        Private employeeNumberField As Integer
        
        ''' <summary>
        ''' Nothing here converts or checks the value. Its Kind is whatever the deserializer
        ''' produced, whatever the name of the field suggests.
        ''' </summary>
        Private timestampUTCField As Date
        
        ''' <summary>
        ''' Decimal keeps the digits exactly as written in the XML, with no binary floating-point
        ''' rounding.
        ''' </summary>
        Private latitudeField As Decimal
        
        ''' <summary>
        ''' Same exact decimal form as latitudeField. An absent element leaves 0, which is also a
        ''' valid coordinate, so 0 alone does not show missing data.
        ''' </summary>
        Private longitudeField As Decimal
        
        Public Property UploadTimestamp() As Date
            Get
                Return Me.uploadTimestampField
            End Get
            Set
                Me.uploadTimestampField = value
            End Set
        End Property
        
        Public Property DeviceID() As System.Guid
            Get
                Return Me.deviceIDField
            End Get
            Set
                Me.deviceIDField = value
            End Set
        End Property
        
        Public Property DeviceName() As String
            Get
                Return Me.deviceNameField
            End Get
            Set
                Me.deviceNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returned exactly as deserialized; there is no lookup or validation of the number.
        ''' </summary>
        Public Property EmployeeNumber() As Integer
            Get
                Return Me.employeeNumberField
            End Get
            Set
                Me.employeeNumberField = value
            End Set
        End Property
        
        Public Property TimestampUTC() As Date
            Get
                Return Me.timestampUTCField
            End Get
            Set
                Me.timestampUTCField = value
            End Set
        End Property
        
        Public Property Latitude() As Decimal
            Get
                Return Me.latitudeField
            End Get
            Set
                Me.latitudeField = value
            End Set
        End Property
        
        Public Property Longitude() As Decimal
            Get
                Return Me.longitudeField
            End Get
            Set
                Me.longitudeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One position fix sent by UploadGpsData.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://valtatiagps.windowsazure.net/")>  _
    Public Class GpsEntry
        
        ''' <summary>
        ''' Holds the default Date until set, so an entry sent without assigning TimestampUTC
        ''' carries that value.
        ''' </summary>
        Private timestampUTCField As Date
        
        ''' <summary>
        ''' A value type always has a value, so 0 goes out when no number was assigned.
        ''' </summary>
        Private employeeNumberField As Integer
        
        ''' <summary>
        ''' Decimal keeps assigned digits exactly. Rounding can only enter if the caller converts
        ''' from a Double before assigning.
        ''' </summary>
        Private latitudeField As Decimal
        
        Private longitudeField As Decimal
        
        ''' <summary>
        ''' How the value is written depends on its Kind: Utc adds Z, Local adds the device offset,
        ''' Unspecified adds neither.
        ''' </summary>
        Public Property TimestampUTC() As Date
            Get
                Return Me.timestampUTCField
            End Get
            Set
                Me.timestampUTCField = value
            End Set
        End Property
        
        Public Property EmployeeNumber() As Integer
            Get
                Return Me.employeeNumberField
            End Get
            Set
                Me.employeeNumberField = value
            End Set
        End Property
        
        Public Property Latitude() As Decimal
            Get
                Return Me.latitudeField
            End Get
            Set
                Me.latitudeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The setter stores any Decimal without a range check, so out-of-range longitudes are sent
        ''' as given.
        ''' </summary>
        Public Property Longitude() As Decimal
            Get
                Return Me.longitudeField
            End Get
            Set
                ' Plain assignment. The value reaches the request only when an array holding this
                ' entry is passed to UploadGpsData.
                Me.longitudeField = value
            End Set
        End Property
    End Class
End Namespace
