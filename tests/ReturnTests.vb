''' <summary>
''' Tests the return screens: the start form's handling of scanner input against ordinary typing,
''' the details form's note templates and carton-count check, and the photos form storing and
''' uploading a return on Done. Keys go through Type, so they pass through the message loop, its
''' filters and the form's key handling as a real keyboard's would. Actions placed between the keys
''' run only when the loop reaches them.
''' </summary>
Public Class ReturnTests

    <Fact>
    Public Sub TheScanner_TakesOnlyPrefixedKeys_AndKeepsThemFromTheForm()
        NewDatabase()
        Dim lstSeen As New List(Of String)

        Using frmStart As New frmReturnStart
            ' Snapshots invoice, company and DialogResult as "invoice|company|result" at the
            ' moment the loop reaches it.
            Dim Seen As Action = Sub() lstSeen.Add(frmStart.txtInvoiceNo.Text & "|" & frmStart.txtCompany.Text & "|" & frmStart.DialogResult.ToString)
            ' Plain typing into the company box leaves the invoice empty. F12 followed by AA102
            ' and Return puts the barcode into the invoice number without touching the company.
            ' With Cancel focused, the prefixed AA103 still goes to the invoice and its Return
            ' does not press the button. Only the final bare Return closes the form with Cancel.
            AddHandler frmStart.Shown, Sub() Type(frmStart, CType(Sub() frmStart.txtCompany.Focus(), Action), "Hill Cafe", Keys.Return, Seen,
                                                  Keys.F12, "AA102", Keys.Return, Seen,
                                                  CType(Sub() frmStart.butCancel.Focus(), Action), Keys.F12, "AA103", Keys.Return, Seen,
                                                  Keys.Return)

            Assert.Equal(DialogResult.Cancel, frmStart.ShowDialog())
        End Using
        ' Three snapshots, each with DialogResult still None, showing that no scanned Return
        ' closed the form.
        Assert.Equal({"|Hill Cafe|None", "AA102|Hill Cafe|None", "AA103|Hill Cafe|None"}, lstSeen)
    End Sub

    <Fact>
    Public Sub TheDetailsScreen_PutsATemplateInTheNotes_AndRefusesACountThatIsNoWholeNumber()
        NewDatabase()
        clsDbReturnTemplate.Insert(1, "Damaged in transit")

        Using frmDetails As New frmReturnDetails With {.ReturnRecord = New clsDbReturns.ReturnRecord(1, 1, "AA103", "Bay Market")}
            frmDetails.Show()
            ' Choosing template 1 copies its text into the notes, and the list then goes back to
            ' index 0.
            frmDetails.cmbTemplate.SelectedIndex = 1
            Assert.Equal("Damaged in transit", frmDetails.txtNotes.Text)
            Assert.Equal(0, frmDetails.cmbTemplate.SelectedIndex)

            ' 1.5 is not a whole number, so Next shows one message, recorded as its text followed
            ' by its caption "Return".
            frmDetails.txtReturnedCartonCount.Text = "1.5"
            Assert.Equal({"Please enter a valid carton count.Return"}, AnswerDialogs(Sub() frmDetails.butNext.PerformClick()))
        End Using
    End Sub

    <Fact>
    Public Sub Done_StoresTheReturn_AndUploadsItWithItsPhotos()
        Using objServer As New OfficeServer
            NewDatabase()
            g_objSettings.SyncAddress = objServer.Url
            ' A one-byte photo file, so the uploaded copy can be compared byte for byte.
            File.WriteAllBytes(Path.Combine(GetPhotoFolder(), GetPhotoFileName("BM7")), New Byte() {7})
            Dim rrReturn As New clsDbReturns.ReturnRecord(1, 1, "BM7", "Bay Market") With {.ReturnedCartonCount = 2, .Notes = "Damaged in transit"}
            rrReturn.PhotoIDs.Add(clsDbPicture.Insert(1, 1, Nothing, Nothing, "Bay Market", "BM7", Date.Now, "BM7_1.jpg"))

            Using frmPhotos As New frmReturnPhotos With {.ReturnRecord = rrReturn}
                frmPhotos.Show()
                ' Done results in one UploadReturn call and a matching photo on the server. Both
                ' local tables are empty afterwards.
                AnswerDialogs(Sub() frmPhotos.butDone.PerformClick())
            End Using

            Dim strUpload As String = Assert.Single(objServer.Received())
            Assert.StartsWith("UploadReturn:", strUpload)
            Assert.Contains("Damaged in transit", strUpload)
            Assert.Equal({7}, File.ReadAllBytes(Path.Combine(objServer.DataFolder, "received", "photos", "BM7_1.jpg")))
            Assert.Empty(clsDbReturns.SelectDataTable().Rows)
            Assert.Empty(clsDbPicture.SelectDataTable().Rows)
        End Using
    End Sub

End Class
