''' <summary>
''' Sets the device clock from a .NET DateTime. Each field is copied into the native SYSTEMTIME
''' layout, whose eight 16-bit fields must keep this order, and the struct is passed by reference to
''' SetSystemTime in CoreDll.dll. SetSystemTime interprets the struct as UTC, so callers must
''' convert local times before calling. Its return value is not examined.
''' </summary>
Module modDateTime
    Public Structure SYSTEMTIME
        Public wYear As UInt16
        Public wMonth As UInt16
        Public wDayOfWeek As UInt16
        Public wDay As UInt16
        Public wHour As UInt16
        Public wMinute As UInt16
        Public wSecond As UInt16
        Public wMilliseconds As UInt16
    End Structure

    Public Declare Function GetSystemTime Lib "CoreDll.dll" (ByRef lpSystemTime As SYSTEMTIME) As UInteger
    Public Declare Function SetSystemTime Lib "CoreDll.dll" (ByRef lpSystemTime As SYSTEMTIME) As UInteger

    ''' <summary>
    ''' Sets the device clock to dtUtcTime, a UTC time.
    ''' </summary>
    Public Sub SetSystemDateTime(ByVal dtUtcTime As DateTime)
        Dim stTime As New SYSTEMTIME With { _
            .wYear = dtUtcTime.Year, .wMonth = dtUtcTime.Month, .wDayOfWeek = dtUtcTime.DayOfWeek, .wDay = dtUtcTime.Day, _
            .wHour = dtUtcTime.Hour, .wMinute = dtUtcTime.Minute, .wSecond = dtUtcTime.Second, .wMilliseconds = dtUtcTime.Millisecond}

        SetSystemTime(stTime)
    End Sub

End Module
