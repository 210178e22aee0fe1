''' <summary>
''' Lists the states an update passes through, ending in complete, restart-required or failed.
''' </summary>
Public Enum UpdateStatus

    Pending
    Contacting
    Processing
    Complete
    RestartRequired
    Failed

End Enum
