Imports Renrotro.Parser
Imports VoyagerCommon
Imports VoyagerCommon.VikingEM

Public Class VikingMessagesTests

    Private Shared Function Parsed(testo As String) As Hashtable
        Dim errore As Boolean
        Dim o As Object = JSON.JsonDecode(testo, errore)
        Assert.False(errore, testo)
        Return Assert.IsType(Of Hashtable)(o)
    End Function

    <Fact>
    Public Sub EachCommandWritesItsJsonWithItsFields()
        Dim comandi As IComando() = {New Disconnect, New GetStatoUscite, New GetStatoInDigitali, New GetStatoInAnalogici, New GetStatoPWM,
            New GetStatoDAC, New GetStatoLink, New GetStatiAll, New SetOut(3, UscitaRele.STATO.ON), New SetAllOut(UscitaRele.STATO.OFF),
            New SetPWM(2, 128), New SetAllPWM(64), New SetDAC(4, 900), New SetAllDAC(10), New SetLink(AppState.STATO_ENUM.UNLINKED),
            New SetAutoma(1, UscitaAutomazione.STATO.CLOSE)}
        Dim ids As New HashSet(Of Double)
        For Each c As IComando In comandi
            Dim ht As Hashtable = Parsed(c.GetJSONCommand)
            Assert.True(ids.Add(ht("ID")))
            Assert.Equal(CDbl(CType(c, ComandoGenerico).ID), ht("ID"))
            Assert.IsType(Of String)(ht("Command"))
        Next
        Dim setOut As Hashtable = Parsed(comandi(8).GetJSONCommand)
        Assert.Equal("SetOut", setOut("Command"))
        Assert.Equal(3.0, setOut("Outnumber"))
        Assert.Equal("ON", setOut("State"))
        Assert.Equal(128.0, Parsed(comandi(10).GetJSONCommand)("PWM"))
        Assert.Equal(4.0, Parsed(comandi(12).GetJSONCommand)("Number"))
        Assert.Equal("UNLINKED", Parsed(comandi(14).GetJSONCommand)("State"))
        Assert.Equal("CLOSE", Parsed(comandi(15).GetJSONCommand)("State"))
    End Sub

    <Fact>
    Public Sub EachEventWritesItsJsonWithItsItems()
        Dim conf As New VikingIOConfigurationData With {.Out = 2}
        conf.OutConf.Add(New VikingIOConfigurationData.ConfigObject With {.Index = 1, .Description = "Pompa ""A"""})
        conf.OutConf.Add(New VikingIOConfigurationData.ConfigObject With {.Index = 2, .Description = "Luce", .Hide = True})
        Dim meteo As New ObservingConditionSet(True)
        meteo.Condizioni.Add(ObservingConditionSet.HUMIDITY, 55.5)
        meteo.Condizioni.Add(ObservingConditionSet.PRESSURE, 1013)
        Dim automi As New Hashtable From {{1, New UscitaAutomazione(1, "A1", UscitaAutomazione.STATO.OPEN)}, {2, New UscitaAutomazione(2, "A2", UscitaAutomazione.STATO.STOP)}}
        Dim eventi As EventoGenerico() = {
            New Version With {.VIKVersion = "2", .VIKSubver = "1", .MsgVersion = "3"},
            New AppState With {.State = AppState.STATO_ENUM.LINKED}, New Polling, New ShutDown,
            New OutState With {.OutNumber = 3, .Out = {True, False, True}},
            New InDigState With {.InDigNumber = 2, .InDig = {False, True}},
            New InAnaState With {.InAnaNumber = 2, .InAna = {10, 20}},
            New PWMState With {.PWMNumber = 2, .PWM = {0, 255}},
            New DACState With {.DACNumber = 2, .DAC = {5, 6}},
            New AutomaState With {.AutomaNumber = 2, .Automa = automi},
            New UserEvent With {.CodeEvent = "X1"},
            New ObservingConditionsChanged With {.ObsChangedNum = 2, .ObsCond = meteo},
            New VikingIOConfiguration With {.Conf = conf},
            New AllStatus With {.Link = "LINKED", .Out = 1, .OutData = """O1"":1"}}
        Dim letti As New List(Of Hashtable)
        For Each e As EventoGenerico In eventi
            e.Host = "viking"
            e.Inst = 2
            Dim ht As Hashtable = Parsed(e.GetJSONEvent)
            Assert.IsType(Of String)(ht("Event"))
            ' Every event, state events included, writes its own header and the time of writing.
            Assert.Equal("viking", ht("Host"))
            Assert.Equal(2.0, ht("Inst"))
            Assert.InRange(CDbl(ht("TimeStamp")), (Date.UtcNow.AddMinutes(-1) - New Date(1970, 1, 1)).TotalMilliseconds, (Date.UtcNow - New Date(1970, 1, 1)).TotalMilliseconds)
            letti.Add(ht)
        Next
        Assert.Equal("Version", letti(0)("Event"))
        Assert.Equal("2", letti(0)("VIKVersion"))
        Assert.Equal(1.0, letti(4)("O3"))
        Assert.Equal(0.0, letti(4)("O2"))
        Assert.Equal(1.0, letti(5)("Data")("In2"))
        Assert.Equal(20.0, letti(6)("Data")("In2"))
        Assert.Equal(255.0, letti(7)("Data")("P2"))
        Assert.Equal(6.0, letti(8)("Data")("D2"))
        Assert.Equal(CDbl(UscitaAutomazione.STATO.STOP), letti(9)("Data")("2"))
        Assert.Equal("X1", letti(10)("Code"))
        Assert.Equal(2, CType(letti(11)("Data"), ArrayList).Count)
        Dim outConf As ArrayList = letti(12)("OUT.CONF")
        Assert.Equal("Pompa ""A""", outConf(0)("DES"))
        Assert.Equal(True, outConf(1)("HIDE"))
        Assert.Equal(1.0, letti(13)("OutData")("O1"))
    End Sub

    Private Shared Function K(id As Integer) As String
        Return df(id)
    End Function

    Private Shared Function Pacchetto(ht As Hashtable) As String
        Return Newtonsoft.Json.JsonConvert.SerializeObject(ht)
    End Function

    <Fact>
    Public Sub DecodeGivesEventsRepliesAndCommands()
        Dim evento As New Hashtable From {{K(-164567888), K(-164560908)}, {"Event", "OutState"}, {"TimeStamp", 1494761911412.0}, {"Host", "h"}, {"Inst", 1},
            {K(-164570967), 3}, {K(-164562704) & "1", K(-164587488)}, {K(-164562704) & "2", "no"}, {K(-164562704) & "3", K(-164587488)}}
        Dim r As DecodeResult = VikingEventMonitoring.Decode(Pacchetto(evento))
        Assert.Equal(DecodeResult.ResultType.EVENTO, r.Tipo)
        Dim uscite As OutState = Assert.IsType(Of OutState)(r.Evento)
        Assert.Equal(New Boolean() {True, False, True}, uscite.Out)
        Assert.Equal("h", uscite.Host)

        Dim pwm As New Hashtable From {{K(-164567888), K(-164562939)}, {"TimeStamp", 1494761911412.0}, {"Host", "h"}, {"Inst", 1},
            {K(-164570281), 2}, {K(-164570297) & "1", 7}, {K(-164570297) & "2", 9}}
        Assert.Equal(New Integer() {7, 9}, CType(VikingEventMonitoring.Decode(Pacchetto(pwm)).Evento, PWMState).PWM)

        Dim risposta As New Hashtable From {{K(-164561029), K(-164562326)}, {K(-164570948), "ok"}, {K(-164562271), 7}}
        r = VikingEventMonitoring.Decode(Pacchetto(risposta))
        Assert.Equal(DecodeResult.ResultType.RISPOSTA_CMD, r.Tipo)
        Assert.Equal(7, r.IDRisposta)

        Dim rifiuto As New Hashtable From {{K(-164561029), K(-164562326)}, {K(-164562258), New Hashtable From {{K(-164562214), "guasto"}}}, {K(-164562271), 8}}
        r = VikingEventMonitoring.Decode(Pacchetto(rifiuto))
        Assert.Equal(DecodeResult.ResultType.RISPOSTA_CMD_ERRORE, r.Tipo)
        Assert.Equal("guasto", r.Errore)
        Assert.Equal(8, r.IDRisposta)

        Dim comando As New Hashtable From {{K(-164561051), K(-164561992)}, {K(-164562271), 3},
            {K(-164563912), New Hashtable From {{K(-164570967), 5}, {K(-164562748), "ON"}}}}
        r = VikingEventMonitoring.Decode(Pacchetto(comando))
        Assert.Equal(DecodeResult.ResultType.COMANDO, r.Tipo)
        Dim setOut As SetOut = Assert.IsType(Of SetOut)(r.Comando)
        Assert.Equal(5, setOut.OutNumber)
        Assert.Equal(UscitaRele.STATO.ON, setOut.StatoRichiesto)
        Assert.Equal(3, r.IDRisposta)
    End Sub

    <Fact>
    Public Sub DecodeReportsWhatItCannotRead()
        Dim sconosciuto As New Hashtable From {{K(-164567888), "nessuno"}, {"TimeStamp", 1.0}, {"Host", "h"}, {"Inst", 1}}
        Dim senzaId As New Hashtable From {{K(-164561051), K(-164562156)}}
        For Each testo As String In {"non json", "[1, 2]", "{""a"": 1}", Pacchetto(sconosciuto), Pacchetto(senzaId)}
            Dim r As DecodeResult = VikingEventMonitoring.Decode(testo)
            Assert.Equal(DecodeResult.ResultType.ERRORE, r.Tipo)
            Assert.False(String.IsNullOrEmpty(r.Errore))
            Assert.Equal(testo, r.JsonData)
        Next
    End Sub

    <Fact>
    Public Sub BufferSplitsAStreamIntoPacketsAndQueueKeepsOrder()
        Dim sep As String = df(-164591417)
        Dim b As New BufferLanJSON
        b.Add("{""a"":1}" & sep & "{""b""")
        Assert.Equal("{""a"":1}", b.GetNextComunication)
        Assert.Equal(String.Empty, b.GetNextComunication)
        b.Add(":2}" & sep & sep & "{""c"":3}" & sep)
        Assert.Equal("{""b"":2}", b.GetNextComunication)
        Assert.Equal("{""c"":3}", b.GetNextComunication)
        Assert.Equal(String.Empty, b.GetNextComunication)

        Dim coda As New CodaMessaggiEX
        Dim primo As Guid = coda.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.VIKING_CONNECT, "a")
        coda.AccodaMessaggio(MessaggioEX.AZIONE_MESSAGGIO_ENUM.VIKING_JSON_CMD_SET_OUT, "b")
        Dim m As MessaggioEX = coda.GetMessaggio
        Assert.Equal(primo, m.GUID_ID)
        Assert.Equal("a", m.Oggetto)
        Assert.Equal(MessaggioEX.AZIONE_MESSAGGIO_ENUM.VIKING_JSON_CMD_SET_OUT, coda.GetMessaggio.AzioneMessaggio)
        Assert.True(coda.IsEmpty)
        Assert.Null(coda.GetMessaggio)
    End Sub

End Class
