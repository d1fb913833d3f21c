' Holds two shared integer constants for polling, 5 and 3.
Namespace VikingEM
    Public Class COSTANTI_MONITORING
        Public Const POLLING_INTER_TIME As Integer = 5
        Public Const POLLING_TIMEOUT_FRAME As Integer = 3
    End Class
End Namespace
