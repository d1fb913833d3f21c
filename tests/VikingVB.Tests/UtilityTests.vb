Imports System.IO
Imports Renrotro.Parser
Imports VoyagerCommon
Imports VoyagerCommon.Utility

Public Class UtilityTests

    <Fact>
    Public Sub LoggerWritesEachLineWithLevelModuleAndFunction()
        Dim file As String = Path.GetTempFileName
        Try
            Dim log As New Logger(file)
            log.ScrivoLogger(Logger.Livello.WARNING, "primo", "Modulo")
            log.ScrivoLogger(Logger.Livello.ALTO, "secondo", "Altro", "Funzione")
            Dim righe() As String = IO.File.ReadAllLines(file)
            Assert.Equal(2, righe.Length)
            Assert.EndsWith(vbTab & "WARNING" & vbTab & "Modulo" & vbTab & vbTab & "primo", righe(0))
            Assert.EndsWith(vbTab & "ALTO" & vbTab & "Altro" & vbTab & "Funzione" & vbTab & "secondo", righe(1))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub DateVarieFormatsAsEachNameSays()
        Dim d As New DateTime(2024, 3, 9, 7, 5, 4, 321)
        Assert.Equal("09/03/2024 07:05:04.321", DateVarie.GetStringaDataGiornoOrarioMillesimi(d))
        Assert.Equal("2024-03-09", DateVarie.GetStringaDataRovesciataGiorno_MYSQL(d))
        Assert.Equal("2024-03-09 07:05:04", DateVarie.GetStringaDataRovesciataGiornoOrarioSQLite(d))
        Assert.Equal("20240309_070504", DateVarie.GetStringaDataRovesciataGiornoOrarioPatternFile(d))
        Assert.Equal("20240309_070504_321", DateVarie.GetStringaDataRovesciataGiornoOrarioMillisecondi_PerFile(d))
        Assert.Equal("070504", DateVarie.GetStringaOrarioPatternFile(d))
        Assert.Equal(2.5, Numeri.GetMegaByteFromByteNumber(2621440))
    End Sub

    Private Class Lavoratore
        Inherits VThread
        Public ReadOnly Codici As New List(Of Long)
        Public ReadOnly Finito As New Threading.ManualResetEventSlim

        Protected Overrides Sub GestisciMessaggio(messaggio As CodaMessaggi.Messaggio)
            SyncLock Codici
                Codici.Add(messaggio.mCODICE)
                If Codici.Count = 4 Then Finito.Set()
            End SyncLock
        End Sub
    End Class

    <Fact>
    Public Sub AWorkerServesThePriorityQueueFirstThenTheOtherInOrderAndStops()
        Dim w As New Lavoratore
        w.CodaMsg.AccodaMessaggio(1)
        w.CodaMsg.AccodaMessaggio(2)
        w.CodaMsgPRIO.AccodaMessaggio(10)
        w.CodaMsgPRIO.AccodaMessaggio(20)
        w.StatoPartenza = VThread.CSCStatoThread.ATTIVO
        w.InizializzaThread()
        w.StartThread()
        Assert.True(w.Finito.Wait(5000))
        Assert.Equal(New Long() {10, 20, 1, 2}, w.Codici)

        w.StatoPartenza = VThread.CSCStatoThread.FERMO
        Threading.Thread.Sleep(100)
        w.CodaMsg.AccodaMessaggio(3)
        Threading.Thread.Sleep(100)
        Assert.Equal(4, w.Codici.Count)
        Assert.NotNull(w.CodaMsg.GetMessaggio)
        w.CodaMsg.AzzeroCoda()
        Assert.Null(w.CodaMsg.GetMessaggio)
    End Sub

    <Fact>
    Public Sub JsonDecodesObjectsAndArraysAndFlagsAMalformedText()
        Dim errore As Boolean = True
        Dim o As Object = JSON.JsonDecode("{""a"": 1.5, ""b"": [1, ""x"", true, null], ""c"": {""d"": ""2024-01-02T03:04:05""}}", errore)
        Assert.False(errore)
        Dim ht As Hashtable = o
        Assert.Equal(1.5, ht("a"))
        Dim b As ArrayList = ht("b")
        Assert.Equal(New Object() {1.0, "x", True, Nothing}, b.ToArray)
        Assert.Equal("2024-01-02T03:04:05", ht("c")("d"))

        For Each malformato As String In {"{""a"": ", "not json", "{} extra"}
            Assert.Null(JSON.JsonDecode(malformato, errore))
            Assert.True(errore)
        Next

        Dim sb As New Text.StringBuilder
        JSON.EncodeStringa("a""b\c" & vbLf, sb)
        Assert.Equal("a\""b\\c\n", sb.ToString)
        Dim t As New DateTime(2024, 5, 6, 7, 8, 9, DateTimeKind.Local)
        Assert.Equal(t, JSON.EpochToDateTime(JSON.DateTimeToEpoch(t)))
    End Sub

    <Fact>
    Public Sub OutputsParseAndPrintTheirStates()
        Assert.Equal(UscitaRele.STATO.ON, UscitaRele.ParseStato("ON"))
        Assert.Equal(UscitaRele.STATO.OFF, UscitaRele.ParseStato("off"))
        Assert.Equal(UscitaRele.STATO.UNDEF, UscitaRele.ParseStato("OPEN"))
        Assert.Equal(UscitaRele.STATO.UNDEF, UscitaRele.ParseStato(Nothing))
        Assert.Equal(UscitaAutomazione.STATO.STOP, UscitaAutomazione.ParseStato("STOP"))
        Assert.Equal(UscitaAutomazione.STATO.CLOSE, UscitaAutomazione.ParseStato(2.0))
        Assert.Equal(UscitaAutomazione.STATO.UNDEF, UscitaAutomazione.ParseStato("ON"))

        Dim rele As New Hashtable From {{1, New UscitaRele(1, "R1", UscitaRele.STATO.ON)}, {2, New UscitaRele(2, "R2", UscitaRele.STATO.OFF)}}
        Assert.Equal("[1:ON,2:OFF]", UscitaRele.ToStringHashTable(rele, 2))
        Assert.Equal("[Incoerent size:1:ON,2:OFF]", UscitaRele.ToStringHashTable(rele, 3))
        Dim aut As New Hashtable From {{1, New UscitaAutomazione(1, "A1", UscitaAutomazione.STATO.OPEN)}}
        Assert.Equal("[1:OPEN]", UscitaAutomazione.ToStringHashTable(aut, 1))
    End Sub

End Class
