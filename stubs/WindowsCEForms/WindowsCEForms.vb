' Stand-in for Microsoft.WindowsCE.Forms, the Compact Framework's device forms library. Here the
' desktop keyboard types, so InputPanel (the soft keyboard) only keeps Enabled; LogFont and its
' enums are plain field holders.
Imports System.ComponentModel

Namespace Microsoft.WindowsCE.Forms

    Public Class InputPanel
        Inherits Component

        Public Property Enabled As Boolean

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub
    End Class

    Public Class LogFont
        Public Height As Integer
        Public Width As Integer
        Public Escapement As Integer
        Public Orientation As Integer
        Public Weight As LogFontWeight
        Public Italic As Byte
        Public Underline As Byte
        Public StrikeOut As Byte
        Public CharSet As LogFontCharSet
        Public OutPrecision As LogFontPrecision
        Public ClipPrecision As LogFontClipPrecision
        Public Quality As LogFontQuality
        Public PitchAndFamily As LogFontPitchAndFamily
        Public FaceName As String
    End Class

    Public Enum LogFontCharSet
        [Default] = 1
    End Enum

    Public Enum LogFontPrecision
        [Default] = 0
    End Enum

    Public Enum LogFontClipPrecision
        [Default] = 0
    End Enum

    Public Enum LogFontQuality
        [Default] = 0
    End Enum

    Public Enum LogFontPitchAndFamily
        [Default] = 0
    End Enum

    Public Enum LogFontWeight
        Regular = 400
        Bold = 700
    End Enum

End Namespace
