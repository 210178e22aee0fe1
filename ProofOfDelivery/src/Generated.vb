' Maps two SQL Server CE tables, Employee and Gps, to shared data-access methods. Each class gives
' its column layout through TableDescription and wraps insert, select, update, delete and clear
' statements around the SQLCE helper routines. Every operation comes in two overloads: one passes
' no connection to the helpers, and the other runs on a connection the caller supplies, so several
' calls can share it. Values always reach the SQL as named parameters, and select and update build
' their WHERE or SET clause from the caller's parameter list. Gps keys are generated by the
' database and read back by Insert, while Employee keys are chosen by the caller.
Imports System.Data.SqlServerCe

Public Class clsDbEmployee
    ''' <summary>
    ''' Builds a new Table on each read. EmployeeID is a plain primary key with no IDENTITY, so
    ''' callers must supply the IDs. The hash column is fixed at 16 bytes, while the salt column
    ''' holds up to 16.
    ''' </summary>
    Friend Shared ReadOnly Property TableDescription() As ProofOfDelivery.modUpgrade.Table
        Get
            Return New ProofOfDelivery.modUpgrade.Table("Employee", New ProofOfDelivery.modUpgrade.Field() {New ProofOfDelivery.modUpgrade.Field("EmployeeID", "INT", False, "PRIMARY KEY"), New ProofOfDelivery.modUpgrade.Field("EmployeeName", "NVARCHAR(101)", False), New ProofOfDelivery.modUpgrade.Field("EmployeePasswordHash", "BINARY(16)", False), New ProofOfDelivery.modUpgrade.Field("EmployeePasswordSalt", "VARBINARY(16)", False)})
        End Get
    End Property
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these thin wrappers instead of into them.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Sub Insert(ByVal intEmployeeID As Integer, ByVal strEmployeeName As String, ByVal abytEmployeePasswordHash() As Byte, ByVal abytEmployeePasswordSalt() As Byte)
        ' The ID comes from the caller, so an ID that already exists violates the primary key and
        ' the insert fails. Hash and salt are both bound as SqlDbType.Binary.
        SQLCEExecuteSQLStatement("INSERT INTO [Employee] ([EmployeeID], [EmployeeName], [EmployeePasswordHash], [EmployeePasswordSalt]) VALUES (@EmployeeID, @EmployeeName, @EmployeePasswordHash, @EmployeePasswordSalt)", New SqlCeParameter() {SQLCECreateParameter("@EmployeeID", intEmployeeID), SQLCECreateParameter("@EmployeeName", strEmployeeName), SQLCECreateParameter("@EmployeePasswordHash", SqlDbType.Binary, abytEmployeePasswordHash), SQLCECreateParameter("@EmployeePasswordSalt", SqlDbType.Binary, abytEmployeePasswordSalt)})
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Sub Insert(ByVal scConnection As SqlCeConnection, ByVal intEmployeeID As Integer, ByVal strEmployeeName As String, ByVal abytEmployeePasswordHash() As Byte, ByVal abytEmployeePasswordSalt() As Byte)
        SQLCEExecuteSQLStatement("INSERT INTO [Employee] ([EmployeeID], [EmployeeName], [EmployeePasswordHash], [EmployeePasswordSalt]) VALUES (@EmployeeID, @EmployeeName, @EmployeePasswordHash, @EmployeePasswordSalt)", scConnection, New SqlCeParameter() {SQLCECreateParameter("@EmployeeID", intEmployeeID), SQLCECreateParameter("@EmployeeName", strEmployeeName), SQLCECreateParameter("@EmployeePasswordHash", SqlDbType.Binary, abytEmployeePasswordHash), SQLCECreateParameter("@EmployeePasswordSalt", SqlDbType.Binary, abytEmployeePasswordSalt)})
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function SelectDataTable(ByVal ParamArray aspParams() As SqlCeParameter) As DataTable
        ' The WHERE clause is produced by SQLCECreateWhere from aspParams, and the same array is
        ' bound to the query, so one list supplies both the filter text and its values.
        Return SQLCEReturnDataTable("Employee", "SELECT [EmployeeID], [EmployeeName], [EmployeePasswordHash], [EmployeePasswordSalt] FROM [Employee]" & SQLCECreateWhere(aspParams), aspParams)
    End Function
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function SelectDataTable(ByVal scConnection As SqlCeConnection, ByVal ParamArray aspParams() As SqlCeParameter) As DataTable
        Return SQLCEReturnDataTable("Employee", "SELECT [EmployeeID], [EmployeeName], [EmployeePasswordHash], [EmployeePasswordSalt] FROM [Employee]" & SQLCECreateWhere(aspParams), scConnection, aspParams)
    End Function
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Sub Update(ByVal intEmployeeID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)
        ' SQLCECreateSet turns aspParams into the SET clause. What gets bound is SQLCEAddParam
        ' applied to aspParams and the key parameter, which supplies @EmployeeID for the WHERE.
        SQLCEExecuteSQLStatement("UPDATE [Employee]" & SQLCECreateSet(aspParams) & " WHERE [EmployeeID] = @EmployeeID", SQLCEAddParam(aspParams, New SqlCeParameter() {SQLCECreateParameter("@EmployeeID", intEmployeeID)}))
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Sub Update(ByVal scConnection As SqlCeConnection, ByVal intEmployeeID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)
        SQLCEExecuteSQLStatement("UPDATE [Employee]" & SQLCECreateSet(aspParams) & " WHERE [EmployeeID] = @EmployeeID", scConnection, SQLCEAddParam(aspParams, New SqlCeParameter() {SQLCECreateParameter("@EmployeeID", intEmployeeID)}))
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Sub Delete(ByVal intEmployeeID As Integer)
        ' EmployeeID is the primary key, so at most one row is removed, and an ID that is not
        ' present matches nothing.
        SQLCEExecuteSQLStatement("DELETE FROM [Employee] WHERE EmployeeID = @EmployeeID", New SqlCeParameter() {SQLCECreateParameter("@EmployeeID", intEmployeeID)})
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Sub Delete(ByVal scConnection As SqlCeConnection, ByVal intEmployeeID As Integer)
        SQLCEExecuteSQLStatement("DELETE FROM [Employee] WHERE EmployeeID = @EmployeeID", scConnection, New SqlCeParameter() {SQLCECreateParameter("@EmployeeID", intEmployeeID)})
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Sub Clear()
        ' New SqlCeParameter(-1) {} is a zero-length array (upper bound -1), so the statement runs
        ' with no parameters and removes every row of the table.
        SQLCEExecuteSQLStatement("DELETE FROM [Employee]", New SqlCeParameter(-1) {})
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Sub Clear(ByVal scConnection As SqlCeConnection)
        SQLCEExecuteSQLStatement("DELETE FROM [Employee]", scConnection, New SqlCeParameter(-1) {})
    End Sub
End Class

Public Class clsDbGps
    Friend Shared ReadOnly Property TableDescription() As ProofOfDelivery.modUpgrade.Table
        Get
            ' GpsID is PRIMARY KEY IDENTITY, so the inserts leave it out and the database assigns
            ' it. TimeStampUTC is DATETIME, and Latitude and Longitude are FLOAT.
            Return New ProofOfDelivery.modUpgrade.Table("Gps", New ProofOfDelivery.modUpgrade.Field() {New ProofOfDelivery.modUpgrade.Field("GpsID", "INT", False, "PRIMARY KEY IDENTITY"), New ProofOfDelivery.modUpgrade.Field("EmployeeID", "INT", False), New ProofOfDelivery.modUpgrade.Field("TimeStampUTC", "DATETIME", False), New ProofOfDelivery.modUpgrade.Field("Latitude", "FLOAT", False), New ProofOfDelivery.modUpgrade.Field("Longitude", "FLOAT", False)})
        End Get
    End Property
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function Insert(ByVal intEmployeeID As Integer, ByVal dtTimeStampUTC As DateTime, ByVal dblLatitude As Double, ByVal dblLongitude As Double) As Integer
        ' Holding g_objDatabaseLockObj keeps any other code that takes the same lock from running
        ' between the insert and the identity read below.
        SyncLock modGeneral.g_objDatabaseLockObj
            ' Using disposes the connection even if the insert or the identity read throws.
            Using scConnection As SqlCeConnection = SQLCEConnect()
                SQLCEExecuteSQLStatement("INSERT INTO [Gps] ([EmployeeID], [TimeStampUTC], [Latitude], [Longitude]) VALUES (@EmployeeID, @TimeStampUTC, @Latitude, @Longitude)", scConnection, New SqlCeParameter() {SQLCECreateParameter("@EmployeeID", intEmployeeID), SQLCECreateParameter("@TimeStampUTC", dtTimeStampUTC), SQLCECreateParameter("@Latitude", dblLatitude), SQLCECreateParameter("@Longitude", dblLongitude)})
                ' @@IDENTITY gives the last identity value generated on this connection, so it
                ' must run on the same connection as the insert. For example, if the new row got
                ' GpsID 42, Insert returns 42 after the CInt conversion.
                Insert = CInt(SQLCEReturnScalar("SELECT @@IDENTITY", scConnection, New SqlCeParameter(-1) {}))
                scConnection.Close()
            End Using
        End SyncLock
    End Function
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function Insert(ByVal scConnection As SqlCeConnection, ByVal intEmployeeID As Integer, ByVal dtTimeStampUTC As DateTime, ByVal dblLatitude As Double, ByVal dblLongitude As Double) As Integer
        ' Here there is no lock, so the value returned is the new row's key only if no other
        ' insert runs on this connection between these two statements.
        SQLCEExecuteSQLStatement("INSERT INTO [Gps] ([EmployeeID], [TimeStampUTC], [Latitude], [Longitude]) VALUES (@EmployeeID, @TimeStampUTC, @Latitude, @Longitude)", scConnection, New SqlCeParameter() {SQLCECreateParameter("@EmployeeID", intEmployeeID), SQLCECreateParameter("@TimeStampUTC", dtTimeStampUTC), SQLCECreateParameter("@Latitude", dblLatitude), SQLCECreateParameter("@Longitude", dblLongitude)})
        ' Reads the generated GpsID back on the caller's connection, just as the self-connecting
        ' overload does.
        Insert = CInt(SQLCEReturnScalar("SELECT @@IDENTITY", scConnection, New SqlCeParameter(-1) {}))
    End Function
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function SelectDataTable(ByVal ParamArray aspParams() As SqlCeParameter) As DataTable
        ' As for Employee, SQLCECreateWhere builds the filter from aspParams, and the same
        ' parameters are bound to the query.
        Return SQLCEReturnDataTable("Gps", "SELECT [GpsID], [EmployeeID], [TimeStampUTC], [Latitude], [Longitude] FROM [Gps]" & SQLCECreateWhere(aspParams), aspParams)
    End Function
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function SelectDataTable(ByVal scConnection As SqlCeConnection, ByVal ParamArray aspParams() As SqlCeParameter) As DataTable
        Return SQLCEReturnDataTable("Gps", "SELECT [GpsID], [EmployeeID], [TimeStampUTC], [Latitude], [Longitude] FROM [Gps]" & SQLCECreateWhere(aspParams), scConnection, aspParams)
    End Function
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Sub Update(ByVal intGpsID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)
        ' The SET clause comes from aspParams. @GpsID is bound through the list that SQLCEAddParam
        ' builds, so only the row with that key is changed.
        SQLCEExecuteSQLStatement("UPDATE [Gps]" & SQLCECreateSet(aspParams) & " WHERE [GpsID] = @GpsID", SQLCEAddParam(aspParams, New SqlCeParameter() {SQLCECreateParameter("@GpsID", intGpsID)}))
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Sub Update(ByVal scConnection As SqlCeConnection, ByVal intGpsID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)
        SQLCEExecuteSQLStatement("UPDATE [Gps]" & SQLCECreateSet(aspParams) & " WHERE [GpsID] = @GpsID", scConnection, SQLCEAddParam(aspParams, New SqlCeParameter() {SQLCECreateParameter("@GpsID", intGpsID)}))
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Sub Delete(ByVal intGpsID As Integer)
        ' GpsID is the identity primary key, so this removes at most one row.
        SQLCEExecuteSQLStatement("DELETE FROM [Gps] WHERE GpsID = @GpsID", New SqlCeParameter() {SQLCECreateParameter("@GpsID", intGpsID)})
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Sub Delete(ByVal scConnection As SqlCeConnection, ByVal intGpsID As Integer)
        SQLCEExecuteSQLStatement("DELETE FROM [Gps] WHERE GpsID = @GpsID", scConnection, New SqlCeParameter() {SQLCECreateParameter("@GpsID", intGpsID)})
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Sub Clear()
        ' A zero-length parameter array with no WHERE clause, so every GPS row is deleted.
        SQLCEExecuteSQLStatement("DELETE FROM [Gps]", New SqlCeParameter(-1) {})
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Sub Clear(ByVal scConnection As SqlCeConnection)
        ' Same full-table delete on the caller's connection.
        SQLCEExecuteSQLStatement("DELETE FROM [Gps]", scConnection, New SqlCeParameter(-1) {})
    End Sub
End Class
