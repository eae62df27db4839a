''' <summary>
''' State that frmMain_Load sets for the whole program.
''' </summary>
Module mChecker
    ''' <summary>True when the trial is over: a check reads at most 10000 lines.</summary>
    Public AppLimit As Boolean
End Module
