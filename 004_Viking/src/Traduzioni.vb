''' <summary>
''' Captions of the window in the chosen language (ITA or ENG), from the language table.
''' </summary>
Friend Module Traduzioni

    Public Lingua As String = "ENG"
    ''' <summary>
    ''' Key -> {Italian, English}, loaded by Programma.CaricaLingue.
    ''' </summary>
    Public ReadOnly Tabella As New Dictionary(Of String, String())
    ''' <summary>
    ''' Key -> caption in Lingua, made by Programma.PrendiTraduzione.
    ''' </summary>
    Public ReadOnly Traduzione As New Dictionary(Of String, String)

    ''' <summary>
    ''' Nothing to prepare before the language is chosen.
    ''' </summary>
    Public Sub py()
    End Sub

    Public Sub ImpostaLingua(_Lingua As String)
        Lingua = _Lingua
    End Sub

    ''' <summary>
    ''' The caption of key; a key missing from the table shows as itself.
    ''' </summary>
    Public Function Traduci(key As String) As String
        Dim testo As String = Nothing
        If Traduzione.TryGetValue(key, testo) Then Return testo
        Return key
    End Function

End Module
