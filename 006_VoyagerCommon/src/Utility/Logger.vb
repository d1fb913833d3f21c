Namespace Utility
    ''' <summary>
    ''' Writes one line per call to the log file it was made for: time, level, module, function, text.
    ''' </summary>
    Public Class Logger

        Public Enum Livello
            DEBUG
            INFO
            WARNING
            CRITICAL
            ERRORE
            BASSO
            MEDIO
            ALTO
        End Enum

        Private ReadOnly _FilePath As String
        Private ReadOnly _Lock As New Object

        Public Sub New(FilePath As String)
            _FilePath = FilePath
        End Sub

        Public Sub ScrivoLogger(livello As Livello, testo As String, modulo As String, Optional funzione As String = "")
            Dim riga As String = DateVarie.GetStringaDataGiornoOrarioMillesimi(Now) & vbTab & livello.ToString & vbTab & modulo & vbTab & funzione & vbTab & testo & Environment.NewLine
            SyncLock _Lock
                IO.File.AppendAllText(_FilePath, riga)
            End SyncLock
        End Sub

    End Class
End Namespace
