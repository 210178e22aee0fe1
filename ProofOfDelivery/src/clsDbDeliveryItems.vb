' Stores the item identifiers of each delivery event in the SQL Server Compact table
' DeliveryItems, one row per identifier, linked to DeliveryEvent by DeliveryEventID.
' TableDescription hands the table's schema to modUpgrade. The shared methods insert, select,
' update and delete rows through the SQLCE helper routines, each as a pair: one overload takes no
' connection, and the other uses a connection the caller holds and leaves open. The
' self-connecting Insert holds modGeneral.g_objDatabaseLockObj and reads the new key with SELECT
' @@IDENTITY on the same connection before closing it. Rows can be removed one at a time by
' DeliveryItemID or for a whole event by DeliveryEventID.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data.SqlTypes
Imports System.Data.SqlServerCe

Public Class clsDbDeliveryItems


	''' <summary>
	''' Field(2) makes three columns, and DeliveryItemID is the identity key. This description
	''' declares no constraint tying DeliveryEventID to DeliveryEvent, so the link rests only on the
	''' values callers insert.
	''' </summary>
	Friend Shared ReadOnly Property TableDescription() As modUpgrade.Table
		Get
			Return New modUpgrade.Table("DeliveryItems", New modUpgrade.Field(2) { _
				New modUpgrade.Field("DeliveryItemID", "INT", False, "PRIMARY KEY IDENTITY"), _
				New modUpgrade.Field("DeliveryEventID", "INT", False), _
				New modUpgrade.Field("ItemIdentifier", "NVARCHAR(100)", False)})
		End Get
	End Property


	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Function Insert( _
	ByVal intDeliveryEventID As Integer, _
	ByVal strItemIdentifier As String) As Integer

		SyncLock modGeneral.g_objDatabaseLockObj
			Using scConnection As SqlCeConnection = SQLCEConnect()

				Const strSQL As String = "INSERT INTO [DeliveryItems] ([DeliveryEventID], [ItemIdentifier]) " & _
										 "VALUES (@DeliveryEventID, @ItemIdentifier)"

				SQLCEExecuteSQLStatement(strSQL, scConnection, _
					New SqlCeParameter(1) {SQLCECreateParameter("@DeliveryEventID", SqlDbType.Int, intDeliveryEventID), _
					SQLCECreateParameter("@ItemIdentifier", SqlDbType.NVarChar, strItemIdentifier)})

				Dim obj As Object = SQLCEReturnScalar("SELECT @@IDENTITY", scConnection)

				scConnection.Close()
				Return CInt(obj)
			End Using
		End SyncLock
	End Function


	''' <summary>
	''' Caller-held connection: no lock is taken and the connection is not closed, so an event and
	''' its items can be written on one connection.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()> _
		Public Shared Function Insert(ByVal scConnection As SqlCeConnection, ByVal intDeliveryEventID As Integer, ByVal strItemIdentifier As String) As Integer
		Const strSQL As String = "INSERT INTO [DeliveryItems] ([DeliveryEventID], [ItemIdentifier]) " & _
								 "VALUES (@DeliveryEventID, @ItemIdentifier)"
		SQLCEExecuteSQLStatement(strSQL, scConnection, _
		New SqlCeParameter(1) {SQLCECreateParameter("@DeliveryEventID", SqlDbType.Int, intDeliveryEventID), SQLCECreateParameter("@ItemIdentifier", SqlDbType.NVarChar, strItemIdentifier)})
		Dim obj As Object = SQLCEReturnScalar("SELECT @@IDENTITY", scConnection)
		Return CInt(obj)
	End Function


	''' <summary>
	''' The column order here, DeliveryEventID before DeliveryItemID, differs from the schema order,
	''' so any code that reads columns by index depends on this list.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Function SelectDataTable(ByVal ParamArray aspParams() As SqlCeParameter) As DataTable
		Const strSQL As String = "SELECT [DeliveryEventID], [DeliveryItemID], [ItemIdentifier] FROM [DeliveryItems]"
		Return SQLCEReturnDataTable("DeliveryItems", strSQL & SQLCECreateWhere(aspParams), aspParams)
	End Function


	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Function SelectDataTable(ByVal scConnection As SqlCeConnection, ByVal ParamArray aspParams() As SqlCeParameter) As DataTable
		Const strSQL As String = "SELECT [DeliveryEventID], [DeliveryItemID], [ItemIdentifier] FROM [DeliveryItems]"
		Return SQLCEReturnDataTable("DeliveryItems", strSQL & SQLCECreateWhere(aspParams), scConnection, aspParams)
	End Function


	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Sub Update(ByVal intDeliveryItemID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)
		Dim strSQL As String = "UPDATE [DeliveryItems]" & _
								 SQLCECreateSet(aspParams) & _
								 " WHERE [DeliveryItemID] = @DeliveryItemID"
		SQLCEExecuteSQLStatement(strSQL, SQLCEAddParam(aspParams, New SqlCeParameter(0) {SQLCECreateParameter("@DeliveryItemID", SqlDbType.Int, intDeliveryItemID)}))
	End Sub


	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Sub Update(ByVal scConnection As SqlCeConnection, ByVal intDeliveryItemID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)
		Dim strSQL As String = "UPDATE [DeliveryItems]" & _
								 SQLCECreateSet(aspParams) & _
								 " WHERE [DeliveryItemID] = @DeliveryItemID"
		SQLCEExecuteSQLStatement(strSQL, scConnection, SQLCEAddParam(aspParams, New SqlCeParameter(0) {SQLCECreateParameter("@DeliveryItemID", SqlDbType.Int, intDeliveryItemID)}))
	End Sub


	''' <summary>
	''' Removes every item row of one event, for example before the event itself is deleted with
	''' clsDbDeliveryEvent.Delete. If no rows match, nothing is deleted.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Sub DeleteByEventID(ByVal intDeliveryEventID As Integer)
		Const strSQL As String = "DELETE FROM [DeliveryItems] WHERE [DeliveryEventID] = @DeliveryEventID"
		SQLCEExecuteSQLStatement(strSQL, New SqlCeParameter(0) {SQLCECreateParameter("@DeliveryEventID", SqlDbType.Int, intDeliveryEventID)})
	End Sub


	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Sub DeleteByEventID(ByVal scConnection As SqlCeConnection, ByVal intDeliveryEventID As Integer)
		Const strSQL As String = "DELETE FROM [DeliveryItems] WHERE [DeliveryEventID] = @DeliveryEventID"
		SQLCEExecuteSQLStatement(strSQL, scConnection, New SqlCeParameter(0) {SQLCECreateParameter("@DeliveryEventID", SqlDbType.Int, intDeliveryEventID)})
	End Sub


	''' <summary>
	''' Removes a single item row by its own key, leaving the event's other items in place.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Sub Delete(ByVal intDeliveryItemID As Integer)
		Const strSQL As String = "DELETE FROM [DeliveryItems] WHERE [DeliveryItemID] = @DeliveryItemID"
		SQLCEExecuteSQLStatement(strSQL, New SqlCeParameter(0) {SQLCECreateParameter("@DeliveryItemID", SqlDbType.Int, intDeliveryItemID)})
	End Sub


	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Sub Delete(ByVal scConnection As SqlCeConnection, ByVal intDeliveryItemID As Integer)
		Const strSQL As String = "DELETE FROM [DeliveryItems] WHERE [DeliveryItemID] = @DeliveryItemID"
		SQLCEExecuteSQLStatement(strSQL, scConnection, New SqlCeParameter(0) {SQLCECreateParameter("@DeliveryItemID", SqlDbType.Int, intDeliveryItemID)})
	End Sub


	''' <summary>
	''' Empties DeliveryItems entirely, using a zero-length parameter array. DeliveryEvent rows are
	''' untouched.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Sub Clear()
		Const strSQL As String = "DELETE FROM [DeliveryItems]"
		SQLCEExecuteSQLStatement(strSQL, New SqlCeParameter(-1) {})
	End Sub


	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Sub Clear(ByVal scConnection As SqlCeConnection)
		Const strSQL As String = "DELETE FROM [DeliveryItems]"
		SQLCEExecuteSQLStatement(strSQL, scConnection, New SqlCeParameter(-1) {})
	End Sub

End Class
