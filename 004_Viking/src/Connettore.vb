Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports VoyagerCommon.Utility

''' <summary>
''' The connector: listens for clients on a TCP port of this machine and hands each packet a client sends
''' to the window it was given, as the message number it was given. The packet reaches the window's
''' callback on the window's own thread (BeginInvoke), which is how a message crosses threads here.
''' It closes when the window closes.
''' </summary>
Friend Class Connettore

    ''' <summary>
    ''' Why the last Apri failed.
    ''' </summary>
    Public UltimoErrore As String = String.Empty

    Private mLog As Logger
    Private mDebug As Boolean
    Private mFinestra As Control
    Private mMessaggio As Integer
    Private mRicevitore As [Delegate]
    Private mAscolto As TcpListener

    Public Function Apri(_Log As Logger, porta As Integer, debug As Boolean, finestra As IntPtr, messaggio As Integer, ricevitore As Object) As Boolean
        Try
            mLog = _Log
            mDebug = debug
            mFinestra = Control.FromHandle(finestra)
            mMessaggio = messaggio
            mRicevitore = CType(ricevitore, [Delegate])
            mAscolto = New TcpListener(IPAddress.Any, porta)
            mAscolto.Start()
            AddHandler mFinestra.HandleDestroyed, AddressOf Chiudi
            Dim t As New Thread(AddressOf Accetta) With {.IsBackground = True}
            t.Start()
            mLog.ScrivoLogger(Logger.Livello.INFO, "Connettore in ascolto sulla porta " & porta, "Connettore", "Apri")
            Return True
        Catch ex As Exception
            UltimoErrore = ex.Message
            mLog.ScrivoLogger(Logger.Livello.CRITICAL, "Connettore non aperto sulla porta " & porta & ": " & ex.Message, "Connettore", "Apri")
            Return False
        End Try
    End Function

    Private Sub Accetta()
        Try
            Do
                Dim client As TcpClient = mAscolto.AcceptTcpClient()
                mLog.ScrivoLogger(Logger.Livello.INFO, "Client connesso: " & client.Client.RemoteEndPoint.ToString, "Connettore", "Accetta")
                Dim t As New Thread(AddressOf Leggi) With {.IsBackground = True}
                t.Start(client)
            Loop
        Catch ex As Exception
            ' The listener was stopped.
        End Try
    End Sub

    Private Sub Leggi(stato As Object)
        Dim client As TcpClient = CType(stato, TcpClient)
        Dim buffer(8191) As Byte
        Try
            Using client
                Dim flusso As NetworkStream = client.GetStream
                Dim letti As Integer = flusso.Read(buffer, 0, buffer.Length)
                While letti > 0
                    Dim pacchetto As String = Text.Encoding.ASCII.GetString(buffer, 0, letti)
                    If mDebug Then mLog.ScrivoLogger(Logger.Livello.DEBUG, "Pacchetto: " & pacchetto, "Connettore", "Leggi")
                    mFinestra.BeginInvoke(mRicevitore, mMessaggio, pacchetto)
                    letti = flusso.Read(buffer, 0, buffer.Length)
                End While
            End Using
        Catch ex As Exception
            If mDebug Then mLog.ScrivoLogger(Logger.Livello.DEBUG, "Lettura interrotta: " & ex.Message, "Connettore", "Leggi")
        End Try
        mLog.ScrivoLogger(Logger.Livello.INFO, "Client disconnesso", "Connettore", "Leggi")
    End Sub

    Private Sub Chiudi(sender As Object, e As EventArgs)
        mAscolto.Stop()
        mLog.ScrivoLogger(Logger.Livello.INFO, "Connettore chiuso", "Connettore", "Chiudi")
    End Sub

End Class
