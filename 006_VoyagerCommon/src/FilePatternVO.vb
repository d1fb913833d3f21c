''' <summary>
''' One token of a file-name pattern and its description.
''' </summary>
Public Class FilePatternVO
    Public Name As String
    Public Descrizione As String

    Public Sub New(_Name As String, _Descrizione As String)
        Name = _Name
        Descrizione = _Descrizione
    End Sub
End Class
