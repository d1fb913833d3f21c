''' <summary>
''' Declares integer markers for gain and offset: NULL is Int32.MinValue, PRESET is -900000 and
''' ACTUAL is -800000. DAC holds a numbered, named integer value. Its shared formatter prints values
''' from a Hashtable keyed 1 to num.
''' </summary>
Public Class CostantiOFFGAIN
    Public Const GAIN_OFFSET_NULL As Integer = Int32.MinValue
    Public Const GAIN_OFFSET_PRESET As Integer = -900000
    Public Const GAIN_OFFSET_ACTUAL As Integer = GAIN_OFFSET_PRESET + 100000
End Class

Public Class DAC

    Public Const VALORE_INDEFINITO As Int32 = -1

    Public Nome As String = ""
    Public Valore As Int32 = VALORE_INDEFINITO
    Public Numero As Int32 = 0

    ''' <summary>
    ''' CInt throws on non-numeric text.
    ''' </summary>
    Public Sub New(ByVal _numero As String, ByVal _nome As String, ByVal _valore As Int32)
        Numero = CInt(_numero)
        Valore = _valore
        Nome = _nome
    End Sub

    Public Shared Function ToStringHashTable(ByRef HT As Hashtable, num As Int32) As String
        Try
            Dim sb As New System.Text.StringBuilder()
            sb.Append("["c)
            ' A count larger than the table is clamped and flagged, e.g. num 3 with two entries
            ' gives "[ERROR - JITTER!!! - 1:v1,2:v2]". A missing key raises an exception, which is
            ' returned as text.
            If num > HT.Count Then
                num = HT.Count
                sb.Append("ERROR - JITTER!!! - ")
            End If
            For i As Int32 = 1 To num
                If i > 1 Then
                    sb.Append(","c)
                End If
                sb.Append(CStr(i) + ":" + DirectCast(HT(i), DAC).Valore.ToString)
            Next
            sb.Append("]"c)
            Return sb.ToString
        Catch ex As Exception
            Return "EXCEPTION: " + ex.Message + " - Only first DAC correct display"
        End Try
    End Function

End Class
