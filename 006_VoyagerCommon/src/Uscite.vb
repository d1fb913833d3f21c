''' <summary>
''' Relay output. The STATO names go on the wire as they are.
''' </summary>
Public Class UscitaRele

    Enum STATO As Byte
        UNDEF
        [OFF]
        [ON]
    End Enum

    Public Nome As String = "-"
    Public Valore As STATO = STATO.UNDEF
    Public Numero As Integer = 0

    Sub New(_numero As Integer, _nome As String, _valore As STATO)
        Numero = _numero
        Nome = _nome
        Valore = _valore
    End Sub

    Public Shared Function ParseStato(valore As Object) As STATO
        Return Uscite.ParseStato(Of STATO)(valore)
    End Function

    Public Shared Function ToStringHashTable(ByRef HT As Hashtable, num As Integer) As String
        Return Uscite.ToStringHashTable(HT, num)
    End Function

End Class

''' <summary>
''' Automation output (a motor with open, close and stop).
''' </summary>
Public Class UscitaAutomazione

    Enum STATO As Byte
        UNDEF
        OPEN
        CLOSE
        [STOP]
    End Enum

    Public Nome As String = "-"
    Public Valore As STATO = STATO.UNDEF
    Public Numero As Integer = 0

    Sub New(_numero As Integer, _nome As String, _valore As STATO)
        Numero = _numero
        Nome = _nome
        Valore = _valore
    End Sub

    Public Shared Function ParseStato(valore As Object) As STATO
        Return Uscite.ParseStato(Of STATO)(valore)
    End Function

    Public Shared Function ToStringHashTable(ByRef HT As Hashtable, num As Integer) As String
        Return Uscite.ToStringHashTable(HT, num)
    End Function

End Class

Friend Module Uscite

    ''' <summary>
    ''' The state named (any case) or numbered by valore; anything else is UNDEF, the first member.
    ''' </summary>
    Friend Function ParseStato(Of T As Structure)(valore As Object) As T
        Dim s As T
        If Not IsNothing(valore) AndAlso [Enum].TryParse(valore.ToString, True, s) AndAlso [Enum].IsDefined(GetType(T), s) Then Return s
        Return Nothing
    End Function

    ''' <summary>
    ''' "[1:ON,2:OFF]" for the items with Integer keys 1 to num, as IngressoDigitale.ToStringHashTable.
    ''' </summary>
    Friend Function ToStringHashTable(HT As Hashtable, num As Integer) As String
        Try
            Dim s As New System.Text.StringBuilder("[")
            If num > HT.Count Then
                num = HT.Count
                s.Append("Incoerent size:")
            End If
            For i As Integer = 1 To num
                If i > 1 Then s.Append(",")
                s.Append(i.ToString + ":" + HT.Item(i).Valore.ToString)
            Next
            Return s.Append("]").ToString
        Catch ex As Exception
            Return "Exception:" + ex.Message + Environment.NewLine
        End Try
    End Function

End Module
