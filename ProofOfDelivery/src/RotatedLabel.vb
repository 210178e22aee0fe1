' A graphical label that can display text rotated by 90, 180, or 270 degrees.
Option Strict On



''' <summary>
''' Draws its Text with a LogFont whose escapement and orientation are both TextRotation times 90
''' degrees, and chooses the drawing origin from the rotation and TextAlign so the text lands inside
''' the control's bounds.
''' </summary>
Public Class RotatedLabel
    Inherits System.Windows.Forms.Control

    ''' <summary>
    ''' Rotation in quarter turns. It is multiplied by 900 for the LogFont escapement, but it is
    ''' masked with And 3 to pick the layout, so values outside 0 to 3 keep their full angle while
    ''' taking the layout of their remainder.
    ''' </summary>
    Private m_intPropTextRotation As Integer
    ''' <summary>
    ''' Defaults to HorizontalAlignment.Left. Any value other than Left, Center or Right matches no
    ''' case in OnPaint, so no text is drawn.
    ''' </summary>
    Private m_haPropTextAlign As System.Windows.Forms.HorizontalAlignment

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The setter stores any integer without checking it and invalidates the control, so the next
    ''' paint uses the new angle.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    Public Property TextRotation() As Integer
        Get
            Return m_intPropTextRotation
        End Get
        Set(ByVal Value As Integer)
            m_intPropTextRotation = Value

            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The setter stores the value and invalidates the control, like TextRotation.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    Public Property TextAlign() As System.Windows.Forms.HorizontalAlignment
        Get
            Return m_haPropTextAlign
        End Get
        Set(ByVal Value As System.Windows.Forms.HorizontalAlignment)
            m_haPropTextAlign = Value

            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Trivially erase the entire label (to overcome rotation issues,
        ' actually needed for rotations of about 45 degrees)
        MyBase.OnPaintBackground(e)
    End Sub

    ''' <summary>
    ''' Builds a rotated LogFont from Me.Font, measures the text, then computes one origin point for
    ''' DrawLogFontString from the rotation and alignment.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Font with escapement
        Dim lfFont As New Microsoft.WindowsCE.Forms.LogFont
        Dim tsString As New System.Drawing.StringFormat(System.Drawing.StringFormatFlags.NoWrap Or System.Drawing.StringFormatFlags.NoClip)
        Dim szExtent As System.Drawing.SizeF

        lfFont.FaceName = Me.Font.Name
        lfFont.CharSet = Microsoft.WindowsCE.Forms.LogFontCharSet.Default
        lfFont.OutPrecision = Microsoft.WindowsCE.Forms.LogFontPrecision.Default
        lfFont.ClipPrecision = Microsoft.WindowsCE.Forms.LogFontClipPrecision.Default
        lfFont.Quality = Microsoft.WindowsCE.Forms.LogFontQuality.Default
        lfFont.PitchAndFamily = Microsoft.WindowsCE.Forms.LogFontPitchAndFamily.Default
        lfFont.Escapement = m_intPropTextRotation * 900 ' Escapement is in 1/10 degrees

        ' Setting orientation equal to escapement turns each glyph along with the baseline, so the
        ' characters are not drawn upright on a slanted line.
        lfFont.Orientation = lfFont.Escapement
        ' A negative LogFont height asks for character height rather than cell height; points
        ' become pixels via DpiY/72, so 9 pt at 96 dpi gives -12.
        lfFont.Height = CInt(-Me.Font.Size * (e.Graphics.DpiY / 72))

        ' IIf returns Object, so under Option Strict the result must be cast back to
        ' LogFontWeight.
        lfFont.Weight = CType(IIf((Me.Font.Style And FontStyle.Bold) <> 0, Microsoft.WindowsCE.Forms.LogFontWeight.Bold, Microsoft.WindowsCE.Forms.LogFontWeight.Regular), Microsoft.WindowsCE.Forms.LogFontWeight)
        ' Any nonzero byte turns these LogFont flags on; 255 is used for on and 0 for off.
        lfFont.Italic = CByte(IIf((Me.Font.Style And FontStyle.Italic) <> 0, 255, 0))
        lfFont.Underline = CByte(IIf((Me.Font.Style And FontStyle.Underline) <> 0, 255, 0))
        lfFont.StrikeOut = CByte(IIf((Me.Font.Style And FontStyle.Strikeout) <> 0, 255, 0))

        ' Near/Near makes the given point the start of the text run, so all alignment comes from
        ' the computed origin alone.
        tsString.LineAlignment = StringAlignment.Near
        tsString.Alignment = StringAlignment.Near

        Using hbForeground As New System.Drawing.SolidBrush(Me.ForeColor)

            ' Draw new text
            Using fNewFont As System.Drawing.Font = FontFromLogFont(lfFont)
                ' Every case below treats szExtent.Width as the length of the text along its own
                ' baseline, whatever the rotation.
                szExtent = e.Graphics.MeasureString(Me.Text, fNewFont)
                ' And 3 reduces any integer to 0 to 3 using two's complement, so 5 selects case 1
                ' and -1 selects case 3.
                Select Case m_intPropTextRotation And 3
                    Case 0
                        Select Case m_haPropTextAlign
                            Case HorizontalAlignment.Left
                                DrawLogFontString(e.Graphics, lfFont, Me.Text, fNewFont, hbForeground, 0, 0, tsString)
                            Case HorizontalAlignment.Center
                                ' Centering splits the spare width: a Width of 100 and a text
                                ' width of 40 start the text at x = 30.
                                DrawLogFontString(e.Graphics, lfFont, Me.Text, fNewFont, hbForeground, CSng((Me.Width - szExtent.Width) / 2), 0, tsString)
                            Case HorizontalAlignment.Right
                                DrawLogFontString(e.Graphics, lfFont, Me.Text, fNewFont, hbForeground, CSng(Me.Width - szExtent.Width), 0, tsString)
                        End Select
                    ' At a quarter turn the text runs upward from its origin, so Left starts at
                    ' the bottom edge. Center starts at (Height + width)/2, so a Height of 100 and
                    ' a width of 40 give y = 70 and the text spans 70 to 30. Right starts at y =
                    ' width, so the text ends at the top.
                    Case 1
                        Select Case m_haPropTextAlign
                            Case HorizontalAlignment.Left
                                DrawLogFontString(e.Graphics, lfFont, Me.Text, fNewFont, hbForeground, 0, Me.Height, tsString)
                            Case HorizontalAlignment.Center
                                DrawLogFontString(e.Graphics, lfFont, Me.Text, fNewFont, hbForeground, 0, CSng((Me.Height + szExtent.Width) / 2), tsString)
                            Case HorizontalAlignment.Right
                                DrawLogFontString(e.Graphics, lfFont, Me.Text, fNewFont, hbForeground, 0, szExtent.Width, tsString)
                        End Select
                    ' At a half turn the text is upside down and runs leftward, so the origin sits
                    ' on the bottom edge. Left starts at the right edge, and Right starts at x =
                    ' width so the text ends at the left edge.
                    Case 2
                        Select Case m_haPropTextAlign
                            Case HorizontalAlignment.Left
                                DrawLogFontString(e.Graphics, lfFont, Me.Text, fNewFont, hbForeground, Me.Width, Me.Height, tsString)
                            Case HorizontalAlignment.Center
                                DrawLogFontString(e.Graphics, lfFont, Me.Text, fNewFont, hbForeground, CSng((Me.Width + szExtent.Width) / 2), Me.Height, tsString)
                            Case HorizontalAlignment.Right
                                DrawLogFontString(e.Graphics, lfFont, Me.Text, fNewFont, hbForeground, szExtent.Width, Me.Height, tsString)
                        End Select
                    ' At three quarter turns the text runs downward along the right edge. Center
                    ' starts at (Height - width)/2, and Right starts at Height - width so the text
                    ' ends at the bottom.
                    Case 3
                        Select Case m_haPropTextAlign
                            Case HorizontalAlignment.Left
                                DrawLogFontString(e.Graphics, lfFont, Me.Text, fNewFont, hbForeground, Me.Width, 0, tsString)
                            Case HorizontalAlignment.Center
                                DrawLogFontString(e.Graphics, lfFont, Me.Text, fNewFont, hbForeground, Me.Width, CSng((Me.Height - szExtent.Width) / 2), tsString)
                            Case HorizontalAlignment.Right
                                DrawLogFontString(e.Graphics, lfFont, Me.Text, fNewFont, hbForeground, Me.Width, Me.Height - szExtent.Width, tsString)
                        End Select
                End Select
            End Using

        End Using
    End Sub

    Private Sub RotatedLabel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
    End Sub

End Class

''' <summary>
''' Values for TextRotation, in quarter turns counterclockwise.
''' </summary>
Public Enum RotatedLabelDirection
    ''' <summary>
    ''' Passed as TextRotation, this value selects the case 2 layout in OnPaint.
    ''' </summary>
    Clockwise = 2
End Enum
