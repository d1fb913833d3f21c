' Carries the outcome of decoding one message: its kind, the raw JSON, a parsed table and, by
' kind, an event, command, reply ID or error text.
Namespace VikingEM
    Public Class DecodeResult
        Public JsonData As String
        Public Errore As String

        Public Enum ResultType As Byte
            ERRORE = 0
            EVENTO = 1
            RISPOSTA_CMD = 2
            RISPOSTA_CMD_ERRORE = 3
            COMANDO = 4
        End Enum
        ''' <summary>
        ''' Defaults to ERRORE, so a result whose kind is never set reads as an error.
        ''' </summary>
        Public Tipo As ResultType = ResultType.ERRORE

        Public Evento As IEvento
        Public JSON_HT As Hashtable

        Public IDRisposta As Integer

        Public Comando As IComando

    End Class
End Namespace
