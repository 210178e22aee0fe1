Public Class SignatureTests

    ''' <summary>
    ''' Two strokes: one leaving the pad and coming back in, which starts the second.
    ''' </summary>
    Private Shared Function Sign(ByVal blnRotate As Boolean) As SignatureCapture
        Dim scPad As New SignatureCapture With {.Size = New Size(200, 100), .Rotate = blnRotate}
        Raise(scPad, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 20, 0))
        For Each pPen In {New Point(30, 40), New Point(250, 40), New Point(50, 60)}
            Raise(scPad, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, pPen.X, pPen.Y, 0))
        Next
        Raise(scPad, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 50, 60, 0))
        Return scPad
    End Function

    <Theory>
    <InlineData(False, 10, 20)>
    <InlineData(True, 190, 80)>
    Public Sub StrokesUnderThePen_AreKeptThroughGetAndSetSignatureData(ByVal blnRotate As Boolean, ByVal intFirstX As Integer, ByVal intFirstY As Integer)
        Dim abytData() As Byte = Sign(blnRotate).GetSignatureData()

        ' The header, then three points; the point outside the pad is not stored.
        Assert.Equal(4 + 3 * 3, abytData.Length)
        Assert.Equal({200, 0, 100, 0}, abytData.Take(4).Select(Function(b) CInt(b)))
        Assert.Equal(intFirstX, abytData(4) Or (abytData(5) And 3) << 8)
        Assert.Equal(intFirstY, (abytData(5) >> 2) Or (abytData(6) And &HF) << 6)
        ' Pen down on the first and third points: the return into the pad starts a new stroke.
        Assert.Equal({0, 1, 0}, {abytData(6) >> 4, abytData(9) >> 4, abytData(12) >> 4})

        Dim scCopy As New SignatureCapture With {.Size = New Size(200, 100), .Rotate = blnRotate}
        scCopy.SetSignatureData(abytData)
        Assert.Equal(abytData, scCopy.GetSignatureData())
    End Sub

    <Fact>
    Public Sub ASignatureFromASmallerPad_IsScaledUpToThisOne()
        Dim scPad As New SignatureCapture With {.Size = New Size(200, 100)}
        ' Saved on a 100x50 pad: one point at (10, 20).
        scPad.SetSignatureData(New Byte() {100, 0, 50, 0, 10, 80, 0})
        ' Now at (20, 40) on this 200x100 pad.
        Assert.Equal(New Byte() {200, 0, 100, 0, 20, 160, 0}, scPad.GetSignatureData())
    End Sub

End Class
