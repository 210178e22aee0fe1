''' <summary>
''' Tests that drive the delivery screens and the sync form as a driver would: show a form, set its
''' fields, press its buttons or raise its mouse handlers through Raise, and answer its dialogs.
''' TodaysOrder and Photo put the rows, and for a photo the file, in place beforehand. The checks
''' then read the grid, the local tables, and, in the two upload tests, the calls an OfficeServer
''' received and the files in its data folder.
''' </summary>
Public Class DeliveryTests

    ''' <summary>
    ''' Every call uses order 101 and changes only the invoice number and the completion flag, so
    ''' the list test tells its orders apart by InvoiceNo.
    ''' </summary>
    Private Shared Function TodaysOrder(ByVal strInvoiceNo As String, ByVal blnComplete As Boolean) As Integer
        Return clsDbOrder.Insert(101, "AA", 1, 1, 1, Date.Today, 1, "Corner Store", "1 Main St", "Northside", "NSW", "2000", "", "PO-101", strInvoiceNo, 1, 1, blnComplete)
    End Function

    ''' <summary>
    ''' Writes the three bytes {1, 2, 3} under the name GetPhotoFileName gives, then stores a
    ''' picture row pointing at that file. The upload tests compare these same bytes at the server,
    ''' and a Nothing event or return ID leaves the photo tied to neither.
    ''' </summary>
    Private Shared Function Photo(ByVal strName As String, ByVal intDeliveryEventID As Integer?, ByVal intReturnID As Integer?) As Integer
        Dim strFile As String = GetPhotoFileName(strName)
        File.WriteAllBytes(Path.Combine(GetPhotoFolder(), strFile), New Byte() {1, 2, 3})
        Return clsDbPicture.Insert(1, 1, intDeliveryEventID, intReturnID, "Corner Store", strName, Date.Now, strFile)
    End Function

    <Fact>
    Public Sub TheList_ShowsTheDaysInitialOrSupplementaryOrders_AndRefusesAnUnknownScan()
        NewDatabase()
        g_intVehicleID = 1
        TodaysOrder("AA101", False)
        TodaysOrder("AA102", False)
        ' AA103 is already complete, so the initial view is expected to show only AA101 and AA102
        ' and the supplementary view only AA103.
        TodaysOrder("AA103", True)

        Using frmList As New frmDeliveryList
            frmList.Show()
            Dim dtShown = Function() CType(frmList.dgDeliveries.DataSource, DataTable)
            Assert.Equal({"AA101", "AA102"}, From drOrder As DataRow In dtShown().Rows Select drOrder("InvoiceNo"))
            frmList.rbSupplementary.Checked = True
            Assert.Equal({"AA103"}, From drOrder As DataRow In dtShown().Rows Select drOrder("InvoiceNo"))

            ' An invoice that no order carries must bring up exactly one dialog, with the text
            ' shown.
            Assert.Equal({"Invoice not found.Scan Delivery"}, AnswerDialogs(Sub() Scan(frmList, "AA999")))
        End Using
    End Sub

    <Fact>
    Public Sub TheCountsScreen_GoesNoFurtherWithACountThatIsNoWholeNumber()
        NewDatabase()
        TodaysOrder("AA101", False)

        Using frmCounts As New frmDeliveryQuantities With {.DataRow = clsDbOrder.SelectDataTable().Rows(0)}
            frmCounts.Show()
            ' 1.5 is not a whole count, so after Scan Items and then Next the form must not have
            ' closed with an answer; DialogResult stays None.
            frmCounts.txtDeliveredCartonCount.Text = "1.5"
            frmCounts.butScanItems.PerformClick()
            frmCounts.butNext.PerformClick()
            Assert.Equal(DialogResult.None, frmCounts.DialogResult)
        End Using
    End Sub

    <Fact>
    Public Sub ItemsScreen_EnablesNextAtTheRightCountOnly_AndDeletesTheTappedScan()
        ' No NewDatabase here: only fresh settings are needed, and the delivery event lives in
        ' memory.
        g_objSettings = New clsSettings
        ' One carton and one hook make two expected items. Next enables after exactly the second
        ' scan, and a third scan disables it again with Items Left: -1, so the count runs below
        ' zero rather than stopping at 0.
        Dim derEvent As New clsDbDeliveryEvent.DeliveryEventRecord("AA", 101, 1) With {.DeliveredCartonCount = 1, .DeliveredHookCount = 1}

        Using frmItems As New frmDeliveryItems With {.DeliveryEvent = derEvent}
            frmItems.Show()
            Scan(frmItems, "BOX-1")
            Assert.False(frmItems.butNext.Enabled)
            Scan(frmItems, "HOOK-1")
            Assert.True(frmItems.butNext.Enabled)
            Scan(frmItems, "BOX-2")
            Assert.False(frmItems.butNext.Enabled)
            Assert.Equal("Items Left: -1", frmItems.lblItemsLeft.Text)

            ' A tap on a row selects it, Delete takes it, and the list still takes taps after.
            Dim Tap = Sub(intRow As Integer) Raise(frmItems.dgItems, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, frmItems.dgItems.GetCellBounds(intRow, 0).Y + 2, 0))
            ' Row 2 is BOX-2, the extra third scan. Deleting it brings the count back to two,
            ' which re-enables Next and leaves the first two scans in order.
            Tap(2)
            frmItems.butDeleteItem.PerformClick()

            Assert.True(frmItems.butNext.Enabled)
            Assert.Equal({"BOX-1", "HOOK-1"}, From drItem As DataRow In CType(frmItems.dgItems.DataSource, DataTable).Rows Select drItem(0))
            frmItems.dgItems.Focus()
            ' Focus was given back to the grid first, so this checks that a tap on row 0 still
            ' moves the current row after a delete.
            Tap(0)
            Assert.Equal(0, frmItems.dgItems.CurrentRowIndex)
        End Using
    End Sub

    <Fact>
    Public Sub Accepting_StoresTheDelivery_MarksTheOrderComplete_AndUploadsIt()
        Using objServer As New OfficeServer
            NewDatabase()
            ' The one sync source, with prefix AA, points at the test server, which is where the
            ' accepted delivery is expected to go.
            g_objSettings.SyncSources.Add(New clsSettings.SyncSource("Head Office", "AA", objServer.Url, True))
            TodaysOrder("AA101", False)
            Dim intPhotoID As Integer = Photo("AA101", Nothing, Nothing)
            Dim derEvent As New clsDbDeliveryEvent.DeliveryEventRecord("AA", 101, 1) With {.DeliveredCartonCount = 1, .DeliveredHookCount = 1, .PaymentType = "Cash", .PaymentAmount = 12.5D, .AcceptPerson = "Pat"}
            ' The two scanned items match the one carton and one hook counted above.
            derEvent.DeliveredItems.AddRange({"BOX-1", "HOOK-1"})

            Using frmAccept As New frmDeliveryAccept With {.DataRow = clsDbOrder.SelectDataTable().Rows(0), .DeliveryEvent = derEvent, .PhotoIDs = New List(Of Integer) From {intPhotoID}}
                frmAccept.Show()
                ' One stroke from (20, 30) to (60, 40), drawn by raising down, move and up in that
                ' order. The stored AcceptSignature is later expected to be 10 bytes long.
                Raise(frmAccept.scSignature, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 20, 30, 0))
                Raise(frmAccept.scSignature, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 60, 40, 0))
                Raise(frmAccept.scSignature, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 60, 40, 0))
                AnswerDialogs(Sub() frmAccept.butAccept.PerformClick())
                Assert.Equal(DialogResult.OK, frmAccept.DialogResult)
            End Using

            ' Assert.Single fails on zero events or on more than one, so a delivery saved twice
            ' would show here.
            Dim drEvent As DataRow = Assert.Single(clsDbDeliveryEvent.SelectDataTable().Rows.Cast(Of DataRow))
            Assert.True(CBool(drEvent("DeliveryUploaded")))
            Assert.Equal(10, CType(drEvent("AcceptSignature"), Byte()).Length)
            Assert.True(CBool(clsDbOrder.SelectDataTable().Rows(0)("OrderComplete")))
            ' The picture row is gone once its upload has gone out.
            Assert.Empty(clsDbPicture.SelectDataTable().Rows)
            ' Exactly one call reaches the server, an UploadOrder2 carrying the items and the
            ' signature. Yet the photo's bytes still land at the server as AA101_1.jpg, so the
            ' photo travels inside that single upload rather than as its own UploadPhoto call.
            Dim strUpload As String = Assert.Single(objServer.Received())
            Assert.StartsWith("UploadOrder2:", strUpload)
            Assert.Contains("<string>HOOK-1</string>", strUpload)
            Assert.Contains("<Key>AcceptSignature</Key>", strUpload)
            Assert.Equal({1, 2, 3}, File.ReadAllBytes(Path.Combine(objServer.DataFolder, "received", "photos", "AA101_1.jpg")))
        End Using
    End Sub

    <Fact>
    Public Sub APhotoFromTheMainMenu_IsUploadedAtTheNextSync()
        Using objServer As New OfficeServer
            NewDatabase()
            ' Here the server is given through SyncAddress, not through a sync source.
            g_objSettings.SyncAddress = objServer.Url
            Photo("AA200", Nothing, Nothing)
            ' AA201 belongs to delivery event 5, while AA200 belongs to no event or return. Only
            ' AA200 is expected to go at sync, so AA201's row is the one left behind.
            Photo("AA201", 5, Nothing)
            ' A DBNull parameter becomes IS NULL and a valued one becomes an = comparison, joined
            ' by AND in parameter order. That is the shape of a query that picks pictures with no
            ' delivery event.
            Assert.Equal(" WHERE [DeliveryEventID] IS NULL AND [ReturnID] = @ReturnID", SQLCECreateWhere(SQLCECreateParameter("@DeliveryEventID", DBNull.Value), SQLCECreateParameter("@ReturnID", 1)))

            ' Every other sync step is switched off, so the single call the server sees can only
            ' come from uploading photos.
            Using frmSync As New frmSync With {.UpdateSoftware = False, .UploadOrders = False, .DownloadOrders = False, .UploadReturns = False, .DownloadVehicles = False, .DownloadEmployees = False, .DownloadPaymentTypes = False, .DownloadReturnTemplates = False}
                AnswerDialogs(Sub() frmSync.ShowDialog())
            End Using

            ' One call for the loose photo, even though two picture rows were stored.
            Assert.StartsWith("UploadPhoto:", Assert.Single(objServer.Received()))
            Assert.True(File.Exists(Path.Combine(objServer.DataFolder, "received", "photos", "AA200_1.jpg")))
            Assert.Equal("AA201", Assert.Single(clsDbPicture.SelectDataTable().Rows.Cast(Of DataRow))("InvoiceNo"))
        End Using
    End Sub

End Class
