''' <summary>
''' The handheld's barcode scanner, a keyboard wedge: it types the barcode and then Enter into the
''' foreground form. The keys sent to the form's windows are watched before they are dispatched, not
''' handled, so its controls still get them, and a grid that keeps Enter to itself does not hide it.
''' </summary>
Public Class clsScanner
    Implements IDisposable, IMessageFilter

    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_CHAR As Integer = &H102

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
        Application.AddMessageFilter(Me)
    End Sub

    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        Dim ctlTarget As Control = Control.FromChildHandle(m.HWnd)

        If ctlTarget IsNot Nothing AndAlso ctlTarget.FindForm() Is m_frmForm Then
            If m.Msg = WM_KEYDOWN AndAlso m.WParam.ToInt32() = Keys.Return Then
                Dim strBarcode As String = m_sbBarcode.ToString
                m_sbBarcode.Length = 0
                RaiseEvent Scan(Me, New ScannerEventArgs(strBarcode))
            ElseIf m.Msg = WM_CHAR AndAlso Not Char.IsControl(ChrW(m.WParam.ToInt32())) Then
                m_sbBarcode.Append(ChrW(m.WParam.ToInt32()))
            End If
        End If

        Return False
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_frmForm IsNot Nothing Then
            Application.RemoveMessageFilter(Me)
            m_frmForm = Nothing
        End If
    End Sub
End Class
