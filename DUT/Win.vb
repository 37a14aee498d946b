Namespace Win
    ''' <summary>
    ''' Windows message numbers that clTab intercepts.
    ''' </summary>
    Public Enum WindowMessages
        WM_LBUTTONDOWN = &H201
    End Enum
End Namespace
