''' <summary>
''' Compares the MD5 of the typed password with two stored hashes: a settings match opens
''' frmSettings and returns OK, an exit match returns Yes, anything else shows an error label.
''' </summary>
Public Class frmSettingsPassword

    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click
        ' The settings hash is checked first, so if both stored hashes are equal, Yes is never
        ' returned.
        If MD5(txtPassword.Text) = g_objSettings.SettingsPasswordMD5 Then
            lblPasswordIncorrect.Visible = False
            Using frm As New frmSettings
                frm.ShowDialog()
            End Using
            ' This is set only after frmSettings closes, so this form closes afterwards.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        ElseIf MD5(txtPassword.Text) = g_objSettings.ExitPasswordMD5 Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        Else
            ' DialogResult stays unset, so the form stays open for another try.
            lblPasswordIncorrect.Visible = True
        End If

    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        'make sure the incorrect error is off on the settings password form when the password is changed
        lblPasswordIncorrect.Visible = False
    End Sub

    Private Sub txtPassword_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.GotFocus
        ' Open the keyboard
        ipInput.Enabled = True
    End Sub

    Private Sub txtPassword_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.LostFocus
        ' Close the keyboard
        ipInput.Enabled = False
    End Sub

End Class
