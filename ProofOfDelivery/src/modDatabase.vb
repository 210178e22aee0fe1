' Owns the on-device SQL Server Compact database file and the helpers the table classes use to
' reach it. At startup CheckDatabase makes sure the file exists, either by restoring it from the
' backup folder or by creating an empty one. It then runs modUpgrade.CheckTable for each table
' description under the shared database lock and copies the checked file over the backup.
' Overloads without a connection open one through SQLCEConnect, run a single statement and close
' it, while overloads taking a connection leave it open for the caller. SQLCECreateWhere and
' SQLCECreateSet turn parameter names into column names, so a parameter's name doubles as its
' column.
Imports System.Data.SqlServerCe
Imports System.IO

Friend Module modDatabase

    ''' <summary>
    ''' Order matters here. The file must exist before the schema check opens it, and the backup is
    ''' refreshed only after the check, so the backup holds the upgraded schema. If the main file is
    ''' missing but a backup exists, the backup is restored rather than an empty database created,
    ''' which keeps earlier data.
    ''' </summary>
    Public Sub CheckDatabase()
        Dim fNormal As FileInfo = New FileInfo(DatabaseFile)
        Dim fBackup As FileInfo = New FileInfo(BackupDatabaseFile)

        ' Check if normal database file exists
        If fNormal.Exists = False Then
            If fBackup.Exists = True Then
                ' Restore database from the backup file
                File.Copy(fBackup.FullName, fNormal.FullName, True)
            Else
                ' Create new database file
                modDatabase.SQLCECreateDatabase()
            End If
        End If

        ' Check that the current database schema matches the latest version
        SyncLock g_objDatabaseLockObj
            ' One connection serves every table check and is closed once at the end; Using
            ' disposes it even if a check throws.
            Using scConnection As SqlCeConnection = modDatabase.SQLCEConnect()
                ' Tables are checked in this fixed order. A table that does not exist yet is
                ' created, and any other is reshaped to match its description.
                modUpgrade.CheckTable(clsDbEmployee.TableDescription, scConnection)
                modUpgrade.CheckTable(clsDbVehicle.TableDescription, scConnection)
                modUpgrade.CheckTable(clsDbOrder.TableDescription, scConnection)
                modUpgrade.CheckTable(clsDbDeliveryEvent.TableDescription, scConnection)
                modUpgrade.CheckTable(clsDbDeliveryItems.TableDescription, scConnection)
                modUpgrade.CheckTable(clsDbPicture.TableDescription, scConnection)
                modUpgrade.CheckTable(clsDbPaymentType.TableDescription, scConnection)
                modUpgrade.CheckTable(clsDbGps.TableDescription, scConnection)
                modUpgrade.CheckTable(clsDbReturns.TableDescription, scConnection)
                modUpgrade.CheckTable(clsDbReturnTemplate.TableDescription, scConnection)
                scConnection.Close()
            End Using
        End SyncLock

        ' Create/update backup copy of database
        If fBackup.Directory.Exists = False Then fBackup.Directory.Create()
        ' Reached only when every table check succeeds, since an exception above skips it. The
        ' previous backup is overwritten.
        File.Copy(fNormal.FullName, fBackup.FullName, True)
    End Sub

    Public ReadOnly Property BackupDatabaseFile() As String
        Get
            Return Path.Combine(modGeneral.GetBackupFolder, "database.sdf")
        End Get
    End Property

    Public ReadOnly Property DatabaseFile() As String
        Get
            Return Path.Combine(modGeneral.GetAppFolder, "database.sdf")
        End Get
    End Property

    Public ReadOnly Property ConnectionString() As String
        Get
            Return "Data Source = " & DatabaseFile
        End Get
    End Property

    ''' <summary>
    ''' Turns one row into key/value entries in column order, each keyed by its column name. The row
    ''' is read by position, so it must have the same column layout as dtTable. DBNull values are
    ''' passed through as they are.
    ''' </summary>
    Friend Function DataRowToArray(ByVal drRow As DataRow, ByVal dtTable As DataTable) As DeliverySyncService.DataEntry()
        Dim listItems As List(Of DeliverySyncService.DataEntry) = New List(Of DeliverySyncService.DataEntry)

        For Counter As Integer = 0 To dtTable.Columns.Count - 1
            listItems.Add( _
                New DeliverySyncService.DataEntry With { _
                    .Key = dtTable.Columns(Counter).ColumnName, _
                    .Value = drRow(Counter) _
                } _
            )
        Next

        Return listItems.ToArray
    End Function

#Region "SQLCE"

    Public Function SQLCEGetTableExists(ByVal strTable As String, ByVal scConnection As SqlCeConnection) As Boolean
        ' Counts user tables with the given name in the schema catalog. ExecuteScalar returns that
        ' count, so any value above zero means the table exists.
        Dim strSQL As String = "SELECT COUNT(*) FROM [information_schema].[tables] WHERE [TABLE_TYPE] = 'TABLE' AND [TABLE_NAME] = @TableName"

        Dim varValue As Object

        Using scCommand As SqlCeCommand = New SqlCeCommand(strSQL, scConnection)
            scCommand.CommandType = CommandType.Text

            scCommand.Parameters.Add(modDatabase.SQLCECreateParameter("@TableName", SqlDbType.NVarChar, strTable))

            varValue = scCommand.ExecuteScalar()
        End Using

        Return CType(varValue, Integer) > 0
    End Function

    Public Function SQLCEDescribeTable(ByVal strTable As String, ByVal scConnection As SqlCeConnection) As Dictionary(Of String, DataColumn)
        Dim dcResults As Dictionary(Of String, DataColumn) = New Dictionary(Of String, DataColumn)
        ' WHERE 1 = 0 returns no rows, but Fill still creates the result columns, so the DataTable
        ' carries only the table's column schema, keyed here by column name.
        Dim strSQL As String = "SELECT * FROM [" & strTable & "] WHERE 1 = 0"

        Dim dtSchema As DataTable
        Dim dcColumn As DataColumn

        Using scCommand As SqlCeCommand = New SqlCeCommand(strSQL, scConnection)
            scCommand.CommandType = CommandType.Text

            Using scDataAdapter As SqlCeDataAdapter = New SqlCeDataAdapter(scCommand)
                dtSchema = New DataTable
                scDataAdapter.Fill(dtSchema)
                For Each dcColumn In dtSchema.Columns
                    dcResults.Add(dcColumn.ColumnName, dcColumn)
                Next

                Return dcResults
            End Using
        End Using
    End Function

    Public Function SQLCEGetTableColumns(ByVal strTable As String, ByVal scConnection As SqlCeConnection) As List(Of String)
        Dim lstResults As List(Of String) = New List(Of String)
        ' Same empty query as SQLCEDescribeTable, keeping only the column names in table order.
        Dim strSQL As String = "SELECT * FROM [" & strTable & "] WHERE 1 = 0"

        Dim dtSchema As DataTable
        Dim dcColumn As DataColumn

        Using scCommand As SqlCeCommand = New SqlCeCommand(strSQL, scConnection)
            scCommand.CommandType = CommandType.Text

            Using scDataAdapter As SqlCeDataAdapter = New SqlCeDataAdapter(scCommand)
                dtSchema = New DataTable
                scDataAdapter.Fill(dtSchema)
                For Each dcColumn In dtSchema.Columns
                    lstResults.Add(dcColumn.ColumnName)
                Next

                Return lstResults
            End Using
        End Using
    End Function

    Public Function SQLCEGetTablePrimaryKey(ByVal strTable As String, ByVal scConnection As SqlCeConnection) As String()
        Dim strSQL As String = "SELECT INDEX_NAME, COLUMN_NAME FROM INFORMATION_SCHEMA.INDEXES WHERE PRIMARY_KEY = 1 AND TABLE_NAME = @TableName"

        Using scCommand As SqlCeCommand = New SqlCeCommand(strSQL, scConnection)
            scCommand.CommandType = CommandType.Text
            scCommand.Parameters.Add("@TableName", SqlDbType.NVarChar).Value = strTable

            Using scReader As SqlCeDataReader = scCommand.ExecuteReader
                ' Only the first row is read, so the result is {column name, index name} for one
                ' key column. It is an empty array when the table has no primary key, and
                ' modUpgrade tests for length 2.
                If scReader.Read Then
                    Return New String() {CType(scReader.Item("COLUMN_NAME"), String), CType(scReader.Item("INDEX_NAME"), String)}
                Else
                    Return New String() {}
                End If
            End Using
        End Using
    End Function

    Public Sub SQLCEAddColumn(ByVal strTable As String, ByVal strColumn As String, ByVal strDescription As String, ByVal scConnection As SqlCeConnection)
        ' strDescription is appended as given, for example "INT NULL" or "INT NOT NULL PRIMARY
        ' KEY".
        Dim strSQL As String = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] " & strDescription

        Using scCommand As SqlCeCommand = New SqlCeCommand(strSQL, scConnection)
            scCommand.CommandType = CommandType.Text
            scCommand.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub SQLCEDropColumn(ByVal strTable As String, ByVal strColumn As String, ByVal scConnection As SqlCeConnection)
        Dim strSQL As String = "ALTER TABLE [" & strTable & "] DROP COLUMN [" & strColumn & "] "

        Using scCommand As SqlCeCommand = New SqlCeCommand(strSQL, scConnection)
            scCommand.CommandType = CommandType.Text
            scCommand.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub SQLCEDropConstraint(ByVal strTable As String, ByVal strConstraint As String, ByVal scConnection As SqlCeConnection)
        Dim strSQL As String = "ALTER TABLE [" & strTable & "] DROP CONSTRAINT [" & strConstraint & "] "

        Using scCommand As SqlCeCommand = New SqlCeCommand(strSQL, scConnection)
            scCommand.CommandType = CommandType.Text
            scCommand.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub SQLCEDropTable(ByVal strTable As String, ByVal scConnection As SqlCeConnection)
        Dim strSQL As String = "DROP TABLE [" & strTable & "]"

        Using scCommand As SqlCeCommand = New SqlCeCommand(strSQL, scConnection)
            scCommand.CommandType = CommandType.Text
            scCommand.ExecuteNonQuery()
        End Using
    End Sub

    <DebuggerStepThrough()> _
    Public Function SQLCEConnect() As SqlCeConnection
        Dim scConnection As SqlCeConnection = Nothing

        ' Returns an open connection that the caller owns and must dispose. If opening fails, the
        ' half-made connection is closed and disposed here, and Throw rethrows the original
        ' exception with its stack intact.
        Try
            scConnection = New SqlCeConnection(ConnectionString)
            scConnection.Open()
        Catch ex As Exception
            If scConnection IsNot Nothing Then
                ' ConnectionState is a flag enumeration, so this tests the Open bit.
                If scConnection.State And ConnectionState.Open Then
                    scConnection.Close()
                End If
                scConnection.Dispose()
                scConnection = Nothing
            End If
            Throw
        End Try

        Return scConnection
    End Function

    <DebuggerStepThrough()> _
    Public Sub SQLCECreateDatabase()
        Dim scEngine As SqlCeEngine = Nothing

        Try
            ' Builds the same path as DatabaseFile. When the file is missing, its folder is
            ' created first so the engine can write there; an existing file is left untouched.
            Dim fFile As FileInfo = New FileInfo(Path.Combine(modGeneral.GetAppFolder, "database.sdf"))

            If fFile.Exists = False Then
                Directory.CreateDirectory(fFile.DirectoryName)
                scEngine = New SqlCeEngine("Data Source = " & fFile.FullName)
                scEngine.CreateDatabase()
            End If
        Catch ex As SqlCeException
            Throw
        Finally
            ' The engine is disposed whether or not creation succeeded.
            If scEngine IsNot Nothing Then
                scEngine.Dispose()
            End If
        End Try
    End Sub

    <DebuggerStepThrough()> _
    Public Sub SQLCEExecuteSQLStatement(ByVal strSQL As String, ByVal ParamArray aspParams() As SqlCeParameter)
        ' Opens a connection for this one statement; Using closes and disposes it even when the
        ' statement throws.
        Using scConnection As SqlCeConnection = SQLCEConnect()
            SQLCEExecuteSQLStatement(strSQL, scConnection, aspParams)
            scConnection.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Runs on the caller's connection and leaves it open.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Sub SQLCEExecuteSQLStatement(ByVal strSQL As String, ByVal scConnection As SqlCeConnection, ByVal ParamArray aspParams() As SqlCeParameter)
        Using scCommand As SqlCeCommand = SQLCECreateCommand(strSQL, scConnection, aspParams)
            scCommand.ExecuteNonQuery()
        End Using
    End Sub

    <DebuggerStepThrough()> _
    Public Function SQLCEReturnScalar(ByVal strSQL As String, ByVal scConnection As SqlCeConnection, ByVal ParamArray aspParams() As SqlCeParameter) As Object
        Using scCommand As SqlCeCommand = SQLCECreateCommand(strSQL, scConnection, aspParams)
            ' ExecuteScalar returns the first column of the first row, or Nothing when the query
            ' returns no rows.
            Return scCommand.ExecuteScalar()
        End Using
    End Function

    <DebuggerStepThrough()> _
    Public Function SQLCEReturnDataTable(ByVal strTableName As String, ByVal strSQL As String, ByVal aspParams() As SqlCeParameter) As DataTable
        Using scConnection As SqlCeConnection = SQLCEConnect()
            ' Assigning to the function name sets the return value, which lets the connection be
            ' closed before the function exits.
            SQLCEReturnDataTable = SQLCEReturnDataTable(strTableName, strSQL, scConnection, aspParams)
            scConnection.Close()
        End Using
    End Function

    ''' <summary>
    ''' The table is named strTableName. Runs on the caller's connection and leaves it open.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Function SQLCEReturnDataTable(ByVal strTableName As String, ByVal strSQL As String, ByVal scConnection As SqlCeConnection, ByVal aspParams() As SqlCeParameter) As DataTable
        Dim dtTable As New DataTable(strTableName)

        Using scCommand As SqlCeCommand = SQLCECreateCommand(strSQL, scConnection, aspParams)
            Using scDataAdapter As SqlCeDataAdapter = New SqlCeDataAdapter(scCommand)
                ' The connection is already open, so Fill leaves it open. Rows land in a table
                ' named strTableName, which callers see as its TableName.
                scDataAdapter.Fill(dtTable)
            End Using
        End Using

        Return dtTable
    End Function

    Private Function SQLCECreateCommand(ByVal strSQL As String, ByVal scConnection As SqlCeConnection, ByVal aspParams() As SqlCeParameter) As SqlCeCommand
        ' The returned command belongs to the caller, which disposes it. Parameters are attached
        ' in array order.
        Dim scCommand As SqlCeCommand = New SqlCeCommand(strSQL, scConnection)
        scCommand.CommandType = CommandType.Text

        For Each paramItem As SqlCeParameter In aspParams
            scCommand.Parameters.Add(paramItem)
        Next

        Return scCommand
    End Function

    <DebuggerStepThrough()> _
    Public Function SQLCECreateParameter( _
        ByVal strName As String, _
        ByVal sdtType As SqlDbType, _
        ByVal objValue As Object _
    ) As SqlCeParameter
        Dim sceResult As SqlCeParameter = New SqlCeParameter(strName, sdtType)

        ' ADO.NET sends NULL only for DBNull.Value, so Nothing is mapped to it here.
        If objValue Is Nothing Then
            sceResult.Value = DBNull.Value
        Else
            sceResult.Value = objValue
        End If

        Return sceResult
    End Function

    ''' <summary>
    ''' Without an explicit type, the provider infers the column type from the value's runtime type.
    ''' Nothing becomes DBNull.Value, as in the typed overload.
    ''' </summary>
    Public Function SQLCECreateParameter(ByVal strName As String, ByVal objValue As Object) As SqlCeParameter
        If objValue Is Nothing Then
            Return New SqlCeParameter(strName, DBNull.Value)
        Else
            Return New SqlCeParameter(strName, objValue)
        End If
    End Function

    <DebuggerStepThrough()> _
    Public Function SQLCECreateWhere(ByVal ParamArray aspParams() As SqlCeParameter) As String
        Dim lstConditions As New List(Of String)
        Dim paramItem As SqlCeParameter

        ' Each parameter name must start with '@', and the rest is used as a bracketed column
        ' name. Example: "@VehicleID" gives "[VehicleID] = @VehicleID", and a DBNull value gives
        ' "[VehicleID] IS NULL", since nothing equals NULL. Two parameters are joined with AND. An
        ' empty list returns "", which leaves the query unfiltered.
        For Each paramItem In aspParams
            If paramItem.ParameterName.StartsWith("@") = False Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & paramItem.ParameterName)
            End If
            ' DBNull.Value is a single shared instance, so this reference test catches every
            ' parameter built from Nothing by SQLCECreateParameter.
            If paramItem.Value Is DBNull.Value Then
                lstConditions.Add("[" & paramItem.ParameterName.Substring(1) & "] IS NULL")
            Else
                lstConditions.Add("[" & paramItem.ParameterName.Substring(1) & "] = " & paramItem.ParameterName)
            End If
        Next

        If lstConditions.Count > 0 Then
            Return " WHERE " & String.Join(" AND ", lstConditions.ToArray)
        Else
            Return ""
        End If
    End Function

    <DebuggerStepThrough()> _
    Public Function SQLCECreateSet(ByVal ParamArray aspParams() As SqlCeParameter) As String
        Dim lstConditions As New List(Of String)
        Dim paramItem As SqlCeParameter

        For Each paramItem In aspParams
            If paramItem.ParameterName.StartsWith("@") = False Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & paramItem.ParameterName)
            End If
            ' Unlike SQLCECreateWhere there is no IS NULL case, because "[col] = @col" with a
            ' DBNull value stores NULL. Two parameters give " SET [A] = @A, [B] = @B", and none
            ' gives an empty string.
            lstConditions.Add("[" & paramItem.ParameterName.Substring(1) & "] = " & paramItem.ParameterName)
        Next

        If lstConditions.Count > 0 Then
            Return " SET " & String.Join(", ", lstConditions.ToArray)
        Else
            Return ""
        End If
    End Function

    <DebuggerStepThrough()> _
    Public Function SQLCEAddParam(ByVal aspParams() As SqlCeParameter, ByVal ParamArray aspParams2() As SqlCeParameter) As SqlCeParameter()
        Dim lstResult As New List(Of SqlCeParameter)

        ' Returns a new array with aspParams first and aspParams2 after, so an update's key
        ' parameter follows its SET parameters.
        lstResult.AddRange(aspParams)
        lstResult.AddRange(aspParams2)

        Return lstResult.ToArray
    End Function

#End Region

End Module
