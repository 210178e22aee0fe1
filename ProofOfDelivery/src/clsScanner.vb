''' <summary>
''' The handheld's barcode scanner, a keyboard wedge set up with a prefix: it types F12, the barcode
''' and then Enter into the foreground form. A scan's keys are taken before they are dispatched (a
''' character's key down only goes on, to be translated into the character), so they type and press
''' nothing on the form; every other key goes to the form as typed and is no scan.
''' </summary>
Public Class clsScanner
    Implements IDisposable, IMessageFilter

    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_KEYUP As Integer = &H101
    Private Const WM_CHAR As Integer = &H102
    Private Const PREFIX_KEY As Keys = Keys.F12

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
    ' From the prefix's key down to the key up of the Enter that ends the scan.
    Private m_blnScanning As Boolean
    Private m_blnEnded As Boolean

    Public Sub New(ByVal frmForm As Form)
        m_frmForm = frmForm
        Application.AddMessageFilter(Me)
    End Sub

    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If m.Msg < WM_KEYDOWN OrElse m.Msg > WM_CHAR Then Return False

        If Not m_blnScanning Then
            If m.Msg = WM_KEYDOWN AndAlso m.WParam.ToInt32() = PREFIX_KEY Then
                Dim ctlTarget As Control = Control.FromChildHandle(m.HWnd)
                If ctlTarget Is Nothing OrElse ctlTarget.FindForm() IsNot m_frmForm Then Return False
                m_sbBarcode.Length = 0
                m_blnScanning = True
                m_blnEnded = False
            End If
            Return m_blnScanning
        End If

        If m.Msg = WM_KEYDOWN AndAlso m.WParam.ToInt32() = Keys.Return Then
            If Not m_blnEnded Then
                m_blnEnded = True
                RaiseEvent Scan(Me, New ScannerEventArgs(m_sbBarcode.ToString))
            End If
        ElseIf m.Msg = WM_KEYDOWN Then
            ' A barcode character's key down goes on, to be translated into the character taken below.
            Return m_blnEnded
        ElseIf m.Msg = WM_KEYUP AndAlso m.WParam.ToInt32() = Keys.Return AndAlso m_blnEnded Then
            m_blnScanning = False
        ElseIf m.Msg = WM_CHAR AndAlso Not m_blnEnded AndAlso Not Char.IsControl(ChrW(m.WParam.ToInt32())) Then
            m_sbBarcode.Append(ChrW(m.WParam.ToInt32()))
        End If

        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_frmForm IsNot Nothing Then
            Application.RemoveMessageFilter(Me)
            m_frmForm = Nothing
        End If
    End Sub
End Class
