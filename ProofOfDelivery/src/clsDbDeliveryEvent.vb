' Stores proof-of-delivery events in the SQL Server Compact table DeliveryEvent. TableDescription
' hands the table's schema to modUpgrade, and the shared methods insert, select, update and delete
' rows through the SQLCE helper routines. Most operations come in pairs: one overload takes no
' connection, and the other works on a connection the caller already holds and leaves it open. The
' self-connecting inserts hold modGeneral.g_objDatabaseLockObj and read the new key with SELECT
' @@IDENTITY on the same connection before closing it. DeliveryEventRecord carries one event's
' values into InsertRecord.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data.SqlTypes
Imports System.Data.SqlServerCe

Public Class clsDbDeliveryEvent


	''' <summary>
	''' Schema handed to modUpgrade. Field(14) is a 15-element array, one entry per column, in the
	''' same order the INSERT and SELECT statements list them. AcceptTimestamp is the only field
	''' given True as the third argument. DeliveryEventID alone carries PRIMARY KEY IDENTITY, which
	''' is why no insert supplies it.
	''' </summary>
	Friend Shared ReadOnly Property TableDescription() As modUpgrade.Table
		Get
			Return New modUpgrade.Table("DeliveryEvent", New modUpgrade.Field(14) { _
				New modUpgrade.Field("DeliveryEventID", "INT", False, "PRIMARY KEY IDENTITY"), _
				New modUpgrade.Field("Source", "NVARCHAR(2)", False), _
				New modUpgrade.Field("OrderID", "INT", False), _
				New modUpgrade.Field("DeliveryID", "INT", False), _
				New modUpgrade.Field("DeliveredCartonCount", "INT", False), _
				New modUpgrade.Field("DeliveredHookCount", "INT", False), _
				New modUpgrade.Field("HooksUsed", "INT", False), _
				New modUpgrade.Field("HooksReturned", "INT", False), _
				New modUpgrade.Field("PaymentType", "NVARCHAR(20)", False), _
				New modUpgrade.Field("PaymentAmount", "MONEY", False), _
				New modUpgrade.Field("AcceptPerson", "NVARCHAR(50)", False), _
				New modUpgrade.Field("AcceptSignature", "IMAGE", False), _
				New modUpgrade.Field("AcceptTimestamp", "DATETIME", True), _
				New modUpgrade.Field("DeliverEmployeeID", "INT", False), _
				New modUpgrade.Field("DeliveryUploaded", "BIT", False)})
		End Get
	End Property


	''' <summary>
	''' Inserts one DeliveryEventRecord and returns the new DeliveryEventID. DeliveryUploaded is
	''' always written as False, and the record's DeliveredItems list is not stored here. Item
	''' identifiers go into DeliveryItems, keyed by the returned ID.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Function InsertRecord(ByVal derRecord As DeliveryEventRecord) As Integer
		' Holding the shared lock across connect, insert and identity read keeps any other code
		' that takes the same lock out of the database until the new key has been read.
		SyncLock modGeneral.g_objDatabaseLockObj
			Using scConnection As SqlCeConnection = SQLCEConnect()

				' DeliveryEventID is left out because the IDENTITY column generates it. The 14
				' columns named here must stay in step with the 14 parameters built below.
				Const strSQL As String = "INSERT INTO [DeliveryEvent] ([Source], [OrderID], [DeliveryID], " & _
										 "[DeliveredCartonCount], [DeliveredHookCount], [HooksUsed], " & _
										 "[HooksReturned], [PaymentType], [PaymentAmount], [AcceptPerson], " & _
										 "[AcceptSignature], [AcceptTimestamp], [DeliverEmployeeID], " & _
										 "[DeliveryUploaded]) VALUES (@Source, @OrderID, @DeliveryID, " & _
										 "@DeliveredCartonCount, @DeliveredHookCount, @HooksUsed, " & _
										 "@HooksReturned, @PaymentType, @PaymentAmount, @AcceptPerson, " & _
										 "@AcceptSignature, @AcceptTimestamp, @DeliverEmployeeID, " & _
										 "@DeliveryUploaded)"

				' New SqlCeParameter(13) makes 14 slots. A column added to the statement needs
				' both a placeholder there and an entry here.
				SQLCEExecuteSQLStatement(strSQL, scConnection, _
					New SqlCeParameter(13) {SQLCECreateParameter("@Source", SqlDbType.NVarChar, derRecord.Source), _
					SQLCECreateParameter("@OrderID", SqlDbType.Int, derRecord.OrderID), _
					SQLCECreateParameter("@DeliveryID", SqlDbType.Int, derRecord.DeliveryID), _
					SQLCECreateParameter("@DeliveredCartonCount", SqlDbType.Int, derRecord.DeliveredCartonCount), _
					SQLCECreateParameter("@DeliveredHookCount", SqlDbType.Int, derRecord.DeliveredHookCount), _
					SQLCECreateParameter("@HooksUsed", SqlDbType.Int, derRecord.HooksUsed), _
					SQLCECreateParameter("@HooksReturned", SqlDbType.Int, derRecord.HooksReturned), _
					SQLCECreateParameter("@PaymentType", SqlDbType.NVarChar, derRecord.PaymentType), _
					SQLCECreateParameter("@PaymentAmount", SqlDbType.Money, derRecord.PaymentAmount), _
					SQLCECreateParameter("@AcceptPerson", SqlDbType.NVarChar, derRecord.AcceptPerson), _
					SQLCECreateParameter("@AcceptSignature", SqlDbType.Image, derRecord.AcceptSignature), _
					SQLCECreateParameter("@AcceptTimestamp", SqlDbType.DateTime, derRecord.AcceptTimestamp), _
					SQLCECreateParameter("@DeliverEmployeeID", SqlDbType.Int, derRecord.DeliverEmployeeID), _
					SQLCECreateParameter("@DeliveryUploaded", SqlDbType.Bit, False)})

				' @@IDENTITY reports the last identity generated on this connection. It must
				' therefore run on scConnection right after the insert and before the connection
				' is closed.
				Dim obj As Object = SQLCEReturnScalar("SELECT @@IDENTITY", scConnection)

				scConnection.Close()
				' CInt turns the boxed scalar into the Integer key. For example, if the new row
				' was given identity 42, the caller receives 42.
				Return CInt(obj)
			End Using
		End SyncLock
	End Function


	''' <summary>
	''' Same insert as InsertRecord, but every column is passed separately, including
	''' blnDeliveryUploaded, so a caller can store an event that is already marked as uploaded.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Function Insert(ByVal strSource As String, _
	ByVal intOrderID As Integer, _
	ByVal intDeliveryID As Integer, _
	ByVal intDeliveredCartonCount As Integer, _
	ByVal intDeliveredHookCount As Integer, _
	ByVal intHooksUsed As Integer, _
	ByVal intHooksReturned As Integer, _
	ByVal strPaymentType As String, _
	ByVal decPaymentAmount As Decimal, _
	ByVal strAcceptPerson As String, _
	ByVal abytAcceptSignature() As Byte, _
	ByVal dtAcceptTimestamp As System.DateTime, _
	ByVal intDeliverEmployeeID As Integer, _
	ByVal blnDeliveryUploaded As Boolean) As Integer

		SyncLock modGeneral.g_objDatabaseLockObj
			Using scConnection As SqlCeConnection = SQLCEConnect()

				Const strSQL As String = "INSERT INTO [DeliveryEvent] ([Source], [OrderID], [DeliveryID], " & _
										 "[DeliveredCartonCount], [DeliveredHookCount], [HooksUsed], " & _
										 "[HooksReturned], [PaymentType], [PaymentAmount], [AcceptPerson], " & _
										 "[AcceptSignature], [AcceptTimestamp], [DeliverEmployeeID], " & _
										 "[DeliveryUploaded]) VALUES (@Source, @OrderID, @DeliveryID, " & _
										 "@DeliveredCartonCount, @DeliveredHookCount, @HooksUsed, " & _
										 "@HooksReturned, @PaymentType, @PaymentAmount, @AcceptPerson, " & _
										 "@AcceptSignature, @AcceptTimestamp, @DeliverEmployeeID, " & _
										 "@DeliveryUploaded)"

				SQLCEExecuteSQLStatement(strSQL, scConnection, _
					New SqlCeParameter(13) {SQLCECreateParameter("@Source", SqlDbType.NVarChar, strSource), _
					SQLCECreateParameter("@OrderID", SqlDbType.Int, intOrderID), _
					SQLCECreateParameter("@DeliveryID", SqlDbType.Int, intDeliveryID), _
					SQLCECreateParameter("@DeliveredCartonCount", SqlDbType.Int, intDeliveredCartonCount), _
					SQLCECreateParameter("@DeliveredHookCount", SqlDbType.Int, intDeliveredHookCount), _
					SQLCECreateParameter("@HooksUsed", SqlDbType.Int, intHooksUsed), _
					SQLCECreateParameter("@HooksReturned", SqlDbType.Int, intHooksReturned), _
					SQLCECreateParameter("@PaymentType", SqlDbType.NVarChar, strPaymentType), _
					SQLCECreateParameter("@PaymentAmount", SqlDbType.Money, decPaymentAmount), _
					SQLCECreateParameter("@AcceptPerson", SqlDbType.NVarChar, strAcceptPerson), _
					SQLCECreateParameter("@AcceptSignature", SqlDbType.Image, abytAcceptSignature), _
					SQLCECreateParameter("@AcceptTimestamp", SqlDbType.DateTime, dtAcceptTimestamp), _
					SQLCECreateParameter("@DeliverEmployeeID", SqlDbType.Int, intDeliverEmployeeID), _
					SQLCECreateParameter("@DeliveryUploaded", SqlDbType.Bit, blnDeliveryUploaded)})

				Dim obj As Object = SQLCEReturnScalar("SELECT @@IDENTITY", scConnection)

				scConnection.Close()
				Return CInt(obj)
			End Using
		End SyncLock
	End Function


	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Function Insert(ByVal scConnection As SqlCeConnection, ByVal strSource As String, ByVal intOrderID As Integer, ByVal intDeliveryID As Integer, ByVal intDeliveredCartonCount As Integer, ByVal intDeliveredHookCount As Integer, ByVal intHooksUsed As Integer, ByVal intHooksReturned As Integer, ByVal strPaymentType As String, ByVal decPaymentAmount As Decimal, ByVal strAcceptPerson As String, ByVal abytAcceptSignature() As Byte, ByVal dtAcceptTimestamp As System.DateTime, ByVal intDeliverEmployeeID As Integer, ByVal blnDeliveryUploaded As Boolean) As Integer
		Const strSQL As String = "INSERT INTO [DeliveryEvent] ([Source], [OrderID], [DeliveryID], " & _
								 "[DeliveredCartonCount], [DeliveredHookCount], [HooksUsed], " & _
								 "[HooksReturned], [PaymentType], [PaymentAmount], [AcceptPerson], " & _
								 "[AcceptSignature], [AcceptTimestamp], [DeliverEmployeeID], " & _
								 "[DeliveryUploaded]) VALUES (@Source, @OrderID, @DeliveryID, " & _
								 "@DeliveredCartonCount, @DeliveredHookCount, @HooksUsed, " & _
								 "@HooksReturned, @PaymentType, @PaymentAmount, @AcceptPerson, " & _
								 "@AcceptSignature, @AcceptTimestamp, @DeliverEmployeeID, " & _
								 "@DeliveryUploaded)"
		SQLCEExecuteSQLStatement(strSQL, scConnection, _
		New SqlCeParameter(13) {SQLCECreateParameter("@Source", SqlDbType.NVarChar, strSource), SQLCECreateParameter("@OrderID", SqlDbType.Int, intOrderID), SQLCECreateParameter("@DeliveryID", SqlDbType.Int, intDeliveryID), SQLCECreateParameter("@DeliveredCartonCount", SqlDbType.Int, intDeliveredCartonCount), SQLCECreateParameter("@DeliveredHookCount", SqlDbType.Int, intDeliveredHookCount), SQLCECreateParameter("@HooksUsed", SqlDbType.Int, intHooksUsed), SQLCECreateParameter("@HooksReturned", SqlDbType.Int, intHooksReturned), SQLCECreateParameter("@PaymentType", SqlDbType.NVarChar, strPaymentType), SQLCECreateParameter("@PaymentAmount", SqlDbType.Money, decPaymentAmount), SQLCECreateParameter("@AcceptPerson", SqlDbType.NVarChar, strAcceptPerson), SQLCECreateParameter("@AcceptSignature", SqlDbType.Image, abytAcceptSignature), SQLCECreateParameter("@AcceptTimestamp", SqlDbType.DateTime, dtAcceptTimestamp), SQLCECreateParameter("@DeliverEmployeeID", SqlDbType.Int, intDeliverEmployeeID), SQLCECreateParameter("@DeliveryUploaded", SqlDbType.Bit, blnDeliveryUploaded)})
		Dim obj As Object = SQLCEReturnScalar("SELECT @@IDENTITY", scConnection)
		Return CInt(obj)
	End Function


	''' <summary>
	''' Returns DeliveryEvent rows, with all 15 columns, as a DataTable named DeliveryEvent. Both
	''' the WHERE text and the bound values come from aspParams.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Function SelectDataTable(ByVal ParamArray aspParams() As SqlCeParameter) As DataTable
		Const strSQL As String = "SELECT [DeliveryEventID], [Source], [OrderID], [DeliveryID], " & _
								 "[DeliveredCartonCount], [DeliveredHookCount], [HooksUsed], " & _
								 "[HooksReturned], [PaymentType], [PaymentAmount], [AcceptPerson], " & _
								 "[AcceptSignature], [AcceptTimestamp], [DeliverEmployeeID], " & _
								 "[DeliveryUploaded] FROM [DeliveryEvent]"
		Return SQLCEReturnDataTable("DeliveryEvent", strSQL & SQLCECreateWhere(aspParams), aspParams)
	End Function


	''' <summary>
	''' Same query, run on a caller-held connection that is passed through to SQLCEReturnDataTable.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Function SelectDataTable(ByVal scConnection As SqlCeConnection, ByVal ParamArray aspParams() As SqlCeParameter) As DataTable
		Const strSQL As String = "SELECT [DeliveryEventID], [Source], [OrderID], [DeliveryID], " & _
								 "[DeliveredCartonCount], [DeliveredHookCount], [HooksUsed], " & _
								 "[HooksReturned], [PaymentType], [PaymentAmount], [AcceptPerson], " & _
								 "[AcceptSignature], [AcceptTimestamp], [DeliverEmployeeID], " & _
								 "[DeliveryUploaded] FROM [DeliveryEvent]"
		Return SQLCEReturnDataTable("DeliveryEvent", strSQL & SQLCECreateWhere(aspParams), scConnection, aspParams)
	End Function


	''' <summary>
	''' Totals cartons and hooks over every event for one order and delivery. For example, two
	''' events with 3 and 5 cartons give DeliveredCartonCount 8. Without GROUP BY the query yields
	''' one row even when nothing matches, and SUM over no rows is NULL, so callers then see DBNull
	''' rather than 0.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Function SelectDataTableDeliveryCounts( _
	ByVal intOrderID As Integer, _
	ByVal intDeliveryID As Integer) As DataTable

		Const strSQL As String = "SELECT SUM([DeliveredCartonCount]) AS DeliveredCartonCount, " & _
								 "SUM([DeliveredHookCount]) AS DeliveredHookCount " & _
								 "FROM [DeliveryEvent] " & _
								 "WHERE [OrderID] = @OrderID AND [DeliveryID] = @DeliveryID"
		Return SQLCEReturnDataTable( _
		"DeliveryEvent", _
		strSQL, _
		New SqlCeParameter(1) {SQLCECreateParameter("@OrderID", SqlDbType.Int, intOrderID), SQLCECreateParameter("@DeliveryID", SqlDbType.Int, intDeliveryID)})
	End Function


	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Sub Update(ByVal intDeliveryEventID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)
		Dim strSQL As String = "UPDATE [DeliveryEvent]" & _
								 SQLCECreateSet(aspParams) & _
								 " WHERE [DeliveryEventID] = @DeliveryEventID"
		SQLCEExecuteSQLStatement(strSQL, SQLCEAddParam(aspParams, New SqlCeParameter(0) {SQLCECreateParameter("@DeliveryEventID", SqlDbType.Int, intDeliveryEventID)}))
	End Sub


	''' <summary>
	''' Same update, run on a caller-held connection.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Sub Update(ByVal scConnection As SqlCeConnection, ByVal intDeliveryEventID As Integer, ByVal ParamArray aspParams() As SqlCeParameter)
		Dim strSQL As String = "UPDATE [DeliveryEvent]" & _
								 SQLCECreateSet(aspParams) & _
								 " WHERE [DeliveryEventID] = @DeliveryEventID"
		SQLCEExecuteSQLStatement(strSQL, scConnection, SQLCEAddParam(aspParams, New SqlCeParameter(0) {SQLCECreateParameter("@DeliveryEventID", SqlDbType.Int, intDeliveryEventID)}))
	End Sub


	''' <summary>
	''' Removes only the DeliveryEvent row. Rows in DeliveryItems that carry this ID remain until
	''' clsDbDeliveryItems.DeleteByEventID is called.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Sub Delete(ByVal intDeliveryEventID As Integer)
		Const strSQL As String = "DELETE FROM [DeliveryEvent] WHERE [DeliveryEventID] = @DeliveryEventID"
		SQLCEExecuteSQLStatement(strSQL, New SqlCeParameter(0) {SQLCECreateParameter("@DeliveryEventID", SqlDbType.Int, intDeliveryEventID)})
	End Sub


	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Sub Delete(ByVal scConnection As SqlCeConnection, ByVal intDeliveryEventID As Integer)
		Const strSQL As String = "DELETE FROM [DeliveryEvent] WHERE [DeliveryEventID] = @DeliveryEventID"
		SQLCEExecuteSQLStatement(strSQL, scConnection, New SqlCeParameter(0) {SQLCECreateParameter("@DeliveryEventID", SqlDbType.Int, intDeliveryEventID)})
	End Sub


	''' <summary>
	''' Empties the whole table with no filter. SqlCeParameter(-1) {} is a zero-length parameter
	''' array. DeliveryItems is not cleared here.
	''' </summary>
	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Sub Clear()
		Const strSQL As String = "DELETE FROM [DeliveryEvent]"
		SQLCEExecuteSQLStatement(strSQL, New SqlCeParameter(-1) {})
	End Sub


	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Sub Clear(ByVal scConnection As SqlCeConnection)
		Const strSQL As String = "DELETE FROM [DeliveryEvent]"
		SQLCEExecuteSQLStatement(strSQL, scConnection, New SqlCeParameter(-1) {})
	End Sub


	''' <summary>
	''' In-memory form of one event, used by InsertRecord. As a structure it is copied on
	''' assignment, but all copies share one DeliveredItems list because that field holds a
	''' reference.
	''' </summary>
	Public Structure DeliveryEventRecord
		Dim Source As String
		Dim OrderID As Integer
		Dim DeliveryID As Integer
		Dim DeliveredCartonCount As Integer
		Dim DeliveredHookCount As Integer
		Dim HooksUsed As Integer
		Dim HooksReturned As Integer
		Dim PaymentType As String
		Dim PaymentAmount As Decimal
		Dim AcceptPerson As String
		Dim AcceptSignature() As Byte
		Dim AcceptTimestamp As System.DateTime
		Dim DeliverEmployeeID As Integer
		''' <summary>
		''' Item identifiers collected for the event. They are not part of the DeliveryEvent row,
		''' and InsertRecord does not read them.
		''' </summary>
		Public DeliveredItems As List(Of String)

		''' <summary>
		''' Sets only the three identifying fields and creates an empty DeliveredItems list. The
		''' other fields keep their defaults (0, Nothing, DateTime.MinValue) unless filled in, and
		''' InsertRecord sends whatever they hold. The parameterless default constructor leaves
		''' DeliveredItems as Nothing.
		''' </summary>
		Public Sub New(ByVal Source As String, ByVal OrderID As Integer, ByVal DeliveryID As Integer)
			Me.Source = Source
			Me.OrderID = OrderID
			Me.DeliveryID = DeliveryID
			DeliveredItems = New List(Of String)
		End Sub
	End Structure


End Class
