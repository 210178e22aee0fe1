' Provides a dialog for entering an invoice number and a company name and taking a photo for that
' invoice. Each text box can be set or locked by the caller through its property pair. Taking a
' photo builds a file path from the invoice text and the photo folder. On success it keeps the
' bare file name for FileName and closes with OK.
#Region "Imports"

Imports System.IO

#End Region

#Region "frmTakePhoto"

Public Class frmTakePhoto

#Region "Fields"

    Private m_strFileName As String

#End Region

#Region "Properties"

    Public Property InvoiceNo() As String
        Get
            Return Me.txtInvoiceNum.Text
        End Get
        Set(ByVal value As String)
            Me.txtInvoiceNum.Text = value
        End Set
    End Property

    Public Property InvoiceNoEditable() As Boolean
        Get
            Return Me.txtInvoiceNum.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.txtInvoiceNum.Enabled = value
        End Set
    End Property

    Public Property Company() As String
        Get
            Return Me.txtCompany.Text
        End Get
        Set(ByVal value As String)
            Me.txtCompany.Text = value
        End Set
    End Property

    Public Property CompanyEditable() As Boolean
        Get
            Return Me.txtCompany.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.txtCompany.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing until a capture succeeds. It holds the name only, without the folder.
    ''' </summary>
    Public ReadOnly Property FileName() As String
        Get
            Return m_strFileName
        End Get
    End Property

#End Region

#Region "Methods"

    Private Sub butTakePhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTakePhoto.Click
        ' The name is taken from the current text box contents, so any edits the user made apply.
        Dim strFileName As String = GetPhotoFileName(Me.txtInvoiceNum.Text)
        Dim strPhotoFolder As String = GetPhotoFolder()

        Try

            'Create a FileInfo object for the file path
            Dim fileinfo As FileInfo = New FileInfo(Path.Combine(strPhotoFolder, strFileName))
            'Capture photo
            If (Not CapturePhoto(fileinfo.FullName)) Then
                Exit Sub
            End If

            'Save the file name
            m_strFileName = strFileName

            'Set dialog result
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            ' Failures building the path or capturing are reported, and the dialog stays open for
            ' a retry.
            MsgBox("Photo capture failed. " & ex.Message, MsgBoxStyle.Critical, "Take Photo")
        End Try

    End Sub

    Private Sub txtInvoiceNum_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInvoiceNum.GotFocus
        ' The input panel is enabled only while the invoice number box has focus.
        Me.ipInput.Enabled = True
    End Sub

    Private Sub txtInvoiceNum_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInvoiceNum.LostFocus
        Me.ipInput.Enabled = False
    End Sub

#End Region

End Class

#End Region
