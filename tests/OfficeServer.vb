Imports System.Threading

''' <summary>
''' The office servers' stand-in, started on a free port (or the one given) with a copy of its
''' example data whose addresses point at that port.
''' </summary>
Public Class OfficeServer
    Implements IDisposable

    Public ReadOnly Url As String
    Public ReadOnly DataFolder As String = Path.Combine(Path.GetTempPath(), "office-" & Guid.NewGuid.ToString("N"))
    Private m_pServer As Process

    Public Sub New(Optional ByVal intPort As Integer = 0)
        Url = "http://127.0.0.1:" & If(intPort = 0, FreePort(), intPort) & "/"
        Dim strExample As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "Server", "data")
        Directory.CreateDirectory(Path.Combine(DataFolder, "files"))
        File.WriteAllText(Path.Combine(DataFolder, "office.xml"), File.ReadAllText(Path.Combine(strExample, "office.xml")).Replace("http://127.0.0.1:8080/", Url))
        m_pServer = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Server.exe") & """ " & New Uri(Url).Port & " """ & DataFolder & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        m_pServer.StandardOutput.ReadLine()
    End Sub

    ''' <summary>
    ''' The calls the server recorded, oldest first, each as "Operation: its XML".
    ''' </summary>
    Public Function Received() As String()
        Dim strFolder As String = Path.Combine(DataFolder, "received")
        If Not Directory.Exists(strFolder) Then Return New String() {}
        Return (From strFile In Directory.GetFiles(strFolder) Order By strFile
                Select Path.GetFileNameWithoutExtension(strFile).Substring(5) & ": " & File.ReadAllText(strFile)).ToArray
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_pServer.Kill()
        m_pServer.WaitForExit()
        Directory.Delete(DataFolder, True)
    End Sub

End Class

Module FormHelpers

    ''' <summary>
    ''' Runs the form's messages until bUntil holds or 60 seconds pass.
    ''' </summary>
    Public Sub PumpUntil(ByVal bUntil As Func(Of Boolean))
        Dim dtEnd As Date = Date.Now.AddSeconds(60)
        While Not bUntil() AndAlso Date.Now < dtEnd
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' Runs aWork while a user answers the dialogs it opens: each message box with drAnswer (None: its
    ''' default button), a sync once it may be closed. Returns the message boxes' texts.
    ''' </summary>
    Public Function AnswerDialogs(ByVal aWork As Action, Optional ByVal drAnswer As DialogResult = DialogResult.None) As List(Of String)
        Dim lstTexts As New List(Of String)
        Using tClose As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler tClose.Tick, Sub()
                                        For Each frmOpen As Form In Application.OpenForms.Cast(Of Form).ToList
                                            If frmOpen.GetType.Name = "MessageBoxForm" Then
                                                lstTexts.Add(frmOpen.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmOpen) & frmOpen.Text)
                                                If drAnswer = DialogResult.None Then frmOpen.AcceptButton.PerformClick() Else frmOpen.DialogResult = drAnswer
                                            ElseIf TypeOf frmOpen Is frmSync AndAlso CType(frmOpen, frmSync).butClose.Enabled Then
                                                frmOpen.Close()
                                            End If
                                        Next
                                    End Sub
            tClose.Start()
            aWork()
        End Using
        Return lstTexts
    End Function

    ''' <summary>
    ''' Raises a control's protected event method as a key or the pen does, e.g. Raise(pad, "OnMouseDown", args).
    ''' </summary>
    Public Sub Raise(ByVal ctlControl As Control, ByVal strMethod As String, ByVal eaArgs As EventArgs)
        ctlControl.GetType.GetMethod(strMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctlControl, {eaArgs})
    End Sub

    ''' <summary>
    ''' Types into the form as the keyboard does: each key's messages are posted to the focused
    ''' control, for the message loop, its filters and the form's key handling. Keys.F12 and
    ''' Keys.Return are keys, a string is typed as its characters, and an Action runs when the loop
    ''' reaches it, before the keys after it are posted.
    ''' </summary>
    Public Sub Type(ByVal frmForm As Form, ByVal ParamArray aKeys As Object())
        Dim miPost As Reflection.MethodInfo = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethods(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).First(Function(mi) mi.Name = "PostMessage" AndAlso mi.GetParameters.Length = 4)
        Dim Post = Sub(intMsg As Integer, intParam As Integer) miPost.Invoke(Nothing, {frmForm.ActiveControl.Handle, [Enum].ToObject(miPost.GetParameters(1).ParameterType, intMsg), New IntPtr(intParam), IntPtr.Zero})
        For intKey As Integer = 0 To aKeys.Length - 1
            Dim objKey As Object = aKeys(intKey)
            If TypeOf objKey Is Action Then
                Dim aRest As Object() = aKeys.Skip(intKey + 1).ToArray
                frmForm.BeginInvoke(Sub()
                                        CType(objKey, Action)()
                                        Type(frmForm, aRest)
                                    End Sub)
                Return
            ElseIf TypeOf objKey Is Keys Then
                Post(&H100, CInt(objKey))
                If CType(objKey, Keys) = Keys.Return Then Post(&H102, 13)
                Post(&H101, CInt(objKey))
            Else
                For Each chKey As Char In CStr(objKey)
                    Post(&H102, AscW(chKey))
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Scans a barcode into a form shown with Show: the wedge scanner's prefix key, the barcode and
    ''' Enter, handled before it returns.
    ''' </summary>
    Public Sub Scan(ByVal frmForm As Form, ByVal strBarcode As String)
        Type(frmForm, Keys.F12, strBarcode, Keys.Return)
        Application.DoEvents()
    End Sub

End Module
