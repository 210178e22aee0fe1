Partial Class RotatedLabel

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'RotatedLabel
        '
        Me.Size = New System.Drawing.Size(100, 20)
        Me.ResumeLayout(False)

    End Sub

End Class
