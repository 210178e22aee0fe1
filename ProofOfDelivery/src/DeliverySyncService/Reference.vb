' Client-side SOAP proxy for the delivery sync web service. Each remote operation appears as a
' blocking method plus a Begin/End pair, and all of them go through the inherited
' SoapHttpClientProtocol Invoke, BeginInvoke and EndInvoke. Downloads return DataTables. Uploads
' send DataEntry key/value arrays together with photo, identifier or GPS data. GetTimeDate takes
' no arguments, and UploadGps takes a device name instead of a key. Every call posts to whatever
' the inherited Url holds at that moment. Each Begin call must be finished by its matching End
' call with the same IAsyncResult, because that is where server faults surface.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DeliverySyncService
    
    ''' <summary>
    ''' The binding attribute names the SOAP binding and XML namespace the service expects.
    ''' XmlInclude of DataEntry() lets the serializer accept a DataEntry array wherever an Object is
    ''' declared, such as inside a DataEntry Value. Without it, such a value could not be
    ''' serialized.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="DeliverySyncServiceSoap", [Namespace]:="http://www.valtatia.com.au/DeliverySyncService"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DataEntry()))>  _
    Public Class DeliverySyncService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Only sets a default endpoint. To reach a different host, assign Url after construction
        ''' and before the first call; no other state is prepared here.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = "http://localhost/DeliverySyncService/DeliverySyncService.asmx"
        End Sub
        
        ''' <summary>
        ''' Literal, wrapped document style means the request body is one element named after the
        ''' operation, in the service namespace, with the arguments as its child elements. The first
        ''' attribute argument becomes the SOAPAction header. Invoke locates this attribute through
        ''' the method-name string, so that string must match the VB method name exactly.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.valtatia.com.au/DeliverySyncService/GetTimeDate", RequestNamespace:="http://www.valtatia.com.au/DeliverySyncService", ResponseNamespace:="http://www.valtatia.com.au/DeliverySyncService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTimeDate() As Date
            ' An upper bound of -1 gives a zero-length argument array, matching an operation that
            ' has no parameters.
            Dim results() As Object = Me.Invoke("GetTimeDate", New Object(-1) {})
            ' Index 0 of the array returned by Invoke holds the operation's return value, here
            ' unboxed to a Date.
            Return CType(results(0),Date)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking. The callback runs when the response arrives,
        ''' and asyncState is carried on the returned IAsyncResult, which must later be passed to
        ''' EndGetTimeDate.
        ''' </summary>
        Public Function BeginGetTimeDate(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetTimeDate", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Waits for the matching Begin call if it is still running, then unboxes the date.
        ''' Transport errors and SOAP faults from the request are thrown here, not from the Begin
        ''' call.
        ''' </summary>
        Public Function EndGetTimeDate(ByVal asyncResult As System.IAsyncResult) As Date
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Date)
        End Function
        
        ''' <summary>
        ''' Fetches vehicle data for strKey. The response DataTable is rebuilt by the serializer and
        ''' handed back as-is.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.valtatia.com.au/DeliverySyncService/GetVehicleDataTable", RequestNamespace:="http://www.valtatia.com.au/DeliverySyncService", ResponseNamespace:="http://www.valtatia.com.au/DeliverySyncService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVehicleDataTable(ByVal strKey As String) As System.Data.DataTable
            ' Arguments are matched to the method's parameters by position, so this array must
            ' follow the parameter order of the signature.
            Dim results() As Object = Me.Invoke("GetVehicleDataTable", New Object() {strKey})
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of GetVehicleDataTable; complete it with EndGetVehicleDataTable.
        ''' </summary>
        Public Function BeginGetVehicleDataTable(ByVal strKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetVehicleDataTable", New Object() {strKey}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Throws any fault from the request and otherwise returns the downloaded table.
        ''' </summary>
        Public Function EndGetVehicleDataTable(ByVal asyncResult As System.IAsyncResult) As System.Data.DataTable
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Same pattern as the vehicle download, for employee data.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.valtatia.com.au/DeliverySyncService/GetEmployeeDataTable", RequestNamespace:="http://www.valtatia.com.au/DeliverySyncService", ResponseNamespace:="http://www.valtatia.com.au/DeliverySyncService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetEmployeeDataTable(ByVal strKey As String) As System.Data.DataTable
            Dim results() As Object = Me.Invoke("GetEmployeeDataTable", New Object() {strKey})
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Function BeginGetEmployeeDataTable(ByVal strKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetEmployeeDataTable", New Object() {strKey}, callback, asyncState)
        End Function
        
        Public Function EndGetEmployeeDataTable(ByVal asyncResult As System.IAsyncResult) As System.Data.DataTable
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Same pattern, for payment type data.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.valtatia.com.au/DeliverySyncService/GetPaymentTypeDataTable", RequestNamespace:="http://www.valtatia.com.au/DeliverySyncService", ResponseNamespace:="http://www.valtatia.com.au/DeliverySyncService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPaymentTypeDataTable(ByVal strKey As String) As System.Data.DataTable
            Dim results() As Object = Me.Invoke("GetPaymentTypeDataTable", New Object() {strKey})
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Function BeginGetPaymentTypeDataTable(ByVal strKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetPaymentTypeDataTable", New Object() {strKey}, callback, asyncState)
        End Function
        
        Public Function EndGetPaymentTypeDataTable(ByVal asyncResult As System.IAsyncResult) As System.Data.DataTable
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Same pattern, for order data keyed by strKey.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.valtatia.com.au/DeliverySyncService/GetOrderDataTable", RequestNamespace:="http://www.valtatia.com.au/DeliverySyncService", ResponseNamespace:="http://www.valtatia.com.au/DeliverySyncService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetOrderDataTable(ByVal strKey As String) As System.Data.DataTable
            Dim results() As Object = Me.Invoke("GetOrderDataTable", New Object() {strKey})
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Function BeginGetOrderDataTable(ByVal strKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetOrderDataTable", New Object() {strKey}, callback, asyncState)
        End Function
        
        Public Function EndGetOrderDataTable(ByVal asyncResult As System.IAsyncResult) As System.Data.DataTable
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Uploads one order as an array of DataEntry pairs plus a photo table. Nothing is
        ''' returned, so success is known only because no exception is thrown. The array items are
        ''' declared non-nullable, so the serializer writes no nil markers for them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.valtatia.com.au/DeliverySyncService/UploadOrder", RequestNamespace:="http://www.valtatia.com.au/DeliverySyncService", ResponseNamespace:="http://www.valtatia.com.au/DeliverySyncService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UploadOrder(ByVal strKey As String, <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal adeOrder() As DataEntry, ByVal dtPhotos As System.Data.DataTable)
            ' Invoke's result is discarded because a void operation returns nothing in it.
            Me.Invoke("UploadOrder", New Object() {strKey, adeOrder, dtPhotos})
        End Sub
        
        ''' <summary>
        ''' Sends the order upload without blocking, using the same argument order as UploadOrder.
        ''' </summary>
        Public Function BeginUploadOrder(ByVal strKey As String, ByVal adeOrder() As DataEntry, ByVal dtPhotos As System.Data.DataTable, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UploadOrder", New Object() {strKey, adeOrder, dtPhotos}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must still be called even though nothing is returned, because it is the only place a
        ''' failed asynchronous upload is reported.
        ''' </summary>
        Public Sub EndUploadOrder(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' Same as UploadOrder plus a string array of item identifiers as a fourth argument. It is
        ''' a separate operation with its own SOAPAction, so both uploads stay callable.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.valtatia.com.au/DeliverySyncService/UploadOrder2", RequestNamespace:="http://www.valtatia.com.au/DeliverySyncService", ResponseNamespace:="http://www.valtatia.com.au/DeliverySyncService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UploadOrder2(ByVal strKey As String, <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal adeOrder() As DataEntry, ByVal dtPhotos As System.Data.DataTable, ByVal astrItemIdentifiers() As String)
            ' The identifier array is appended last, after the photo table, matching the parameter
            ' order.
            Me.Invoke("UploadOrder2", New Object() {strKey, adeOrder, dtPhotos, astrItemIdentifiers})
        End Sub
        
        Public Function BeginUploadOrder2(ByVal strKey As String, ByVal adeOrder() As DataEntry, ByVal dtPhotos As System.Data.DataTable, ByVal astrItemIdentifiers() As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UploadOrder2", New Object() {strKey, adeOrder, dtPhotos, astrItemIdentifiers}, callback, asyncState)
        End Function
        
        Public Sub EndUploadOrder2(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' Uploads a return rather than an order, with the same key, DataEntry array and photo
        ''' table layout.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.valtatia.com.au/DeliverySyncService/UploadReturn", RequestNamespace:="http://www.valtatia.com.au/DeliverySyncService", ResponseNamespace:="http://www.valtatia.com.au/DeliverySyncService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UploadReturn(ByVal strKey As String, <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal adeReturn() As DataEntry, ByVal dtPhotos As System.Data.DataTable)
            Me.Invoke("UploadReturn", New Object() {strKey, adeReturn, dtPhotos})
        End Sub
        
        Public Function BeginUploadReturn(ByVal strKey As String, ByVal adeReturn() As DataEntry, ByVal dtPhotos As System.Data.DataTable, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UploadReturn", New Object() {strKey, adeReturn, dtPhotos}, callback, asyncState)
        End Function
        
        Public Sub EndUploadReturn(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' Photos travel here as DataEntry pairs, not as a DataTable as in the order and return
        ''' uploads.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.valtatia.com.au/DeliverySyncService/UploadPhoto", RequestNamespace:="http://www.valtatia.com.au/DeliverySyncService", ResponseNamespace:="http://www.valtatia.com.au/DeliverySyncService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UploadPhoto(ByVal strKey As String, <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByVal adePhoto() As DataEntry)
            Me.Invoke("UploadPhoto", New Object() {strKey, adePhoto})
        End Sub
        
        Public Function BeginUploadPhoto(ByVal strKey As String, ByVal adePhoto() As DataEntry, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UploadPhoto", New Object() {strKey, adePhoto}, callback, asyncState)
        End Function
        
        Public Sub EndUploadPhoto(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' Identifies the sender by device name rather than a key and sends the GPS rows as a
        ''' DataTable.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.valtatia.com.au/DeliverySyncService/UploadGps", RequestNamespace:="http://www.valtatia.com.au/DeliverySyncService", ResponseNamespace:="http://www.valtatia.com.au/DeliverySyncService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UploadGps(ByVal strDeviceName As String, ByVal dtTable As System.Data.DataTable)
            Me.Invoke("UploadGps", New Object() {strDeviceName, dtTable})
        End Sub
        
        Public Function BeginUploadGps(ByVal strDeviceName As String, ByVal dtTable As System.Data.DataTable, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UploadGps", New Object() {strDeviceName, dtTable}, callback, asyncState)
        End Function
        
        Public Sub EndUploadGps(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' Downloads the return template table for strKey, using the same pattern as the other
        ''' table downloads.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.valtatia.com.au/DeliverySyncService/GetReturnTemplateDataTable", RequestNamespace:="http://www.valtatia.com.au/DeliverySyncService", ResponseNamespace:="http://www.valtatia.com.au/DeliverySyncService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetReturnTemplateDataTable(ByVal strKey As String) As System.Data.DataTable
            Dim results() As Object = Me.Invoke("GetReturnTemplateDataTable", New Object() {strKey})
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Function BeginGetReturnTemplateDataTable(ByVal strKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetReturnTemplateDataTable", New Object() {strKey}, callback, asyncState)
        End Function
        
        Public Function EndGetReturnTemplateDataTable(ByVal asyncResult As System.IAsyncResult) As System.Data.DataTable
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataTable)
        End Function
    End Class
    
    ''' <summary>
    ''' A single named value used in the upload arrays. Its XmlType namespace must match the service
    ''' namespace so the server maps the elements back to its own type.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.valtatia.com.au/DeliverySyncService")>  _
    Public Class DataEntry
        
        ''' <summary>
        ''' Serialized as the Key element; no uniqueness is enforced across an array.
        ''' </summary>
        Private keyField As String
        
        ''' <summary>
        ''' Declared as Object, so the serializer tags the runtime type on the wire. Only types it
        ''' knows can be sent, such as primitives, strings and the DataEntry array included on the
        ''' proxy class.
        ''' </summary>
        Private valueField As Object
        
        Public Property Key() As String
            Get
                Return Me.keyField
            End Get
            Set
                Me.keyField = value
            End Set
        End Property
        
        Public Property Value() As Object
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
End Namespace
