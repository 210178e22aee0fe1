' Lets a user sign on a touch screen control, keeping each stroke as a list of points and turning
' the strokes into a compact byte array and back. Pen events flow through AddPenPoint, which draws
' each segment at once on a Graphics held for the control's life and collects points into the
' current stroke. Mouse-up moves that stroke into the finished list and repaints. OnPaint rebuilds
' the whole picture from the finished strokes plus the one in progress, under a grey prompt and a
' dashed line. GetSignatureData and SetSignatureData share one layout: a four-byte size header and
' then three bytes per point.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports Microsoft.WindowsCE.Forms
Imports System.ComponentModel

Public Class SignatureCapture

    Private Const SIGN_HERE_TEXT As String = "Please sign here"

    Private m_blnPropRotate As Boolean
    <DefaultValue(False)> _
    Public Property Rotate() As Boolean
        Get
            Return m_blnPropRotate
        End Get
        Set(ByVal Value As Boolean)
            m_blnPropRotate = Value
            ' Invalidate makes the prompt and all strokes repaint in the new orientation; stored
            ' points need no change because they stay in the upright frame.
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Last accepted point in screen coordinates, never rotated, because the live segment in
    ''' AddPenPoint is drawn straight onto the screen.
    ''' </summary>
    Private m_pLastPoint As Point
    Private m_lstCurrentLine As New List(Of Point)
    ''' <summary>
    ''' Finished strokes; a stroke joins this list at mouse-up, when the pen re-enters the control,
    ''' or on load.
    ''' </summary>
    Private m_lstLines As New List(Of List(Of Point))
    Private m_gGraphics As Graphics
    Private m_pPen As Pen
    Private m_bBrush As Brush
    ''' <summary>
    ''' When False, the next inside point is stored without a connecting segment from m_pLastPoint.
    ''' </summary>
    Private m_blnLastPointInPanel As Boolean = True

    Public Sub New()
        InitializeComponent()

        ' Held for immediate drawing during pen moves, outside OnPaint; this Graphics, the pen and
        ' the brush take ForeColor as it is here at construction.
        m_gGraphics = Me.CreateGraphics
        m_pPen = New Pen(Me.ForeColor, 3)
        m_bBrush = New SolidBrush(Me.ForeColor)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Each press starts a fresh stroke; after a mouse-up the in-panel flag is False, so this
        ' first point gets no segment from the previous stroke's end.
        m_lstCurrentLine = New List(Of Point)
        AddPenPoint(e.Location)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Only moves with the left button down add points, so hovering draws nothing.
        If e.Button = MouseButtons.Left Then AddPenPoint(e.Location)
    End Sub

    ''' <summary>
    ''' Stores a point under the pen, drawing it at once. A point outside the control is not stored,
    ''' and a new stroke begins when the pen comes back in. With Rotate the point is stored turned
    ''' 180 degrees about the centre, as OnPaint turns it back.
    ''' </summary>
    Private Sub AddPenPoint(ByVal pPen As Point)
        Dim blnInPanel As Boolean = ClientRectangle.Contains(pPen)

        If blnInPanel Then
            ' A segment is drawn only between two consecutive inside points; on re-entry the
            ' stroke so far is closed off instead, so no line bridges the gap outside.
            If m_blnLastPointInPanel Then
                m_gGraphics.DrawLine(m_pPen, m_pLastPoint, pPen)
            ElseIf m_lstCurrentLine.Count > 0 Then
                m_lstLines.Add(m_lstCurrentLine)
                m_lstCurrentLine = New List(Of Point)
            End If
            If m_blnPropRotate Then
                m_lstCurrentLine.Add(New Point(ClientSize.Width - pPen.X, ClientSize.Height - pPen.Y))
            Else
                m_lstCurrentLine.Add(pPen)
            End If
            m_pLastPoint = pPen
        End If

        ' Recorded for outside points too, which is what lets a re-entry start a new stroke.
        m_blnLastPointInPanel = blnInPanel
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A press that produced no inside point leaves an empty list, which is not stored.
        If m_lstCurrentLine.Count > 0 Then
            m_lstLines.Add(m_lstCurrentLine)
            Invalidate()
        End If

        m_lstCurrentLine = New List(Of Point)
        ' Cleared so the next press does not join its first point to this stroke's last one.
        m_blnLastPointInPanel = False
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim fntFont As LogFont
        Dim lstCurrentLineRotate As List(Of Point)
        Dim lstLineRotate As List(Of Point)
        Dim lstLine As New List(Of Point)

        fntFont = New LogFont
        fntFont.FaceName = Font.Name
        fntFont.CharSet = LogFontCharSet.Default
        fntFont.OutPrecision = LogFontPrecision.Default
        fntFont.ClipPrecision = LogFontClipPrecision.Default
        fntFont.Quality = LogFontQuality.Default
        fntFont.PitchAndFamily = LogFontPitchAndFamily.Default
        ' Escapement and orientation are in tenths of a degree, so 1800 turns the prompt text
        ' upside down to match Rotate.
        fntFont.Escapement = CInt(IIf(m_blnPropRotate, 1800, 0))
        fntFont.Orientation = fntFont.Escapement
        ' A negative LogFont height asks for character height in pixels; points become pixels
        ' through DpiY/72, so a 9-point font at 96 dpi gives -12.
        fntFont.Height = CInt(-Font.Size * (e.Graphics.DpiY / 72))

        '****** Start of resource cleanup area
        Using fntTextFont As Font = FontFromLogFont(fntFont)

            e.Graphics.Clear(BackColor)

            Using sfFormat As New StringFormat(StringFormatFlags.NoClip Or StringFormatFlags.NoWrap)

                Dim rectTextArea As New RectangleF(0, 0, ClientRectangle.Width, ClientRectangle.Height)

                Using brText As New SolidBrush(Color.FromArgb(192, 192, 192))

                    Using penText As New Pen(Color.FromArgb(192, 192, 192), 1)
                        penText.DashStyle = DashStyle.Dash

                        Dim sizeText As SizeF

                        sizeText = e.Graphics.MeasureString(SIGN_HERE_TEXT, fntTextFont)

                        ' Rotated, the anchor is the 180-degree mirror of the upright one: upright
                        ' text starts at ((W - w)/2, 3H/4 - h), which mirrors to ((W + w)/2, H/4 +
                        ' h), and the dashed line moves from 3H/4 to H/4.
                        If m_blnPropRotate Then
                            DrawLogFontString(e.Graphics, fntFont, SIGN_HERE_TEXT, fntTextFont, brText, (ClientSize.Width + sizeText.Width) / 2, CSng(ClientSize.Height / 4 + sizeText.Height), sfFormat)
                            e.Graphics.DrawLine(penText, 10, CInt(ClientSize.Height / 4), ClientSize.Width - 10, CInt(ClientSize.Height / 4))
                        Else
                            DrawLogFontString(e.Graphics, fntFont, SIGN_HERE_TEXT, fntTextFont, brText, (ClientSize.Width - sizeText.Width) / 2, CSng(ClientSize.Height / 4 * 3 - sizeText.Height), sfFormat)
                            e.Graphics.DrawLine(penText, 10, CInt(ClientSize.Height / 4 * 3), ClientSize.Width - 10, CInt(ClientSize.Height / 4 * 3))
                        End If
                    End Using
                End Using
            End Using
        End Using

        ' Each stroke gets 3 by 3 squares at both ends as caps; a one-point stroke becomes just a
        ' dot, since DrawLines needs at least two points.
        For Each lstLine In m_lstLines
            If m_blnPropRotate Then
                lstLineRotate = New List(Of Point)
                For Each p As Point In lstLine
                    ' Stored points are in the upright frame, so they are mirrored back before
                    ' drawing: with a 240 by 320 client, (40, 100) is drawn at (200, 220).
                    lstLineRotate.Add(New Point(ClientSize.Width - p.X, ClientSize.Height - p.Y))
                Next

                If lstLineRotate.Count > 1 Then
                    e.Graphics.FillRectangle(m_bBrush, lstLineRotate(0).X - 1, lstLineRotate(0).Y - 1, 3, 3)
                    e.Graphics.DrawLines(m_pPen, lstLineRotate.ToArray)
                    e.Graphics.FillRectangle(m_bBrush, lstLineRotate(lstLineRotate.Count - 1).X - 1, lstLineRotate(lstLineRotate.Count - 1).Y - 1, 3, 3)
                Else
                    e.Graphics.FillRectangle(m_bBrush, lstLineRotate(0).X - 1, lstLineRotate(0).Y - 1, 3, 3)
                End If
            Else
                If lstLine.Count > 1 Then
                    e.Graphics.FillRectangle(m_bBrush, lstLine(0).X - 1, lstLine(0).Y - 1, 3, 3)
                    e.Graphics.DrawLines(m_pPen, lstLine.ToArray)
                    e.Graphics.FillRectangle(m_bBrush, lstLine(lstLine.Count - 1).X - 1, lstLine(lstLine.Count - 1).Y - 1, 3, 3)
                Else
                    e.Graphics.FillRectangle(m_bBrush, lstLine(0).X - 1, lstLine(0).Y - 1, 3, 3)
                End If
            End If
        Next

        'Draw current line which is not part of m_lstLines until mouse-up
        If m_lstCurrentLine.Count > 0 Then
            ' The stroke in progress gets the same mirroring and end caps as the finished strokes
            ' above.
            If m_blnPropRotate Then
                lstCurrentLineRotate = New List(Of Point)
                For Each p As Point In m_lstCurrentLine
                    lstCurrentLineRotate.Add(New Point(ClientSize.Width - p.X, ClientSize.Height - p.Y))
                Next

                If lstCurrentLineRotate.Count > 1 Then
                    e.Graphics.FillRectangle(m_bBrush, lstCurrentLineRotate(0).X - 1, lstCurrentLineRotate(0).Y - 1, 3, 3)
                    e.Graphics.DrawLines(m_pPen, lstCurrentLineRotate.ToArray)
                    e.Graphics.FillRectangle(m_bBrush, lstCurrentLineRotate(lstCurrentLineRotate.Count - 1).X - 1, lstCurrentLineRotate(lstCurrentLineRotate.Count - 1).Y - 1, 3, 3)
                Else
                    e.Graphics.FillRectangle(m_bBrush, lstCurrentLineRotate(0).X - 1, lstCurrentLineRotate(0).Y - 1, 3, 3)
                End If
            Else
                If m_lstCurrentLine.Count > 1 Then
                    e.Graphics.FillRectangle(m_bBrush, m_lstCurrentLine(0).X - 1, m_lstCurrentLine(0).Y - 1, 3, 3)
                    e.Graphics.DrawLines(m_pPen, m_lstCurrentLine.ToArray)
                    e.Graphics.FillRectangle(m_bBrush, m_lstCurrentLine(m_lstCurrentLine.Count - 1).X - 1, m_lstCurrentLine(m_lstCurrentLine.Count - 1).Y - 1, 3, 3)
                Else
                    e.Graphics.FillRectangle(m_bBrush, m_lstCurrentLine(0).X - 1, m_lstCurrentLine(0).Y - 1, 3, 3)
                End If
            End If
        End If
    End Sub

    Private Function CompressLine(ByVal lstPoints As List(Of Point), ByVal sngCompressionLevel As Single) As List(Of Point)
        Dim sngSensitivityRadians As Single
        Dim sngDistance As Single
        Dim sngAngleInRadians As Single
        Dim sngAngleInRadians2 As Single
        Dim sngDistance2 As Single
        Dim intI As Integer
        Dim intJ As Integer
        Dim lstPointsCopy As List(Of Point)
        Dim pPrevPoint As Point

        sngSensitivityRadians = CSng(Math.PI / 180 * sngCompressionLevel)
        sngDistance = sngCompressionLevel
        lstPointsCopy = lstPoints

        'Compress points until all redundant points are removed.  This usually 
        'only takes two or three passes.
        Do
            intI = lstPointsCopy.Count

            'Now remove all redundant points
            lstPoints = lstPointsCopy
            lstPointsCopy = New List(Of Point)

            If lstPoints.Count = 1 Then
                lstPointsCopy.Add(lstPoints(0))
            ElseIf lstPoints.Count = 2 Then
                lstPointsCopy.Add(lstPoints(0))
                lstPointsCopy.Add(lstPoints(1))
            ElseIf lstPoints.Count > 2 Then
                lstPointsCopy.Add(lstPoints(0))

                intJ = 2
                sngAngleInRadians = CSng(Math.Atan2(lstPoints(1).X - lstPoints(0).X, lstPoints(1).Y - lstPoints(0).Y))
                pPrevPoint = lstPoints(1)
                Do
                    sngAngleInRadians2 = CSng(Math.Atan2(lstPoints(intJ).X - pPrevPoint.X, lstPoints(intJ).Y - pPrevPoint.Y))
                    sngDistance2 = CSng(Math.Sqrt((lstPoints(intJ - 1).X - lstPoints(intJ).X) ^ 2 + (lstPoints(intJ - 1).Y - lstPoints(intJ).Y) ^ 2))

                    If Math.Abs(sngAngleInRadians2 - sngAngleInRadians) >= sngSensitivityRadians AndAlso _
                       Math.Abs(sngAngleInRadians2 - (sngAngleInRadians + 2 * Math.PI)) >= sngSensitivityRadians AndAlso _
                       Math.Abs(sngAngleInRadians2 - (sngAngleInRadians - 2 * Math.PI)) >= sngSensitivityRadians OrElse _
                       sngDistance2 >= sngDistance Then
                        lstPointsCopy.Add(lstPoints(intJ - 1))
                        pPrevPoint = lstPoints(intJ - 1)
                    End If

                    intJ = intJ + 1
                Loop While intJ < lstPoints.Count

                'Always include the last point
                lstPointsCopy.Add(lstPoints(intJ - 1))
            End If
        Loop While intI <> lstPointsCopy.Count

        Return lstPointsCopy
    End Function

    ''' <summary>
    ''' Bytes 0 to 3 hold client width and height, low byte first, then three bytes per point; X and
    ''' Y get 10 bits each, so only 0 to 1023 round-trip.
    ''' </summary>
    Public Function GetSignatureData() As Byte()
        Dim lstSignatureData As New List(Of Byte)
        Dim blnFirstPoint As Boolean
        Dim intPenUp As Integer

        'Add 4 bytes to the start of the data to store the size of the signature panel
        'to allow scaling on upload 
        lstSignatureData.Add(CByte(ClientSize.Width And &HFF))
        lstSignatureData.Add(CByte((ClientSize.Width >> 8) And &HFF))
        lstSignatureData.Add(CByte(ClientSize.Height And &HFF))
        lstSignatureData.Add(CByte((ClientSize.Height >> 8) And &HFF))

        For Each lstLine As List(Of Point) In m_lstLines
            blnFirstPoint = True
            For Each p As Point In lstLine
                If blnFirstPoint Then
                    ' Flag 0 marks the first point of a stroke and 1 every later point;
                    ' SetSignatureData splits strokes on it.
                    intPenUp = 0
                Else
                    intPenUp = 1
                End If

                ' Byte 1 packs X bits 8-9 low and Y bits 0-5 high; byte 2 holds Y bits 6-9 low and
                ' the flag in bit 4. For (300, 200) mid-stroke this gives 2C, 21, 13 in hex.
                lstSignatureData.Add(CByte(p.X And &HFF))
                lstSignatureData.Add(CByte((p.X >> 8) And &H3 Or (p.Y And &H3F) << 2))
                lstSignatureData.Add(CByte(((p.Y >> 6) And &HF) Or ((intPenUp << 4) And &HF0)))

                blnFirstPoint = False
            Next
        Next

        Return lstSignatureData.ToArray
    End Function

    ''' <summary>
    ''' Expects the layout written by GetSignatureData: four header bytes followed by whole
    ''' three-byte records.
    ''' </summary>
    Public Sub SetSignatureData(ByVal abytData As Byte())
        Dim lstNewLine As List(Of Point)
        Dim pLinePoint As Point
        Dim lstLines As New List(Of List(Of Point))
        Dim intI As Integer
        Dim sngXScale As Single
        Dim sngYScale As Single
        Dim sngX As Single
        Dim sngY As Single

        lstNewLine = New List(Of Point)

        'Read the first four bytes as the dimensions of the signature data created
        'on the device.  Calculate the scale between this and the control size for
        'our point translation.
        sngXScale = CSng(ClientSize.Width) / CSng(abytData(0) Or (CInt(abytData(1)) << 8))
        sngYScale = CSng(ClientSize.Height) / CSng(abytData(2) Or (CInt(abytData(3)) << 8))

        For intI = 4 To abytData.Length - 1 Step 3

            'Pen up for new stroke
            If (abytData(intI + 2) And &HF0) = &H0 Then
                If lstNewLine.Count > 0 Then
                    lstLines.Add(lstNewLine)
                End If
                lstNewLine = New List(Of Point)
            End If

            sngX = CSng(abytData(intI) Or ((abytData(intI + 1) And &H3) << 8))
            ' Reverses the packing: 2C, 21, 13 decodes to X = 44 + 256 = 300 and Y = 8 + 192 =
            ' 200.
            sngY = CSng(((CByte((abytData(intI + 1) >> 2)) And &H3F) Or ((abytData(intI + 2) And &HF) << 6)))
            pLinePoint = New Point(CInt(sngX * sngXScale), CInt(sngY * sngYScale))

            lstNewLine.Add(pLinePoint)
        Next

        If lstNewLine.Count > 0 Then
            lstLines.Add(lstNewLine)
        End If

        ' The loaded strokes replace the drawing outright, and any stroke in progress is
        ' discarded.
        m_lstLines = lstLines
        m_lstCurrentLine = New List(Of Point)
        m_blnLastPointInPanel = False

        Invalidate()
    End Sub

    ''' <summary>
    ''' Drops every stroke and clears the pen flag, then repaints so only the prompt and dashed line
    ''' remain.
    ''' </summary>
    Public Sub Clear()
        m_lstLines = New List(Of List(Of Point))
        m_lstCurrentLine = New List(Of Point)
        m_blnLastPointInPanel = False
        Invalidate()
    End Sub

End Class
