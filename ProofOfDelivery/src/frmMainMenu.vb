''' <summary>
''' A main menu that shows the assembly version on load and opens each task screen as a modal dialog
''' that is disposed on return; the photo button also stores a picture row taken from the photo
''' dialog's company, invoice number and file name, stamped with the current time.
''' </summary>
Public Class frmMainMenu

    Private Sub frmMainMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' FullName begins "Name, Version=x, Culture=...", so the text after the first '=' and up
        ' to the next comma is the version number alone.
        Me.lblVersion.Text = "Version: " & System.Reflection.Assembly.GetExecutingAssembly.FullName.Split("="c)(1).Split(","c)(0)
    End Sub

    Private Sub butDelivery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelivery.Click
        ' Using disposes the dialog, since closing a ShowDialog form does not.
        Using frm As New frmDeliveryList
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub butReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butReturn.Click
        Using frm As New frmReturnStart
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub butPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPhoto.Click
        ' Passing this empty Integer? twice gives those two Insert arguments no value.
        Dim intNull As Integer? = Nothing
        Using frm As New frmTakePhoto
            ' Only an OK result saves a row; cancelling stores nothing.
            If frm.ShowDialog() = DialogResult.OK Then
                'save the photo
                clsDbPicture.Insert(g_intVehicleID, g_intEmployeeID, intNull, intNull, frm.Company, frm.InvoiceNo, Date.Now, frm.FileName)
            End If
        End Using
    End Sub

    Private Sub butSync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSync.Click
        Using frm As New frmSync
            frm.ShowDialog()
        End Using
    End Sub
End Class
