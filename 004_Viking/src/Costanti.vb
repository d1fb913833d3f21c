Friend Module Costanti
    ''' <summary>
    ''' Build switches of the main window.
    ''' </summary>
    Friend Class Compilazione
        Public Const DEBUG_SPAM_MONITOR As Boolean = False
        Public Const START_FORM_ON_CORNER As Boolean = False
        Public Const FORM_CLIENT_TEST_VISIBILE As Boolean = False
    End Class
End Module
