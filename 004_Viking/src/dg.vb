' Builds the main window of a relay and I/O board controller. It stacks the panels, fills the
' subsystem combo, opens the program instance, loads the settings profile and copies its values
' into the configuration controls, then sets each caption through Traduzioni.Traduci. After the
' screens are filled it starts the background worker for the first instance, opens the server
' connector on a port derived from the instance number, initialises the archive and can start the
' server automatically. All shared state passes through Programma (Profilo, Istanza, Lavoratore,
' ConnettoreServer, InCaricamento), so the steps depend on their order. The profile must be loaded
' before any control reads it, the language must be set before translation, and
' Programma.InCaricamento is cleared only after every control is filled.
Imports VoyagerCommon
Imports VikingSetting
Imports VoyagerCommon.CalraVia.StubCalraVia
Imports VoyagerCommon.Utility

Partial Public NotInheritable Class FinestraPrincipale
    Inherits System.Windows.Forms.Form

    Private aje As Boolean = False


    ''' <summary>
    ''' Steps run in this order: panels and combos, the settings object and language, screens filled
    ''' from settings, translated texts, then worker thread, connector, database and the optional
    ''' automatic start. The automatic start reads Programma.Profilo, which is created only after Programma.ApriIstanza(), so it
    ''' must stay after that point.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Runs right after InitializeComponent, when the controls exist but this constructor has
        ' not yet assigned Programma.Profilo, so whatever it applies here cannot come from the
        ' stored settings; the stored language is applied later through Traduzioni.ImpostaLingua.
        CambiaLingua(Nothing)
        ajg = Immagini.vv()
        ajh = Immagini.vr()
        '
        '----- Ottengo l'handle
        '
        Programma.HandleFinestra = Me.Handle
        Traduzioni.py() 'Voyager
        '
        Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        ' The starting cursor stays in place for the whole constructor and is switched back to
        ' Cursors.Default only at the very end, after the connector, the archive and the optional
        ' automatic start have run, so those slower steps still show the busy cursor.
        Me.Cursor = Cursors.AppStarting
        '
        AggiungiEventiVoyager()   'Aggiungo gli eventi di Voyager
        '
        m_frmEvents.Text() = SystemPages.INFINITO.ToString
        '
        m_cmbSubSystem.Items.Clear()
        ' Position 0 is a blank entry with value 0. The other entries follow a fixed display
        ' order, not numeric order, so a position in this list is not a subsystem number. Look
        ' items up by the number given to VoceCombo.
        m_cmbSubSystem.Items.Add(New VoceCombo(0, String.Empty))
        ' Enum.GetName returns Nothing for a number not defined in IRelayBoard.BoardType, which would
        ' give an entry with no text.
        m_cmbSubSystem.Items.Add(New VoceCombo(19, System.Enum.GetName(GetType(IRelayBoard.BoardType), 19)))
        ' Each subsystem number from 1 to 31 appears exactly once in this list and 0 is the blank
        ' entry, giving 32 entries in all; adding a board type means one more Add at the chosen
        ' display position, and reusing a number would give two entries carrying the same value.
        m_cmbSubSystem.Items.Add(New VoceCombo(18, System.Enum.GetName(GetType(IRelayBoard.BoardType), 18)))
        m_cmbSubSystem.Items.Add(New VoceCombo(2, System.Enum.GetName(GetType(IRelayBoard.BoardType), 2)))
        m_cmbSubSystem.Items.Add(New VoceCombo(8, System.Enum.GetName(GetType(IRelayBoard.BoardType), 8)))
        m_cmbSubSystem.Items.Add(New VoceCombo(27, System.Enum.GetName(GetType(IRelayBoard.BoardType), 27)))
        m_cmbSubSystem.Items.Add(New VoceCombo(25, System.Enum.GetName(GetType(IRelayBoard.BoardType), 25)))
        m_cmbSubSystem.Items.Add(New VoceCombo(26, System.Enum.GetName(GetType(IRelayBoard.BoardType), 26)))
        m_cmbSubSystem.Items.Add(New VoceCombo(12, System.Enum.GetName(GetType(IRelayBoard.BoardType), 12)))
        m_cmbSubSystem.Items.Add(New VoceCombo(6, System.Enum.GetName(GetType(IRelayBoard.BoardType), 6)))
        m_cmbSubSystem.Items.Add(New VoceCombo(13, System.Enum.GetName(GetType(IRelayBoard.BoardType), 13)))
        m_cmbSubSystem.Items.Add(New VoceCombo(7, System.Enum.GetName(GetType(IRelayBoard.BoardType), 7)))
        m_cmbSubSystem.Items.Add(New VoceCombo(9, System.Enum.GetName(GetType(IRelayBoard.BoardType), 9)))
        m_cmbSubSystem.Items.Add(New VoceCombo(20, System.Enum.GetName(GetType(IRelayBoard.BoardType), 20)))
        m_cmbSubSystem.Items.Add(New VoceCombo(21, System.Enum.GetName(GetType(IRelayBoard.BoardType), 21)))
        m_cmbSubSystem.Items.Add(New VoceCombo(28, System.Enum.GetName(GetType(IRelayBoard.BoardType), 28)))
        m_cmbSubSystem.Items.Add(New VoceCombo(16, System.Enum.GetName(GetType(IRelayBoard.BoardType), 16)))
        m_cmbSubSystem.Items.Add(New VoceCombo(3, System.Enum.GetName(GetType(IRelayBoard.BoardType), 3)))
        m_cmbSubSystem.Items.Add(New VoceCombo(4, System.Enum.GetName(GetType(IRelayBoard.BoardType), 4)))
        m_cmbSubSystem.Items.Add(New VoceCombo(5, System.Enum.GetName(GetType(IRelayBoard.BoardType), 5)))
        m_cmbSubSystem.Items.Add(New VoceCombo(29, System.Enum.GetName(GetType(IRelayBoard.BoardType), 29)))
        m_cmbSubSystem.Items.Add(New VoceCombo(11, System.Enum.GetName(GetType(IRelayBoard.BoardType), 11)))
        m_cmbSubSystem.Items.Add(New VoceCombo(23, System.Enum.GetName(GetType(IRelayBoard.BoardType), 23)))
        m_cmbSubSystem.Items.Add(New VoceCombo(31, System.Enum.GetName(GetType(IRelayBoard.BoardType), 31)))
        m_cmbSubSystem.Items.Add(New VoceCombo(30, System.Enum.GetName(GetType(IRelayBoard.BoardType), 30)))
        m_cmbSubSystem.Items.Add(New VoceCombo(24, System.Enum.GetName(GetType(IRelayBoard.BoardType), 24)))
        m_cmbSubSystem.Items.Add(New VoceCombo(22, System.Enum.GetName(GetType(IRelayBoard.BoardType), 22)))
        m_cmbSubSystem.Items.Add(New VoceCombo(17, System.Enum.GetName(GetType(IRelayBoard.BoardType), 17)))
        ' Worked example of position against value: the entry for subsystem 1 sits at index 28,
        ' because the blank entry and 27 other board types are added before it, while index 1
        ' holds subsystem 19, so setting SelectedIndex to 1 would select 19, not 1.
        m_cmbSubSystem.Items.Add(New VoceCombo(1, System.Enum.GetName(GetType(IRelayBoard.BoardType), 1)))
        m_cmbSubSystem.Items.Add(New VoceCombo(10, System.Enum.GetName(GetType(IRelayBoard.BoardType), 10)))
        m_cmbSubSystem.Items.Add(New VoceCombo(14, System.Enum.GetName(GetType(IRelayBoard.BoardType), 14)))
        m_cmbSubSystem.Items.Add(New VoceCombo(15, System.Enum.GetName(GetType(IRelayBoard.BoardType), 15)))

        '
        '----- Posiziono tutto vicino al top-left - mittitura per windows 8.1/10
        '
        m_pnlLogout.Location = New System.Drawing.Point(12, 68)
        ' These fifteen panel assignments all use the same point (12, 68), so the panels sit on
        ' top of each other in one area and which one the user sees is decided by visibility or
        ' z-order, not by location.
        m_pnlLogin.Location = New System.Drawing.Point(12, 68)
        m_pnlEvents.Location = New System.Drawing.Point(12, 68)
        m_pnlServer.Location = New System.Drawing.Point(12, 68)
        m_pnlRuntime.Location = New System.Drawing.Point(12, 68)
        m_pnlAdvanced.Location = New System.Drawing.Point(12, 68)
        m_pnlDebug.Location = New System.Drawing.Point(12, 68)
        m_pnlScheduler.Location = New System.Drawing.Point(12, 68)
        m_pnlTrace.Location = New System.Drawing.Point(12, 68)
        m_pnlTele.Location = New System.Drawing.Point(12, 68)
        m_pnlSettings.Location = New System.Drawing.Point(12, 68)
        m_pnlTest.Location = New System.Drawing.Point(12, 68)
        m_pnlImpostazioniVere.Location = New System.Drawing.Point(12, 68)
        m_pnlMyHome.Location = New System.Drawing.Point(12, 68)
        m_pnlCommands.Location = New System.Drawing.Point(12, 68)
        '
        '----- in modo che siano tutti delle stesse dimensioni
        '
        m_pnlScheduler.Size = m_pnlLogin.Size
        ' Only the scheduler, trace and server panels are resized to the login panel's current
        ' size, which comes from InitializeComponent; the other panels keep their designer sizes.
        m_pnlTrace.Size = m_pnlLogin.Size
        m_pnlServer.Size = m_pnlLogin.Size


        ' Must also run before Programma.Istanza is read further down, where it decides whether
        ' the worker thread is created and which port the connector is opened on.
        Programma.ApriIstanza()
        '
        '----- Carico tutte le impostazioni
        '
        Programma.Profilo = New VikingSetting.SettingProfileREL
        '
        '----- devo caricare le impostazioni facendole caricare prima
        '
        Programma.CaricaProfilo()
        '----- leggo la lingua impostata dall'utente
        '
        Traduzioni.ImpostaLingua(Programma.Profilo.SETTING_Lingua)
        '
        '----- Ascolto la CB nel thread della socket
        '
        AscoltaConnettore()
        '
        '----- Carico la lingua
        '
        Programma.CaricaLingue()
        '
        '----- Cambio la traduzione qui
        '
        Programma.PrendiTraduzione()
        '
        '----- Carico tutti i pannelli
        '
        Programma.CaricaPannelli()
        '
        '----- Titolo della finestra
        '
        Me.Text = Programma.NomeProgramma()
        '
        '----- Popolo i comboBox dei thread
        '
        m_cmbSCHEDULER_subEventIngresso.Items.Clear()
        ' Inputs 1 to 16 are added in ascending order after a Clear, so an item's index is always
        ' its number minus one; the event A assignments below rely on this when they set
        ' SelectedIndex from SETTING_Event_A_Ingresso - 1.
        For iCont As Integer = 1 To 16
            m_cmbSCHEDULER_subEventIngresso.Items.Add(New VoceCombo(iCont, iCont.ToString))
        Next
        m_cmbSCHEDULER_subAzione.Items.Clear()
        ' Both action texts start with a line feed (vbLf) before the number, and values 1 and 2
        ' land at indexes 0 and 1, which the Stato - 1 assignments for events A and B depend on.
        m_cmbSCHEDULER_subAzione.Items.Add(New VoceCombo(1, vbLf & "1 - Attivo"))
        m_cmbSCHEDULER_subAzione.Items.Add(New VoceCombo(2, vbLf & "2 - NonAttivo"))
        m_cmbTRACE_subEventIngresso.Items.Clear()
        ' Same 1 to 16 list as the scheduler combo, read back through SETTING_Event_B_Ingresso -
        ' 1; although the control is named TRACE, it holds event B.
        For iCont As Integer = 1 To 16
            m_cmbTRACE_subEventIngresso.Items.Add(New VoceCombo(iCont, iCont.ToString))
        Next
        m_cmbTRACESubAzione.Items.Clear()
        m_cmbTRACESubAzione.Items.Add(New VoceCombo(1, vbLf & "1 - Attivo"))
        m_cmbTRACESubAzione.Items.Add(New VoceCombo(2, vbLf & "2 - NonAttivo"))
        '
        '----- Carico tutte le impostazioni e faccio vedere solo quelle del Profile corrente
        '
        m_txtConfDAEnetIP4_IP.Text = Programma.Profilo.SETTING_DAEnetIP4_IP.ToString
        ' These text boxes take each connection setting through ToString, so a numeric port
        ' appears in its plain string form, for example 8080 becomes "8080"; a setting that is
        ' Nothing here would make ToString throw NullReferenceException, so CaricaProfilo must
        ' leave each of these properties with a value.
        m_txtConfDAEnetIP4_Password.Text = Programma.Profilo.SETTING_DAEnetIP4_Password.ToString
        m_txtConfKMTronicWebIP.Text = Programma.Profilo.SETTING_KMTronicWeb_IP.ToString
        m_txtConfKMTronicWebPort.Text = Programma.Profilo.SETTING_KMTronicWeb_Port.ToString
        m_txtConfKMTronicWebUsername.Text = Programma.Profilo.SETTING_KMTronicWeb_Username.ToString
        m_txtConfKMTronicWebPassword.Text = Programma.Profilo.SETTING_KMTronicWeb_Password.ToString
        m_txtConfKMTronicUDPIP.Text = Programma.Profilo.SETTING_KMTronicUDP_IP.ToString
        m_txtConfKMTronicUDPPort.Text = Programma.Profilo.SETTING_KMTronicUDP_Port.ToString
        ' The MyHome address is copied through a new character array instead of ToString; the text
        ' shown has the same characters, and a Nothing value fails here too, on ToCharArray.
        m_txtConfMyHomeIP.Text = New String(Programma.Profilo.SETTING_MyHome_IP.ToCharArray)
        m_txtConfMyHomePort.Text = Programma.Profilo.SETTING_MyHome_Port.ToString
        m_txtConfDENIP16RIP.Text = Programma.Profilo.SETTING_SmartDENIP16R_IP.ToString
        m_txtConfSmartDENIP16RPassword.Text = Programma.Profilo.SETTING_SmartDENIP16R_Password.ToString
        m_txtConfSmartDENIP16RPort.Text = Programma.Profilo.SETTING_SmartDENIP16R_Port.ToString
        m_txtConfIPX800IP.Text = Programma.Profilo.SETTING_IPX800_IP.ToString
        m_txtConfIPX800Port.Text = Programma.Profilo.SETTING_IPX800_Port.ToString
        m_txtConfIPX800Password.Text = Programma.Profilo.SETTING_IPX800_Password.ToString
        m_txtConfIPX800Username.Text = Programma.Profilo.SETTING_IPX800_Username.ToString
        m_txtConfJEFFAscomString.Text = Programma.Profilo.SETTING_JEFF_AscomString.ToString
        m_txtConfPAUPBAscomString.Text = Programma.Profilo.SETTING_PAUPB_AscomString.ToString
        m_txtConfETH8020IP.Text = Programma.Profilo.SETTING_ETH8020_IP.ToString
        m_txtConfETH8020Port.Text = Programma.Profilo.SETTING_ETH8020_Port.ToString
        m_txtConfETH8020Password.Text = Programma.Profilo.SETTING_ETH8020_Password.ToString
        ' The ARDUINO board has only an address box, while the other boards also get port,
        ' username, password or pin fields.
        m_txtConfARDUINOIP.Text = Programma.Profilo.SETTING_ARDUINO_IP.ToString
        m_txtConfRigRunnerIP.Text = Programma.Profilo.SETTING_RIGRunner_IP.ToString
        m_txtConfRigRunnerPort.Text = Programma.Profilo.SETTING_RIGRunner_Port.ToString
        m_txtConfRigRunnerUsername.Text = Programma.Profilo.SETTING_RIGRunner_Username.ToString
        m_txtConfRigRunnerPassword.Text = Programma.Profilo.SETTING_RIGRunner_Password.ToString
        m_txtConfDLWEBPROIP.Text = Programma.Profilo.SETTING_DLWEBPRO_IP.ToString
        m_txtConfDLWEBPROPort.Text = Programma.Profilo.SETTING_DLWEBPRO_Port.ToString
        m_txtConfDLWEBPROUsername.Text = Programma.Profilo.SETTING_DLWEBPRO_Username.ToString
        m_txtConfDLWEBPROPassword.Text = Programma.Profilo.SETTING_DLWEBPRO_Password.ToString
        m_txtConfGIODIP.Text = Programma.Profilo.SETTING_GIOD_IP.ToString
        m_txtConfGIODPort.Text = Programma.Profilo.SETTING_GIOD_Port.ToString
        m_txtConfGIODPin.Text = Programma.Profilo.SETTING_GIOD_Pin.ToString
        m_txtConfEAGLEIP.Text = Programma.Profilo.SETTING_Eagle_IP.ToString
        m_txtConfEAGLEPort.Text = Programma.Profilo.SETTING_Eagle_Port.ToString
        '
        '----- Carico tutte le opzioni di : modelelli
        '
        Select Case Programma.Profilo.SETTING_VELL8055_ID
            ' Model ids 1, 2 and 3 select the matching radio button; any other stored value, for
            ' example 0 or 4, falls into Case Else and checks the not-defined option, so one
            ' button of the group always ends up checked.
            Case 1 : m_rdbVELL8055ModelloA.Checked = True
            Case 2 : m_rdbVELL8055ModelloA1.Checked = True
            Case 3 : m_rdbVELL8055ModelloA2.Checked = True
            Case Else : m_rdbVELL8055ModelloNONDEFINITO.Checked = True
        End Select
        Select Case Programma.Profilo.SETTING_VELLVM140_ID
            ' Same pattern for the VM140 variants with ids 1 to 7: a stored 5 checks the MPIN
            ' button, while 8 or a negative id checks the not-defined button.
            Case 1 : m_rdbVELLVM140.Checked = True
            Case 2 : m_rdbVELLVM140_V010.Checked = True
            Case 3 : m_rdbVELLVM140_V020.Checked = True
            Case 4 : m_rdbVELLVM140_V030.Checked = True
            Case 5 : m_rdbVELLVM140_MPIN.Checked = True
            Case 6 : m_rdbVELLVM140_MPIN_BUTTONS.Checked = True
            Case 7 : m_rdbVELLVM140_SOURCE_PLUS.Checked = True
            Case Else : m_rdbVELLVM140_NONDEFINITO.Checked = True
        End Select
        ' Relay, input, analog, PWM, automation and DAC names are assigned directly without
        ' ToString, so a Nothing name does not throw here and the text box simply shows empty
        ' text.
        m_txtConfNomeRele_1.Text = Programma.Profilo.SETTING_DescrizioneRele_1
        m_txtConfNomeRele_2.Text = Programma.Profilo.SETTING_DescrizioneRele_2
        m_txtConfNomeRele_3.Text = Programma.Profilo.SETTING_DescrizioneRele_3
        m_txtConfNomeRele_4.Text = Programma.Profilo.SETTING_DescrizioneRele_4
        m_txtConfNomeRele_5.Text = Programma.Profilo.SETTING_DescrizioneRele_5
        m_txtConfNomeRele_6.Text = Programma.Profilo.SETTING_DescrizioneRele_6
        m_txtConfNomeRele_7.Text = Programma.Profilo.SETTING_DescrizioneRele_7
        m_txtConfNomeRele_8.Text = Programma.Profilo.SETTING_DescrizioneRele_8
        m_txtConfNomeRele_9.Text = Programma.Profilo.SETTING_DescrizioneRele_9
        m_txtConfNomeRele_10.Text = Programma.Profilo.SETTING_DescrizioneRele_10
        m_txtConfNomeRele_11.Text = Programma.Profilo.SETTING_DescrizioneRele_11
        m_txtConfNomeRele_12.Text = Programma.Profilo.SETTING_DescrizioneRele_12
        m_txtConfNomeRele_13.Text = Programma.Profilo.SETTING_DescrizioneRele_13
        m_txtConfNomeRele_14.Text = Programma.Profilo.SETTING_DescrizioneRele_14
        m_txtConfNomeRele_15.Text = Programma.Profilo.SETTING_DescrizioneRele_15
        m_txtConfNomeRele_16.Text = Programma.Profilo.SETTING_DescrizioneRele_16
        m_txtConfNomeRele_17.Text = Programma.Profilo.SETTING_DescrizioneRele_17
        m_txtConfNomeRele_18.Text = Programma.Profilo.SETTING_DescrizioneRele_18
        m_txtConfNomeRele_19.Text = Programma.Profilo.SETTING_DescrizioneRele_19
        m_txtConfNomeRele_20.Text = Programma.Profilo.SETTING_DescrizioneRele_20
        ' Digital input names 1 to 16 follow relays 1 to 20, and each text box number matches its
        ' setting number.
        m_txtConfNomeINP_1.Text = Programma.Profilo.SETTING_DescrizioneIngresso_1
        m_txtConfNomeINP_2.Text = Programma.Profilo.SETTING_DescrizioneIngresso_2
        m_txtConfNomeINP_3.Text = Programma.Profilo.SETTING_DescrizioneIngresso_3
        m_txtConfNomeINP_4.Text = Programma.Profilo.SETTING_DescrizioneIngresso_4
        m_txtConfNomeINP_5.Text = Programma.Profilo.SETTING_DescrizioneIngresso_5
        m_txtConfNomeINP_6.Text = Programma.Profilo.SETTING_DescrizioneIngresso_6
        m_txtConfNomeINP_7.Text = Programma.Profilo.SETTING_DescrizioneIngresso_7
        m_txtConfNomeINP_8.Text = Programma.Profilo.SETTING_DescrizioneIngresso_8
        m_txtConfNomeINP_9.Text = Programma.Profilo.SETTING_DescrizioneIngresso_9
        m_txtConfNomeINP_10.Text = Programma.Profilo.SETTING_DescrizioneIngresso_10
        m_txtConfNomeINP_11.Text = Programma.Profilo.SETTING_DescrizioneIngresso_11
        m_txtConfNomeINP_12.Text = Programma.Profilo.SETTING_DescrizioneIngresso_12
        m_txtConfNomeINP_13.Text = Programma.Profilo.SETTING_DescrizioneIngresso_13
        m_txtConfNomeINP_14.Text = Programma.Profilo.SETTING_DescrizioneIngresso_14
        m_txtConfNomeINP_15.Text = Programma.Profilo.SETTING_DescrizioneIngresso_15
        m_txtConfNomeINP_16.Text = Programma.Profilo.SETTING_DescrizioneIngresso_16
        ' The 24 analog input names go into text boxes named READONLY; these, like the PWM,
        ' automation and DAC boxes below, only display the stored names here.
        m_txtNAME_READONLY_INA_1.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_1
        m_txtNAME_READONLY_INA_2.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_2
        m_txtNAME_READONLY_INA_3.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_3
        m_txtNAME_READONLY_INA_4.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_4
        m_txtNAME_READONLY_INA_5.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_5
        m_txtNAME_READONLY_INA_6.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_6
        m_txtNAME_READONLY_INA_7.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_7
        m_txtNAME_READONLY_INA_8.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_8
        m_txtNAME_READONLY_INA_9.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_9
        m_txtNAME_READONLY_INA_10.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_10
        m_txtNAME_READONLY_INA_11.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_11
        m_txtNAME_READONLY_INA_12.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_12
        m_txtNAME_READONLY_INA_13.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_13
        m_txtNAME_READONLY_INA_14.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_14
        m_txtNAME_READONLY_INA_15.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_15
        m_txtNAME_READONLY_INA_16.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_16
        m_txtNAME_READONLY_INA_17.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_17
        m_txtNAME_READONLY_INA_18.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_18
        m_txtNAME_READONLY_INA_19.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_19
        m_txtNAME_READONLY_INA_20.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_20
        m_txtNAME_READONLY_INA_21.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_21
        m_txtNAME_READONLY_INA_22.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_22
        m_txtNAME_READONLY_INA_23.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_23
        m_txtNAME_READONLY_INA_24.Text = Programma.Profilo.SETTING_DescrizioneIngressoAN_24
        ' Six PWM names, four automation names and eight DAC names follow, each box again taking
        ' the setting with the same number.
        m_txtNAME_READONLY_PWM_1.Text = Programma.Profilo.SETTING_DescrizionePWM_1
        m_txtNAME_READONLY_PWM_2.Text = Programma.Profilo.SETTING_DescrizionePWM_2
        m_txtNAME_READONLY_PWM_3.Text = Programma.Profilo.SETTING_DescrizionePWM_3
        m_txtNAME_READONLY_PWM_4.Text = Programma.Profilo.SETTING_DescrizionePWM_4
        m_txtNAME_READONLY_PWM_5.Text = Programma.Profilo.SETTING_DescrizionePWM_5
        m_txtNAME_READONLY_PWM_6.Text = Programma.Profilo.SETTING_DescrizionePWM_6
        m_txtNAME_READONLY_AUTOMAZIONI_1.Text = Programma.Profilo.SETTING_DescrizioneAutoma_1
        m_txtNAME_READONLY_AUTOMAZIONI_2.Text = Programma.Profilo.SETTING_DescrizioneAutoma_2
        m_txtNAME_READONLY_AUTOMAZIONI_3.Text = Programma.Profilo.SETTING_DescrizioneAutoma_3
        m_txtNAME_READONLY_AUTOMAZIONI_4.Text = Programma.Profilo.SETTING_DescrizioneAutoma_4
        m_txtNAME_READONLY_DAC_1.Text = Programma.Profilo.SETTING_DescrizioneDAC_1
        m_txtNAME_READONLY_DAC_2.Text = Programma.Profilo.SETTING_DescrizioneDAC_2
        m_txtNAME_READONLY_DAC_3.Text = Programma.Profilo.SETTING_DescrizioneDAC_3
        m_txtNAME_READONLY_DAC_4.Text = Programma.Profilo.SETTING_DescrizioneDAC_4
        m_txtNAME_READONLY_DAC_5.Text = Programma.Profilo.SETTING_DescrizioneDAC_5
        m_txtNAME_READONLY_DAC_6.Text = Programma.Profilo.SETTING_DescrizioneDAC_6
        m_txtNAME_READONLY_DAC_7.Text = Programma.Profilo.SETTING_DescrizioneDAC_7
        m_txtNAME_READONLY_DAC_8.Text = Programma.Profilo.SETTING_DescrizioneDAC_8
        '
        '----- Controllo la visibilità dei pannelli VM140 e VM8055 in base al ASCOMDriver-Object
        '
        MostraTipoScheda(Programma.Profilo.SETTING_TipoSchedaIO)
        ' SETTING_Lingua is compared only with SystemPages.ITA: that value checks the Italian
        ' button and every other value checks the English one, so any language other than Italian
        ' shows as English.
        If Programma.Profilo.SETTING_Lingua = SystemPages.ITA Then
            m_rdbConfITA.Checked = True
        Else
            m_rdbConfENG.Checked = True
        End If

        ' The checkbox only mirrors SETTING_Server_AvvioAutomatico; the automatic start near the
        ' end of the constructor reads the profile property itself, not this checkbox.
        m_CONF_ChkAutoStart.Checked = Programma.Profilo.SETTING_Server_AvvioAutomatico
        m_chkPOPUPTRACE_DebugSpam.Checked = Programma.Profilo.SETTING_Server_LogBassoLivello
        '
        '----- Imposto il Zoom per troppo zoom 
        '
        m_rtbTRACE.ZoomFactor = 1 + (Programma.Profilo.SETTING_MonitorZoom / 100)
        ' SETTING_MonitorZoom drives both the trace zoom above and this slider: 25 gives
        ' ZoomFactor 1 + 25/100 = 1.25, because / divides as Double and keeps the fraction, and
        ' sets the slider to 25, while 0 gives 1.0. TrackBar.Value throws
        ' ArgumentOutOfRangeException outside its Minimum and Maximum, so the stored zoom must fit
        ' that range.
        m_tbTRACEZoomGuiTrace.Value = Programma.Profilo.SETTING_MonitorZoom
        '
        '----- Tempo di vita di un oggetto sulla coda del Client
        '
        m_nudClientTTL.Value = Programma.Profilo.SETTING_TimeoutExecRemoteCmd
        '
        '----- Fisso tutti i check delle uscite e ingressi presenti leggendoli da file
        '
        m_cbPresente_1_US.Checked = Programma.Profilo.SETTING_MyHome_Out_Presente_1
        ' Output checkboxes 1 to 8 map one to one onto MyHome_Out_Presente_1 to 8.
        m_cbPresente_2_US.Checked = Programma.Profilo.SETTING_MyHome_Out_Presente_2
        m_cbPresente_3_US.Checked = Programma.Profilo.SETTING_MyHome_Out_Presente_3
        m_cbPresente_4_US.Checked = Programma.Profilo.SETTING_MyHome_Out_Presente_4
        m_cbPresente_5_US.Checked = Programma.Profilo.SETTING_MyHome_Out_Presente_5
        m_cbPresente_6_US.Checked = Programma.Profilo.SETTING_MyHome_Out_Presente_6
        m_cbPresente_7_US.Checked = Programma.Profilo.SETTING_MyHome_Out_Presente_7
        m_cbPresente_8_US.Checked = Programma.Profilo.SETTING_MyHome_Out_Presente_8

        ' Input checkboxes continue the numbering after the outputs: checkbox 9 holds
        ' MyHome_In_Presente_1 and checkbox 16 holds MyHome_In_Presente_8, an offset of 8 between
        ' control number and input number.
        m_cbPresente_9_IN.Checked = Programma.Profilo.SETTING_MyHome_In_Presente_1
        m_cbPresente_10_IN.Checked = Programma.Profilo.SETTING_MyHome_In_Presente_2
        m_cbPresente_11_IN.Checked = Programma.Profilo.SETTING_MyHome_In_Presente_3
        m_cbPresente_12_IN.Checked = Programma.Profilo.SETTING_MyHome_In_Presente_4
        m_cbPresente_13_IN.Checked = Programma.Profilo.SETTING_MyHome_In_Presente_5
        m_cbPresente_14_IN.Checked = Programma.Profilo.SETTING_MyHome_In_Presente_6
        m_cbPresente_15_IN.Checked = Programma.Profilo.SETTING_MyHome_In_Presente_7
        m_cbPresente_16_IN.Checked = Programma.Profilo.SETTING_MyHome_In_Presente_8

        ' The four automation checkboxes start again at 1 and map one to one onto
        ' MyHome_Auto_Presente_1 to 4.
        m_cbPresente_1_AU.Checked = Programma.Profilo.SETTING_MyHome_Auto_Presente_1
        m_cbPresente_2_AU.Checked = Programma.Profilo.SETTING_MyHome_Auto_Presente_2
        m_cbPresente_3_AU.Checked = Programma.Profilo.SETTING_MyHome_Auto_Presente_3
        m_cbPresente_4_AU.Checked = Programma.Profilo.SETTING_MyHome_Auto_Presente_4
        '
        '----- Scheduler
        '
        m_grpSCHEDULER_EventA.Checked = Programma.Profilo.SETTING_Event_A_Attivo
        ' Ingresso is 1-based while SelectedIndex is 0-based: a stored input 3 selects index 2,
        ' the item "3". A stored 0 gives -1, which clears the selection, and a value above 16 or
        ' below 0 gives an index outside the list, which ComboBox rejects with
        ' ArgumentOutOfRangeException.
        m_cmbSCHEDULER_subEventIngresso.SelectedIndex = Programma.Profilo.SETTING_Event_A_Ingresso - 1
        ' Stato follows the same 1-based rule over two items: 1 selects the active entry, 2 the
        ' inactive one, 0 leaves nothing selected, and 3 or more throws.
        m_cmbSCHEDULER_subAzione.SelectedIndex = Programma.Profilo.SETTING_Event_A_Stato - 1
        ' NumericUpDown.Value throws ArgumentOutOfRangeException when the stored seconds fall
        ' outside the control's Minimum and Maximum; the same holds for event B's seconds below
        ' and for the client TTL box filled above.
        m_nudSCHEDULER_Secondi.Value = Programma.Profilo.SETTING_Event_A_Tempo
        m_grpSCHEDULER_EventB.Checked = Programma.Profilo.SETTING_Event_B_Attivo
        ' Event B is written into the controls named TRACE, with the same minus-one mapping as
        ' event A: a stored input 1 selects index 0.
        m_cmbTRACE_subEventIngresso.SelectedIndex = Programma.Profilo.SETTING_Event_B_Ingresso - 1
        m_cmbTRACESubAzione.SelectedIndex = Programma.Profilo.SETTING_Event_B_Stato - 1
        m_nudTRACESecondi.Value = Programma.Profilo.SETTING_Event_B_Tempo
        '
        '----- Endless Loop
        '
        m_chkThreadEndlessLoopA.Checked = Programma.Profilo.SETTING_Eagle_EYEIndex = 0
        ' SETTING_Eagle_EYEIndex decides which loop checkbox is ticked: 0 ticks A, 1 ticks B, and
        ' any other value leaves both clear. The two comparisons cannot both be true, so the boxes
        ' are never ticked together at this point.
        m_chkThreadEndlessLoopB.Checked = Programma.Profilo.SETTING_Eagle_EYEIndex = 1
        '
        '----- Carico le 2 configurazioni delle linee X AuxIn
        '
        bip()
        '
        '----- Carico le 2 configurazioni delle linee X AuxOut
        '
        bil()
        '
        '----- Carico LOGIN,LOGOUT,DEBUG,MY HOME, ... ETC ..
        '
        m_btnLogin.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_system_m_btnLOGIN)
        ' From here on the captions come from Traduzioni.Traduci; they are placed after
        ' ImpostaLingua, CaricaLingue and PrendiTraduzione so that the texts are requested only
        ' after the profile's language has been set.
        m_btnLogout.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_system_m_btnLOGOUT)
        m_btnSHOW_PANEL_SETTING.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_system_m_btnSHOW_PANEL_SETTING)
        m_btnSHOW_PANEL_SCHEDULER.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_system_m_btnSHOW_PANEL_SCHEDULER)
        m_btnSHOW_PANEL_TRACE.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_system_m_btnSHOW_PANEL_TRACE)
        m_btnSHOW_PANEL_DEBUG.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_system_m_btnSHOW_PANEL_DEBUG)
        m_btnSHOW_PANEL_TEST.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_system_m_btnSHOW_PANEL_TEST)
        m_btnSHOW_PANEL_MYHOME.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_system_m_btnSHOW_PANEL_MYHOME)
        m_btnSHOW_PANEL_EVENTS.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_system_m_btnSHOW_PANEL_EVENTS)
        m_btnSHOW_PANEL_SERVER.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_system_m_btnSHOW_PANEL_SERVER)
        m_btnSHOW_PANEL_ADVANCED.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_system_m_btnSHOW_PANEL_ADVANCED)
        ' Group captions reuse generic keys: the debug, test, MyHome, automation and DAC output
        ' groups all use NOME_OGGETTO_fx_grpUSCITE, so changing that one translation renames all
        ' of them.
        m_grpDEBUG_Uscite.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpUSCITE)
        m_grpDEBUG_Ingressi.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpINGRESSI)
        m_grpDEBUG_Analogici.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpANALOGICI)
        '
        '----- Stati dei relè
        '
        m_rdb1_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        ' All 20 relay On buttons share the single key NOME_OGGETTO_fx_rdbON, and the Off buttons
        ' below share NOME_OGGETTO_fx_rdbOFF, so one relay cannot get its own caption without a
        ' separate key.
        m_rdb2_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb3_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb4_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb5_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb6_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb7_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb8_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb9_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb10_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb11_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb12_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb13_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb14_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb15_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb16_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb17_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb18_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb19_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb20_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdb1_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb2_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb3_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb4_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb5_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb6_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb7_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb8_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb9_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb10_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb11_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb12_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb13_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb14_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb15_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb16_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb17_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb18_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb19_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        m_rdb20_Off.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbOFF)
        ' The test panel's all-outputs and all-inputs groups have their own keys, separate from
        ' the single output group key reused elsewhere.
        m_grpTEST_Uscite.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpUSCITE)
        m_grpTEST_TutteUscite.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpTUTTE_USCITE)
        m_grpTEST_TuttiIngressi.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpTUTTI_INGRESSI)
        m_grpMYHOME_Uscite.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpUSCITE)
        m_grpMYHOME_Ingressi.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpINGRESSI)
        ' MyHome has eight outputs, each with On and pulse buttons; the pulse key
        ' NOME_OGGETTO_fx_rdbIMPULSO is shared with the two automation outputs below.
        m_rdbMYHOME1_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdbMYHOME2_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdbMYHOME3_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdbMYHOME4_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdbMYHOME5_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdbMYHOME6_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdbMYHOME7_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdbMYHOME8_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdbMYHOME1_Impulso.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbIMPULSO)
        m_rdbMYHOME2_Impulso.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbIMPULSO)
        m_rdbMYHOME3_Impulso.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbIMPULSO)
        m_rdbMYHOME4_Impulso.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbIMPULSO)
        m_rdbMYHOME5_Impulso.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbIMPULSO)
        m_rdbMYHOME6_Impulso.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbIMPULSO)
        m_rdbMYHOME7_Impulso.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbIMPULSO)
        m_rdbMYHOME8_Impulso.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbIMPULSO)
        m_grpAUT_Uscite.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpUSCITE)
        m_grpAUT_PWM.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpPWM)
        m_grpAUT_Ingressi.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpINGRESSI)
        m_rdbAUT1_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdbAUT2_On.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbON)
        m_rdbAUT1_Impulso.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbIMPULSO)
        m_rdbAUT2_Impulso.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_rdbIMPULSO)
        m_grpDAC_Uscite.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpUSCITE)
        ' Only four DAC outputs get min, max and set captions here, while the labels m_lblDAC_1 to
        ' m_lblDAC_8 further down cover eight channels.
        m_lblDAC_Min_1.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblMIN)
        m_lblDAC_Min_2.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblMIN)
        m_lblDAC_Min_3.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblMIN)
        m_lblDAC_Min_4.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblMIN)
        m_lblDAC_Max_1.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblMAX)
        m_lblDAC_Max_2.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblMAX)
        m_lblDAC_Max_3.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblMAX)
        m_lblDAC_Max_4.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblMAX)
        m_btnDAC_Imposta_1.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_btnIMPOSTA)
        m_btnDAC_Imposta_2.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_btnIMPOSTA)
        m_btnDAC_Imposta_3.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_btnIMPOSTA)
        m_btnDAC_Imposta_4.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_btnIMPOSTA)
        '
        '----- Etichette delle connessioni
        '
        m_lblCONF_DAEnetIP.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblIP)
        ' Connection labels reuse the generic IP, password, port and username keys across the
        ' boards; only board titles such as KMTronic Web, KMTronic UDP, SmartDENIP16R and
        ' RigRunner have their own keys.
        m_lblCONF_KMTronicWebIP.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblIP)
        m_lblCONF_DAEnetPassword.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblPASSWORD)
        m_lblCONF_KMTronicWeb.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblKMTRONICWEB)
        m_lblCONF_KMTronicUDP.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblKMTRONICUDP)
        m_lblCONF_KMTronicUDPIP.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblIP)
        m_lblCONF_KMTronicUDPPort.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblPORTA)
        m_lblCONF_MyHomeIP.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblIP)
        m_lblCONF_MyHomePort.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblPORTA)
        m_lblCONF_KMTronicWebPassword.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblPASSWORD)
        m_lblCONF_KMTronicWebUsername.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblUSERNAME)
        m_lblCONF_SmartDENIP16RIP.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblIP)
        m_lblCONF_SmartDENIP16R.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblSMARTDENIP16R)
        m_lblCONF_IPX800IP.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblIP)
        ' The endless loop checkboxes get their captions here, among the connection labels; their
        ' checked state was already set above from SETTING_Eagle_EYEIndex.
        m_chkThreadEndlessLoopA.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_m_chkThreadEndlessLoopA)
        m_chkThreadEndlessLoopB.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_m_chkThreadEndlessLoopB)
        m_lblCONF_SmartDENIP16RPassword.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblPASSWORD)
        m_grpCONF_SchedaIO.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpCONF_SchedaIO)
        m_grpCONF_Modello8055.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpCONF_Modello8055)
        m_grpCONF_ModelloVM140.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpCONF_ModelloVM140)
        ' The events and settings group boxes borrow the keys of the panel buttons, so each group
        ' title matches the text of the button that opens its panel; the advanced and MyHome
        ' groups further down do the same.
        m_grpCONF_Eventi.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_system_m_btnSHOW_PANEL_EVENTS)
        m_grpCONF_Impostazioni.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_system_m_btnSHOW_PANEL_SETTING)
        m_grpCONF_NomiRele.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpCONF_NomiRele)
        m_grpCONF_NomiIngressi.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpCONF_NomiIngressi)
        m_grpCONF_NomiIngressiAN.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpCONF_NomiIngressiAN)
        m_grpCONF_NomiPWM.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpCONF_NomiPWM)
        m_grpCONF_NomiAutomazioni.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpCONF_NomiAutomazioni)
        m_grpCONF_NomiDAC.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpCONF_NomiDAC)
        m_grpCONF_Lingua.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpCONF_Lingua)
        m_lblPWM_1.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblPWM_1)
        m_lblPWM_2.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblPWM_2)
        m_lblPWM_3.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblPWM_3)
        m_lblPWM_4.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblPWM_4)
        m_lblPWM_5.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblPWM_5)
        m_lblPWM_6.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblPWM_6)
        m_lblAUT_1.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblAUT_1)
        m_lblAUT_2.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblAUT_2)
        m_lblAUT_3.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblAUT_3)
        m_lblAUT_4.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblAUT_4)
        m_lblAUT_Stato.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblAUT_STATO)
        m_lblDAC_1.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblDAC_1)
        m_lblDAC_2.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblDAC_2)
        m_lblDAC_3.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblDAC_3)
        m_lblDAC_4.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblDAC_4)
        m_lblDAC_5.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblDAC_5)
        m_lblDAC_6.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblDAC_6)
        m_lblDAC_7.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblDAC_7)
        m_lblDAC_8.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblDAC_8)
        ' The scheduler and trace input labels share the keys NOME_OGGETTO_fx_lblINP_1 to 16, so
        ' label N shows the same text in both panels.
        m_lblSCHEDULER_INP_1.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_1)
        m_lblSCHEDULER_INP_2.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_2)
        m_lblSCHEDULER_INP_3.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_3)
        m_lblSCHEDULER_INP_4.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_4)
        m_lblSCHEDULER_INP_5.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_5)
        m_lblSCHEDULER_INP_6.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_6)
        m_lblSCHEDULER_INP_7.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_7)
        m_lblSCHEDULER_INP_8.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_8)
        m_lblSCHEDULER_INP_9.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_9)
        m_lblSCHEDULER_INP_10.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_10)
        m_lblSCHEDULER_INP_11.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_11)
        m_lblSCHEDULER_INP_12.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_12)
        m_lblSCHEDULER_INP_13.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_13)
        m_lblSCHEDULER_INP_14.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_14)
        m_lblSCHEDULER_INP_15.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_15)
        m_lblSCHEDULER_INP_16.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_16)
        m_lblTRACE_INP_1.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_1)
        m_lblTRACE_INP_2.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_2)
        m_lblTRACE_INP_3.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_3)
        m_lblTRACE_INP_4.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_4)
        m_lblTRACE_INP_5.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_5)
        m_lblTRACE_INP_6.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_6)
        m_lblTRACE_INP_7.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_7)
        m_lblTRACE_INP_8.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_8)
        m_lblTRACE_INP_9.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_9)
        m_lblTRACE_INP_10.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_10)
        m_lblTRACE_INP_11.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_11)
        m_lblTRACE_INP_12.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_12)
        m_lblTRACE_INP_13.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_13)
        m_lblTRACE_INP_14.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_14)
        m_lblTRACE_INP_15.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_15)
        m_lblTRACE_INP_16.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINP_16)
        ' Each of the 24 analog input labels has its own key, NOME_OGGETTO_fx_lblINA_1 to 24,
        ' matching the 24 analog names loaded from the profile.
        m_lblINA_1.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_1)
        m_lblINA_2.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_2)
        m_lblINA_3.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_3)
        m_lblINA_4.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_4)
        m_lblINA_5.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_5)
        m_lblINA_6.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_6)
        m_lblINA_7.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_7)
        m_lblINA_8.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_8)
        m_lblINA_9.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_9)
        m_lblINA_10.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_10)
        m_lblINA_11.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_11)
        m_lblINA_12.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_12)
        m_lblINA_13.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_13)
        m_lblINA_14.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_14)
        m_lblINA_15.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_15)
        m_lblINA_16.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_16)
        m_lblINA_17.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_17)
        m_lblINA_18.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_18)
        m_lblINA_19.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_19)
        m_lblINA_20.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_20)
        m_lblINA_21.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_21)
        m_lblINA_22.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_22)
        m_lblINA_23.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_23)
        m_lblINA_24.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_24)
        m_lblINA_Titolo.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblINA_TITOLO)
        m_lblCONF_RigRunner.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblRIGRUNNER)
        m_lblCONF_RigRunnerPort.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblPORTA)
        m_lblCONF_RigRunnerIP.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblIP)
        m_lblCONF_RigRunnerPassword.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblPASSWORD)
        m_lblCONF_RigRunnerUsername.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblUSERNAME)
        '
        '----- Scheduler e Trace
        '
        m_lblSCHEDULER_Titolo.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblSCHEDULER_TITOLO)
        m_lblTRACE_Titolo.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblTRACE_TITOLO)
        ' Event A and B group boxes have separate keys, while their input, action and seconds
        ' labels share NOME_OGGETTO_fx_lblEVENT_INGRESSO, _AZIONE and _SECONDI.
        m_grpSCHEDULER_EventA.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpSCHEDULER_EventA)
        m_lblSCHEDULER_IngressoA.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblEVENT_INGRESSO)
        m_lblSCHEDULER_AzioneA.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblEVENT_AZIONE)
        m_lblSCHEDULER_SecondiA.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblEVENT_SECONDI)
        m_grpSCHEDULER_EventB.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_grpSCHEDULER_EventB)
        m_lblSCHEDULER_IngressoB.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblEVENT_INGRESSO)
        m_lblSCHEDULER_AzioneB.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblEVENT_AZIONE)
        m_lblSCHEDULER_SecondiB.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_lblEVENT_SECONDI)
        '
        m_btnCommandsSingleCmdSendCommand.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_m_btnCommandsSingleCmdSendCommand)
        m_btnMultiCmdClear.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_m_btnMultiCmdClear)
        m_grpCONF_Avanzate.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_system_m_btnSHOW_PANEL_ADVANCED)
        m_btnTRACE_HighLight.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_m_btnTRACE_HighLight)
        blg()
        m_grpCONF_MyHome.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_system_m_btnSHOW_PANEL_MYHOME)
        m_lblTRACETraceZoom.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_m_lblTRACETraceZoom)
        m_CONF_ChkAutoStart.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_m_CONF_ChkAutoStart)
        m_chkPOPUPTRACE_DebugSpam.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_m_chkPOPUPTRACE_DebugSpam)
        ' The connector name and address labels are translated, but the port box below gets a
        ' computed number rather than a translated text.
        m_lblCONF_NomeCmdPluginConnettore.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_m_lblCONF_NomeCmdPluginConnettore)
        m_lblCONF_IPPluginConnettore.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_m_lblCONF_IPPluginConnettore)
        '
        '----- Porta e indirizzo del connettore
        '
        Dim iPortaConnettore As Integer = Programma.Opzioni.PortaBase + (Programma.Istanza - 1)
        ' Port offset example: with Programma.Opzioni.PortaBase = 5000 and Programma.Istanza = 1 the port is 5000, and with
        ' Programma.Istanza = 3 it is 5002. Each value of Programma.Istanza therefore gets a separate port.
        m_txtCONF_PortaPluginConnettore.Text = iPortaConnettore.ToString
        ' Shows the address from Programma.IndirizzoIP() beside the computed port; both boxes are
        ' filled once, here during construction.
        m_txtCONF_IPPluginConnettore.Text = Programma.IndirizzoIP()
        m_grpCONF_AppoggioFirma.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_m_grpCONF_AppoggioFirma)

        ' These four toolbar captions are the last control texts set before
        ' Programma.InCaricamento is cleared; any new control filled from the profile belongs
        ' above that point, so that its change events still run while loading is flagged.
        m_btnCONF_SETTING_ADDTOOLBAR_EVENT.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_btnCONF_SETTING_ADDTOOLBAR_EVENT)
        m_btnCONF_SETTING_REMOVETOOLBAR_EVENT.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_btnCONF_SETTING_REMOVETOOLBAR_EVENT)
        m_btnCONF_SETTING_ADDTOOLBAR_DBEVENT.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_btnCONF_SETTING_ADDTOOLBAR_DBEVENT)
        m_btnCONF_SETTING_REMOVETOOLBAR_DBEVENT.Text = Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_fx_btnCONF_SETTING_REMOVETOOLBAR_DBEVENT)
        '
        '----- Serve in modo che una volta caricata tutta la config e ultima modifica della 
        '      TextBox ingresso N.002 non scateni automaticamente il salvataggio on CHANGE e
        '      sovrascriva il 001 ancora da caricare
        '
        Programma.InCaricamento = False
        '
        '----- Carico la quantità di componenti nel Tray
        '
        CaricaTray()
        '
        '   *******************************
        '   ***** PLAY GESTIONE THREADS ****
        '   *******************************
        '
        '* istanzio la variabile che controllerà questo thread
        '
        If Programma.Istanza < 2 Then
            ' The worker thread is created and started only when Programma.Istanza is below 2. For higher
            ' values Programma.Lavoratore is not assigned here, but the connector below is still opened on its
            ' offset port. The start state is set before the thread is initialised and started.
            Programma.Lavoratore = New ThreadProgramma : Programma.Lavoratore.StatoPartenza = VoyagerCommon.Utility.VThread.CSCStatoThread.ATTIVO
            ' Both message queues, normal and priority, are emptied before InizializzaThread and
            ' StartThread, so the new thread begins with nothing left over in either queue.
            Programma.Lavoratore.CodaMsg.AzzeroCoda()
            Programma.Lavoratore.CodaMsgPRIO.AzzeroCoda()
            '
            '* Inizializzo il THREAD RetiTempoReale
            '
            Programma.Lavoratore.InizializzaThread()
            '* Parto con il THREAD
            '
            Programma.Lavoratore.StartThread()
        End If
        '
        '----- Apro il connettore DAEnet
        '
        Programma.Log.ScrivoLogger(Logger.Livello.DEBUG, "Il plugin viene aperto in data : " & Programma.Opzioni.DataOra(), "Inizializzazione ecCspVoyager", "New")
        ' Recomputed with the same formula as the port shown in m_txtCONF_PortaPluginConnettore,
        ' so with unchanged PortaBase and Istanza the connector listens on exactly the displayed
        ' port; for PortaBase 5000 and Istanza 2 that is 5001.
        iPortaConnettore = Programma.Opzioni.PortaBase + (Programma.Istanza - 1)
        ' Apri reports failure through its Boolean result rather than stopping construction.
        ' Me.Handle was already read at the top of the constructor, which makes WinForms create
        ' the window handle, so the connector receives the same handle that was stored in
        ' Programma.HandleFinestra.
        If Not Programma.ConnettoreServer.Apri(Programma.Log, iPortaConnettore, Costanti.Compilazione.DEBUG_SPAM_MONITOR, Me.Handle, 65285, Programma.RicevitorePacchetti) Then
            ' On failure the translated error prefix is joined to ConnettoreServer.UltimoErrore
            ' and shown as a warning; construction then carries on, so the archive is still
            ' initialised and the automatic start below can run without an open connector.
            MessageBox.Show(Traduzioni.Traduci(NomiOggetti.NOME_OGGETTO_system_m_MESSBOX_ERRORE_NEL_CONNETTORE_DAENET) & Programma.ConnettoreServer.UltimoErrore, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        '
        '----- Inizializzazione database
        '
        InizializzaArchivio()
        '
        '----- eseguo l'app solo se richiesto automaticamente 
        '
        If Programma.Profilo.SETTING_Server_AvvioAutomatico Then
            ' Called with Nothing for both sender and event arguments, so AvviaServer must not
            ' depend on them on this path; by this point the connector attempt and
            ' InizializzaArchivio have both finished, whether or not they succeeded.
            AvviaServer(Nothing, Nothing)
        End If
        '
        '----- Home page in top-left
        '
        If Costanti.Compilazione.START_FORM_ON_CORNER Then Me.Location = New Point(10, 10)
        '
        '----- Nascondo il client se richiesto cosi
        '
        If Costanti.Compilazione.FORM_CLIENT_TEST_VISIBILE = False Then m_pnlTest2.Visible = False
        Me.Cursor = Cursors.Default
    End Sub
End Class
