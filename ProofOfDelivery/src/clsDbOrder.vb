' Wraps reads and writes on the local SQL Server CE [Order] table in shared methods, next to the
' column list that describes that table. Most operations come in pairs. One form passes no
' connection to the SQLCE helpers. The other runs on a connection the caller supplies, so several
' statements can share it. Insert returns the OrderEntryID the database generates, and callers
' pass that value to Update and Delete to address one row. Selects return a DataTable named
' "Order", sorted by Priority.
Imports System.Data.SqlServerCe
Public Class clsDbOrder

#Region "TableDescription"
    ''' <summary>
    ''' Column names here match those used in the SQL below. OrderEntryID is the only column marked
    ''' IDENTITY, which is why Insert never writes it and reads it back instead.
    ''' </summary>
    Friend Shared ReadOnly Property TableDescription() As Table
        Get
            Dim objReturn As New Table("Order", _
                             New Field("OrderEntryID", "INT", False, "PRIMARY KEY IDENTITY"), _
                             New Field("Source", "NVARCHAR(2)", False), _
                             New Field("OrderID", "INT", False), _
                             New Field("DeliveryID", "INT", False), _
                             New Field("VehicleID", "INT", False), _
                             New Field("EmployeeID", "INT", False), _
                             New Field("OrderDate", "DATETIME", False), _
                             New Field("Priority", "INT", False), _
                             New Field("CompanyName", "NVARCHAR(50)", False), _
                             New Field("DeliverAddress", "NVARCHAR(200)", False), _
                             New Field("DeliverSuburb", "NVARCHAR(50)", False), _
                             New Field("DeliverState", "NVARCHAR(10)", False), _
                             New Field("DeliverPostCode", "NVARCHAR(10)", False), _
                             New Field("Instructions", "NVARCHAR(500)", False), _
                             New Field("OrderNumber", "NVARCHAR(24)", False), _
                             New Field("InvoiceNo", "NVARCHAR(20)", False), _
                             New Field("CartonCount", "INT", False), _
                             New Field("HookCount", "INT", False), _
                             New Field("OrderComplete", "BIT", False) _
                             )
            Return objReturn

        End Get
    End Property
#End Region

    <DebuggerStepThrough()> _
