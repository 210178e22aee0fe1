' Maps the Returns table to parameterised SQL run through the shared SQLCE helpers. Each row holds
' carton and hook counts, notes, a time and an upload flag. ReturnRecord gathers a return's values
' in memory, and the Insert overload that takes it fills in the time and the upload flag itself.
' The other two inserts take every column explicitly: one opens its own connection under
' g_objDatabaseLockObj, and the other uses the caller's connection without a lock. All three
' return the new ReturnID, read with @@IDENTITY on the connection that ran the INSERT.
Imports System.Data.SqlServerCe

Public Class clsDbReturns

    ''' <summary>
    ''' ReturnID is an identity primary key, so no insert supplies it. ReturnUploaded is a BIT that
    ''' the record-based Insert always starts at False.
    ''' </summary>
    Friend Shared ReadOnly Property TableDescription() As Table
        Get
            TableDescription = New Table("Returns" _
                            , New Field("ReturnID", "INT", False, "PRIMARY KEY IDENTITY") _
                            , New Field("VehicleID", "INT", False) _
                            , New Field("EmployeeID", "INT", False) _
                            , New Field("CompanyName", "NVARCHAR(50)", False) _
                            , New Field("InvoiceNo", "NVARCHAR(20)", False) _
                            , New Field("CartonCount", "INT", False) _
                            , New Field("HookCount", "INT", False) _
                            , New Field("Notes", "NVARCHAR(250)", False) _
                            , New Field("Timestamp", "DATETIME", False) _
                            , New Field("ReturnUploaded", "BIT", False) _
            )
        End Get
    End Property

