' Base for every event. It holds the header fields shared by all events and a JSON template that
' each subclass sets in its constructor. GetStandardData fills the header from a parsed table.
' Subclasses call GetStandardJSONEvent first to fill the header placeholders, then replace their
' own.
Imports Renrotro.Parser

Namespace VikingEM
    Public MustInherit Class EventoGenerico
        Implements IEvento
        Public _Event As String
        Public Timestamp As DateTime
        Public Host As String
        Public Inst As Integer

        ''' <summary>
        ''' La stringa JSON contiene la descrizione dell'evento
        ''' </summary>
        Public JSONString As String

        Public MustOverride Function GetTipoEvento() As IEvento._TipoEvento Implements IEvento.GetTipoEvento
        Public MustOverride Function GetJSONEvent() As String Implements IEvento.GetJSONEvent

        Protected Sub New()
            ' do nothing
        End Sub

        ''' <summary>
        ''' recupera dati comuni
        ''' </summary>
        Public Sub GetStandardData(ByRef HT As Hashtable) Implements IEvento.GetStandardData
            ' Values are assigned late-bound from the table. A missing key yields Nothing, which
            ' leaves Inst as 0.
            _Event = HT("Event")
            Timestamp = JSON.EpochToDateTime(HT("TimeStamp"))
            Host = HT("Host")
            Inst = HT("Inst")
        End Sub

        ''' <summary>
        ''' ritorna la stringa JSON "standard" ricavata dalla JSONString
        ''' </summary>
        Public Function GetStandardJSONEvent() As String
            ' Rewrites JSONString in place, so the timestamp is taken at the first call and kept
            ' afterwards. Commas become dots, so a culture that prints 1,5 still yields the JSON
            ' number 1.5.
            JSONString = JSONString.Replace("<TIMESTAMP>", JSON.DateTimeToEpoch(Now).ToString.Replace(","c, "."c))
            ' Quotes are stripped from Host so it cannot end the JSON string early. Host must be
            ' set, because Nothing raises an exception here.
            JSONString = JSONString.Replace("<HOST>", Host.Replace("""", String.Empty))
            JSONString = JSONString.Replace("<INST>", Inst.ToString)

            Return JSONString
        End Function
    End Class
End Namespace
