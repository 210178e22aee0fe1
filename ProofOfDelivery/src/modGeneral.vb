Imports System.IO
Imports System.Reflection

Imports Microsoft.Win32
Imports System
Imports System.Text
Imports System.Security.Cryptography


Module modGeneral

    Public g_objSettings As clsSettings
    Public g_objDatabaseLockObj As Object = New Object

    Public g_intVehicleID As Integer
    Public g_intEmployeeID As Integer


    Public Sub SetCursorWait()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    End Sub

    Public Sub SetCursorNormal()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Public Function GetAppFolder() As String
        Return Path.GetDirectoryName([Assembly].GetExecutingAssembly().Location)
    End Function

    Public Function GetAppExe() As String
        Return Path.GetFileName([Assembly].GetExecutingAssembly().Location)
    End Function

    Public Function GetBackupFolder() As String
        ' If IPSM is running then put back ups in the regular location
        If System.IO.Directory.Exists("\IPSM\") Then
            Return "\IPSM\Settings Backup\Proof of Delivery"
        Else
            Return "\My Documents\Mobile Delivery\Backups"
        End If
    End Function

    Public Function GetPhotoFolder() As String
        Return Path.Combine(GetAppFolder, "Photos")
    End Function

    Public Function GetPhotoFileName(Optional ByVal strInvoiceNum As String = "") As String
        Dim strDir = GetPhotoFolder()
        If Not Directory.Exists(strDir) Then
            Directory.CreateDirectory(strDir)
        End If

        Dim strFile As String
        Dim i As Integer
        Do
            i += 1
            strFile = strInvoiceNum & "_" & i & ".jpg"

        Loop Until File.Exists(Path.Combine(strDir, strFile)) = False

        Return strFile
    End Function

    Public Function MD5(ByVal strText As String) As String
        'This gives us the hash as bytes, we need to encode the bytes as a string
        Dim objEncUTF8 As New UTF8Encoding()
        Dim bytesMessage As Byte() = objEncUTF8.GetBytes(strText)

        Dim md5Hasher As New MD5CryptoServiceProvider()
        Dim bytesHash As Byte() = md5Hasher.ComputeHash(bytesMessage)

        'This encodes the bytes as a string
        Dim builder As New StringBuilder(bytesHash.Length * 2)
        For Each bytHash As Byte In bytesHash
            builder.Append(bytHash.ToString("X02"))
        Next

        Return builder.ToString
    End Function

    ''' <summary>
    ''' True when the MD5 of the salt's bytes followed by the password's UTF-8 bytes is the stored
    ''' hash.
    ''' </summary>
    Public Function AuthenticatePassword(ByVal strPassword As String, ByVal abytHash() As Byte, ByVal abytSalt() As Byte) As Boolean
        Dim abytSalted As Byte() = abytSalt.Concat(Encoding.UTF8.GetBytes(strPassword)).ToArray

        Using md5Hasher As New MD5CryptoServiceProvider()
            Return md5Hasher.ComputeHash(abytSalted).SequenceEqual(abytHash)
        End Using
    End Function

    ''' <summary>
    ''' Shows a table in a grid as the device's grid does, after the table's rows change. Mono's grid
    ''' has row 0 current on an empty table, stops following the current row for good once an empty
    ''' table it shows gets a row, fails on a tap with no rows, and after a delete keeps a current row
    ''' past the end, which it can no longer move from, and leaves rows scrolled out of view with no
    ''' scroll bar to reach them. So the grid shows the table only while it has rows (an empty grid
    ''' has no current row, -1, and takes no taps), and after a change it shows the table anew, from
    ''' the top, on the current row or the last.
    ''' </summary>
    Public Sub ShowInGrid(ByVal dgGrid As DataGrid, ByVal dtTable As DataTable)
        Dim intRow As Integer = Math.Min(dgGrid.CurrentRowIndex, dtTable.Rows.Count - 1)
        Dim blnShown As Boolean = dgGrid.DataSource Is dtTable

        dgGrid.DataSource = Nothing
        If dtTable.Rows.Count > 0 Then dgGrid.DataSource = dtTable
        If blnShown AndAlso intRow > 0 Then dgGrid.CurrentRowIndex = intRow
        dgGrid.Enabled = dtTable.Rows.Count > 0
    End Sub

End Module
