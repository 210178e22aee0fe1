' Maps the Picture table of the local SQL Server CE database to parameterised SQL, which it hands
' to the shared SQLCE helper routines. TableDescription gives the column layout. Each operation
' comes as a stand-alone overload and as one that runs on a caller-supplied connection. In this
' file, only the stand-alone Insert opens its own connection and holds g_objDatabaseLockObj. The
' connection overloads take no lock, so the caller decides how they are serialised.
Imports System.Data.SqlServerCe

Public Class clsDbPicture


    ''' <summary>
    ''' A new Table is built on every read. PictureID is an identity primary key, so inserts never
    ''' supply it. The two columns flagged True, DeliveryEventID and ReturnID, are the ones Insert
    ''' takes as Integer?.
    ''' </summary>
    Friend Shared ReadOnly Property TableDescription() As Table
        Get
            TableDescription = New Table("Picture" _
                            , New Field("PictureID", "INT", False, "PRIMARY KEY IDENTITY") _
                            , New Field("VehicleID", "INT", False) _
                            , New Field("EmployeeID", "INT", False) _
                            , New Field("DeliveryEventID", "INT", True) _
                            , New Field("ReturnID", "INT", True) _
                            , New Field("CompanyName", "NVARCHAR(50)", False) _
                            , New Field("InvoiceNo", "NVARCHAR(20)", False) _
                            , New Field("Timestamp", "DATETIME", False) _
                            , New Field("FileName", "NVARCHAR(150)", False) _
            )
        End Get
    End Property

#Region "Insert Stored Procedure"
    ''' <summary>
    ''' Holds g_objDatabaseLockObj across both the INSERT and the identity read. This keeps other
    ''' work under the same lock from running between them on the shared database.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function Insert(ByVal intVehicleID As Integer, ByVal intEmployeeID As Integer, ByVal intDeliveryEventID As Integer?, ByVal intReturnID As Integer?, ByVal strCompanyName As String, ByVal strInvoiceNo As String, ByVal dtTimestamp As Date, ByVal strFileName As String) As Integer
        SyncLock g_objDatabaseLockObj
            Using cn As SqlCeConnection = SQLCEConnect()
                SQLCEExecuteSQLStatement("INSERT INTO [Picture] ([VehicleID], [EmployeeID], [DeliveryEventID], [ReturnID], [CompanyName], [InvoiceNo], [Timestamp], [FileName]) VALUES (@VehicleID, @EmployeeID, @DeliveryEventID, @ReturnID, @CompanyName, @InvoiceNo, @Timestamp, @FileName)", cn, SQLCECreateParameter("@VehicleID", SqlDbType.Int, intVehicleID), SQLCECreateParameter("@EmployeeID", SqlDbType.Int, intEmployeeID), SQLCECreateParameter("@DeliveryEventID", SqlDbType.Int, intDeliveryEventID), SQLCECreateParameter("@ReturnID", SqlDbType.Int, intReturnID), SQLCECreateParameter("@CompanyName", SqlDbType.NVarChar, strCompanyName), SQLCECreateParameter("@InvoiceNo", SqlDbType.NVarChar, strInvoiceNo), SQLCECreateParameter("@Timestamp", SqlDbType.DateTime, dtTimestamp), SQLCECreateParameter("@FileName", SqlDbType.NVarChar, strFileName))
                ' @@IDENTITY reports the last identity value produced on this connection, so it
                ' must run on cn before cn is closed. If the INSERT creates PictureID 42, the
                ' scalar is 42 and becomes the result.
                Insert = SQLCEReturnScalar("SELECT @@IDENTITY", cn)
                cn.Close()
            End Using
        End SyncLock
    End Function

    <DebuggerStepThrough()> _
    Public Shared Function Insert(ByVal scConnection As SqlCeConnection, ByVal intVehicleID As Integer, ByVal intEmployeeID As Integer, ByVal intDeliveryEventID As Integer?, ByVal intReturnID As Integer?, ByVal strCompanyName As String, ByVal strInvoiceNo As String, ByVal dtTimestamp As Date, ByVal strFileName As String) As Integer
        SQLCEExecuteSQLStatement("INSERT INTO [Picture] ([VehicleID], [EmployeeID], [DeliveryEventID], [ReturnID], [CompanyName], [InvoiceNo], [Timestamp], [FileName]) VALUES (@VehicleID, @EmployeeID, @DeliveryEventID, @ReturnID, @CompanyName, @InvoiceNo, @Timestamp, @FileName)", scConnection, SQLCECreateParameter("@VehicleID", SqlDbType.Int, intVehicleID), SQLCECreateParameter("@EmployeeID", SqlDbType.Int, intEmployeeID), SQLCECreateParameter("@DeliveryEventID", SqlDbType.Int, intDeliveryEventID), SQLCECreateParameter("@ReturnID", SqlDbType.Int, intReturnID), SQLCECreateParameter("@CompanyName", SqlDbType.NVarChar, strCompanyName), SQLCECreateParameter("@InvoiceNo", SqlDbType.NVarChar, strInvoiceNo), SQLCECreateParameter("@Timestamp", SqlDbType.DateTime, dtTimestamp), SQLCECreateParameter("@FileName", SqlDbType.NVarChar, strFileName))
        Insert = SQLCEReturnScalar("SELECT @@IDENTITY", scConnection)
    End Function
