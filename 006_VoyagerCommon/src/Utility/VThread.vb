Namespace Utility
    ''' <summary>
    ''' Worker thread base: while StatoPartenza is ATTIVO its loop takes a message from CodaMsgPRIO, or,
    ''' when that queue is empty, from CodaMsg, and hands it to GestisciMessaggio.
    ''' </summary>
    Public Class VThread

        Public Enum CSCStatoThread
            FERMO
            ATTIVO
        End Enum

        Public StatoPartenza As CSCStatoThread = CSCStatoThread.FERMO
        Public CodaMsg As New CodaMessaggi
        Public CodaMsgPRIO As New CodaMessaggi
        Private _Thread As Threading.Thread

        Public Sub InizializzaThread()
            _Thread = New Threading.Thread(AddressOf Ciclo) With {.IsBackground = True}
        End Sub

        Public Sub StartThread()
            _Thread.Start()
        End Sub

        Private Sub Ciclo()
            While StatoPartenza = CSCStatoThread.ATTIVO
                Dim messaggio As CodaMessaggi.Messaggio = CodaMsgPRIO.GetMessaggio()
                If IsNothing(messaggio) Then messaggio = CodaMsg.GetMessaggio()
                If IsNothing(messaggio) Then
                    Threading.Thread.Sleep(10)
                Else
                    GestisciMessaggio(messaggio)
                End If
            End While
        End Sub

        Protected Overridable Sub GestisciMessaggio(messaggio As CodaMessaggi.Messaggio)
        End Sub

    End Class
End Namespace
