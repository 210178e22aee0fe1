Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Tests of the device's local database, each starting from NewDatabase and then working through
''' modDatabase and the clsDb table classes. They check which tables and columns exist, how a stored
''' employee's salt and hash are checked against a typed password, and which orders a by-date query
''' returns. Each test opens and disposes its own connections, so no connection outlives a step.
''' </summary>
Public Class DatabaseTests

    ''' <summary>
    ''' The ten expected tables that SQLCEGetTableExists finds, kept in listed order. ToArray runs
    ''' the query inside the Using, while the connection is still open; a deferred query would only
    ''' run after the connection had been disposed.
    ''' </summary>
    Private Shared Function TableNames() As String()
        Using scConnection = modDatabase.SQLCEConnect()
            Return (From strTable In {"Employee", "Vehicle", "Order", "DeliveryEvent", "DeliveryItems", "Picture", "PaymentType", "Gps", "Returns", "ReturnTemplate"}
                    Where modDatabase.SQLCEGetTableExists(strTable, scConnection)).ToArray
        End Using
    End Function

    <Fact>
    Public Sub CheckDatabase_MakesTheTenTablesAndItsBackup()
        NewDatabase()

        ' A missing table shortens the array, so 10 holds only when every listed table exists.
        Assert.Equal(10, TableNames.Length)
        Assert.True(File.Exists(modDatabase.BackupDatabaseFile))
    End Sub

    <Fact>
    Public Sub CheckDatabase_AddsAColumnATableLacks()
        NewDatabase()
        Using scConnection = modDatabase.SQLCEConnect()
            ' Leaves Vehicle one column short, the case CheckDatabase is expected to repair; the
            ' array comparison below also checks the order, with VehicleName after VehicleID.
            modDatabase.SQLCEDropColumn("Vehicle", "VehicleName", scConnection)
        End Using

        modDatabase.CheckDatabase()

        Using scConnection = modDatabase.SQLCEConnect()
            Assert.Equal({"VehicleID", "VehicleName"}, modDatabase.SQLCEGetTableColumns("Vehicle", scConnection))
        End Using
    End Sub

    <Fact>
    Public Sub AStoredEmployee_SignsInWithTheRightPasswordOnly()
        NewDatabase()
        Dim abytSalt As Byte() = {9, 8, 7, 6}
        ' The hash is built by hand as MD5 over the salt followed by the password's UTF-8 bytes,
        ' so the test passes only if AuthenticatePassword combines them in that same order.
        Dim abytHash As Byte() = MD5.Create().ComputeHash(abytSalt.Concat(Encoding.UTF8.GetBytes("secret")).ToArray)
        clsDbEmployee.Insert(7, "Driver", abytHash, abytSalt)

        ' As frmSignIn reads the employee's row and checks the typed password.
        Dim drEmployee As DataRow = clsDbEmployee.SelectDataTable().Rows(0)
        Assert.True(AuthenticatePassword("secret", drEmployee("EmployeePasswordHash"), drEmployee("EmployeePasswordSalt")))
        ' Differs from the stored password only in its first letter's case, so this fails if the
        ' comparison ignores case.
        Assert.False(AuthenticatePassword("Secret", drEmployee("EmployeePasswordHash"), drEmployee("EmployeePasswordSalt")))
    End Sub

    <Fact>
    Public Sub SelectDataTableByDate_TakesThatDaysOrdersOnly()
        NewDatabase()
        ' Two orders fall on 15 December, at midnight and at 6 PM, and two sit just outside it:
        ' one second before that midnight and midnight on the 16th. The expected result therefore
        ' needs the range to run from the day's start up to, but not including, the next midnight.
        For Each dtOrderDate In {#12/14/2026 11:59:59 PM#, #12/15/2026#, #12/15/2026 6:00:00 PM#, #12/16/2026#}
            clsDbOrder.Insert(1, "AA", 1, 3, 1, dtOrderDate, 1, "Co", "1 St", "Town", "ST", "1000", "", "O1", "AA1", 1, 0, False)
        Next

        ' A mid-afternoon time is passed, so only a query over the whole day, not one from this
        ' exact time, yields both orders of the 15th.
        Dim dtOrders As DataTable = clsDbOrder.SelectDataTableByDate(#12/15/2026 2:30:00 PM#, SQLCECreateParameter("@VehicleID", 3))

        Assert.Equal({#12/15/2026#, #12/15/2026 6:00:00 PM#}, From drOrder As DataRow In dtOrders.Rows Select CDate(drOrder("OrderDate")))
    End Sub

End Class