#Region "Return record structure"
    ''' <summary>
    ''' Because this is a Structure, assignment copies its fields. PhotoIDs is a List reference,
    ''' however, so copies share one list. A ReturnRecord made without this constructor has PhotoIDs
    ''' Nothing, zero counts and Nothing strings.
    ''' </summary>
    Public Structure ReturnRecord
        Public VehicleID As Integer
        Public EmployeeID As Integer
        Public InvoiceNo As String
        Public CompanyName As String
        Public ReturnedCartonCount As Integer
        Public ReturnedHookCount As Integer
        Public Notes As String
        Public PhotoIDs As List(Of Integer)

        ''' <summary>
        ''' Sets the identifying fields and creates an empty PhotoIDs list. ReturnedCartonCount and
        ''' ReturnedHookCount start at 0 and Notes at Nothing until the caller sets them.
        ''' </summary>
        Public Sub New(ByVal VehicleID As Integer, ByVal EmployeeID As Integer, ByVal InvoiceNo As String, ByVal CompanyName As String)
            Me.VehicleID = VehicleID
            Me.EmployeeID = EmployeeID
            Me.InvoiceNo = InvoiceNo
            Me.CompanyName = CompanyName
            Me.PhotoIDs = New List(Of Integer)
        End Sub
    End Structure

#End Region

#Region "Insert Stored Procedure"
    ''' <summary>
    ''' Runs on its own connection under g_objDatabaseLockObj. Timestamp comes from Now, the local
    ''' time at the call, and ReturnUploaded is written as False, so every return inserted this way
    ''' starts as not uploaded. PhotoIDs is not part of this INSERT.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Overloads Shared Function Insert(ByVal rrRecord As ReturnRecord) As Integer
        SyncLock g_objDatabaseLockObj
            Using cn As SqlCeConnection = SQLCEConnect()
                SQLCEExecuteSQLStatement("INSERT INTO [Returns] ([VehicleID], [EmployeeID], [CompanyName], [InvoiceNo], [CartonCount], [HookCount], [Notes], [Timestamp], [ReturnUploaded]) VALUES (@VehicleID, @EmployeeID, @CompanyName, @InvoiceNo, @CartonCount, @HookCount, @Notes, @Timestamp, @ReturnUploaded)", cn, SQLCECreateParameter("@VehicleID", SqlDbType.Int, rrRecord.VehicleID), SQLCECreateParameter("@EmployeeID", SqlDbType.Int, rrRecord.EmployeeID), SQLCECreateParameter("@CompanyName", SqlDbType.NVarChar, rrRecord.CompanyName), SQLCECreateParameter("@InvoiceNo", SqlDbType.NVarChar, rrRecord.InvoiceNo), SQLCECreateParameter("@CartonCount", SqlDbType.Int, rrRecord.ReturnedCartonCount), SQLCECreateParameter("@HookCount", SqlDbType.Int, rrRecord.ReturnedHookCount), SQLCECreateParameter("@Notes", SqlDbType.NVarChar, rrRecord.Notes), SQLCECreateParameter("@Timestamp", SqlDbType.DateTime, Now), SQLCECreateParameter("@ReturnUploaded", SqlDbType.Bit, False))
                ' Read on cn before it closes, because @@IDENTITY is per connection. If the new
                ' row gets ReturnID 15, the function returns 15.
                Insert = SQLCEReturnScalar("SELECT @@IDENTITY", cn)
                cn.Close()
            End Using
        End SyncLock
    End Function
    ''' <summary>
    ''' Same INSERT with every column given, so a caller can store an earlier time or a row already
    ''' marked uploaded. It still opens its own connection and holds the lock across both
    ''' statements.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Overloads Shared Function Insert(ByVal intVehicleID As Integer, ByVal intEmployeeID As Integer, ByVal strCompanyName As String, ByVal strInvoiceNo As String, ByVal intCartonCount As Integer, ByVal intHookCount As Integer, ByVal strNotes As String, ByVal dtTimestamp As Date, ByVal blnUploaded As Boolean) As Integer
        SyncLock g_objDatabaseLockObj
            Using cn As SqlCeConnection = SQLCEConnect()
                SQLCEExecuteSQLStatement("INSERT INTO [Returns] ([VehicleID], [EmployeeID], [CompanyName], [InvoiceNo], [CartonCount], [HookCount], [Notes], [Timestamp], [ReturnUploaded]) VALUES (@VehicleID, @EmployeeID, @CompanyName, @InvoiceNo, @CartonCount, @HookCount, @Notes, @Timestamp, @ReturnUploaded)", cn, SQLCECreateParameter("@VehicleID", SqlDbType.Int, intVehicleID), SQLCECreateParameter("@EmployeeID", SqlDbType.Int, intEmployeeID), SQLCECreateParameter("@CompanyName", SqlDbType.NVarChar, strCompanyName), SQLCECreateParameter("@InvoiceNo", SqlDbType.NVarChar, strInvoiceNo), SQLCECreateParameter("@CartonCount", SqlDbType.Int, intCartonCount), SQLCECreateParameter("@HookCount", SqlDbType.Int, intHookCount), SQLCECreateParameter("@Notes", SqlDbType.NVarChar, strNotes), SQLCECreateParameter("@Timestamp", SqlDbType.DateTime, dtTimestamp), SQLCECreateParameter("@ReturnUploaded", SqlDbType.Bit, blnUploaded))
                Insert = SQLCEReturnScalar("SELECT @@IDENTITY", cn)
                cn.Close()
            End Using
        End SyncLock
    End Function

    <DebuggerStepThrough()> _
    Public Overloads Shared Function Insert(ByVal scConnection As SqlCeConnection, ByVal intVehicleID As Integer, ByVal intEmployeeID As Integer, ByVal strCompanyName As String, ByVal strInvoiceNo As String, ByVal intCartonCount As Integer, ByVal intHookCount As Integer, ByVal strNotes As String, ByVal dtTimestamp As Date, ByVal blnUploaded As Boolean) As Integer
        SQLCEExecuteSQLStatement("INSERT INTO [Returns] ([VehicleID], [EmployeeID], [CompanyName], [InvoiceNo], [CartonCount], [HookCount], [Notes], [Timestamp], [ReturnUploaded]) VALUES (@VehicleID, @EmployeeID, @CompanyName, @InvoiceNo, @CartonCount, @HookCount, @Notes, @Timestamp, @ReturnUploaded)", scConnection, SQLCECreateParameter("@VehicleID", SqlDbType.Int, intVehicleID), SQLCECreateParameter("@EmployeeID", SqlDbType.Int, intEmployeeID), SQLCECreateParameter("@CompanyName", SqlDbType.NVarChar, strCompanyName), SQLCECreateParameter("@InvoiceNo", SqlDbType.NVarChar, strInvoiceNo), SQLCECreateParameter("@CartonCount", SqlDbType.Int, intCartonCount), SQLCECreateParameter("@HookCount", SqlDbType.Int, intHookCount), SQLCECreateParameter("@Notes", SqlDbType.NVarChar, strNotes), SQLCECreateParameter("@Timestamp", SqlDbType.DateTime, dtTimestamp), SQLCECreateParameter("@ReturnUploaded", SqlDbType.Bit, blnUploaded))
        Insert = SQLCEReturnScalar("SELECT @@IDENTITY", scConnection)
    End Function
#End Region

#Region "Select Stored Procedures"
    ''' <summary>
    ''' Reads all ten columns. One parameter array both builds the WHERE text through
    ''' SQLCECreateWhere and supplies the bound values.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function SelectDataTable(ByVal ParamArray aspParams() As SqlCeParameter) As DataTable
        SelectDataTable = SQLCEReturnDataTable("Returns", "SELECT [ReturnID], [VehicleID], [EmployeeID], [CompanyName], [InvoiceNo], [CartonCount], [HookCount], [Notes], [Timestamp], [ReturnUploaded] FROM [Returns]" & SQLCECreateWhere(aspParams), aspParams)
    End Function

    <DebuggerStepThrough()> _
    Public Shared Function SelectDataTable(ByVal scConnection As SqlCeConnection, ByVal ParamArray aspParams() As SqlCeParameter) As DataTable
        SelectDataTable = SQLCEReturnDataTable("Returns", "SELECT [ReturnID], [VehicleID], [EmployeeID], [CompanyName], [InvoiceNo], [CartonCount], [HookCount], [Notes], [Timestamp], [ReturnUploaded] FROM [Returns]" & SQLCECreateWhere(aspParams), scConnection, aspParams)
    End Function
