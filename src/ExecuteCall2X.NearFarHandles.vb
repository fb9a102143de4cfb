Partial Module ExecuteCall2X
    ''' <summary>The near/far spot handles ExtrapolateNearFar tests (see CALLCODES).</summary>
    Private Const HandL481 As Short = 481
    Private Const HandL694 As Short = 694
    Private Const HandL1884 As Short = 1884
    Private Const HandL1885 As Short = 1885
End Module
