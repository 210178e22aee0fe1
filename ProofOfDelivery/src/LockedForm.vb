Imports System
Imports System.Windows.Forms
Imports Microsoft.Win32

Public Class LockedForm : Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.DisableStartAndCloseButtons()
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Me.EnableStartAndCloseButtons()
        MyBase.OnLoad(e)
    End Sub

    'Disables the Start and Done buttons in the bubbles GUI hence also the ends soft buttons.
    Private Sub DisableStartAndCloseButtons()
        Try
            Dim WindowsInput = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Shell\BubbleTiles", True)
            WindowsInput.SetValue("HardwareStartKeyEnabled", 1)
            WindowsInput.SetValue("HardwareDoneKeyEnabled", 1)
            WindowsInput.Close()
        Catch ex As Exception
        End Try
    End Sub

    'Enables the Start and Done buttons in the bubbles GUI hence also the ends soft buttons.
    Private Sub EnableStartAndCloseButtons()
        Try
            Dim WindowsInput = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Shell\BubbleTiles", True)
            WindowsInput.SetValue("HardwareStartKeyEnabled", 0)
            WindowsInput.SetValue("HardwareDoneKeyEnabled", 0)
            WindowsInput.Close()
        Catch ex As Exception
        End Try
    End Sub

End Class
