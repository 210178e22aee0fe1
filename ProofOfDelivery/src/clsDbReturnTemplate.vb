' Maps the ReturnTemplate table, a keyed list of template texts, to parameterised SQL run through
' the shared SQLCE helpers. Each operation has a stand-alone overload and one that runs on a
' caller-supplied connection. Unlike Picture and Returns, rows here take their key from the
' caller.
Imports System.Data.SqlServerCe

Public Class clsDbReturnTemplate
    ''' <summary>
    ''' TemplateID is a primary key without IDENTITY, so the database assigns nothing and the
    ''' caller's value is stored as given.
    ''' </summary>
    Friend Shared ReadOnly Property TableDescription() As Table
        Get
            TableDescription = New Table("ReturnTemplate" _
                            , New Field("TemplateID", "INT", False, "PRIMARY KEY") _
                            , New Field("TemplateText", "NVARCHAR(200)", False) _
            )
        End Get
    End Property

#Region "Insert Stored Procedure"
    ''' <summary>
    ''' Returns nothing, since the caller already knows the key. Inserting a TemplateID that already
    ''' exists violates the primary key.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Sub Insert(ByVal intTemplateID As Integer, ByVal strTemplateText As String)
        SQLCEExecuteSQLStatement("INSERT INTO [ReturnTemplate] ([TemplateID], [TemplateText]) VALUES (@TemplateID, @TemplateText)", SQLCECreateParameter("@TemplateID", intTemplateID), SQLCECreateParameter("@TemplateText", strTemplateText))
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Sub Insert(ByVal scConnection As SqlCeConnection, ByVal intTemplateID As Integer, ByVal strTemplateText As String)
        SQLCEExecuteSQLStatement("INSERT INTO [ReturnTemplate] ([TemplateID], [TemplateText]) VALUES (@TemplateID, @TemplateText)", scConnection, SQLCECreateParameter("@TemplateID", intTemplateID), SQLCECreateParameter("@TemplateText", strTemplateText))
    End Sub
#End Region

#Region "Select Stored Procedures"
    ''' <summary>
    ''' The same parameter array feeds SQLCECreateWhere and the binding, so the filter text and its
    ''' values stay in step.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Function SelectDataTable(ByVal ParamArray aspParams() As SqlCeParameter) As DataTable
        SelectDataTable = SQLCEReturnDataTable("ReturnTemplate", "SELECT [TemplateID], [TemplateText] FROM [ReturnTemplate]" & SQLCECreateWhere(aspParams), aspParams)
    End Function

    <DebuggerStepThrough()> _
    Public Shared Function SelectDataTable(ByVal scConnection As SqlCeConnection, ByVal ParamArray aspParams() As SqlCeParameter) As DataTable
        SelectDataTable = SQLCEReturnDataTable("ReturnTemplate", "SELECT [TemplateID], [TemplateText] FROM [ReturnTemplate]" & SQLCECreateWhere(aspParams), scConnection, aspParams)
    End Function
#End Region

#Region "Update Stored Procedures"
    <DebuggerStepThrough()> _
    Public Shared Sub Update(ByVal intTemplateID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)
        SQLCEExecuteSQLStatement("UPDATE [ReturnTemplate]" & SQLCECreateSet(aspParams) & " WHERE [TemplateID] = @TemplateID", SQLCEAddParam(aspParams, SQLCECreateParameter("@TemplateID", intTemplateID)))
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Sub Update(ByVal scConnection As SqlCeConnection, ByVal intTemplateID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)
        SQLCEExecuteSQLStatement("UPDATE [ReturnTemplate]" & SQLCECreateSet(aspParams) & " WHERE [TemplateID] = @TemplateID", scConnection, SQLCEAddParam(aspParams, SQLCECreateParameter("@TemplateID", intTemplateID)))
    End Sub
#End Region

#Region "Delete Stored Procedure"
    ''' <summary>
    ''' Deletes the one template with this key. An ID with no row deletes nothing.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Sub Delete(ByVal intTemplateID As Integer)
        SQLCEExecuteSQLStatement("DELETE FROM [ReturnTemplate] WHERE TemplateID = @TemplateID", SQLCECreateParameter("@TemplateID", intTemplateID))
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Sub Delete(ByVal scConnection As SqlCeConnection, ByVal intTemplateID As Integer)
        SQLCEExecuteSQLStatement("DELETE FROM [ReturnTemplate] WHERE TemplateID = @TemplateID", scConnection, SQLCECreateParameter("@TemplateID", intTemplateID))
    End Sub
#End Region

#Region "Clear Stored Procedure"
    ''' <summary>
    ''' Deletes every template row.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Sub Clear()
        SQLCEExecuteSQLStatement("DELETE FROM [ReturnTemplate]")
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Sub Clear(ByVal scConnection As SqlCeConnection)
        SQLCEExecuteSQLStatement("DELETE FROM [ReturnTemplate]", scConnection)
    End Sub
#End Region

End Class
