Imports VoyagerCommon.Utility

Partial Public NotInheritable Class FinestraPrincipale

    ''' <summary>
    ''' Called with Nothing before the language is known, so at the start there is nothing to change.
    ''' </summary>
    Private Sub CambiaLingua(sender As Object)
    End Sub

    ''' <summary>
    ''' No events are defined for the events panel yet.
    ''' </summary>
    Private Sub AggiungiEventiVoyager()
    End Sub

    ''' <summary>
    ''' Listens to the connector's callback: packets come to RiceviPacchetto on the window's thread.
    ''' </summary>
    Private Sub AscoltaConnettore()
        Programma.RicevitorePacchetti = New Action(Of Integer, String)(AddressOf RiceviPacchetto)
    End Sub

    ''' <summary>
    ''' Selects the board kind in the combo (items are found by their number) and shows the VM140 and
    ''' 8055 model groups only for those boards.
    ''' </summary>
    Private Sub MostraTipoScheda(tipo As Integer)
        For Each voce As VoceCombo In m_cmbSubSystem.Items
            If voce.Numero = tipo Then m_cmbSubSystem.SelectedItem = voce
        Next
        m_grpCONF_ModelloVM140.Visible = (tipo = IRelayBoard.BoardType.VellemanVM140)
        m_grpCONF_Modello8055.Visible = (tipo = IRelayBoard.BoardType.VellemanP8055)
    End Sub

    ''' <summary>
    ''' The AuxIn lines have no configuration in the profile.
    ''' </summary>
    Private Sub bip()
    End Sub

    ''' <summary>
    ''' The AuxOut lines have no configuration in the profile.
    ''' </summary>
    Private Sub bil()
    End Sub

    Private Sub blg()
    End Sub

    ''' <summary>
    ''' The program puts nothing in the tray.
    ''' </summary>
    Private Sub CaricaTray()
    End Sub

    ''' <summary>
    ''' Database initialisation: the program's only store is the settings profile; when its file is
    ''' missing it is written with the values in use.
    ''' </summary>
    Private Sub InizializzaArchivio()
        If Not IO.File.Exists(Programma.FileProfilo) Then VikingSetting.SettingProfileREL.SaveSettingProfile(Programma.Log, Programma.FileProfilo, Programma.Profilo)
    End Sub

    ''' <summary>
    ''' Starts the server. The connector already takes the clients' packets and no board driver is in the
    ''' program, so the start is recorded in the log and in the trace view.
    ''' </summary>
    Private Sub AvviaServer(sender As Object, e As EventArgs)
        Dim testo As String = "Server avviato, porta " & m_txtCONF_PortaPluginConnettore.Text
        Programma.Log.ScrivoLogger(Logger.Livello.INFO, testo, "FinestraPrincipale", "AvviaServer")
        m_rtbTRACE.AppendText(testo & vbLf)
    End Sub

    ''' <summary>
    ''' Message 65285 from the connector: the packet is shown in the trace view.
    ''' </summary>
    Private Sub RiceviPacchetto(messaggio As Integer, pacchetto As String)
        If messaggio = 65285 Then m_rtbTRACE.AppendText(pacchetto & vbLf)
    End Sub

    Private Sub MostraPannello(sender As Object, e As EventArgs) Handles m_btnSHOW_PANEL_SETTING.Click, m_btnSHOW_PANEL_SERVER.Click,
            m_btnSHOW_PANEL_TRACE.Click, m_btnSHOW_PANEL_SCHEDULER.Click, m_btnSHOW_PANEL_EVENTS.Click, m_btnSHOW_PANEL_DEBUG.Click,
            m_btnSHOW_PANEL_TEST.Click, m_btnSHOW_PANEL_MYHOME.Click, m_btnSHOW_PANEL_ADVANCED.Click
        Dim pannelli As New Dictionary(Of Object, Panel) From {
            {m_btnSHOW_PANEL_SETTING, m_pnlSettings}, {m_btnSHOW_PANEL_SERVER, m_pnlServer}, {m_btnSHOW_PANEL_TRACE, m_pnlTrace},
            {m_btnSHOW_PANEL_SCHEDULER, m_pnlScheduler}, {m_btnSHOW_PANEL_EVENTS, m_pnlEvents}, {m_btnSHOW_PANEL_DEBUG, m_pnlDebug},
            {m_btnSHOW_PANEL_TEST, m_pnlTest}, {m_btnSHOW_PANEL_MYHOME, m_pnlMyHome}, {m_btnSHOW_PANEL_ADVANCED, m_pnlAdvanced}}
        pannelli(sender).BringToFront()
    End Sub

End Class
