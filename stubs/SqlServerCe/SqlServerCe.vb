' Stand-in for System.Data.SqlServerCe (SQL Server Compact, the device's local database), which is
' not served for Mono. It hands every statement on to SQLite through Mono.Data.Sqlite; the .sdf
' file is an SQLite file. Only the SQL Server CE forms the program uses are translated.
Imports System.Data
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.SqlServerCe

    Public Class SqlCeException
        Inherits Exception

        Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class SqlCeEngine
        Implements IDisposable

        Private m_strFile As String

        Public Sub New(ByVal connectionString As String)
            m_strFile = SqlCeConnection.DataSource(connectionString)
        End Sub

        Public Sub CreateDatabase()
            If File.Exists(m_strFile) Then Throw New SqlCeException("The database file already exists: " & m_strFile)
            SqliteConnection.CreateFile(m_strFile)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SqlCeConnection
        Implements IDisposable

        Private m_strFile As String
        Friend Sqlite As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            m_strFile = DataSource(connectionString)
        End Sub

        ''' <summary>The path of "Data Source = path".</summary>
        Friend Shared Function DataSource(ByVal connectionString As String) As String
            ' The path is everything after the first "=", trimmed, so any further keyword stays
            ' part of it; SQL Server CE parses each keyword separately.
            Return connectionString.Substring(connectionString.IndexOf("="c) + 1).Trim()
        End Function

        Public ReadOnly Property State() As ConnectionState
            Get
                If Sqlite Is Nothing Then Return ConnectionState.Closed
                Return Sqlite.State
            End Get
        End Property

        Public Sub Open()
            If Not File.Exists(m_strFile) Then Throw New SqlCeException("The database file cannot be found: " & m_strFile)
            Sqlite = New SqliteConnection("Data Source=" & m_strFile)
            Sqlite.Open()
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Dispose()
            Sqlite = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class SqlCeParameter
        Public Property ParameterName As String
        Public Property Value As Object
        ''' <summary>
        ''' Never read: CreateSqlite binds only the name and value, so values are not converted to
        ''' this type as they are in SQL Server CE.
        ''' </summary>
        Public Property SqlDbType As SqlDbType

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Sub New(ByVal name As String, ByVal type As SqlDbType)
            ParameterName = name
            SqlDbType = type
        End Sub
    End Class

    Public Class SqlCeParameterCollection
        Inherits List(Of SqlCeParameter)

        Public Overloads Function Add(ByVal parameter As SqlCeParameter) As SqlCeParameter
            MyBase.Add(parameter)
            Return parameter
        End Function

        Public Overloads Function Add(ByVal name As String, ByVal type As SqlDbType) As SqlCeParameter
            Return Add(New SqlCeParameter(name, type))
        End Function
    End Class

    Public Class SqlCeCommand
        Implements IDisposable

        ' The SQL Server CE forms that SQLite writes otherwise; everything else passes as written.
        Private Shared ReadOnly s_dctStatements As New Dictionary(Of String, String) From {
            {"SELECT @@IDENTITY", "SELECT last_insert_rowid()"},
            {"SELECT COUNT(*) FROM [information_schema].[tables] WHERE [TABLE_TYPE] = 'TABLE' AND [TABLE_NAME] = @TableName",
             "SELECT COUNT(*) FROM sqlite_master WHERE type = 'table' AND name = @TableName"},
            {"SELECT INDEX_NAME, COLUMN_NAME FROM INFORMATION_SCHEMA.INDEXES WHERE PRIMARY_KEY = 1 AND TABLE_NAME = @TableName",
             "SELECT 'PK_' || @TableName AS INDEX_NAME, name AS COLUMN_NAME FROM pragma_table_info(@TableName) WHERE pk > 0"}}
        Private Shared ReadOnly s_rxIdentity As New Regex("\bINT( NOT NULL| NULL)? PRIMARY KEY IDENTITY\b")

        Public Property CommandText As String
        Public Property Connection As SqlCeConnection
        ''' <summary>
        ''' Never read: every command runs as SQL text, while SQL Server CE opens a table by name
        ''' under TableDirect.
        ''' </summary>
        Public Property CommandType As CommandType = CommandType.Text
        Public ReadOnly Property Parameters As New SqlCeParameterCollection

        Public Sub New(ByVal commandText As String, ByVal connection As SqlCeConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        Private Function CreateSqlite() As SqliteCommand
            Dim strSQL As String = Nothing
            If Not s_dctStatements.TryGetValue(CommandText, strSQL) Then
                strSQL = s_rxIdentity.Replace(CommandText, "INTEGER$1 PRIMARY KEY AUTOINCREMENT")
            End If
            Dim scCommand As New SqliteCommand(strSQL, Connection.Sqlite)
            For Each pParam As SqlCeParameter In Parameters
                scCommand.Parameters.Add(New SqliteParameter(pParam.ParameterName, If(pParam.Value, DBNull.Value)))
            Next
            Return scCommand
        End Function

        ' The SQLite command is disposed with the call, or with the reader it returns.
        Private Function Run(Of T)(ByVal fnWork As Func(Of SqliteCommand, T), ByVal blnKeep As Boolean) As T
            Dim scCommand As SqliteCommand = CreateSqlite()
            Try
                Return fnWork(scCommand)
            Catch ex As SqliteException
                blnKeep = False
                Throw New SqlCeException(ex.Message, ex)
            Finally
                If Not blnKeep Then scCommand.Dispose()
            End Try
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Run(Function(c) c.ExecuteNonQuery(), False)
        End Function

        Public Function ExecuteScalar() As Object
            Return Run(Function(c) c.ExecuteScalar(), False)
        End Function

        Public Function ExecuteReader() As SqlCeDataReader
            Return Run(Function(c) New SqlCeDataReader(c), True)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SqlCeDataReader
        Implements IDisposable

        Private m_scCommand As SqliteCommand
        Private m_drReader As SqliteDataReader

        Friend Sub New(ByVal command As SqliteCommand)
            m_scCommand = command
            m_drReader = command.ExecuteReader()
        End Sub

        Public Function Read() As Boolean
            Return m_drReader.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Dim intColumn As Integer = m_drReader.GetOrdinal(name)
                Return ToColumnType(m_drReader.GetValue(intColumn), ColumnType(intColumn))
            End Get
        End Property

        ''' <summary>The .NET type of a column by its declared SQL Server CE type.</summary>
        Friend Function ColumnType(ByVal intColumn As Integer) As Type
            Dim strType As String = m_drReader.GetDataTypeName(intColumn).ToUpperInvariant()
            If strType.StartsWith("INT") Then Return GetType(Integer)
            If strType = "BIT" Then Return GetType(Boolean)
            If strType = "MONEY" Then Return GetType(Decimal)
            If strType = "DATETIME" Then Return GetType(Date)
            If strType = "FLOAT" Then Return GetType(Double)
            If strType.StartsWith("NVARCHAR") Then Return GetType(String)
            If strType = "IMAGE" OrElse strType.Contains("BINARY") Then Return GetType(Byte())
            Return m_drReader.GetFieldType(intColumn)
        End Function

        Friend Shared Function ToColumnType(ByVal objValue As Object, ByVal tType As Type) As Object
            If objValue Is DBNull.Value OrElse tType.IsInstanceOfType(objValue) Then Return objValue
            Return Convert.ChangeType(objValue, tType, Globalization.CultureInfo.InvariantCulture)
        End Function

        Friend Function Fill(ByVal dtTable As DataTable) As Integer
            For intColumn As Integer = 0 To m_drReader.FieldCount - 1
                ' Columns are always added, so a name the table already has throws, and the rows
                ' stay Added. A SQL Server CE adapter reuses such columns and leaves the rows
                ' Unchanged.
                dtTable.Columns.Add(m_drReader.GetName(intColumn), ColumnType(intColumn))
            Next
            Dim intRows As Integer
            While m_drReader.Read()
                Dim aobjValues(m_drReader.FieldCount - 1) As Object
                For intColumn As Integer = 0 To aobjValues.Length - 1
                    aobjValues(intColumn) = ToColumnType(m_drReader.GetValue(intColumn), dtTable.Columns(intColumn).DataType)
                Next
                dtTable.Rows.Add(aobjValues)
                intRows += 1
            End While
            Return intRows
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            m_drReader.Dispose()
            m_scCommand.Dispose()
        End Sub
    End Class

    Public Class SqlCeDataAdapter
        Implements IDisposable

        Private m_scCommand As SqlCeCommand

        Public Sub New(ByVal command As SqlCeCommand)
            m_scCommand = command
        End Sub

        Public Function Fill(ByVal dtTable As DataTable) As Integer
            ' The connection must already be open; a SQL Server CE adapter opens a closed one for
            ' the fill and closes it after.
            Using drReader As SqlCeDataReader = m_scCommand.ExecuteReader()
                Return drReader.Fill(dtTable)
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
