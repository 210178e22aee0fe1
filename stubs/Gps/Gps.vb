' Stand-in for the handheld's GPS receiver (a device). Fixes are read from the text file named by
' the environment variable POD_GPS_FIXES, one "latitude longitude" line per fix, the last one
' repeating (another file starts at its first line); without that file there is no fix.
Imports System.Globalization
Imports System.IO

Namespace Gps

    Public Class GpsReceiver
        Private m_strFile As String
        Private m_intNext As Integer

        ''' <summary>True with the next fix, False when the receiver has none.</summary>
        Public Function ReadFix(ByRef dblLatitude As Double, ByRef dblLongitude As Double) As Boolean
            Dim strFile As String = Environment.GetEnvironmentVariable("POD_GPS_FIXES")
            If String.IsNullOrEmpty(strFile) OrElse Not File.Exists(strFile) Then Return False
            If strFile <> m_strFile Then m_intNext = 0
            m_strFile = strFile
            Dim astrFixes() As String = File.ReadAllLines(strFile).Where(Function(l) l.Trim().Length > 0).ToArray()
            If astrFixes.Length = 0 Then Return False
            Dim astrFix() As String = astrFixes(Math.Min(m_intNext, astrFixes.Length - 1)).Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            m_intNext += 1
            dblLatitude = Double.Parse(astrFix(0), CultureInfo.InvariantCulture)
            dblLongitude = Double.Parse(astrFix(1), CultureInfo.InvariantCulture)
            Return True
        End Function
    End Class

End Namespace
