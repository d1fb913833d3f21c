Friend Class SystemPages
    Public Const ITA As String = "ITA"
    Public Const INFINITO As String = "∞"
End Class
