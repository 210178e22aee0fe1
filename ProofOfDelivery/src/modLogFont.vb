Imports Microsoft.WindowsCE.Forms

''' <summary>
''' Draws with a LogFont as the device does. Mono's Font.FromLogFont takes only its own LOGFONT and
''' GDI+ ignores escapement, so the font is made from the LogFont's fields and the text is turned
''' about its point by the escapement.
''' </summary>
Friend Module modLogFont

    Friend Function FontFromLogFont(ByVal lfFont As LogFont) As Font
        Dim fsStyle As FontStyle = FontStyle.Regular
        If lfFont.Weight >= LogFontWeight.Bold Then fsStyle = fsStyle Or FontStyle.Bold
        If lfFont.Italic <> 0 Then fsStyle = fsStyle Or FontStyle.Italic
        If lfFont.Underline <> 0 Then fsStyle = fsStyle Or FontStyle.Underline

        ' A negative height is the character height in pixels.
        Return New Font(lfFont.FaceName, Math.Abs(lfFont.Height), fsStyle, GraphicsUnit.Pixel)
    End Function

    ''' <summary>
    ''' Escapement is in tenths of a degree counterclockwise, so 1800 draws the text upside down,
    ''' running leftward from its point.
    ''' </summary>
    Friend Sub DrawLogFontString(ByVal gGraphics As Graphics, ByVal lfFont As LogFont, ByVal strText As String, ByVal fFont As Font, ByVal bBrush As Brush, ByVal sngX As Single, ByVal sngY As Single, ByVal sfFormat As StringFormat)
        Dim gsState As Drawing2D.GraphicsState = gGraphics.Save()

        gGraphics.TranslateTransform(sngX, sngY)
        gGraphics.RotateTransform(-lfFont.Escapement / 10.0F)
        gGraphics.DrawString(strText, fFont, bBrush, 0, 0, sfFormat)
        gGraphics.Restore(gsState)
    End Sub

End Module
