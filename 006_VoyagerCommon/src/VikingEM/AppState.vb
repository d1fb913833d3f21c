' Reports the application's link state as an event, using a two-value enum and a helper that maps
' text back to that enum. GetJSONEvent fills the shared header through the base class, then writes
' the enum name as the state string.
Imports System.Text

Namespace VikingEM
    Public Class AppState
        Inherits EventoGenerico
        Public Enum STATO_ENUM As Byte
            UNLINKED = 1
            LINKED = 2
        End Enum
        Public State As STATO_ENUM

        Public Sub New()
            JSONString = "{""Event"": ""AppState"",""TimeStamp"": <TIMESTAMP>,""Host"":""<HOST>"",""Inst"":<INST>,""State"":""<STATE>""}"
        End Sub

        ''' <summary>
        ''' The input is upper-cased first, so matching ignores case. Any unknown text, including an
        ''' empty string, maps to UNLINKED, while Nothing raises an exception on ToUpper.
        ''' </summary>
        Public Shared Function ConvertiStatoFromStringToEnum(_stato As String) As AppState.STATO_ENUM
            Select Case _stato.ToUpper
                Case "UNLINKED"
                    Return AppState.STATO_ENUM.UNLINKED
                Case "LINKED"
                    Return AppState.STATO_ENUM.LINKED
                Case Else
                    Return AppState.STATO_ENUM.UNLINKED
            End Select
        End Function

        Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
            Return IEvento._TipoEvento.APP_STATE
        End Function

        Public Overrides Function ToString() As String
            Dim sb As StringBuilder = New StringBuilder
            sb.Append("State: " & State.ToString)

            Return sb.ToString
        End Function

        Public Overrides Function GetJSONEvent() As String
            Dim s As String
            s = MyBase.GetStandardJSONEvent
            ' Writes the enum name, such as LINKED, which ConvertiStatoFromStringToEnum reads back
            ' unchanged.
            s = s.Replace("<STATE>", State.ToString)

            Return s
        End Function
    End Class
End Namespace
