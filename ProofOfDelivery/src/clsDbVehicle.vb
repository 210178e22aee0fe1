' Maps the Vehicle table of the local SQL Server Compact database. It provides a schema
' description, which the startup schema check uses to create or reshape the table, and insert,
' select, update, delete and clear commands. Each command comes in two forms: one lets modDatabase
' open and close a connection for that single statement, and the other runs on a connection the
' caller already holds and leaves it open, so several statements can share one connection. Filters
' and updated values are passed as parameters whose names, minus the leading '@', are the column
' names.
Imports System.Data.SqlServerCe

Public Class clsDbVehicle

    ''' <summary>
    ''' Describes the table as modUpgrade builds it: VehicleID INT NOT NULL PRIMARY KEY and
    ''' VehicleName NVARCHAR(50) NOT NULL. A new Table object is built on each read.
    ''' </summary>
    Friend Shared ReadOnly Property TableDescription() As modUpgrade.Table
        Get
            Return New modUpgrade.Table( _
                "Vehicle", _
                    New modUpgrade.Field("VehicleID", "INT", False, "PRIMARY KEY"), _
                    New modUpgrade.Field("VehicleName", "NVARCHAR(50)", False) _
            )
        End Get
    End Property

    <DebuggerStepThrough()> _
    Public Shared Sub Insert( _
        ByVal intVehicleID As Int32, _
        ByVal strVehicleName As String _
    )
        Dim strSQL As String = "INSERT INTO [Vehicle] ([VehicleID], [VehicleName]) VALUES (@VehicleID, @VehicleName)"

        ' Opens a connection for this statement alone, closing it when the statement finishes.
        modDatabase.SQLCEExecuteSQLStatement( _
            strSQL, _
            modDatabase.SQLCECreateParameter("@VehicleID", intVehicleID), _
            modDatabase.SQLCECreateParameter("@VehicleName", strVehicleName) _
        )
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Sub Insert( _
        ByVal scConnection As SqlCeConnection, _
        ByVal intVehicleID As Int32, _
        ByVal strVehicleName As String _
    )
        Dim strSQL As String = "INSERT INTO [Vehicle] ([VehicleID], [VehicleName]) VALUES (@VehicleID, @VehicleName)"

        modDatabase.SQLCEExecuteSQLStatement( _
            strSQL, _
            scConnection, _
            modDatabase.SQLCECreateParameter("@VehicleID", intVehicleID), _
            modDatabase.SQLCECreateParameter("@VehicleName", strVehicleName) _
        )
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Function SelectDataTable( _
        ByVal ParamArray aspParams As SqlCeParameter() _
    ) As DataTable
        ' Each parameter adds one filter, so SelectDataTable(SQLCECreateParameter("@VehicleName",
        ' "Van")) runs "SELECT [VehicleID], [VehicleName] FROM [Vehicle] WHERE [VehicleName] =
        ' @VehicleName". With no parameters it returns every row. The returned DataTable is named
        ' Vehicle.
        Return modDatabase.SQLCEReturnDataTable( _
            "Vehicle", _
            "SELECT [VehicleID], [VehicleName] FROM [Vehicle]" & modDatabase.SQLCECreateWhere(aspParams), _
            aspParams _
        )
    End Function

    <DebuggerStepThrough()> _
    Public Shared Function SelectDataTable( _
        ByVal scConnection As SqlCeConnection, _
        ByVal ParamArray aspParams As SqlCeParameter() _
    ) As DataTable
        Return modDatabase.SQLCEReturnDataTable( _
            "Vehicle", _
            "SELECT [VehicleID], [VehicleName] FROM [Vehicle]" & modDatabase.SQLCECreateWhere(aspParams), _
            scConnection, _
            aspParams _
        )
    End Function

    <DebuggerStepThrough()> _
    Public Shared Sub Update( _
        ByVal intVehicleID As Int32, _
        ByVal ParamArray aspParams As SqlCeParameter() _
    )
        ' The SET list comes only from aspParams, so callers pass at least one column parameter,
        ' and SQLCEAddParam appends @VehicleID after them. Example: Update(5,
        ' SQLCECreateParameter("@VehicleName", "Truck")) runs "UPDATE [Vehicle] SET [VehicleName]
        ' = @VehicleName WHERE [VehicleID] = @VehicleID" with @VehicleName first and @VehicleID
        ' second.
        Dim strSQL As String = "UPDATE [Vehicle]" & modDatabase.SQLCECreateSet(aspParams) & " WHERE [VehicleID] = @VehicleID"

        modDatabase.SQLCEExecuteSQLStatement( _
            strSQL, _
            modDatabase.SQLCEAddParam( _
                aspParams, _
                modDatabase.SQLCECreateParameter("@VehicleID", intVehicleID) _
            ) _
        )
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Sub Update( _
        ByVal scConnection As SqlCeConnection, _
        ByVal intVehicleID As Int32, _
        ByVal ParamArray aspParams As SqlCeParameter() _
    )
        ' Same statement as the other Update, but run on the caller's connection, which stays open
        ' afterwards.
        Dim strSQL As String = "UPDATE [Vehicle]" & modDatabase.SQLCECreateSet(aspParams) & " WHERE [VehicleID] = @VehicleID"

        modDatabase.SQLCEExecuteSQLStatement( _
            strSQL, _
            scConnection, _
            modDatabase.SQLCEAddParam( _
                aspParams, _
                modDatabase.SQLCECreateParameter("@VehicleID", intVehicleID) _
            ) _
        )
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Sub Delete( _
        ByVal intVehicleID As Int32 _
    )
        ' An ID with no matching row deletes nothing and raises no error.
        Dim strSQL As String = "DELETE FROM [Vehicle] WHERE VehicleID = @VehicleID"

        modDatabase.SQLCEExecuteSQLStatement( _
            strSQL, _
            modDatabase.SQLCECreateParameter("@VehicleID", intVehicleID) _
        )
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Sub Delete( _
        ByVal scConnection As SqlCeConnection, _
        ByVal intVehicleID As Int32 _
    )
        Dim strSQL As String = "DELETE FROM [Vehicle] WHERE VehicleID = @VehicleID"

        modDatabase.SQLCEExecuteSQLStatement( _
            strSQL, _
            scConnection, _
            modDatabase.SQLCECreateParameter("@VehicleID", intVehicleID) _
        )
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Sub Clear()
        ' Removes every row but keeps the table and its schema.
        modDatabase.SQLCEExecuteSQLStatement("DELETE FROM [Vehicle]")
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Sub Clear(ByVal scConnection As SqlCeConnection)
        modDatabase.SQLCEExecuteSQLStatement("DELETE FROM [Vehicle]", scConnection)
    End Sub

End Class
