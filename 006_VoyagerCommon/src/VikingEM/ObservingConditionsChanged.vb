' Reports a set of changed observing conditions as an event. ObsCond.Condizioni supplies string
' keys with their values. ToString lists them as key: value, and GetJSONEvent turns each one into
' an object with STATUS and VALUE members inside the Data array, in the collection's key order.
' ObsChangedNum is written as given and is not checked against the number of entries.
Imports System.Text
Imports System.Globalization

Namespace VikingEM
    Public Class ObservingConditionsChanged
        Inherits EventoGenerico
        Public ObsChangedNum As Integer
        Public ObsCond As ObservingConditionSet

        Public Sub New()
            JSONString = "{""Event"": ""ObservingConditionsChanged"",""TimeStamp"": <TIMESTAMP>,""Host"": ""<HOST>"",""Inst"": <INST>,""Number"": <NUMBER>,""Data"": [<DATA>]}"
        End Sub

        Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
            Return IEvento._TipoEvento.OBSCONDS_CHANGED
        End Function

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder
            Dim cont As Integer = 0

            sb.Append("Automa, Number: " & ObsChangedNum.ToString & " Data: [")

            For Each k As String In ObsCond.Condizioni.Keys()
                If cont > 0 Then
                    sb.Append(","c)
                End If
                sb.Append(k & ": " & ObsCond.Condizioni.Item(k).ToString)
                cont += 1
            Next
            sb.Append("]"c)
            Return sb.ToString
        End Function

        Public Overrides Function GetJSONEvent() As String
            Dim s As String
            s = MyBase.GetStandardJSONEvent
            s = s.Replace("<NUMBER>", ObsChangedNum.ToString)

            Dim sb As StringBuilder
            sb = New StringBuilder()

            Dim cont As Integer = 0
            For Each key As String In ObsCond.Condizioni.Keys()
                ' The separator goes before every entry except the first, so an empty collection
                ' yields the empty array [].
                If cont > 0 Then
                    sb.Append(","c)
                End If
                sb.Append("{"c)
                sb.Append("""STATUS"": """ & key & """,")
                ' Invariant culture keeps a decimal point in numeric values whatever the machine's
                ' regional settings, so 12.5 is never written as 12,5.
                sb.Append("""VALUE"":" & Convert.ToString(ObsCond.Condizioni.Item(key), CultureInfo.InvariantCulture))
                sb.Append("}"c)
                cont += 1
            Next

            s = s.Replace("<DATA>", sb.ToString)

            Return s

        End Function
    End Class

End Namespace