#End Region

#Region "Update Stored Procedures"
    <DebuggerStepThrough()> _
    Public Shared Sub Update(ByVal intReturnID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)
        SQLCEExecuteSQLStatement("UPDATE [Returns]" & SQLCECreateSet(aspParams) & " WHERE [ReturnID] = @ReturnID", SQLCEAddParam(aspParams, SQLCECreateParameter("@ReturnID", intReturnID)))
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Sub Update(ByVal scConnection As SqlCeConnection, ByVal intReturnID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)
        SQLCEExecuteSQLStatement("UPDATE [Returns]" & SQLCECreateSet(aspParams) & " WHERE [ReturnID] = @ReturnID", scConnection, SQLCEAddParam(aspParams, SQLCECreateParameter("@ReturnID", intReturnID)))
    End Sub
#End Region

#Region "Delete Stored Procedure"
    ''' <summary>
    ''' Deletes one return by key. An ID with no row deletes nothing.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Sub Delete(ByVal intReturnID As Integer)
        SQLCEExecuteSQLStatement("DELETE FROM [Returns] WHERE ReturnID = @ReturnID", SQLCECreateParameter("@ReturnID", intReturnID))
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Sub Delete(ByVal scConnection As SqlCeConnection, ByVal intReturnID As Integer)
        SQLCEExecuteSQLStatement("DELETE FROM [Returns] WHERE ReturnID = @ReturnID", scConnection, SQLCECreateParameter("@ReturnID", intReturnID))
    End Sub
#End Region

#Region "Clear Stored Procedure"
    ''' <summary>
    ''' Deletes every row of Returns. The connection overload runs the same statement on the
    ''' caller's connection.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Sub Clear()
        SQLCEExecuteSQLStatement("DELETE FROM [Returns]")
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Sub Clear(ByVal scConnection As SqlCeConnection)
        SQLCEExecuteSQLStatement("DELETE FROM [Returns]", scConnection)
    End Sub
#End Region

End Class