Public Shared Function Insert(ByVal intOrderID As Integer, ByVal strSource As String, ByVal intDeliveryID As Integer, ByVal intVehicleID As Integer, ByVal intEmployeeID As Integer, ByVal dtOrderDate As Date, ByVal intPriority As Integer, ByVal strCompanyName As String, ByVal strDeliverAddress As String, ByVal strDeliverSuburb As String, ByVal strDelvierState As String, ByVal strDeliverPostCode As String, ByVal strInstructions As String, ByVal strOrderNumber As String, ByVal strInvoiceNo As String, ByVal intCartonCount As Integer, ByVal intHookCount As Integer, ByVal blnOrderComplete As Boolean) As Integer

        Dim intReturnedID As Integer

        SyncLock g_objDatabaseLockObj
            Using scConnection As SqlCeConnection = SQLCEConnect()

                ' OrderEntryID is absent from the column list because the database assigns it.
                Const STR_SQLQuery As String = "INSERT INTO [Order] ([OrderID], [Source], [DeliveryID], [VehicleID], [EmployeeID], [OrderDate], [Priority], [CompanyName], [DeliverAddress], [DeliverSuburb], [DeliverState], [DeliverPostCode], [Instructions], [OrderNumber], [InvoiceNo], [CartonCount], [HookCount], [OrderComplete]) VALUES (@OrderID, @Source, @DeliveryID, @VehicleID, @EmployeeID, @OrderDate, @Priority, @CompanyName, @DeliverAddress, @DeliverSuburb, @DeliverState, @DeliverPostCode, @Instructions, @OrderNumber, @InvoiceNo, @CartonCount, @HookCount, @OrderComplete)"

                SQLCEExecuteSQLStatement(STR_SQLQuery, scConnection, _
                    SQLCECreateParameter("@OrderID", intOrderID), _
                    SQLCECreateParameter("@Source", strSource), _
                    SQLCECreateParameter("@DeliveryID", intDeliveryID), _
                    SQLCECreateParameter("@VehicleID", intVehicleID), _
                    SQLCECreateParameter("@EmployeeID", intEmployeeID), _
                    SQLCECreateParameter("@OrderDate", dtOrderDate), _
                    SQLCECreateParameter("@Priority", intPriority), _
                    SQLCECreateParameter("@CompanyName", strCompanyName), _
                    SQLCECreateParameter("@DeliverAddress", strDeliverAddress), _
                    SQLCECreateParameter("@DeliverSuburb", strDeliverSuburb), _
                    SQLCECreateParameter("@DeliverState", strDelvierState), _
                    SQLCECreateParameter("@DeliverPostCode", strDeliverPostCode), _
                    SQLCECreateParameter("@Instructions", strInstructions), _
                    SQLCECreateParameter("@OrderNumber", strOrderNumber), _
                    SQLCECreateParameter("@InvoiceNo", strInvoiceNo), _
                    SQLCECreateParameter("@CartonCount", intCartonCount), _
                    SQLCECreateParameter("@HookCount", intHookCount), _
                    SQLCECreateParameter("@OrderComplete", blnOrderComplete))
                ' @@IDENTITY gives the last identity value generated on this connection, which is
                ' the row inserted just above. CInt turns it into the integer returned to the
                ' caller.
                intReturnedID = CInt(SQLCEReturnScalar("SELECT @@IDENTITY", scConnection))

                scConnection.Close()
            End Using
        End SyncLock

        Return intReturnedID
    End Function

    ''' <summary>
    ''' Same insert as the overload above, but on a connection the caller owns. No lock is taken,
    ''' and the connection is neither opened nor closed here, so the caller must serialise access
    ''' and keep it open across both statements. This overload has no DebuggerStepThrough attribute,
    ''' so the debugger steps into it.
    ''' </summary>
    Public Shared Function Insert(ByVal scConnection As SqlCeConnection, ByVal intOrderID As Integer, ByVal strSource As String, ByVal intDeliveryID As Integer, ByVal intVehicleID As Integer, ByVal intEmployeeID As Integer, ByVal dtOrderDate As Date, ByVal intPriority As Integer, ByVal strCompanyName As String, ByVal strDeliverAddress As String, ByVal strDeliverSuburb As String, ByVal strDelvierState As String, ByVal strDeliverPostCode As String, ByVal strInstructions As String, ByVal strOrderNumber As String, ByVal strInvoiceNo As String, ByVal intCartonCount As Integer, ByVal intHookCount As Integer, ByVal blnOrderComplete As Boolean) As Integer

        Dim intReturnedID As Integer

        Const STR_SQLQuery As String = "INSERT INTO [Order] ([OrderID], [Source], [DeliveryID], [VehicleID], [EmployeeID], [OrderDate], [Priority], [CompanyName], [DeliverAddress], [DeliverSuburb], [DeliverState], [DeliverPostCode], [Instructions], [OrderNumber], [InvoiceNo], [CartonCount], [HookCount], [OrderComplete]) VALUES (@OrderID, @Source, @DeliveryID, @VehicleID, @EmployeeID, @OrderDate, @Priority, @CompanyName, @DeliverAddress, @DeliverSuburb, @DeliverState, @DeliverPostCode, @Instructions, @OrderNumber, @InvoiceNo, @CartonCount, @HookCount, @OrderComplete)"

        SQLCEExecuteSQLStatement(STR_SQLQuery, scConnection, _
            SQLCECreateParameter("@OrderID", intOrderID), _
            SQLCECreateParameter("@Source", strSource), _
            SQLCECreateParameter("@DeliveryID", intDeliveryID), _
            SQLCECreateParameter("@VehicleID", intVehicleID), _
            SQLCECreateParameter("@EmployeeID", intEmployeeID), _
            SQLCECreateParameter("@OrderDate", dtOrderDate), _
            SQLCECreateParameter("@Priority", intPriority), _
            SQLCECreateParameter("@CompanyName", strCompanyName), _
            SQLCECreateParameter("@DeliverAddress", strDeliverAddress), _
            SQLCECreateParameter("@DeliverSuburb", strDeliverSuburb), _
            SQLCECreateParameter("@DeliverState", strDelvierState), _
            SQLCECreateParameter("@DeliverPostCode", strDeliverPostCode), _
            SQLCECreateParameter("@Instructions", strInstructions), _
            SQLCECreateParameter("@OrderNumber", strOrderNumber), _
            SQLCECreateParameter("@InvoiceNo", strInvoiceNo), _
            SQLCECreateParameter("@CartonCount", intCartonCount), _
            SQLCECreateParameter("@HookCount", intHookCount), _
            SQLCECreateParameter("@OrderComplete", blnOrderComplete))
        ' Must run on the same scConnection as the insert, because @@IDENTITY is tracked per
        ' connection.
        intReturnedID = CInt(SQLCEReturnScalar("SELECT @@IDENTITY", scConnection))

        Return intReturnedID
    End Function

    ''' <summary>
    ''' The WHERE text comes from SQLCECreateWhere over aspParams, and the same parameters are
    ''' passed on for binding. Rows come back in ascending Priority, and rows with equal Priority
    ''' have no guaranteed order.
    ''' </summary>
    <DebuggerStepThrough()> _
Public Shared Function SelectDataTable(ByVal ParamArray aspParams() As SqlCeParameter) As DataTable

        Return SQLCEReturnDataTable("Order", "SELECT [OrderEntryID], [OrderID], [Source], [DeliveryID], [VehicleID], [EmployeeID], [OrderDate], [Priority], [CompanyName], [DeliverAddress], [DeliverSuburb], [DeliverState], [DeliverPostCode], [Instructions], [OrderNumber], [InvoiceNo], [CartonCount], [HookCount], [OrderComplete] FROM [Order]" & SQLCECreateWhere(aspParams) & " ORDER BY [Priority]", aspParams)

    End Function

    <DebuggerStepThrough()> _
Public Shared Function SelectDataTableByDate(ByVal dDate As Date, ByVal ParamArray aspParams() As SqlCeParameter) As DataTable
        Dim asWhere As New List(Of String)
        For Each pParam As SqlCeParameter In aspParams
            ' Each filter column is the parameter name minus its first character, so the '@'
            ' prefix is required. A parameter named '@VehicleID' yields "[VehicleID] =
            ' @VehicleID", while one named 'VehicleID' throws.
            If pParam.ParameterName.StartsWith("@") = False Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
            Else
                asWhere.Add("[" & pParam.ParameterName.Substring(1) & "] = " & pParam.ParameterName)
            End If
        Next
        ' The date bounds are always appended, so with no filter parameters the WHERE clause still
        ' holds these two conditions and is never empty.
        asWhere.Add("[OrderDate] >= @DateFrom")
        asWhere.Add("[OrderDate] < @DateTo")

        ' The caller's filters and the two date parameters are passed together through
        ' SQLCEAddParam for binding. The results use the same Priority ordering as
        ' SelectDataTable.
        Return SQLCEReturnDataTable("Order", "SELECT [OrderEntryID], [OrderID], [Source], [DeliveryID], [VehicleID], [EmployeeID], [OrderDate], [Priority], [CompanyName], [DeliverAddress], [DeliverSuburb], [DeliverState], [DeliverPostCode], [Instructions], [OrderNumber], [InvoiceNo], [CartonCount], [HookCount], [OrderComplete] FROM [Order] WHERE " & String.Join(" AND ", asWhere.ToArray) & " ORDER BY [Priority]", SQLCEAddParam(aspParams, SQLCECreateParameter("@DateFrom", dDate.Date), SQLCECreateParameter("@DateTo", dDate.Date.AddDays(1))))
    End Function

    ''' <summary>
    ''' Same query as the first SelectDataTable, run on the caller's connection.
    ''' </summary>
    <DebuggerStepThrough()> _
