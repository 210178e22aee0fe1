''' <summary>
''' Brings each table in the local database into line with a description built in code from Table
''' and Field objects. CheckTable creates a missing table from its description, or reshapes an
''' existing one. When reshaping, columns not in the description are dropped, a column that lost its
''' primary key role is dropped and added back, and missing columns are added. When a missing column
''' must carry a primary key, the whole table is dropped and recreated instead, losing its rows. All
''' work runs on the connection the caller passes in.
''' </summary>
Friend Module modUpgrade

    Friend Sub CheckTable(ByVal tTable As Table, ByVal scConnection As SqlServerCe.SqlCeConnection)
        If modDatabase.SQLCEGetTableExists(tTable.Name, scConnection) = False Then
            CreateTable(tTable, scConnection)
        Else
            AlterTable(tTable, scConnection)
        End If
    End Sub

    Private Sub CreateTable(ByVal tTable As Table, ByVal scConnection As SqlServerCe.SqlCeConnection)
        Dim lstFields As New List(Of String)
        ' Field order in the description sets column order in the new table.
        For Each fDesc As Field In tTable.Fields
            lstFields.Add( _
                    "[" & fDesc.Name & "] " & _
                    fDesc.DataType & " " & _
                    IIf(fDesc.Nullable, "NULL", "NOT NULL") & _
                    IIf(fDesc.Extra.Length > 0, " " & fDesc.Extra, "") & _
                "" _
            )
        Next

        ' Each field becomes "[Name] TYPE NULL|NOT NULL Extra", so the Vehicle description gives
        ' "CREATE TABLE [Vehicle] ([VehicleID] INT NOT NULL PRIMARY KEY,[VehicleName] NVARCHAR(50)
        ' NOT NULL)".
        Dim strSQL As String = _
            "CREATE TABLE [" & tTable.Name & "] (" & _
                String.Join(",", lstFields.ToArray) & _
            ")" & _
        ""

        modDatabase.SQLCEExecuteSQLStatement(strSQL, scConnection)
    End Sub

    Private Sub AlterTable(ByVal tTable As Table, ByVal scConnection As SqlServerCe.SqlCeConnection)
        ' Drop any fields that are not in the current schema;
        ' Create any fields that do not exist but are in the new schema.

        Dim lstColumns As List(Of String) = modDatabase.SQLCEGetTableColumns(tTable.Name, scConnection)
        Dim aPrimaryKey() As String = modDatabase.SQLCEGetTablePrimaryKey(tTable.Name, scConnection)
        Dim lstTempSchema As New List(Of String)
        Dim blnUpdatePrimaryKey As Boolean

        ' Build a list of field names from the new schema
        lstTempSchema.AddRange(From fDesc As Field In tTable.Fields Select fDesc.Name)

        ' Check for fields that exist in the database but not in the new schema
        For Each strName As String In lstColumns
            ' Name matching is case-sensitive, so a column whose stored name differs only in case
            ' from its description is dropped here and added again below.
            If lstTempSchema.Contains(strName) = False Then
                modDatabase.SQLCEDropColumn(tTable.Name, strName, scConnection)
            End If
        Next

        ' Check for indexes that exist in the table but not in the new schema
        If aPrimaryKey.Length = 2 Then
            ' The stored key column is still described but no longer marked PRIMARY KEY, so its
            ' constraint and then the column are dropped, and its data is lost. Removing it from
            ' lstColumns makes the steps below add it back without the key.
            If (From fDesc As Field In tTable.Fields _
                Where fDesc.Name = aPrimaryKey(0) AndAlso Not fDesc.Extra.Contains("PRIMARY KEY")).Count > 0 Then
                modDatabase.SQLCEDropConstraint(tTable.Name, aPrimaryKey(1), scConnection)
                modDatabase.SQLCEDropColumn(tTable.Name, aPrimaryKey(0), scConnection)
                lstColumns.Remove(aPrimaryKey(0))
            End If
        Else
            Debugger.Break()
        End If

        ' Check if the primary key will need to change
        For Each fDesc As Field In tTable.Fields
            ' A described PRIMARY KEY field that is absent from the table forces a full rebuild
            ' instead of a column add.
            If lstColumns.Contains(fDesc.Name) = False Then
                If fDesc.Extra.Contains("PRIMARY KEY") Then
                    blnUpdatePrimaryKey = True
                End If
            End If
        Next

        ' Can't add fields with constraints to SQLCE, it seems.
        ' Work-around: drop and recreate the table when the primary key changes.

        If blnUpdatePrimaryKey Then
            ' Every row in the table is lost here; CreateTable rebuilds it empty from the
            ' description.
            modDatabase.SQLCEDropTable(tTable.Name, scConnection)
            CreateTable(tTable, scConnection)
        Else
            ' Create all fields that exist in the new schema but not in the current schema
            For Each fDesc As Field In tTable.Fields
                If lstColumns.Contains(fDesc.Name) = False Then
                    ' Added columns are NOT NULL only when Extra is set, and otherwise NULL
                    ' whatever the Nullable flag says. Example: Field("Odometer", "INT", False) is
                    ' added as "INT NULL".
                    modDatabase.SQLCEAddColumn( _
                        tTable.Name, _
                        fDesc.Name, _
                        fDesc.DataType & " " & IIf(fDesc.Extra.Length > 0, "NOT NULL " & fDesc.Extra, "NULL"), _
                        scConnection _
                    )
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Names a table and keeps its fields in the order given. Fields returns the stored list
    ''' itself, so edits made through it change this description.
    ''' </summary>
    Friend Class Table
        Private m_strName As String
        Private m_lstFields As List(Of Field)

        Public Sub New(ByVal strName As String, ByVal ParamArray afFields() As Field)
            m_strName = strName
            m_lstFields = New List(Of Field)
            m_lstFields.AddRange(afFields)
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return m_strName
            End Get
        End Property

        Public ReadOnly Property Fields() As List(Of Field)
            Get
                Return m_lstFields
            End Get
        End Property
    End Class

    Friend Class Field
        Private m_strName As String
        Private m_strDataType As String
        Private m_blnNullable As Boolean
        Private m_strExtra As String

        Public Sub New(ByVal strName As String, ByVal strDataType As String, ByVal blnNullable As Boolean)
            m_strName = strName
            m_strDataType = strDataType
            m_blnNullable = blnNullable
            ' Extra defaults to an empty string so that the Length and Contains checks in
            ' CreateTable and AlterTable also work for fields built without it.
            m_strExtra = ""
        End Sub

        ''' <summary>
        ''' Extra is text appended after the null clause, such as "PRIMARY KEY". AlterTable searches
        ''' it for that exact text to find key fields.
        ''' </summary>
        Public Sub New(ByVal strName As String, ByVal strDataType As String, ByVal blnNullable As Boolean, ByVal strExtra As String)
            m_strName = strName
            m_strDataType = strDataType
            m_blnNullable = blnNullable
            m_strExtra = strExtra
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return m_strName
            End Get
        End Property

        Public ReadOnly Property DataType() As String
            Get
                Return m_strDataType
            End Get
        End Property

        Public ReadOnly Property Extra() As String
            Get
                Return m_strExtra
            End Get
        End Property

        Public ReadOnly Property Nullable() As Boolean
            Get
                Return m_blnNullable
            End Get
        End Property
    End Class

End Module
