' Provides shared methods that insert, read, update and delete rows of the local [PaymentType]
' table, which pairs a numeric PaymentTypeID with a short PaymentName. Each operation has one form
' that passes no connection to the SQLCE helpers. A second form runs on a connection the caller
' supplies, so it can be combined with other statements on that connection.
Imports System.Data.SqlServerCe

Public Class clsDbPaymentType

#Region "TableDescription"
    ''' <summary>
    ''' PaymentTypeID is a primary key without IDENTITY, so callers choose the ID themselves and
    ''' Insert returns nothing.
    ''' </summary>
    Friend Shared ReadOnly Property TableDescription() As Table
        Get
            Return New Table("PaymentType", _
                             New Field("PaymentTypeID", "INT", False, "PRIMARY KEY"), _
                             New Field("PaymentName", "NVARCHAR(20)", False) _
                             )
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The caller supplies the ID. Inserting an ID already present is rejected by the primary key
    ''' on that column.
    ''' </summary>
    <DebuggerStepThrough()> _
Public Shared Sub Insert(ByVal intPaymentTypeID As Integer, ByVal strPaymentName As String)

        Const STR_SQLQuery As String = "INSERT INTO [PaymentType] ([PaymentTypeID], [PaymentName]) VALUES (@PaymentTypeID, @PaymentName)"

        SQLCEExecuteSQLStatement(STR_SQLQuery, _
            SQLCECreateParameter("@PaymentTypeID", intPaymentTypeID), _
            SQLCECreateParameter("@PaymentName", strPaymentName))
    End Sub

    ''' <summary>
    ''' Same insert, run on the caller's connection.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Shared Sub Insert(ByVal scConnection As SqlCeConnection, ByVal intPaymentTypeID As Integer, ByVal strPaymentName As String)

        Const STR_SQLQuery As String = "INSERT INTO [PaymentType] ([PaymentTypeID], [PaymentName]) VALUES (@PaymentTypeID, @PaymentName)"

        SQLCEExecuteSQLStatement(STR_SQLQuery, scConnection, _
            SQLCECreateParameter("@PaymentTypeID", intPaymentTypeID), _
            SQLCECreateParameter("@PaymentName", strPaymentName))
    End Sub

    ''' <summary>
    ''' Unlike the order selects, no ORDER BY is applied, so row order is unspecified.
    ''' </summary>
    <DebuggerStepThrough()> _
Public Shared Function SelectDataTable(ByVal ParamArray aspParams() As SqlCeParameter) As DataTable

        Return SQLCEReturnDataTable("PaymentType", "SELECT [PaymentTypeID], [PaymentName] FROM [PaymentType]" & SQLCECreateWhere(aspParams), aspParams)

    End Function

    <DebuggerStepThrough()> _
Public Shared Function SelectDataTable(ByVal scConnection As SqlCeConnection, ByVal ParamArray aspParams() As SqlCeParameter) As DataTable

        Return SQLCEReturnDataTable("PaymentType", "SELECT [PaymentTypeID], [PaymentName] FROM [PaymentType]" & SQLCECreateWhere(aspParams), scConnection, aspParams)

    End Function

    ''' <summary>
    ''' Assigns the columns in aspParams on the row with this PaymentTypeID. The key parameter is
    ''' added only after the SET text is built, so it selects the row and is not assigned.
    ''' </summary>
    <DebuggerStepThrough()> _
Public Shared Sub Update(ByVal intPaymentTypeID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)

        Const STR_SQLQuery As String = "UPDATE [PaymentType]"

        SQLCEExecuteSQLStatement(STR_SQLQuery & SQLCECreateSet(aspParams) & " WHERE [PaymentTypeID] = @PaymentTypeID", SQLCEAddParam(aspParams, SQLCECreateParameter("@PaymentTypeID", intPaymentTypeID)))
    End Sub

    ''' <summary>
    ''' Connection-taking form of Update: same statement, run on scConnection.
    ''' </summary>
    <DebuggerStepThrough()> _
Public Shared Sub Update(ByVal scConnection As SqlCeConnection, ByVal intPaymentTypeID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)

        Const STR_SQLQuery As String = "UPDATE [PaymentType]"

        SQLCEExecuteSQLStatement(STR_SQLQuery & SQLCECreateSet(aspParams) & " WHERE [PaymentTypeID] = @PaymentTypeID", scConnection, SQLCEAddParam(aspParams, SQLCECreateParameter("@PaymentTypeID", intPaymentTypeID)))
    End Sub

    ''' <summary>
    ''' Removes at most one row, since PaymentTypeID is the primary key.
    ''' </summary>
    <DebuggerStepThrough()> _
Public Shared Sub Delete(ByVal intPaymentTypeID As Integer)
        Const STR_SQLQuery As String = "DELETE FROM [PaymentType] WHERE PaymentTypeID = @PaymentTypeID"
        SQLCEExecuteSQLStatement(STR_SQLQuery, SQLCECreateParameter("@PaymentTypeID", intPaymentTypeID))
    End Sub

    <DebuggerStepThrough()> _
Public Shared Sub Delete(ByVal scConnection As SqlCeConnection, ByVal intPaymentTypeID As Integer)
        Const STR_SQLQuery As String = "DELETE FROM [PaymentType] WHERE PaymentTypeID = @PaymentTypeID"
        SQLCEExecuteSQLStatement(STR_SQLQuery, scConnection, SQLCECreateParameter("@PaymentTypeID", intPaymentTypeID))
    End Sub

    ''' <summary>
    ''' Has no WHERE clause, so every payment type is removed.
    ''' </summary>
    <DebuggerStepThrough()> _
Public Shared Sub Clear()

        Const STR_SQLQuery As String = "DELETE FROM [PaymentType]"

        SQLCEExecuteSQLStatement(STR_SQLQuery)
    End Sub

    <DebuggerStepThrough()> _
Public Shared Sub Clear(ByVal scConnection As SqlCeConnection)

        Const STR_SQLQuery As String = "DELETE FROM [PaymentType]"

        SQLCEExecuteSQLStatement(STR_SQLQuery, scConnection)
    End Sub

End Class
