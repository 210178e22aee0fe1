''' <summary>
''' Starts the program in a fixed order. Settings load first, because the GPS step reads them. A
''' splash form then shows each step while update leftovers are removed and the database is checked.
''' A failed dependency check returns before any form runs, which ends the program. Otherwise the
''' GPS timers are started and frmSignIn runs the message loop.
''' </summary>
Module modMain

    ''' <summary>
    ''' Shown while the program starts; frmSignIn closes it once it is up.
    ''' </summary>
    Public g_frmSplash As frmSplash

    Public Sub Main()
        Const STEPS As Integer = 5

        g_objSettings = clsSettings.LoadSettings()

        g_frmSplash = New frmSplash
        g_frmSplash.Show()

        g_frmSplash.UpdateStatus(1, STEPS, "Removing update files...")
        SoftwareUpdate.UpdateController.Cleanup()

        g_frmSplash.UpdateStatus(2, STEPS, "Checking database...")
        CheckDatabase()

        g_frmSplash.UpdateStatus(3, STEPS, "Checking dependancies...")
        If CheckDependancies() = False Then Return

        g_frmSplash.UpdateStatus(4, STEPS, "Starting GPS...")
        SetGpsSampleTimer(g_objSettings.GpsSampleInterval)

        g_frmSplash.UpdateStatus(5, STEPS, "Starting...")
        Application.Run(New frmSignIn)
    End Sub

End Module
