''' <summary>
''' Combo item: shows its text and is found by its number.
''' </summary>
Friend Class VoceCombo
    Public ReadOnly Numero As Integer
    Public ReadOnly Testo As String

    Public Sub New(_Numero As Integer, _Testo As String)
        Numero = _Numero
        Testo = _Testo
    End Sub

    Public Overrides Function ToString() As String
        Return Testo
    End Function
End Class
