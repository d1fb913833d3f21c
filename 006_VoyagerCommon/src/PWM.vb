''' <summary>
''' Gestione struttura dato per il PWM
''' 
''' </summary>
''' <remarks></remarks>
Public Class PWM
    ''' <summary>
    ''' Costante valore indefinito per width
    ''' </summary>
    ''' <remarks></remarks>
    Public Const VALORE_INDEFINITO As Integer = -1
    ''' <summary>
    ''' Nome PWM
    ''' </summary>
    ''' <remarks></remarks>
    Public Nome As String = "PWM"
    ''' <summary>
    ''' Valore PWM
    ''' </summary>
    ''' <remarks></remarks>
    Public Valore As Integer = VALORE_INDEFINITO

    ''' <summary>
    ''' Numero PWM
    ''' </summary>
    ''' <remarks></remarks>
    Public Numero As Integer = 0

    Public Sub New(_numero As String, _nome As String, _valore As Integer)
        ' Throws if the text is not a whole number; the number is what ToStringHashTable looks up
        ' as the Hashtable key.
        Me.Numero = CInt(_numero)
        Me.Valore = _valore
        Me.Nome = _nome
    End Sub
    ''' <summary>
    ''' Conversione dell'hastable dei PWM in stringa
    ''' OCCORRE incrementale sempre a 1 i numeri dei dispositivi altrimenti non viene inserita nella riga 
    ''' </summary>
    ''' <param name="HT">Hastable con i dati originali</param>
    ''' <param name="num">Numero di elementi da riportare</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ToStringHashTable(ByRef HT As Hashtable, num As Integer) As String

        Try
            Dim sb As New System.Text.StringBuilder
            sb.Append("["c)
            ' Asking for more entries than the table holds trims to the count and puts "*" after
            ' "[" to flag it.
            If num > HT.Count Then
                num = HT.Count
                sb.Append("*")
            End If
            For i As Integer = 1 To num
                If i > 1 Then
                    sb.Append(","c)
                End If
                sb.Append(i & ": " & DirectCast(HT.Item(i), PWM).Valore.ToString)
            Next
            sb.Append("]"c)
            Return sb.ToString
        Catch ex As Exception
            Return "Errore nel convertire HashTable PWM in stringa: " & ex.Message & ""
        End Try

    End Function

End Class
