''' <summary>
''' The handheld's barcode scanner, a keyboard wedge: it types the barcode and then Enter into the
''' foreground form. The form's keys are watched, not handled, so its controls still get them.
''' </summary>
Public Class clsScanner
    Implements IDisposable

    Public Class ScannerEventArgs
        Inherits EventArgs

        Private m_strBarcode As String

        Public Sub New(ByVal strBarcode As String)
            m_strBarcode = strBarcode
        End Sub

        ''' <summary>
        ''' Empty when Enter came with no characters before it.
        ''' </summary>
        Public ReadOnly Property Barcode() As String
            Get
                Return m_strBarcode
            End Get
        End Property
    End Class

    Public Event Scan(ByVal sender As Object, ByVal e As ScannerEventArgs)

    Private m_frmForm As Form
    Private m_sbBarcode As New System.Text.StringBuilder

    Public Sub New(ByVal frmForm As Form)
        m_frmForm = frmForm
        m_frmForm.KeyPreview = True
        AddHandler m_frmForm.KeyPress, AddressOf Form_KeyPress
    End Sub

    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If e.KeyChar = ChrW(13) Then
            Dim strBarcode As String = m_sbBarcode.ToString
            m_sbBarcode.Length = 0
            RaiseEvent Scan(Me, New ScannerEventArgs(strBarcode))
        ElseIf Not Char.IsControl(e.KeyChar) Then
            m_sbBarcode.Append(e.KeyChar)
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_frmForm IsNot Nothing Then
            RemoveHandler m_frmForm.KeyPress, AddressOf Form_KeyPress
            m_frmForm = Nothing
        End If
    End Sub
End Class