Public Shared Function SelectDataTable(ByVal scConnection As SqlCeConnection, ByVal ParamArray aspParams() As SqlCeParameter) As DataTable

        Return SQLCEReturnDataTable("Order", "SELECT [OrderEntryID], [OrderID], [Source], [DeliveryID], [VehicleID], [EmployeeID], [OrderDate], [Priority], [CompanyName], [DeliverAddress], [DeliverSuburb], [DeliverState], [DeliverPostCode], [Instructions], [OrderNumber], [InvoiceNo], [CartonCount], [HookCount], [OrderComplete] FROM [Order]" & SQLCECreateWhere(aspParams) & " ORDER BY [Priority]", scConnection, aspParams)

    End Function

    <DebuggerStepThrough()> _
Public Shared Sub Update(ByVal intOrderEntryID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)

        Const STR_SQLQuery As String = "UPDATE [Order]"

        SQLCEExecuteSQLStatement(STR_SQLQuery & SQLCECreateSet(aspParams) & " WHERE [OrderEntryID] = @OrderEntryID", SQLCEAddParam(aspParams, SQLCECreateParameter("@OrderEntryID", intOrderEntryID)))
    End Sub

    ''' <summary>
    ''' Connection-taking form of Update: same statement, run on scConnection.
    ''' </summary>
    <DebuggerStepThrough()> _
Public Shared Sub Update(ByVal scConnection As SqlCeConnection, ByVal intOrderEntryID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)

        Const STR_SQLQuery As String = "UPDATE [Order]"

        SQLCEExecuteSQLStatement(STR_SQLQuery & SQLCECreateSet(aspParams) & " WHERE [OrderEntryID] = @OrderEntryID", scConnection, SQLCEAddParam(aspParams, SQLCECreateParameter("@OrderEntryID", intOrderEntryID)))
    End Sub

    ''' <summary>
    ''' Removes at most one row, since OrderEntryID is the primary key. An unknown ID matches
    ''' nothing.
    ''' </summary>
    <DebuggerStepThrough()> _
Public Shared Sub Delete(ByVal intOrderEntryID As Integer)
        Const STR_SQLQuery As String = "DELETE FROM [Order] WHERE OrderEntryID = @OrderEntryID"
        SQLCEExecuteSQLStatement(STR_SQLQuery, SQLCECreateParameter("@OrderEntryID", intOrderEntryID))
    End Sub

    ''' <summary>
    ''' Connection-taking form of Delete.
    ''' </summary>
    <DebuggerStepThrough()> _
Public Shared Sub Delete(ByVal scConnection As SqlCeConnection, ByVal intOrderEntryID As Integer)
        Const STR_SQLQuery As String = "DELETE FROM [Order] WHERE OrderEntryID = @OrderEntryID"
        SQLCEExecuteSQLStatement(STR_SQLQuery, scConnection, SQLCECreateParameter("@OrderEntryID", intOrderEntryID))
    End Sub

    ''' <summary>
    ''' Has no WHERE clause, so every order row is removed.
    ''' </summary>
    <DebuggerStepThrough()> _
Public Shared Sub Clear()

        Const STR_SQLQuery As String = "DELETE FROM [Order]"

        SQLCEExecuteSQLStatement(STR_SQLQuery)
    End Sub

    ''' <summary>
    ''' Same full delete, run on the caller's connection.
    ''' </summary>
    <DebuggerStepThrough()> _
Public Shared Sub Clear(ByVal scConnection As SqlCeConnection)

        Const STR_SQLQuery As String = "DELETE FROM [Order]"

        SQLCEExecuteSQLStatement(STR_SQLQuery, scConnection)
    End Sub

End Class
