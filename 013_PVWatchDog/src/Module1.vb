Module Module1
    ''' <summary>
    ''' The connection to Config\Para.apl. frmWatchDog_Load sets it; the form's timers, its
    ''' StorageData thread and diskSpaceChecker all use it.
    ''' </summary>
    Public cn As OleDb.OleDbConnection
End Module
