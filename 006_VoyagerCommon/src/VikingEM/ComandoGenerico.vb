' Base for every command. Each instance receives a sequence number at construction from a counter
' shared by all command types and guarded by a lock. Subclasses set JSONString and turn it into
' the command text.
Namespace VikingEM
    Public MustInherit Class ComandoGenerico
        Implements IComando

        Public JSONString As String
        Public ID As Integer

        Public MustOverride Function GetTipoComando() As IComando._TipoComando Implements IComando.GetTipoComando
        Public MustOverride Function GetJSONCommand() As String Implements IComando.GetJSONCommand

        Public Sub New()
            ID = GetNewID()
        End Sub

        Public Shared myID As Integer = 0
        Private Shared lockObject As Object = New Object
        Public Function GetNewID() As Integer
            SyncLock lockObject
                ' The counter wraps from Int32.MaxValue back to 1, so IDs stay positive and the
                ' first ID issued is 1.
                If myID = Int32.MaxValue Then
                    myID = 1
                Else
                    myID += 1
                End If
                Return myID
            End SyncLock
        End Function

    End Class
End Namespace