#End Region

#Region "Select Stored Procedures"
    ''' <summary>
    ''' One parameter array both builds the WHERE text through SQLCECreateWhere and supplies the
    ''' bound values, so the filter text and its values stay in step.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function SelectDataTable(ByVal ParamArray aspParams() As SqlCeParameter) As DataTable
        SelectDataTable = SQLCEReturnDataTable("Picture", "SELECT [PictureID], [VehicleID], [EmployeeID], [DeliveryEventID], [ReturnID], [CompanyName], [InvoiceNo], [Timestamp], [FileName] FROM [Picture]" & SQLCECreateWhere(aspParams), aspParams)
    End Function

    <DebuggerStepThrough()> _
    Public Shared Function SelectDataTable(ByVal scConnection As SqlCeConnection, ByVal ParamArray aspParams() As SqlCeParameter) As DataTable
        SelectDataTable = SQLCEReturnDataTable("Picture", "SELECT [PictureID], [VehicleID], [EmployeeID], [DeliveryEventID], [ReturnID], [CompanyName], [InvoiceNo], [Timestamp], [FileName] FROM [Picture]" & SQLCECreateWhere(aspParams), scConnection, aspParams)
    End Function
#End Region

#Region "Update Stored Procedures"
    <DebuggerStepThrough()> _
    Public Shared Sub Update(ByVal intPictureID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)
        SQLCEExecuteSQLStatement("UPDATE [Picture]" & SQLCECreateSet(aspParams) & " WHERE [PictureID] = @PictureID", SQLCEAddParam(aspParams, SQLCECreateParameter("@PictureID", intPictureID)))
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Sub Update(ByVal scConnection As SqlCeConnection, ByVal intPictureID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)
        SQLCEExecuteSQLStatement("UPDATE [Picture]" & SQLCECreateSet(aspParams) & " WHERE [PictureID] = @PictureID", scConnection, SQLCEAddParam(aspParams, SQLCECreateParameter("@PictureID", intPictureID)))
    End Sub
#End Region

#Region "Delete Stored Procedure"
    ''' <summary>
    ''' Removes the row with this key. An ID that matches no row deletes nothing.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Sub Delete(ByVal intPictureID As Integer)
        SQLCEExecuteSQLStatement("DELETE FROM [Picture] WHERE PictureID = @PictureID", SQLCECreateParameter("@PictureID", intPictureID))
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Sub Delete(ByVal scConnection As SqlCeConnection, ByVal intPictureID As Integer)
        SQLCEExecuteSQLStatement("DELETE FROM [Picture] WHERE PictureID = @PictureID", scConnection, SQLCECreateParameter("@PictureID", intPictureID))
    End Sub
#End Region

#Region "Clear Stored Procedure"
    ''' <summary>
    ''' Deletes every Picture row. This form passes no connection, leaving connection handling to
    ''' SQLCEExecuteSQLStatement.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Sub Clear()
        SQLCEExecuteSQLStatement("DELETE FROM [Picture]")
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Sub Clear(ByVal scConnection As SqlCeConnection)
        SQLCEExecuteSQLStatement("DELETE FROM [Picture]", scConnection)
    End Sub
#End Region

End Class
