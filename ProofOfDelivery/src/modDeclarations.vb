Imports System.Runtime.InteropServices

''' <summary>
''' Constants and coredll.dll P/Invoke declarations for Windows CE event, wait, mutex and window
''' calls.
''' </summary>
Module modDeclarations


    ' For Single Instance of Application 
    ' http://discuss.fogcreek.com/dotnetquestions/default.asp?cmd=show&ixPost=3940
    Public Const ERROR_ALREADY_EXISTS = 183
    ''' <summary>
    ''' Win32 last-error codes. With SetLastError:=True on the declarations below, they can be
    ''' compared with Marshal.GetLastWin32Error after a call.
    ''' </summary>
    Public Const ERROR_ACCESS_DENIED = 5

    'Seperate Methods for screen saver
#Region "Screen Saver Methods"
    ''' <summary>
    ''' Operation codes passed to EventModify: pulse, reset or set the event.
    ''' </summary>
    Public Enum EventFlags
        EVENT_PULSE = 1
        EVENT_RESET = 2
        EVENT_SET = 3
    End Enum

    ''' <summary>
    ''' VBByRefStr passes the event name as an ANSI buffer by reference. A non-zero IntPtr is the
    ''' event handle, which must later be freed with CloseHandle.
    ''' </summary>
    <DllImport("coredll.dll", CharSet:=CharSet.Ansi, SetLastError:=True, _
       ExactSpelling:=True)> _
    Public Function CreateEvent( _
       ByVal lpEventAttributes As System.IntPtr, _
       ByVal bManualReset As Boolean, _
       ByVal bInitialStatre As Boolean, _
       <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpName As String) _
       As System.IntPtr
    End Function

    ''' <summary>
    ''' Returns the index of the signalled handle within lpHandles, or a timeout or failure code.
    ''' nCount must match the number of handles passed.
    ''' </summary>
    <DllImport("coredll.dll", CharSet:=CharSet.Ansi, SetLastError:=True, _
ExactSpelling:=True)> Public Function WaitForMultipleObjects( _
   ByVal nCount As Integer, _
   ByVal lpHandles() As System.IntPtr, _
   ByVal fWaitAll As Boolean, _
   ByVal dwMilliseconds As Integer) _
   As Integer
    End Function

    ''' <summary>
    ''' Frees handles from CreateEvent and CreateMutex.
    ''' </summary>
    <DllImport("coredll.dll", CharSet:=CharSet.Ansi, SetLastError:=True, _
ExactSpelling:=True)> Public Function CloseHandle( _
 ByVal hObject As System.IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Sets, resets or pulses an event handle according to EventFlags.
    ''' </summary>
    <DllImport("coredll.dll", CharSet:=CharSet.Ansi, SetLastError:=True, _
ExactSpelling:=True)> Public Function EventModify( _
 ByVal hEvent As System.IntPtr, ByVal func As EventFlags) As Boolean
    End Function

    ''' <summary>
    ''' Only the thread that owns the mutex can release it.
    ''' </summary>
    <DllImport("coredll.dll", CharSet:=CharSet.Ansi, SetLastError:=True, _
ExactSpelling:=True)> Public Function ReleaseMutex( _
 ByVal hMutex As System.IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' When a mutex with this name already exists, the existing handle is returned and the last
    ''' error is ERROR_ALREADY_EXISTS.
    ''' </summary>
    <DllImport("coredll.dll", SetLastError:=True)> Public Function CreateMutex( _
       ByVal lpMutexAttributes As IntPtr, _
       ByVal bInitialOwner As Boolean, _
       ByVal lpMutexName As String) As IntPtr
    End Function

    ''' <summary>
    ''' When True, all key presses are routed to the application window instead of being handled by
    ''' the system.
    ''' </summary>
    <DllImport("coredll.dll")> Public Function AllKeys(ByVal bAllKeys As Boolean) As Boolean

    End Function

    'GetForegroundWindow
    <DllImport("coredll.dll", SetLastError:=True)> Public Function GetForegroundWindow() As IntPtr
    End Function

    'GetWindowThreadProcessId
    <DllImport("coredll.dll", SetLastError:=True)> Public Function GetWindowThreadProcessId(ByVal hwnd As IntPtr, ByRef lpdwProcessId As UInt32) As UInt32

    End Function
#End Region


End Module
