' Controls of the main window, created by InitializeComponent: each panel stands at (12, 68) and the
' panel buttons on top bring their panel to the front; the settings panel shows at start.
Partial Public NotInheritable Class FinestraPrincipale

    Friend WithEvents m_CONF_ChkAutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents m_btnCONF_SETTING_ADDTOOLBAR_DBEVENT As System.Windows.Forms.Button
    Friend WithEvents m_btnCONF_SETTING_ADDTOOLBAR_EVENT As System.Windows.Forms.Button
    Friend WithEvents m_btnCONF_SETTING_REMOVETOOLBAR_DBEVENT As System.Windows.Forms.Button
    Friend WithEvents m_btnCONF_SETTING_REMOVETOOLBAR_EVENT As System.Windows.Forms.Button
    Friend WithEvents m_btnCommandsSingleCmdSendCommand As System.Windows.Forms.Button
    Friend WithEvents m_btnDAC_Imposta_1 As System.Windows.Forms.Button
    Friend WithEvents m_btnDAC_Imposta_2 As System.Windows.Forms.Button
    Friend WithEvents m_btnDAC_Imposta_3 As System.Windows.Forms.Button
    Friend WithEvents m_btnDAC_Imposta_4 As System.Windows.Forms.Button
    Friend WithEvents m_btnLogin As System.Windows.Forms.Button
    Friend WithEvents m_btnLogout As System.Windows.Forms.Button
    Friend WithEvents m_btnMultiCmdClear As System.Windows.Forms.Button
    Friend WithEvents m_btnSHOW_PANEL_ADVANCED As System.Windows.Forms.Button
    Friend WithEvents m_btnSHOW_PANEL_DEBUG As System.Windows.Forms.Button
    Friend WithEvents m_btnSHOW_PANEL_EVENTS As System.Windows.Forms.Button
    Friend WithEvents m_btnSHOW_PANEL_MYHOME As System.Windows.Forms.Button
    Friend WithEvents m_btnSHOW_PANEL_SCHEDULER As System.Windows.Forms.Button
    Friend WithEvents m_btnSHOW_PANEL_SERVER As System.Windows.Forms.Button
    Friend WithEvents m_btnSHOW_PANEL_SETTING As System.Windows.Forms.Button
    Friend WithEvents m_btnSHOW_PANEL_TEST As System.Windows.Forms.Button
    Friend WithEvents m_btnSHOW_PANEL_TRACE As System.Windows.Forms.Button
    Friend WithEvents m_btnTRACE_HighLight As System.Windows.Forms.Button
    Friend WithEvents m_cbPresente_10_IN As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_11_IN As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_12_IN As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_13_IN As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_14_IN As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_15_IN As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_16_IN As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_1_AU As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_1_US As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_2_AU As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_2_US As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_3_AU As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_3_US As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_4_AU As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_4_US As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_5_US As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_6_US As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_7_US As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_8_US As System.Windows.Forms.CheckBox
    Friend WithEvents m_cbPresente_9_IN As System.Windows.Forms.CheckBox
    Friend WithEvents m_chkPOPUPTRACE_DebugSpam As System.Windows.Forms.CheckBox
    Friend WithEvents m_chkThreadEndlessLoopA As System.Windows.Forms.CheckBox
    Friend WithEvents m_chkThreadEndlessLoopB As System.Windows.Forms.CheckBox
    Friend WithEvents m_cmbSCHEDULER_subAzione As System.Windows.Forms.ComboBox
    Friend WithEvents m_cmbSCHEDULER_subEventIngresso As System.Windows.Forms.ComboBox
    Friend WithEvents m_cmbSubSystem As System.Windows.Forms.ComboBox
    Friend WithEvents m_cmbTRACESubAzione As System.Windows.Forms.ComboBox
    Friend WithEvents m_cmbTRACE_subEventIngresso As System.Windows.Forms.ComboBox
    Friend WithEvents m_frmEvents As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpAUT_Ingressi As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpAUT_PWM As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpAUT_Uscite As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpCONF_AppoggioFirma As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpCONF_Avanzate As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpCONF_Eventi As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpCONF_Impostazioni As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpCONF_Lingua As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpCONF_Modello8055 As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpCONF_ModelloVM140 As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpCONF_MyHome As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpCONF_NomiAutomazioni As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpCONF_NomiDAC As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpCONF_NomiIngressi As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpCONF_NomiIngressiAN As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpCONF_NomiPWM As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpCONF_NomiRele As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpCONF_SchedaIO As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpDAC_Uscite As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpDEBUG_Analogici As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpDEBUG_Ingressi As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpDEBUG_Uscite As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpMYHOME_Ingressi As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpMYHOME_Uscite As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpSCHEDULER_EventA As GroupBoxSelezionabile
    Friend WithEvents m_grpSCHEDULER_EventB As GroupBoxSelezionabile
    Friend WithEvents m_grpTEST_TutteUscite As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpTEST_TuttiIngressi As System.Windows.Forms.GroupBox
    Friend WithEvents m_grpTEST_Uscite As System.Windows.Forms.GroupBox
    Friend WithEvents m_lblAUT_1 As System.Windows.Forms.Label
    Friend WithEvents m_lblAUT_2 As System.Windows.Forms.Label
    Friend WithEvents m_lblAUT_3 As System.Windows.Forms.Label
    Friend WithEvents m_lblAUT_4 As System.Windows.Forms.Label
    Friend WithEvents m_lblAUT_Stato As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_DAEnetIP As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_DAEnetPassword As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_IPPluginConnettore As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_IPX800IP As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_KMTronicUDP As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_KMTronicUDPIP As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_KMTronicUDPPort As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_KMTronicWeb As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_KMTronicWebIP As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_KMTronicWebPassword As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_KMTronicWebUsername As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_MyHomeIP As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_MyHomePort As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_NomeCmdPluginConnettore As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_RigRunner As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_RigRunnerIP As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_RigRunnerPassword As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_RigRunnerPort As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_RigRunnerUsername As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_SmartDENIP16R As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_SmartDENIP16RIP As System.Windows.Forms.Label
    Friend WithEvents m_lblCONF_SmartDENIP16RPassword As System.Windows.Forms.Label
    Friend WithEvents m_lblDAC_1 As System.Windows.Forms.Label
    Friend WithEvents m_lblDAC_2 As System.Windows.Forms.Label
    Friend WithEvents m_lblDAC_3 As System.Windows.Forms.Label
    Friend WithEvents m_lblDAC_4 As System.Windows.Forms.Label
    Friend WithEvents m_lblDAC_5 As System.Windows.Forms.Label
    Friend WithEvents m_lblDAC_6 As System.Windows.Forms.Label
    Friend WithEvents m_lblDAC_7 As System.Windows.Forms.Label
    Friend WithEvents m_lblDAC_8 As System.Windows.Forms.Label
    Friend WithEvents m_lblDAC_Max_1 As System.Windows.Forms.Label
    Friend WithEvents m_lblDAC_Max_2 As System.Windows.Forms.Label
    Friend WithEvents m_lblDAC_Max_3 As System.Windows.Forms.Label
    Friend WithEvents m_lblDAC_Max_4 As System.Windows.Forms.Label
    Friend WithEvents m_lblDAC_Min_1 As System.Windows.Forms.Label
    Friend WithEvents m_lblDAC_Min_2 As System.Windows.Forms.Label
    Friend WithEvents m_lblDAC_Min_3 As System.Windows.Forms.Label
    Friend WithEvents m_lblDAC_Min_4 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_1 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_10 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_11 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_12 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_13 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_14 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_15 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_16 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_17 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_18 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_19 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_2 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_20 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_21 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_22 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_23 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_24 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_3 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_4 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_5 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_6 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_7 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_8 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_9 As System.Windows.Forms.Label
    Friend WithEvents m_lblINA_Titolo As System.Windows.Forms.Label
    Friend WithEvents m_lblPWM_1 As System.Windows.Forms.Label
    Friend WithEvents m_lblPWM_2 As System.Windows.Forms.Label
    Friend WithEvents m_lblPWM_3 As System.Windows.Forms.Label
    Friend WithEvents m_lblPWM_4 As System.Windows.Forms.Label
    Friend WithEvents m_lblPWM_5 As System.Windows.Forms.Label
    Friend WithEvents m_lblPWM_6 As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_AzioneA As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_AzioneB As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_INP_1 As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_INP_10 As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_INP_11 As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_INP_12 As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_INP_13 As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_INP_14 As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_INP_15 As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_INP_16 As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_INP_2 As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_INP_3 As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_INP_4 As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_INP_5 As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_INP_6 As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_INP_7 As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_INP_8 As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_INP_9 As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_IngressoA As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_IngressoB As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_SecondiA As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_SecondiB As System.Windows.Forms.Label
    Friend WithEvents m_lblSCHEDULER_Titolo As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACETraceZoom As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACE_INP_1 As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACE_INP_10 As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACE_INP_11 As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACE_INP_12 As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACE_INP_13 As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACE_INP_14 As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACE_INP_15 As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACE_INP_16 As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACE_INP_2 As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACE_INP_3 As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACE_INP_4 As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACE_INP_5 As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACE_INP_6 As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACE_INP_7 As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACE_INP_8 As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACE_INP_9 As System.Windows.Forms.Label
    Friend WithEvents m_lblTRACE_Titolo As System.Windows.Forms.Label
    Friend WithEvents m_nudClientTTL As System.Windows.Forms.NumericUpDown
    Friend WithEvents m_nudSCHEDULER_Secondi As System.Windows.Forms.NumericUpDown
    Friend WithEvents m_nudTRACESecondi As System.Windows.Forms.NumericUpDown
    Friend WithEvents m_pnlAdvanced As System.Windows.Forms.Panel
    Friend WithEvents m_pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents m_pnlDebug As System.Windows.Forms.Panel
    Friend WithEvents m_pnlEvents As System.Windows.Forms.Panel
    Friend WithEvents m_pnlImpostazioniVere As System.Windows.Forms.Panel
    Friend WithEvents m_pnlLogin As System.Windows.Forms.Panel
    Friend WithEvents m_pnlLogout As System.Windows.Forms.Panel
    Friend WithEvents m_pnlMyHome As System.Windows.Forms.Panel
    Friend WithEvents m_pnlRuntime As System.Windows.Forms.Panel
    Friend WithEvents m_pnlScheduler As System.Windows.Forms.Panel
    Friend WithEvents m_pnlServer As System.Windows.Forms.Panel
    Friend WithEvents m_pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents m_pnlTele As System.Windows.Forms.Panel
    Friend WithEvents m_pnlTest As System.Windows.Forms.Panel
    Friend WithEvents m_pnlTest2 As System.Windows.Forms.Panel
    Friend WithEvents m_pnlTrace As System.Windows.Forms.Panel
    Friend WithEvents m_rdb10_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb10_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb11_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb11_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb12_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb12_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb13_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb13_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb14_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb14_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb15_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb15_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb16_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb16_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb17_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb17_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb18_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb18_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb19_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb19_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb1_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb1_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb20_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb20_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb2_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb2_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb3_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb3_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb4_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb4_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb5_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb5_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb6_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb6_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb7_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb7_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb8_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb8_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb9_Off As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdb9_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbAUT1_Impulso As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbAUT1_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbAUT2_Impulso As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbAUT2_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbConfENG As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbConfITA As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbMYHOME1_Impulso As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbMYHOME1_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbMYHOME2_Impulso As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbMYHOME2_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbMYHOME3_Impulso As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbMYHOME3_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbMYHOME4_Impulso As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbMYHOME4_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbMYHOME5_Impulso As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbMYHOME5_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbMYHOME6_Impulso As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbMYHOME6_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbMYHOME7_Impulso As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbMYHOME7_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbMYHOME8_Impulso As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbMYHOME8_On As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbVELL8055ModelloA As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbVELL8055ModelloA1 As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbVELL8055ModelloA2 As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbVELL8055ModelloNONDEFINITO As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbVELLVM140 As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbVELLVM140_MPIN As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbVELLVM140_MPIN_BUTTONS As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbVELLVM140_NONDEFINITO As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbVELLVM140_SOURCE_PLUS As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbVELLVM140_V010 As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbVELLVM140_V020 As System.Windows.Forms.RadioButton
    Friend WithEvents m_rdbVELLVM140_V030 As System.Windows.Forms.RadioButton
    Friend WithEvents m_rtbTRACE As System.Windows.Forms.RichTextBox
    Friend WithEvents m_tbTRACEZoomGuiTrace As System.Windows.Forms.TrackBar
    Friend WithEvents m_txtCONF_IPPluginConnettore As System.Windows.Forms.TextBox
    Friend WithEvents m_txtCONF_PortaPluginConnettore As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfARDUINOIP As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfDAEnetIP4_IP As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfDAEnetIP4_Password As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfDENIP16RIP As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfDLWEBPROIP As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfDLWEBPROPassword As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfDLWEBPROPort As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfDLWEBPROUsername As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfEAGLEIP As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfEAGLEPort As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfETH8020IP As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfETH8020Password As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfETH8020Port As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfGIODIP As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfGIODPin As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfGIODPort As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfIPX800IP As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfIPX800Password As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfIPX800Port As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfIPX800Username As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfJEFFAscomString As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfKMTronicUDPIP As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfKMTronicUDPPort As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfKMTronicWebIP As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfKMTronicWebPassword As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfKMTronicWebPort As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfKMTronicWebUsername As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfMyHomeIP As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfMyHomePort As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeINP_1 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeINP_10 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeINP_11 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeINP_12 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeINP_13 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeINP_14 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeINP_15 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeINP_16 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeINP_2 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeINP_3 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeINP_4 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeINP_5 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeINP_6 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeINP_7 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeINP_8 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeINP_9 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_1 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_10 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_11 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_12 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_13 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_14 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_15 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_16 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_17 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_18 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_19 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_2 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_20 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_3 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_4 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_5 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_6 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_7 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_8 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfNomeRele_9 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfPAUPBAscomString As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfRigRunnerIP As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfRigRunnerPassword As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfRigRunnerPort As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfRigRunnerUsername As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfSmartDENIP16RPassword As System.Windows.Forms.TextBox
    Friend WithEvents m_txtConfSmartDENIP16RPort As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_AUTOMAZIONI_1 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_AUTOMAZIONI_2 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_AUTOMAZIONI_3 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_AUTOMAZIONI_4 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_DAC_1 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_DAC_2 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_DAC_3 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_DAC_4 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_DAC_5 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_DAC_6 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_DAC_7 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_DAC_8 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_1 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_10 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_11 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_12 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_13 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_14 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_15 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_16 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_17 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_18 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_19 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_2 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_20 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_21 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_22 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_23 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_24 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_3 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_4 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_5 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_6 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_7 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_8 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_INA_9 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_PWM_1 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_PWM_2 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_PWM_3 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_PWM_4 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_PWM_5 As System.Windows.Forms.TextBox
    Friend WithEvents m_txtNAME_READONLY_PWM_6 As System.Windows.Forms.TextBox

    Private Sub InitializeComponent()
        Me.m_CONF_ChkAutoStart = New System.Windows.Forms.CheckBox()
        Me.m_btnCONF_SETTING_ADDTOOLBAR_DBEVENT = New System.Windows.Forms.Button()
        Me.m_btnCONF_SETTING_ADDTOOLBAR_EVENT = New System.Windows.Forms.Button()
        Me.m_btnCONF_SETTING_REMOVETOOLBAR_DBEVENT = New System.Windows.Forms.Button()
        Me.m_btnCONF_SETTING_REMOVETOOLBAR_EVENT = New System.Windows.Forms.Button()
        Me.m_btnCommandsSingleCmdSendCommand = New System.Windows.Forms.Button()
        Me.m_btnDAC_Imposta_1 = New System.Windows.Forms.Button()
        Me.m_btnDAC_Imposta_2 = New System.Windows.Forms.Button()
        Me.m_btnDAC_Imposta_3 = New System.Windows.Forms.Button()
        Me.m_btnDAC_Imposta_4 = New System.Windows.Forms.Button()
        Me.m_btnLogin = New System.Windows.Forms.Button()
        Me.m_btnLogout = New System.Windows.Forms.Button()
        Me.m_btnMultiCmdClear = New System.Windows.Forms.Button()
        Me.m_btnSHOW_PANEL_ADVANCED = New System.Windows.Forms.Button()
        Me.m_btnSHOW_PANEL_DEBUG = New System.Windows.Forms.Button()
        Me.m_btnSHOW_PANEL_EVENTS = New System.Windows.Forms.Button()
        Me.m_btnSHOW_PANEL_MYHOME = New System.Windows.Forms.Button()
        Me.m_btnSHOW_PANEL_SCHEDULER = New System.Windows.Forms.Button()
        Me.m_btnSHOW_PANEL_SERVER = New System.Windows.Forms.Button()
        Me.m_btnSHOW_PANEL_SETTING = New System.Windows.Forms.Button()
        Me.m_btnSHOW_PANEL_TEST = New System.Windows.Forms.Button()
        Me.m_btnSHOW_PANEL_TRACE = New System.Windows.Forms.Button()
        Me.m_btnTRACE_HighLight = New System.Windows.Forms.Button()
        Me.m_cbPresente_10_IN = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_11_IN = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_12_IN = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_13_IN = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_14_IN = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_15_IN = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_16_IN = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_1_AU = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_1_US = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_2_AU = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_2_US = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_3_AU = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_3_US = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_4_AU = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_4_US = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_5_US = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_6_US = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_7_US = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_8_US = New System.Windows.Forms.CheckBox()
        Me.m_cbPresente_9_IN = New System.Windows.Forms.CheckBox()
        Me.m_chkPOPUPTRACE_DebugSpam = New System.Windows.Forms.CheckBox()
        Me.m_chkThreadEndlessLoopA = New System.Windows.Forms.CheckBox()
        Me.m_chkThreadEndlessLoopB = New System.Windows.Forms.CheckBox()
        Me.m_cmbSCHEDULER_subAzione = New System.Windows.Forms.ComboBox()
        Me.m_cmbSCHEDULER_subEventIngresso = New System.Windows.Forms.ComboBox()
        Me.m_cmbSubSystem = New System.Windows.Forms.ComboBox()
        Me.m_cmbTRACESubAzione = New System.Windows.Forms.ComboBox()
        Me.m_cmbTRACE_subEventIngresso = New System.Windows.Forms.ComboBox()
        Me.m_frmEvents = New System.Windows.Forms.GroupBox()
        Me.m_grpAUT_Ingressi = New System.Windows.Forms.GroupBox()
        Me.m_grpAUT_PWM = New System.Windows.Forms.GroupBox()
        Me.m_grpAUT_Uscite = New System.Windows.Forms.GroupBox()
        Me.m_grpCONF_AppoggioFirma = New System.Windows.Forms.GroupBox()
        Me.m_grpCONF_Avanzate = New System.Windows.Forms.GroupBox()
        Me.m_grpCONF_Eventi = New System.Windows.Forms.GroupBox()
        Me.m_grpCONF_Impostazioni = New System.Windows.Forms.GroupBox()
        Me.m_grpCONF_Lingua = New System.Windows.Forms.GroupBox()
        Me.m_grpCONF_Modello8055 = New System.Windows.Forms.GroupBox()
        Me.m_grpCONF_ModelloVM140 = New System.Windows.Forms.GroupBox()
        Me.m_grpCONF_MyHome = New System.Windows.Forms.GroupBox()
        Me.m_grpCONF_NomiAutomazioni = New System.Windows.Forms.GroupBox()
        Me.m_grpCONF_NomiDAC = New System.Windows.Forms.GroupBox()
        Me.m_grpCONF_NomiIngressi = New System.Windows.Forms.GroupBox()
        Me.m_grpCONF_NomiIngressiAN = New System.Windows.Forms.GroupBox()
        Me.m_grpCONF_NomiPWM = New System.Windows.Forms.GroupBox()
        Me.m_grpCONF_NomiRele = New System.Windows.Forms.GroupBox()
        Me.m_grpCONF_SchedaIO = New System.Windows.Forms.GroupBox()
        Me.m_grpDAC_Uscite = New System.Windows.Forms.GroupBox()
        Me.m_grpDEBUG_Analogici = New System.Windows.Forms.GroupBox()
        Me.m_grpDEBUG_Ingressi = New System.Windows.Forms.GroupBox()
        Me.m_grpDEBUG_Uscite = New System.Windows.Forms.GroupBox()
        Me.m_grpMYHOME_Ingressi = New System.Windows.Forms.GroupBox()
        Me.m_grpMYHOME_Uscite = New System.Windows.Forms.GroupBox()
        Me.m_grpSCHEDULER_EventA = New GroupBoxSelezionabile()
        Me.m_grpSCHEDULER_EventB = New GroupBoxSelezionabile()
        Me.m_grpTEST_TutteUscite = New System.Windows.Forms.GroupBox()
        Me.m_grpTEST_TuttiIngressi = New System.Windows.Forms.GroupBox()
        Me.m_grpTEST_Uscite = New System.Windows.Forms.GroupBox()
        Me.m_lblAUT_1 = New System.Windows.Forms.Label()
        Me.m_lblAUT_2 = New System.Windows.Forms.Label()
        Me.m_lblAUT_3 = New System.Windows.Forms.Label()
        Me.m_lblAUT_4 = New System.Windows.Forms.Label()
        Me.m_lblAUT_Stato = New System.Windows.Forms.Label()
        Me.m_lblCONF_DAEnetIP = New System.Windows.Forms.Label()
        Me.m_lblCONF_DAEnetPassword = New System.Windows.Forms.Label()
        Me.m_lblCONF_IPPluginConnettore = New System.Windows.Forms.Label()
        Me.m_lblCONF_IPX800IP = New System.Windows.Forms.Label()
        Me.m_lblCONF_KMTronicUDP = New System.Windows.Forms.Label()
        Me.m_lblCONF_KMTronicUDPIP = New System.Windows.Forms.Label()
        Me.m_lblCONF_KMTronicUDPPort = New System.Windows.Forms.Label()
        Me.m_lblCONF_KMTronicWeb = New System.Windows.Forms.Label()
        Me.m_lblCONF_KMTronicWebIP = New System.Windows.Forms.Label()
        Me.m_lblCONF_KMTronicWebPassword = New System.Windows.Forms.Label()
        Me.m_lblCONF_KMTronicWebUsername = New System.Windows.Forms.Label()
        Me.m_lblCONF_MyHomeIP = New System.Windows.Forms.Label()
        Me.m_lblCONF_MyHomePort = New System.Windows.Forms.Label()
        Me.m_lblCONF_NomeCmdPluginConnettore = New System.Windows.Forms.Label()
        Me.m_lblCONF_RigRunner = New System.Windows.Forms.Label()
        Me.m_lblCONF_RigRunnerIP = New System.Windows.Forms.Label()
        Me.m_lblCONF_RigRunnerPassword = New System.Windows.Forms.Label()
        Me.m_lblCONF_RigRunnerPort = New System.Windows.Forms.Label()
        Me.m_lblCONF_RigRunnerUsername = New System.Windows.Forms.Label()
        Me.m_lblCONF_SmartDENIP16R = New System.Windows.Forms.Label()
        Me.m_lblCONF_SmartDENIP16RIP = New System.Windows.Forms.Label()
        Me.m_lblCONF_SmartDENIP16RPassword = New System.Windows.Forms.Label()
        Me.m_lblDAC_1 = New System.Windows.Forms.Label()
        Me.m_lblDAC_2 = New System.Windows.Forms.Label()
        Me.m_lblDAC_3 = New System.Windows.Forms.Label()
        Me.m_lblDAC_4 = New System.Windows.Forms.Label()
        Me.m_lblDAC_5 = New System.Windows.Forms.Label()
        Me.m_lblDAC_6 = New System.Windows.Forms.Label()
        Me.m_lblDAC_7 = New System.Windows.Forms.Label()
        Me.m_lblDAC_8 = New System.Windows.Forms.Label()
        Me.m_lblDAC_Max_1 = New System.Windows.Forms.Label()
        Me.m_lblDAC_Max_2 = New System.Windows.Forms.Label()
        Me.m_lblDAC_Max_3 = New System.Windows.Forms.Label()
        Me.m_lblDAC_Max_4 = New System.Windows.Forms.Label()
        Me.m_lblDAC_Min_1 = New System.Windows.Forms.Label()
        Me.m_lblDAC_Min_2 = New System.Windows.Forms.Label()
        Me.m_lblDAC_Min_3 = New System.Windows.Forms.Label()
        Me.m_lblDAC_Min_4 = New System.Windows.Forms.Label()
        Me.m_lblINA_1 = New System.Windows.Forms.Label()
        Me.m_lblINA_10 = New System.Windows.Forms.Label()
        Me.m_lblINA_11 = New System.Windows.Forms.Label()
        Me.m_lblINA_12 = New System.Windows.Forms.Label()
        Me.m_lblINA_13 = New System.Windows.Forms.Label()
        Me.m_lblINA_14 = New System.Windows.Forms.Label()
        Me.m_lblINA_15 = New System.Windows.Forms.Label()
        Me.m_lblINA_16 = New System.Windows.Forms.Label()
        Me.m_lblINA_17 = New System.Windows.Forms.Label()
        Me.m_lblINA_18 = New System.Windows.Forms.Label()
        Me.m_lblINA_19 = New System.Windows.Forms.Label()
        Me.m_lblINA_2 = New System.Windows.Forms.Label()
        Me.m_lblINA_20 = New System.Windows.Forms.Label()
        Me.m_lblINA_21 = New System.Windows.Forms.Label()
        Me.m_lblINA_22 = New System.Windows.Forms.Label()
        Me.m_lblINA_23 = New System.Windows.Forms.Label()
        Me.m_lblINA_24 = New System.Windows.Forms.Label()
        Me.m_lblINA_3 = New System.Windows.Forms.Label()
        Me.m_lblINA_4 = New System.Windows.Forms.Label()
        Me.m_lblINA_5 = New System.Windows.Forms.Label()
        Me.m_lblINA_6 = New System.Windows.Forms.Label()
        Me.m_lblINA_7 = New System.Windows.Forms.Label()
        Me.m_lblINA_8 = New System.Windows.Forms.Label()
        Me.m_lblINA_9 = New System.Windows.Forms.Label()
        Me.m_lblINA_Titolo = New System.Windows.Forms.Label()
        Me.m_lblPWM_1 = New System.Windows.Forms.Label()
        Me.m_lblPWM_2 = New System.Windows.Forms.Label()
        Me.m_lblPWM_3 = New System.Windows.Forms.Label()
        Me.m_lblPWM_4 = New System.Windows.Forms.Label()
        Me.m_lblPWM_5 = New System.Windows.Forms.Label()
        Me.m_lblPWM_6 = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_AzioneA = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_AzioneB = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_INP_1 = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_INP_10 = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_INP_11 = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_INP_12 = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_INP_13 = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_INP_14 = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_INP_15 = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_INP_16 = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_INP_2 = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_INP_3 = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_INP_4 = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_INP_5 = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_INP_6 = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_INP_7 = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_INP_8 = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_INP_9 = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_IngressoA = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_IngressoB = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_SecondiA = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_SecondiB = New System.Windows.Forms.Label()
        Me.m_lblSCHEDULER_Titolo = New System.Windows.Forms.Label()
        Me.m_lblTRACETraceZoom = New System.Windows.Forms.Label()
        Me.m_lblTRACE_INP_1 = New System.Windows.Forms.Label()
        Me.m_lblTRACE_INP_10 = New System.Windows.Forms.Label()
        Me.m_lblTRACE_INP_11 = New System.Windows.Forms.Label()
        Me.m_lblTRACE_INP_12 = New System.Windows.Forms.Label()
        Me.m_lblTRACE_INP_13 = New System.Windows.Forms.Label()
        Me.m_lblTRACE_INP_14 = New System.Windows.Forms.Label()
        Me.m_lblTRACE_INP_15 = New System.Windows.Forms.Label()
        Me.m_lblTRACE_INP_16 = New System.Windows.Forms.Label()
        Me.m_lblTRACE_INP_2 = New System.Windows.Forms.Label()
        Me.m_lblTRACE_INP_3 = New System.Windows.Forms.Label()
        Me.m_lblTRACE_INP_4 = New System.Windows.Forms.Label()
        Me.m_lblTRACE_INP_5 = New System.Windows.Forms.Label()
        Me.m_lblTRACE_INP_6 = New System.Windows.Forms.Label()
        Me.m_lblTRACE_INP_7 = New System.Windows.Forms.Label()
        Me.m_lblTRACE_INP_8 = New System.Windows.Forms.Label()
        Me.m_lblTRACE_INP_9 = New System.Windows.Forms.Label()
        Me.m_lblTRACE_Titolo = New System.Windows.Forms.Label()
        Me.m_nudClientTTL = New System.Windows.Forms.NumericUpDown()
        Me.m_nudSCHEDULER_Secondi = New System.Windows.Forms.NumericUpDown()
        Me.m_nudTRACESecondi = New System.Windows.Forms.NumericUpDown()
        Me.m_pnlAdvanced = New System.Windows.Forms.Panel()
        Me.m_pnlCommands = New System.Windows.Forms.Panel()
        Me.m_pnlDebug = New System.Windows.Forms.Panel()
        Me.m_pnlEvents = New System.Windows.Forms.Panel()
        Me.m_pnlImpostazioniVere = New System.Windows.Forms.Panel()
        Me.m_pnlLogin = New System.Windows.Forms.Panel()
        Me.m_pnlLogout = New System.Windows.Forms.Panel()
        Me.m_pnlMyHome = New System.Windows.Forms.Panel()
        Me.m_pnlRuntime = New System.Windows.Forms.Panel()
        Me.m_pnlScheduler = New System.Windows.Forms.Panel()
        Me.m_pnlServer = New System.Windows.Forms.Panel()
        Me.m_pnlSettings = New System.Windows.Forms.Panel()
        Me.m_pnlTele = New System.Windows.Forms.Panel()
        Me.m_pnlTest = New System.Windows.Forms.Panel()
        Me.m_pnlTest2 = New System.Windows.Forms.Panel()
        Me.m_pnlTrace = New System.Windows.Forms.Panel()
        Me.m_rdb10_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb10_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb11_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb11_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb12_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb12_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb13_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb13_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb14_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb14_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb15_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb15_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb16_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb16_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb17_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb17_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb18_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb18_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb19_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb19_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb1_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb1_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb20_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb20_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb2_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb2_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb3_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb3_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb4_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb4_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb5_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb5_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb6_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb6_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb7_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb7_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb8_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb8_On = New System.Windows.Forms.RadioButton()
        Me.m_rdb9_Off = New System.Windows.Forms.RadioButton()
        Me.m_rdb9_On = New System.Windows.Forms.RadioButton()
        Me.m_rdbAUT1_Impulso = New System.Windows.Forms.RadioButton()
        Me.m_rdbAUT1_On = New System.Windows.Forms.RadioButton()
        Me.m_rdbAUT2_Impulso = New System.Windows.Forms.RadioButton()
        Me.m_rdbAUT2_On = New System.Windows.Forms.RadioButton()
        Me.m_rdbConfENG = New System.Windows.Forms.RadioButton()
        Me.m_rdbConfITA = New System.Windows.Forms.RadioButton()
        Me.m_rdbMYHOME1_Impulso = New System.Windows.Forms.RadioButton()
        Me.m_rdbMYHOME1_On = New System.Windows.Forms.RadioButton()
        Me.m_rdbMYHOME2_Impulso = New System.Windows.Forms.RadioButton()
        Me.m_rdbMYHOME2_On = New System.Windows.Forms.RadioButton()
        Me.m_rdbMYHOME3_Impulso = New System.Windows.Forms.RadioButton()
        Me.m_rdbMYHOME3_On = New System.Windows.Forms.RadioButton()
        Me.m_rdbMYHOME4_Impulso = New System.Windows.Forms.RadioButton()
        Me.m_rdbMYHOME4_On = New System.Windows.Forms.RadioButton()
        Me.m_rdbMYHOME5_Impulso = New System.Windows.Forms.RadioButton()
        Me.m_rdbMYHOME5_On = New System.Windows.Forms.RadioButton()
        Me.m_rdbMYHOME6_Impulso = New System.Windows.Forms.RadioButton()
        Me.m_rdbMYHOME6_On = New System.Windows.Forms.RadioButton()
        Me.m_rdbMYHOME7_Impulso = New System.Windows.Forms.RadioButton()
        Me.m_rdbMYHOME7_On = New System.Windows.Forms.RadioButton()
        Me.m_rdbMYHOME8_Impulso = New System.Windows.Forms.RadioButton()
        Me.m_rdbMYHOME8_On = New System.Windows.Forms.RadioButton()
        Me.m_rdbVELL8055ModelloA = New System.Windows.Forms.RadioButton()
        Me.m_rdbVELL8055ModelloA1 = New System.Windows.Forms.RadioButton()
        Me.m_rdbVELL8055ModelloA2 = New System.Windows.Forms.RadioButton()
        Me.m_rdbVELL8055ModelloNONDEFINITO = New System.Windows.Forms.RadioButton()
        Me.m_rdbVELLVM140 = New System.Windows.Forms.RadioButton()
        Me.m_rdbVELLVM140_MPIN = New System.Windows.Forms.RadioButton()
        Me.m_rdbVELLVM140_MPIN_BUTTONS = New System.Windows.Forms.RadioButton()
        Me.m_rdbVELLVM140_NONDEFINITO = New System.Windows.Forms.RadioButton()
        Me.m_rdbVELLVM140_SOURCE_PLUS = New System.Windows.Forms.RadioButton()
        Me.m_rdbVELLVM140_V010 = New System.Windows.Forms.RadioButton()
        Me.m_rdbVELLVM140_V020 = New System.Windows.Forms.RadioButton()
        Me.m_rdbVELLVM140_V030 = New System.Windows.Forms.RadioButton()
        Me.m_rtbTRACE = New System.Windows.Forms.RichTextBox()
        Me.m_tbTRACEZoomGuiTrace = New System.Windows.Forms.TrackBar()
        Me.m_txtCONF_IPPluginConnettore = New System.Windows.Forms.TextBox()
        Me.m_txtCONF_PortaPluginConnettore = New System.Windows.Forms.TextBox()
        Me.m_txtConfARDUINOIP = New System.Windows.Forms.TextBox()
        Me.m_txtConfDAEnetIP4_IP = New System.Windows.Forms.TextBox()
        Me.m_txtConfDAEnetIP4_Password = New System.Windows.Forms.TextBox()
        Me.m_txtConfDENIP16RIP = New System.Windows.Forms.TextBox()
        Me.m_txtConfDLWEBPROIP = New System.Windows.Forms.TextBox()
        Me.m_txtConfDLWEBPROPassword = New System.Windows.Forms.TextBox()
        Me.m_txtConfDLWEBPROPort = New System.Windows.Forms.TextBox()
        Me.m_txtConfDLWEBPROUsername = New System.Windows.Forms.TextBox()
        Me.m_txtConfEAGLEIP = New System.Windows.Forms.TextBox()
        Me.m_txtConfEAGLEPort = New System.Windows.Forms.TextBox()
        Me.m_txtConfETH8020IP = New System.Windows.Forms.TextBox()
        Me.m_txtConfETH8020Password = New System.Windows.Forms.TextBox()
        Me.m_txtConfETH8020Port = New System.Windows.Forms.TextBox()
        Me.m_txtConfGIODIP = New System.Windows.Forms.TextBox()
        Me.m_txtConfGIODPin = New System.Windows.Forms.TextBox()
        Me.m_txtConfGIODPort = New System.Windows.Forms.TextBox()
        Me.m_txtConfIPX800IP = New System.Windows.Forms.TextBox()
        Me.m_txtConfIPX800Password = New System.Windows.Forms.TextBox()
        Me.m_txtConfIPX800Port = New System.Windows.Forms.TextBox()
        Me.m_txtConfIPX800Username = New System.Windows.Forms.TextBox()
        Me.m_txtConfJEFFAscomString = New System.Windows.Forms.TextBox()
        Me.m_txtConfKMTronicUDPIP = New System.Windows.Forms.TextBox()
        Me.m_txtConfKMTronicUDPPort = New System.Windows.Forms.TextBox()
        Me.m_txtConfKMTronicWebIP = New System.Windows.Forms.TextBox()
        Me.m_txtConfKMTronicWebPassword = New System.Windows.Forms.TextBox()
        Me.m_txtConfKMTronicWebPort = New System.Windows.Forms.TextBox()
        Me.m_txtConfKMTronicWebUsername = New System.Windows.Forms.TextBox()
        Me.m_txtConfMyHomeIP = New System.Windows.Forms.TextBox()
        Me.m_txtConfMyHomePort = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeINP_1 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeINP_10 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeINP_11 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeINP_12 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeINP_13 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeINP_14 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeINP_15 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeINP_16 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeINP_2 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeINP_3 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeINP_4 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeINP_5 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeINP_6 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeINP_7 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeINP_8 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeINP_9 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_1 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_10 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_11 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_12 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_13 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_14 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_15 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_16 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_17 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_18 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_19 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_2 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_20 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_3 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_4 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_5 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_6 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_7 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_8 = New System.Windows.Forms.TextBox()
        Me.m_txtConfNomeRele_9 = New System.Windows.Forms.TextBox()
        Me.m_txtConfPAUPBAscomString = New System.Windows.Forms.TextBox()
        Me.m_txtConfRigRunnerIP = New System.Windows.Forms.TextBox()
        Me.m_txtConfRigRunnerPassword = New System.Windows.Forms.TextBox()
        Me.m_txtConfRigRunnerPort = New System.Windows.Forms.TextBox()
        Me.m_txtConfRigRunnerUsername = New System.Windows.Forms.TextBox()
        Me.m_txtConfSmartDENIP16RPassword = New System.Windows.Forms.TextBox()
        Me.m_txtConfSmartDENIP16RPort = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_AUTOMAZIONI_1 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_AUTOMAZIONI_2 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_AUTOMAZIONI_3 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_AUTOMAZIONI_4 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_DAC_1 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_DAC_2 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_DAC_3 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_DAC_4 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_DAC_5 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_DAC_6 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_DAC_7 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_DAC_8 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_1 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_10 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_11 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_12 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_13 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_14 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_15 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_16 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_17 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_18 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_19 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_2 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_20 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_21 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_22 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_23 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_24 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_3 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_4 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_5 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_6 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_7 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_8 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_INA_9 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_PWM_1 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_PWM_2 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_PWM_3 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_PWM_4 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_PWM_5 = New System.Windows.Forms.TextBox()
        Me.m_txtNAME_READONLY_PWM_6 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        Me.m_btnSHOW_PANEL_SETTING.Name = "m_btnSHOW_PANEL_SETTING"
        Me.m_btnSHOW_PANEL_SETTING.Location = New System.Drawing.Point(12, 12)
        Me.m_btnSHOW_PANEL_SETTING.Size = New System.Drawing.Size(104, 28)
        Me.Controls.Add(Me.m_btnSHOW_PANEL_SETTING)
        Me.m_btnSHOW_PANEL_SERVER.Name = "m_btnSHOW_PANEL_SERVER"
        Me.m_btnSHOW_PANEL_SERVER.Location = New System.Drawing.Point(122, 12)
        Me.m_btnSHOW_PANEL_SERVER.Size = New System.Drawing.Size(104, 28)
        Me.Controls.Add(Me.m_btnSHOW_PANEL_SERVER)
        Me.m_btnSHOW_PANEL_TRACE.Name = "m_btnSHOW_PANEL_TRACE"
        Me.m_btnSHOW_PANEL_TRACE.Location = New System.Drawing.Point(232, 12)
        Me.m_btnSHOW_PANEL_TRACE.Size = New System.Drawing.Size(104, 28)
        Me.Controls.Add(Me.m_btnSHOW_PANEL_TRACE)
        Me.m_btnSHOW_PANEL_SCHEDULER.Name = "m_btnSHOW_PANEL_SCHEDULER"
        Me.m_btnSHOW_PANEL_SCHEDULER.Location = New System.Drawing.Point(342, 12)
        Me.m_btnSHOW_PANEL_SCHEDULER.Size = New System.Drawing.Size(104, 28)
        Me.Controls.Add(Me.m_btnSHOW_PANEL_SCHEDULER)
        Me.m_btnSHOW_PANEL_EVENTS.Name = "m_btnSHOW_PANEL_EVENTS"
        Me.m_btnSHOW_PANEL_EVENTS.Location = New System.Drawing.Point(452, 12)
        Me.m_btnSHOW_PANEL_EVENTS.Size = New System.Drawing.Size(104, 28)
        Me.Controls.Add(Me.m_btnSHOW_PANEL_EVENTS)
        Me.m_btnSHOW_PANEL_DEBUG.Name = "m_btnSHOW_PANEL_DEBUG"
        Me.m_btnSHOW_PANEL_DEBUG.Location = New System.Drawing.Point(562, 12)
        Me.m_btnSHOW_PANEL_DEBUG.Size = New System.Drawing.Size(104, 28)
        Me.Controls.Add(Me.m_btnSHOW_PANEL_DEBUG)
        Me.m_btnSHOW_PANEL_TEST.Name = "m_btnSHOW_PANEL_TEST"
        Me.m_btnSHOW_PANEL_TEST.Location = New System.Drawing.Point(672, 12)
        Me.m_btnSHOW_PANEL_TEST.Size = New System.Drawing.Size(104, 28)
        Me.Controls.Add(Me.m_btnSHOW_PANEL_TEST)
        Me.m_btnSHOW_PANEL_MYHOME.Name = "m_btnSHOW_PANEL_MYHOME"
        Me.m_btnSHOW_PANEL_MYHOME.Location = New System.Drawing.Point(782, 12)
        Me.m_btnSHOW_PANEL_MYHOME.Size = New System.Drawing.Size(104, 28)
        Me.Controls.Add(Me.m_btnSHOW_PANEL_MYHOME)
        Me.m_btnSHOW_PANEL_ADVANCED.Name = "m_btnSHOW_PANEL_ADVANCED"
        Me.m_btnSHOW_PANEL_ADVANCED.Location = New System.Drawing.Point(892, 12)
        Me.m_btnSHOW_PANEL_ADVANCED.Size = New System.Drawing.Size(104, 28)
        Me.Controls.Add(Me.m_btnSHOW_PANEL_ADVANCED)
        Me.m_pnlSettings.Name = "m_pnlSettings"
        Me.m_pnlSettings.Location = New System.Drawing.Point(12, 68)
        Me.m_pnlSettings.Size = New System.Drawing.Size(1000, 560)
        Me.m_pnlSettings.AutoScroll = True
        Me.Controls.Add(Me.m_pnlSettings)
        Me.m_grpCONF_SchedaIO.Name = "m_grpCONF_SchedaIO"
        Me.m_grpCONF_SchedaIO.Location = New System.Drawing.Point(8, 8)
        Me.m_grpCONF_SchedaIO.Size = New System.Drawing.Size(202, 447)
        Me.m_pnlSettings.Controls.Add(Me.m_grpCONF_SchedaIO)
        Me.m_cmbSubSystem.Name = "m_cmbSubSystem"
        Me.m_cmbSubSystem.Location = New System.Drawing.Point(8, 22)
        Me.m_cmbSubSystem.Size = New System.Drawing.Size(180, 21)
        Me.m_cmbSubSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.m_grpCONF_SchedaIO.Controls.Add(Me.m_cmbSubSystem)
        Me.m_grpCONF_Modello8055.Name = "m_grpCONF_Modello8055"
        Me.m_grpCONF_Modello8055.Location = New System.Drawing.Point(8, 49)
        Me.m_grpCONF_Modello8055.Size = New System.Drawing.Size(186, 136)
        Me.m_grpCONF_SchedaIO.Controls.Add(Me.m_grpCONF_Modello8055)
        Me.m_rdbVELL8055ModelloA.Name = "m_rdbVELL8055ModelloA"
        Me.m_rdbVELL8055ModelloA.Location = New System.Drawing.Point(8, 22)
        Me.m_rdbVELL8055ModelloA.Size = New System.Drawing.Size(170, 22)
        Me.m_rdbVELL8055ModelloA.Text = "A"
        Me.m_grpCONF_Modello8055.Controls.Add(Me.m_rdbVELL8055ModelloA)
        Me.m_rdbVELL8055ModelloA1.Name = "m_rdbVELL8055ModelloA1"
        Me.m_rdbVELL8055ModelloA1.Location = New System.Drawing.Point(8, 50)
        Me.m_rdbVELL8055ModelloA1.Size = New System.Drawing.Size(170, 22)
        Me.m_rdbVELL8055ModelloA1.Text = "A1"
        Me.m_grpCONF_Modello8055.Controls.Add(Me.m_rdbVELL8055ModelloA1)
        Me.m_rdbVELL8055ModelloA2.Name = "m_rdbVELL8055ModelloA2"
        Me.m_rdbVELL8055ModelloA2.Location = New System.Drawing.Point(8, 78)
        Me.m_rdbVELL8055ModelloA2.Size = New System.Drawing.Size(170, 22)
        Me.m_rdbVELL8055ModelloA2.Text = "A2"
        Me.m_grpCONF_Modello8055.Controls.Add(Me.m_rdbVELL8055ModelloA2)
        Me.m_rdbVELL8055ModelloNONDEFINITO.Name = "m_rdbVELL8055ModelloNONDEFINITO"
        Me.m_rdbVELL8055ModelloNONDEFINITO.Location = New System.Drawing.Point(8, 106)
        Me.m_rdbVELL8055ModelloNONDEFINITO.Size = New System.Drawing.Size(170, 22)
        Me.m_rdbVELL8055ModelloNONDEFINITO.Text = "-"
        Me.m_grpCONF_Modello8055.Controls.Add(Me.m_rdbVELL8055ModelloNONDEFINITO)
        Me.m_grpCONF_ModelloVM140.Name = "m_grpCONF_ModelloVM140"
        Me.m_grpCONF_ModelloVM140.Location = New System.Drawing.Point(8, 191)
        Me.m_grpCONF_ModelloVM140.Size = New System.Drawing.Size(186, 248)
        Me.m_grpCONF_SchedaIO.Controls.Add(Me.m_grpCONF_ModelloVM140)
        Me.m_rdbVELLVM140.Name = "m_rdbVELLVM140"
        Me.m_rdbVELLVM140.Location = New System.Drawing.Point(8, 22)
        Me.m_rdbVELLVM140.Size = New System.Drawing.Size(170, 22)
        Me.m_rdbVELLVM140.Text = "VM140"
        Me.m_grpCONF_ModelloVM140.Controls.Add(Me.m_rdbVELLVM140)
        Me.m_rdbVELLVM140_V010.Name = "m_rdbVELLVM140_V010"
        Me.m_rdbVELLVM140_V010.Location = New System.Drawing.Point(8, 50)
        Me.m_rdbVELLVM140_V010.Size = New System.Drawing.Size(170, 22)
        Me.m_rdbVELLVM140_V010.Text = "V010"
        Me.m_grpCONF_ModelloVM140.Controls.Add(Me.m_rdbVELLVM140_V010)
        Me.m_rdbVELLVM140_V020.Name = "m_rdbVELLVM140_V020"
        Me.m_rdbVELLVM140_V020.Location = New System.Drawing.Point(8, 78)
        Me.m_rdbVELLVM140_V020.Size = New System.Drawing.Size(170, 22)
        Me.m_rdbVELLVM140_V020.Text = "V020"
        Me.m_grpCONF_ModelloVM140.Controls.Add(Me.m_rdbVELLVM140_V020)
        Me.m_rdbVELLVM140_V030.Name = "m_rdbVELLVM140_V030"
        Me.m_rdbVELLVM140_V030.Location = New System.Drawing.Point(8, 106)
        Me.m_rdbVELLVM140_V030.Size = New System.Drawing.Size(170, 22)
        Me.m_rdbVELLVM140_V030.Text = "V030"
        Me.m_grpCONF_ModelloVM140.Controls.Add(Me.m_rdbVELLVM140_V030)
        Me.m_rdbVELLVM140_MPIN.Name = "m_rdbVELLVM140_MPIN"
        Me.m_rdbVELLVM140_MPIN.Location = New System.Drawing.Point(8, 134)
        Me.m_rdbVELLVM140_MPIN.Size = New System.Drawing.Size(170, 22)
        Me.m_rdbVELLVM140_MPIN.Text = "MPIN"
        Me.m_grpCONF_ModelloVM140.Controls.Add(Me.m_rdbVELLVM140_MPIN)
        Me.m_rdbVELLVM140_MPIN_BUTTONS.Name = "m_rdbVELLVM140_MPIN_BUTTONS"
        Me.m_rdbVELLVM140_MPIN_BUTTONS.Location = New System.Drawing.Point(8, 162)
        Me.m_rdbVELLVM140_MPIN_BUTTONS.Size = New System.Drawing.Size(170, 22)
        Me.m_rdbVELLVM140_MPIN_BUTTONS.Text = "MPIN BUTTONS"
        Me.m_grpCONF_ModelloVM140.Controls.Add(Me.m_rdbVELLVM140_MPIN_BUTTONS)
        Me.m_rdbVELLVM140_SOURCE_PLUS.Name = "m_rdbVELLVM140_SOURCE_PLUS"
        Me.m_rdbVELLVM140_SOURCE_PLUS.Location = New System.Drawing.Point(8, 190)
        Me.m_rdbVELLVM140_SOURCE_PLUS.Size = New System.Drawing.Size(170, 22)
        Me.m_rdbVELLVM140_SOURCE_PLUS.Text = "SOURCE PLUS"
        Me.m_grpCONF_ModelloVM140.Controls.Add(Me.m_rdbVELLVM140_SOURCE_PLUS)
        Me.m_rdbVELLVM140_NONDEFINITO.Name = "m_rdbVELLVM140_NONDEFINITO"
        Me.m_rdbVELLVM140_NONDEFINITO.Location = New System.Drawing.Point(8, 218)
        Me.m_rdbVELLVM140_NONDEFINITO.Size = New System.Drawing.Size(170, 22)
        Me.m_rdbVELLVM140_NONDEFINITO.Text = "-"
        Me.m_grpCONF_ModelloVM140.Controls.Add(Me.m_rdbVELLVM140_NONDEFINITO)
        Me.m_grpCONF_Impostazioni.Name = "m_grpCONF_Impostazioni"
        Me.m_grpCONF_Impostazioni.Location = New System.Drawing.Point(220, 8)
        Me.m_grpCONF_Impostazioni.Size = New System.Drawing.Size(1146, 284)
        Me.m_pnlSettings.Controls.Add(Me.m_grpCONF_Impostazioni)
        Me.m_lblCONF_DAEnetIP.Name = "m_lblCONF_DAEnetIP"
        Me.m_lblCONF_DAEnetIP.Location = New System.Drawing.Point(8, 22)
        Me.m_lblCONF_DAEnetIP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_DAEnetIP)
        Me.m_txtConfDAEnetIP4_IP.Name = "m_txtConfDAEnetIP4_IP"
        Me.m_txtConfDAEnetIP4_IP.Location = New System.Drawing.Point(8, 48)
        Me.m_txtConfDAEnetIP4_IP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfDAEnetIP4_IP)
        Me.m_lblCONF_DAEnetPassword.Name = "m_lblCONF_DAEnetPassword"
        Me.m_lblCONF_DAEnetPassword.Location = New System.Drawing.Point(8, 74)
        Me.m_lblCONF_DAEnetPassword.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_DAEnetPassword)
        Me.m_txtConfDAEnetIP4_Password.Name = "m_txtConfDAEnetIP4_Password"
        Me.m_txtConfDAEnetIP4_Password.Location = New System.Drawing.Point(8, 100)
        Me.m_txtConfDAEnetIP4_Password.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfDAEnetIP4_Password)
        Me.m_lblCONF_KMTronicWeb.Name = "m_lblCONF_KMTronicWeb"
        Me.m_lblCONF_KMTronicWeb.Location = New System.Drawing.Point(8, 126)
        Me.m_lblCONF_KMTronicWeb.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_KMTronicWeb)
        Me.m_lblCONF_KMTronicWebIP.Name = "m_lblCONF_KMTronicWebIP"
        Me.m_lblCONF_KMTronicWebIP.Location = New System.Drawing.Point(8, 152)
        Me.m_lblCONF_KMTronicWebIP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_KMTronicWebIP)
        Me.m_txtConfKMTronicWebIP.Name = "m_txtConfKMTronicWebIP"
        Me.m_txtConfKMTronicWebIP.Location = New System.Drawing.Point(8, 178)
        Me.m_txtConfKMTronicWebIP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfKMTronicWebIP)
        Me.m_txtConfKMTronicWebPort.Name = "m_txtConfKMTronicWebPort"
        Me.m_txtConfKMTronicWebPort.Location = New System.Drawing.Point(8, 204)
        Me.m_txtConfKMTronicWebPort.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfKMTronicWebPort)
        Me.m_lblCONF_KMTronicWebUsername.Name = "m_lblCONF_KMTronicWebUsername"
        Me.m_lblCONF_KMTronicWebUsername.Location = New System.Drawing.Point(8, 230)
        Me.m_lblCONF_KMTronicWebUsername.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_KMTronicWebUsername)
        Me.m_txtConfKMTronicWebUsername.Name = "m_txtConfKMTronicWebUsername"
        Me.m_txtConfKMTronicWebUsername.Location = New System.Drawing.Point(8, 256)
        Me.m_txtConfKMTronicWebUsername.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfKMTronicWebUsername)
        Me.m_lblCONF_KMTronicWebPassword.Name = "m_lblCONF_KMTronicWebPassword"
        Me.m_lblCONF_KMTronicWebPassword.Location = New System.Drawing.Point(198, 22)
        Me.m_lblCONF_KMTronicWebPassword.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_KMTronicWebPassword)
        Me.m_txtConfKMTronicWebPassword.Name = "m_txtConfKMTronicWebPassword"
        Me.m_txtConfKMTronicWebPassword.Location = New System.Drawing.Point(198, 48)
        Me.m_txtConfKMTronicWebPassword.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfKMTronicWebPassword)
        Me.m_lblCONF_KMTronicUDP.Name = "m_lblCONF_KMTronicUDP"
        Me.m_lblCONF_KMTronicUDP.Location = New System.Drawing.Point(198, 74)
        Me.m_lblCONF_KMTronicUDP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_KMTronicUDP)
        Me.m_lblCONF_KMTronicUDPIP.Name = "m_lblCONF_KMTronicUDPIP"
        Me.m_lblCONF_KMTronicUDPIP.Location = New System.Drawing.Point(198, 100)
        Me.m_lblCONF_KMTronicUDPIP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_KMTronicUDPIP)
        Me.m_txtConfKMTronicUDPIP.Name = "m_txtConfKMTronicUDPIP"
        Me.m_txtConfKMTronicUDPIP.Location = New System.Drawing.Point(198, 126)
        Me.m_txtConfKMTronicUDPIP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfKMTronicUDPIP)
        Me.m_lblCONF_KMTronicUDPPort.Name = "m_lblCONF_KMTronicUDPPort"
        Me.m_lblCONF_KMTronicUDPPort.Location = New System.Drawing.Point(198, 152)
        Me.m_lblCONF_KMTronicUDPPort.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_KMTronicUDPPort)
        Me.m_txtConfKMTronicUDPPort.Name = "m_txtConfKMTronicUDPPort"
        Me.m_txtConfKMTronicUDPPort.Location = New System.Drawing.Point(198, 178)
        Me.m_txtConfKMTronicUDPPort.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfKMTronicUDPPort)
        Me.m_lblCONF_MyHomeIP.Name = "m_lblCONF_MyHomeIP"
        Me.m_lblCONF_MyHomeIP.Location = New System.Drawing.Point(198, 204)
        Me.m_lblCONF_MyHomeIP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_MyHomeIP)
        Me.m_txtConfMyHomeIP.Name = "m_txtConfMyHomeIP"
        Me.m_txtConfMyHomeIP.Location = New System.Drawing.Point(198, 230)
        Me.m_txtConfMyHomeIP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfMyHomeIP)
        Me.m_lblCONF_MyHomePort.Name = "m_lblCONF_MyHomePort"
        Me.m_lblCONF_MyHomePort.Location = New System.Drawing.Point(198, 256)
        Me.m_lblCONF_MyHomePort.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_MyHomePort)
        Me.m_txtConfMyHomePort.Name = "m_txtConfMyHomePort"
        Me.m_txtConfMyHomePort.Location = New System.Drawing.Point(388, 22)
        Me.m_txtConfMyHomePort.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfMyHomePort)
        Me.m_lblCONF_SmartDENIP16R.Name = "m_lblCONF_SmartDENIP16R"
        Me.m_lblCONF_SmartDENIP16R.Location = New System.Drawing.Point(388, 48)
        Me.m_lblCONF_SmartDENIP16R.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_SmartDENIP16R)
        Me.m_lblCONF_SmartDENIP16RIP.Name = "m_lblCONF_SmartDENIP16RIP"
        Me.m_lblCONF_SmartDENIP16RIP.Location = New System.Drawing.Point(388, 74)
        Me.m_lblCONF_SmartDENIP16RIP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_SmartDENIP16RIP)
        Me.m_txtConfDENIP16RIP.Name = "m_txtConfDENIP16RIP"
        Me.m_txtConfDENIP16RIP.Location = New System.Drawing.Point(388, 100)
        Me.m_txtConfDENIP16RIP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfDENIP16RIP)
        Me.m_lblCONF_SmartDENIP16RPassword.Name = "m_lblCONF_SmartDENIP16RPassword"
        Me.m_lblCONF_SmartDENIP16RPassword.Location = New System.Drawing.Point(388, 126)
        Me.m_lblCONF_SmartDENIP16RPassword.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_SmartDENIP16RPassword)
        Me.m_txtConfSmartDENIP16RPassword.Name = "m_txtConfSmartDENIP16RPassword"
        Me.m_txtConfSmartDENIP16RPassword.Location = New System.Drawing.Point(388, 152)
        Me.m_txtConfSmartDENIP16RPassword.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfSmartDENIP16RPassword)
        Me.m_txtConfSmartDENIP16RPort.Name = "m_txtConfSmartDENIP16RPort"
        Me.m_txtConfSmartDENIP16RPort.Location = New System.Drawing.Point(388, 178)
        Me.m_txtConfSmartDENIP16RPort.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfSmartDENIP16RPort)
        Me.m_lblCONF_IPX800IP.Name = "m_lblCONF_IPX800IP"
        Me.m_lblCONF_IPX800IP.Location = New System.Drawing.Point(388, 204)
        Me.m_lblCONF_IPX800IP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_IPX800IP)
        Me.m_txtConfIPX800IP.Name = "m_txtConfIPX800IP"
        Me.m_txtConfIPX800IP.Location = New System.Drawing.Point(388, 230)
        Me.m_txtConfIPX800IP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfIPX800IP)
        Me.m_txtConfIPX800Port.Name = "m_txtConfIPX800Port"
        Me.m_txtConfIPX800Port.Location = New System.Drawing.Point(388, 256)
        Me.m_txtConfIPX800Port.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfIPX800Port)
        Me.m_txtConfIPX800Username.Name = "m_txtConfIPX800Username"
        Me.m_txtConfIPX800Username.Location = New System.Drawing.Point(578, 22)
        Me.m_txtConfIPX800Username.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfIPX800Username)
        Me.m_txtConfIPX800Password.Name = "m_txtConfIPX800Password"
        Me.m_txtConfIPX800Password.Location = New System.Drawing.Point(578, 48)
        Me.m_txtConfIPX800Password.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfIPX800Password)
        Me.m_txtConfJEFFAscomString.Name = "m_txtConfJEFFAscomString"
        Me.m_txtConfJEFFAscomString.Location = New System.Drawing.Point(578, 74)
        Me.m_txtConfJEFFAscomString.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfJEFFAscomString)
        Me.m_txtConfPAUPBAscomString.Name = "m_txtConfPAUPBAscomString"
        Me.m_txtConfPAUPBAscomString.Location = New System.Drawing.Point(578, 100)
        Me.m_txtConfPAUPBAscomString.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfPAUPBAscomString)
        Me.m_txtConfETH8020IP.Name = "m_txtConfETH8020IP"
        Me.m_txtConfETH8020IP.Location = New System.Drawing.Point(578, 126)
        Me.m_txtConfETH8020IP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfETH8020IP)
        Me.m_txtConfETH8020Port.Name = "m_txtConfETH8020Port"
        Me.m_txtConfETH8020Port.Location = New System.Drawing.Point(578, 152)
        Me.m_txtConfETH8020Port.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfETH8020Port)
        Me.m_txtConfETH8020Password.Name = "m_txtConfETH8020Password"
        Me.m_txtConfETH8020Password.Location = New System.Drawing.Point(578, 178)
        Me.m_txtConfETH8020Password.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfETH8020Password)
        Me.m_txtConfARDUINOIP.Name = "m_txtConfARDUINOIP"
        Me.m_txtConfARDUINOIP.Location = New System.Drawing.Point(578, 204)
        Me.m_txtConfARDUINOIP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfARDUINOIP)
        Me.m_lblCONF_RigRunner.Name = "m_lblCONF_RigRunner"
        Me.m_lblCONF_RigRunner.Location = New System.Drawing.Point(578, 230)
        Me.m_lblCONF_RigRunner.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_RigRunner)
        Me.m_lblCONF_RigRunnerIP.Name = "m_lblCONF_RigRunnerIP"
        Me.m_lblCONF_RigRunnerIP.Location = New System.Drawing.Point(578, 256)
        Me.m_lblCONF_RigRunnerIP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_RigRunnerIP)
        Me.m_txtConfRigRunnerIP.Name = "m_txtConfRigRunnerIP"
        Me.m_txtConfRigRunnerIP.Location = New System.Drawing.Point(768, 22)
        Me.m_txtConfRigRunnerIP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfRigRunnerIP)
        Me.m_lblCONF_RigRunnerPort.Name = "m_lblCONF_RigRunnerPort"
        Me.m_lblCONF_RigRunnerPort.Location = New System.Drawing.Point(768, 48)
        Me.m_lblCONF_RigRunnerPort.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_RigRunnerPort)
        Me.m_txtConfRigRunnerPort.Name = "m_txtConfRigRunnerPort"
        Me.m_txtConfRigRunnerPort.Location = New System.Drawing.Point(768, 74)
        Me.m_txtConfRigRunnerPort.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfRigRunnerPort)
        Me.m_lblCONF_RigRunnerUsername.Name = "m_lblCONF_RigRunnerUsername"
        Me.m_lblCONF_RigRunnerUsername.Location = New System.Drawing.Point(768, 100)
        Me.m_lblCONF_RigRunnerUsername.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_RigRunnerUsername)
        Me.m_txtConfRigRunnerUsername.Name = "m_txtConfRigRunnerUsername"
        Me.m_txtConfRigRunnerUsername.Location = New System.Drawing.Point(768, 126)
        Me.m_txtConfRigRunnerUsername.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfRigRunnerUsername)
        Me.m_lblCONF_RigRunnerPassword.Name = "m_lblCONF_RigRunnerPassword"
        Me.m_lblCONF_RigRunnerPassword.Location = New System.Drawing.Point(768, 152)
        Me.m_lblCONF_RigRunnerPassword.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_lblCONF_RigRunnerPassword)
        Me.m_txtConfRigRunnerPassword.Name = "m_txtConfRigRunnerPassword"
        Me.m_txtConfRigRunnerPassword.Location = New System.Drawing.Point(768, 178)
        Me.m_txtConfRigRunnerPassword.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfRigRunnerPassword)
        Me.m_txtConfDLWEBPROIP.Name = "m_txtConfDLWEBPROIP"
        Me.m_txtConfDLWEBPROIP.Location = New System.Drawing.Point(768, 204)
        Me.m_txtConfDLWEBPROIP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfDLWEBPROIP)
        Me.m_txtConfDLWEBPROPort.Name = "m_txtConfDLWEBPROPort"
        Me.m_txtConfDLWEBPROPort.Location = New System.Drawing.Point(768, 230)
        Me.m_txtConfDLWEBPROPort.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfDLWEBPROPort)
        Me.m_txtConfDLWEBPROUsername.Name = "m_txtConfDLWEBPROUsername"
        Me.m_txtConfDLWEBPROUsername.Location = New System.Drawing.Point(768, 256)
        Me.m_txtConfDLWEBPROUsername.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfDLWEBPROUsername)
        Me.m_txtConfDLWEBPROPassword.Name = "m_txtConfDLWEBPROPassword"
        Me.m_txtConfDLWEBPROPassword.Location = New System.Drawing.Point(958, 22)
        Me.m_txtConfDLWEBPROPassword.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfDLWEBPROPassword)
        Me.m_txtConfGIODIP.Name = "m_txtConfGIODIP"
        Me.m_txtConfGIODIP.Location = New System.Drawing.Point(958, 48)
        Me.m_txtConfGIODIP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfGIODIP)
        Me.m_txtConfGIODPort.Name = "m_txtConfGIODPort"
        Me.m_txtConfGIODPort.Location = New System.Drawing.Point(958, 74)
        Me.m_txtConfGIODPort.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfGIODPort)
        Me.m_txtConfGIODPin.Name = "m_txtConfGIODPin"
        Me.m_txtConfGIODPin.Location = New System.Drawing.Point(958, 100)
        Me.m_txtConfGIODPin.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfGIODPin)
        Me.m_txtConfEAGLEIP.Name = "m_txtConfEAGLEIP"
        Me.m_txtConfEAGLEIP.Location = New System.Drawing.Point(958, 126)
        Me.m_txtConfEAGLEIP.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfEAGLEIP)
        Me.m_txtConfEAGLEPort.Name = "m_txtConfEAGLEPort"
        Me.m_txtConfEAGLEPort.Location = New System.Drawing.Point(958, 152)
        Me.m_txtConfEAGLEPort.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_Impostazioni.Controls.Add(Me.m_txtConfEAGLEPort)
        Me.m_grpCONF_Lingua.Name = "m_grpCONF_Lingua"
        Me.m_grpCONF_Lingua.Location = New System.Drawing.Point(220, 298)
        Me.m_grpCONF_Lingua.Size = New System.Drawing.Size(186, 80)
        Me.m_pnlSettings.Controls.Add(Me.m_grpCONF_Lingua)
        Me.m_rdbConfITA.Name = "m_rdbConfITA"
        Me.m_rdbConfITA.Location = New System.Drawing.Point(8, 22)
        Me.m_rdbConfITA.Size = New System.Drawing.Size(170, 22)
        Me.m_rdbConfITA.Text = "Italiano"
        Me.m_grpCONF_Lingua.Controls.Add(Me.m_rdbConfITA)
        Me.m_rdbConfENG.Name = "m_rdbConfENG"
        Me.m_rdbConfENG.Location = New System.Drawing.Point(8, 50)
        Me.m_rdbConfENG.Size = New System.Drawing.Size(170, 22)
        Me.m_rdbConfENG.Text = "English"
        Me.m_grpCONF_Lingua.Controls.Add(Me.m_rdbConfENG)
        Me.m_grpCONF_Avanzate.Name = "m_grpCONF_Avanzate"
        Me.m_grpCONF_Avanzate.Location = New System.Drawing.Point(220, 384)
        Me.m_grpCONF_Avanzate.Size = New System.Drawing.Size(196, 80)
        Me.m_pnlSettings.Controls.Add(Me.m_grpCONF_Avanzate)
        Me.m_chkThreadEndlessLoopA.Name = "m_chkThreadEndlessLoopA"
        Me.m_chkThreadEndlessLoopA.Location = New System.Drawing.Point(8, 22)
        Me.m_chkThreadEndlessLoopA.Size = New System.Drawing.Size(180, 22)
        Me.m_grpCONF_Avanzate.Controls.Add(Me.m_chkThreadEndlessLoopA)
        Me.m_chkThreadEndlessLoopB.Name = "m_chkThreadEndlessLoopB"
        Me.m_chkThreadEndlessLoopB.Location = New System.Drawing.Point(8, 50)
        Me.m_chkThreadEndlessLoopB.Size = New System.Drawing.Size(180, 22)
        Me.m_grpCONF_Avanzate.Controls.Add(Me.m_chkThreadEndlessLoopB)
        Me.m_grpCONF_MyHome.Name = "m_grpCONF_MyHome"
        Me.m_grpCONF_MyHome.Location = New System.Drawing.Point(1376, 8)
        Me.m_grpCONF_MyHome.Size = New System.Drawing.Size(766, 164)
        Me.m_pnlSettings.Controls.Add(Me.m_grpCONF_MyHome)
        Me.m_cbPresente_1_US.Name = "m_cbPresente_1_US"
        Me.m_cbPresente_1_US.Location = New System.Drawing.Point(8, 22)
        Me.m_cbPresente_1_US.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_1_US.Text = "OUT 1"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_1_US)
        Me.m_cbPresente_2_US.Name = "m_cbPresente_2_US"
        Me.m_cbPresente_2_US.Location = New System.Drawing.Point(8, 50)
        Me.m_cbPresente_2_US.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_2_US.Text = "OUT 2"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_2_US)
        Me.m_cbPresente_3_US.Name = "m_cbPresente_3_US"
        Me.m_cbPresente_3_US.Location = New System.Drawing.Point(8, 78)
        Me.m_cbPresente_3_US.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_3_US.Text = "OUT 3"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_3_US)
        Me.m_cbPresente_4_US.Name = "m_cbPresente_4_US"
        Me.m_cbPresente_4_US.Location = New System.Drawing.Point(8, 106)
        Me.m_cbPresente_4_US.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_4_US.Text = "OUT 4"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_4_US)
        Me.m_cbPresente_5_US.Name = "m_cbPresente_5_US"
        Me.m_cbPresente_5_US.Location = New System.Drawing.Point(8, 134)
        Me.m_cbPresente_5_US.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_5_US.Text = "OUT 5"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_5_US)
        Me.m_cbPresente_6_US.Name = "m_cbPresente_6_US"
        Me.m_cbPresente_6_US.Location = New System.Drawing.Point(198, 22)
        Me.m_cbPresente_6_US.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_6_US.Text = "OUT 6"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_6_US)
        Me.m_cbPresente_7_US.Name = "m_cbPresente_7_US"
        Me.m_cbPresente_7_US.Location = New System.Drawing.Point(198, 50)
        Me.m_cbPresente_7_US.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_7_US.Text = "OUT 7"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_7_US)
        Me.m_cbPresente_8_US.Name = "m_cbPresente_8_US"
        Me.m_cbPresente_8_US.Location = New System.Drawing.Point(198, 78)
        Me.m_cbPresente_8_US.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_8_US.Text = "OUT 8"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_8_US)
        Me.m_cbPresente_9_IN.Name = "m_cbPresente_9_IN"
        Me.m_cbPresente_9_IN.Location = New System.Drawing.Point(198, 106)
        Me.m_cbPresente_9_IN.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_9_IN.Text = "IN 1"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_9_IN)
        Me.m_cbPresente_10_IN.Name = "m_cbPresente_10_IN"
        Me.m_cbPresente_10_IN.Location = New System.Drawing.Point(198, 134)
        Me.m_cbPresente_10_IN.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_10_IN.Text = "IN 2"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_10_IN)
        Me.m_cbPresente_11_IN.Name = "m_cbPresente_11_IN"
        Me.m_cbPresente_11_IN.Location = New System.Drawing.Point(388, 22)
        Me.m_cbPresente_11_IN.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_11_IN.Text = "IN 3"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_11_IN)
        Me.m_cbPresente_12_IN.Name = "m_cbPresente_12_IN"
        Me.m_cbPresente_12_IN.Location = New System.Drawing.Point(388, 50)
        Me.m_cbPresente_12_IN.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_12_IN.Text = "IN 4"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_12_IN)
        Me.m_cbPresente_13_IN.Name = "m_cbPresente_13_IN"
        Me.m_cbPresente_13_IN.Location = New System.Drawing.Point(388, 78)
        Me.m_cbPresente_13_IN.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_13_IN.Text = "IN 5"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_13_IN)
        Me.m_cbPresente_14_IN.Name = "m_cbPresente_14_IN"
        Me.m_cbPresente_14_IN.Location = New System.Drawing.Point(388, 106)
        Me.m_cbPresente_14_IN.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_14_IN.Text = "IN 6"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_14_IN)
        Me.m_cbPresente_15_IN.Name = "m_cbPresente_15_IN"
        Me.m_cbPresente_15_IN.Location = New System.Drawing.Point(388, 134)
        Me.m_cbPresente_15_IN.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_15_IN.Text = "IN 7"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_15_IN)
        Me.m_cbPresente_16_IN.Name = "m_cbPresente_16_IN"
        Me.m_cbPresente_16_IN.Location = New System.Drawing.Point(578, 22)
        Me.m_cbPresente_16_IN.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_16_IN.Text = "IN 8"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_16_IN)
        Me.m_cbPresente_1_AU.Name = "m_cbPresente_1_AU"
        Me.m_cbPresente_1_AU.Location = New System.Drawing.Point(578, 50)
        Me.m_cbPresente_1_AU.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_1_AU.Text = "AUT 1"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_1_AU)
        Me.m_cbPresente_2_AU.Name = "m_cbPresente_2_AU"
        Me.m_cbPresente_2_AU.Location = New System.Drawing.Point(578, 78)
        Me.m_cbPresente_2_AU.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_2_AU.Text = "AUT 2"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_2_AU)
        Me.m_cbPresente_3_AU.Name = "m_cbPresente_3_AU"
        Me.m_cbPresente_3_AU.Location = New System.Drawing.Point(578, 106)
        Me.m_cbPresente_3_AU.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_3_AU.Text = "AUT 3"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_3_AU)
        Me.m_cbPresente_4_AU.Name = "m_cbPresente_4_AU"
        Me.m_cbPresente_4_AU.Location = New System.Drawing.Point(578, 134)
        Me.m_cbPresente_4_AU.Size = New System.Drawing.Size(180, 22)
        Me.m_cbPresente_4_AU.Text = "AUT 4"
        Me.m_grpCONF_MyHome.Controls.Add(Me.m_cbPresente_4_AU)
        Me.m_grpCONF_NomiRele.Name = "m_grpCONF_NomiRele"
        Me.m_grpCONF_NomiRele.Location = New System.Drawing.Point(2152, 8)
        Me.m_grpCONF_NomiRele.Size = New System.Drawing.Size(196, 544)
        Me.m_pnlSettings.Controls.Add(Me.m_grpCONF_NomiRele)
        Me.m_txtConfNomeRele_1.Name = "m_txtConfNomeRele_1"
        Me.m_txtConfNomeRele_1.Location = New System.Drawing.Point(8, 22)
        Me.m_txtConfNomeRele_1.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_1)
        Me.m_txtConfNomeRele_2.Name = "m_txtConfNomeRele_2"
        Me.m_txtConfNomeRele_2.Location = New System.Drawing.Point(8, 48)
        Me.m_txtConfNomeRele_2.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_2)
        Me.m_txtConfNomeRele_3.Name = "m_txtConfNomeRele_3"
        Me.m_txtConfNomeRele_3.Location = New System.Drawing.Point(8, 74)
        Me.m_txtConfNomeRele_3.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_3)
        Me.m_txtConfNomeRele_4.Name = "m_txtConfNomeRele_4"
        Me.m_txtConfNomeRele_4.Location = New System.Drawing.Point(8, 100)
        Me.m_txtConfNomeRele_4.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_4)
        Me.m_txtConfNomeRele_5.Name = "m_txtConfNomeRele_5"
        Me.m_txtConfNomeRele_5.Location = New System.Drawing.Point(8, 126)
        Me.m_txtConfNomeRele_5.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_5)
        Me.m_txtConfNomeRele_6.Name = "m_txtConfNomeRele_6"
        Me.m_txtConfNomeRele_6.Location = New System.Drawing.Point(8, 152)
        Me.m_txtConfNomeRele_6.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_6)
        Me.m_txtConfNomeRele_7.Name = "m_txtConfNomeRele_7"
        Me.m_txtConfNomeRele_7.Location = New System.Drawing.Point(8, 178)
        Me.m_txtConfNomeRele_7.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_7)
        Me.m_txtConfNomeRele_8.Name = "m_txtConfNomeRele_8"
        Me.m_txtConfNomeRele_8.Location = New System.Drawing.Point(8, 204)
        Me.m_txtConfNomeRele_8.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_8)
        Me.m_txtConfNomeRele_9.Name = "m_txtConfNomeRele_9"
        Me.m_txtConfNomeRele_9.Location = New System.Drawing.Point(8, 230)
        Me.m_txtConfNomeRele_9.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_9)
        Me.m_txtConfNomeRele_10.Name = "m_txtConfNomeRele_10"
        Me.m_txtConfNomeRele_10.Location = New System.Drawing.Point(8, 256)
        Me.m_txtConfNomeRele_10.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_10)
        Me.m_txtConfNomeRele_11.Name = "m_txtConfNomeRele_11"
        Me.m_txtConfNomeRele_11.Location = New System.Drawing.Point(8, 282)
        Me.m_txtConfNomeRele_11.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_11)
        Me.m_txtConfNomeRele_12.Name = "m_txtConfNomeRele_12"
        Me.m_txtConfNomeRele_12.Location = New System.Drawing.Point(8, 308)
        Me.m_txtConfNomeRele_12.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_12)
        Me.m_txtConfNomeRele_13.Name = "m_txtConfNomeRele_13"
        Me.m_txtConfNomeRele_13.Location = New System.Drawing.Point(8, 334)
        Me.m_txtConfNomeRele_13.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_13)
        Me.m_txtConfNomeRele_14.Name = "m_txtConfNomeRele_14"
        Me.m_txtConfNomeRele_14.Location = New System.Drawing.Point(8, 360)
        Me.m_txtConfNomeRele_14.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_14)
        Me.m_txtConfNomeRele_15.Name = "m_txtConfNomeRele_15"
        Me.m_txtConfNomeRele_15.Location = New System.Drawing.Point(8, 386)
        Me.m_txtConfNomeRele_15.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_15)
        Me.m_txtConfNomeRele_16.Name = "m_txtConfNomeRele_16"
        Me.m_txtConfNomeRele_16.Location = New System.Drawing.Point(8, 412)
        Me.m_txtConfNomeRele_16.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_16)
        Me.m_txtConfNomeRele_17.Name = "m_txtConfNomeRele_17"
        Me.m_txtConfNomeRele_17.Location = New System.Drawing.Point(8, 438)
        Me.m_txtConfNomeRele_17.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_17)
        Me.m_txtConfNomeRele_18.Name = "m_txtConfNomeRele_18"
        Me.m_txtConfNomeRele_18.Location = New System.Drawing.Point(8, 464)
        Me.m_txtConfNomeRele_18.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_18)
        Me.m_txtConfNomeRele_19.Name = "m_txtConfNomeRele_19"
        Me.m_txtConfNomeRele_19.Location = New System.Drawing.Point(8, 490)
        Me.m_txtConfNomeRele_19.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_19)
        Me.m_txtConfNomeRele_20.Name = "m_txtConfNomeRele_20"
        Me.m_txtConfNomeRele_20.Location = New System.Drawing.Point(8, 516)
        Me.m_txtConfNomeRele_20.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiRele.Controls.Add(Me.m_txtConfNomeRele_20)
        Me.m_grpCONF_NomiIngressi.Name = "m_grpCONF_NomiIngressi"
        Me.m_grpCONF_NomiIngressi.Location = New System.Drawing.Point(2358, 8)
        Me.m_grpCONF_NomiIngressi.Size = New System.Drawing.Size(196, 440)
        Me.m_pnlSettings.Controls.Add(Me.m_grpCONF_NomiIngressi)
        Me.m_txtConfNomeINP_1.Name = "m_txtConfNomeINP_1"
        Me.m_txtConfNomeINP_1.Location = New System.Drawing.Point(8, 22)
        Me.m_txtConfNomeINP_1.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressi.Controls.Add(Me.m_txtConfNomeINP_1)
        Me.m_txtConfNomeINP_2.Name = "m_txtConfNomeINP_2"
        Me.m_txtConfNomeINP_2.Location = New System.Drawing.Point(8, 48)
        Me.m_txtConfNomeINP_2.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressi.Controls.Add(Me.m_txtConfNomeINP_2)
        Me.m_txtConfNomeINP_3.Name = "m_txtConfNomeINP_3"
        Me.m_txtConfNomeINP_3.Location = New System.Drawing.Point(8, 74)
        Me.m_txtConfNomeINP_3.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressi.Controls.Add(Me.m_txtConfNomeINP_3)
        Me.m_txtConfNomeINP_4.Name = "m_txtConfNomeINP_4"
        Me.m_txtConfNomeINP_4.Location = New System.Drawing.Point(8, 100)
        Me.m_txtConfNomeINP_4.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressi.Controls.Add(Me.m_txtConfNomeINP_4)
        Me.m_txtConfNomeINP_5.Name = "m_txtConfNomeINP_5"
        Me.m_txtConfNomeINP_5.Location = New System.Drawing.Point(8, 126)
        Me.m_txtConfNomeINP_5.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressi.Controls.Add(Me.m_txtConfNomeINP_5)
        Me.m_txtConfNomeINP_6.Name = "m_txtConfNomeINP_6"
        Me.m_txtConfNomeINP_6.Location = New System.Drawing.Point(8, 152)
        Me.m_txtConfNomeINP_6.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressi.Controls.Add(Me.m_txtConfNomeINP_6)
        Me.m_txtConfNomeINP_7.Name = "m_txtConfNomeINP_7"
        Me.m_txtConfNomeINP_7.Location = New System.Drawing.Point(8, 178)
        Me.m_txtConfNomeINP_7.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressi.Controls.Add(Me.m_txtConfNomeINP_7)
        Me.m_txtConfNomeINP_8.Name = "m_txtConfNomeINP_8"
        Me.m_txtConfNomeINP_8.Location = New System.Drawing.Point(8, 204)
        Me.m_txtConfNomeINP_8.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressi.Controls.Add(Me.m_txtConfNomeINP_8)
        Me.m_txtConfNomeINP_9.Name = "m_txtConfNomeINP_9"
        Me.m_txtConfNomeINP_9.Location = New System.Drawing.Point(8, 230)
        Me.m_txtConfNomeINP_9.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressi.Controls.Add(Me.m_txtConfNomeINP_9)
        Me.m_txtConfNomeINP_10.Name = "m_txtConfNomeINP_10"
        Me.m_txtConfNomeINP_10.Location = New System.Drawing.Point(8, 256)
        Me.m_txtConfNomeINP_10.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressi.Controls.Add(Me.m_txtConfNomeINP_10)
        Me.m_txtConfNomeINP_11.Name = "m_txtConfNomeINP_11"
        Me.m_txtConfNomeINP_11.Location = New System.Drawing.Point(8, 282)
        Me.m_txtConfNomeINP_11.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressi.Controls.Add(Me.m_txtConfNomeINP_11)
        Me.m_txtConfNomeINP_12.Name = "m_txtConfNomeINP_12"
        Me.m_txtConfNomeINP_12.Location = New System.Drawing.Point(8, 308)
        Me.m_txtConfNomeINP_12.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressi.Controls.Add(Me.m_txtConfNomeINP_12)
        Me.m_txtConfNomeINP_13.Name = "m_txtConfNomeINP_13"
        Me.m_txtConfNomeINP_13.Location = New System.Drawing.Point(8, 334)
        Me.m_txtConfNomeINP_13.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressi.Controls.Add(Me.m_txtConfNomeINP_13)
        Me.m_txtConfNomeINP_14.Name = "m_txtConfNomeINP_14"
        Me.m_txtConfNomeINP_14.Location = New System.Drawing.Point(8, 360)
        Me.m_txtConfNomeINP_14.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressi.Controls.Add(Me.m_txtConfNomeINP_14)
        Me.m_txtConfNomeINP_15.Name = "m_txtConfNomeINP_15"
        Me.m_txtConfNomeINP_15.Location = New System.Drawing.Point(8, 386)
        Me.m_txtConfNomeINP_15.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressi.Controls.Add(Me.m_txtConfNomeINP_15)
        Me.m_txtConfNomeINP_16.Name = "m_txtConfNomeINP_16"
        Me.m_txtConfNomeINP_16.Location = New System.Drawing.Point(8, 412)
        Me.m_txtConfNomeINP_16.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressi.Controls.Add(Me.m_txtConfNomeINP_16)
        Me.m_grpCONF_NomiIngressiAN.Name = "m_grpCONF_NomiIngressiAN"
        Me.m_grpCONF_NomiIngressiAN.Location = New System.Drawing.Point(2564, 8)
        Me.m_grpCONF_NomiIngressiAN.Size = New System.Drawing.Size(196, 648)
        Me.m_pnlSettings.Controls.Add(Me.m_grpCONF_NomiIngressiAN)
        Me.m_txtNAME_READONLY_INA_1.Name = "m_txtNAME_READONLY_INA_1"
        Me.m_txtNAME_READONLY_INA_1.Location = New System.Drawing.Point(8, 22)
        Me.m_txtNAME_READONLY_INA_1.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_1)
        Me.m_txtNAME_READONLY_INA_2.Name = "m_txtNAME_READONLY_INA_2"
        Me.m_txtNAME_READONLY_INA_2.Location = New System.Drawing.Point(8, 48)
        Me.m_txtNAME_READONLY_INA_2.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_2)
        Me.m_txtNAME_READONLY_INA_3.Name = "m_txtNAME_READONLY_INA_3"
        Me.m_txtNAME_READONLY_INA_3.Location = New System.Drawing.Point(8, 74)
        Me.m_txtNAME_READONLY_INA_3.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_3)
        Me.m_txtNAME_READONLY_INA_4.Name = "m_txtNAME_READONLY_INA_4"
        Me.m_txtNAME_READONLY_INA_4.Location = New System.Drawing.Point(8, 100)
        Me.m_txtNAME_READONLY_INA_4.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_4)
        Me.m_txtNAME_READONLY_INA_5.Name = "m_txtNAME_READONLY_INA_5"
        Me.m_txtNAME_READONLY_INA_5.Location = New System.Drawing.Point(8, 126)
        Me.m_txtNAME_READONLY_INA_5.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_5)
        Me.m_txtNAME_READONLY_INA_6.Name = "m_txtNAME_READONLY_INA_6"
        Me.m_txtNAME_READONLY_INA_6.Location = New System.Drawing.Point(8, 152)
        Me.m_txtNAME_READONLY_INA_6.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_6)
        Me.m_txtNAME_READONLY_INA_7.Name = "m_txtNAME_READONLY_INA_7"
        Me.m_txtNAME_READONLY_INA_7.Location = New System.Drawing.Point(8, 178)
        Me.m_txtNAME_READONLY_INA_7.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_7)
        Me.m_txtNAME_READONLY_INA_8.Name = "m_txtNAME_READONLY_INA_8"
        Me.m_txtNAME_READONLY_INA_8.Location = New System.Drawing.Point(8, 204)
        Me.m_txtNAME_READONLY_INA_8.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_8)
        Me.m_txtNAME_READONLY_INA_9.Name = "m_txtNAME_READONLY_INA_9"
        Me.m_txtNAME_READONLY_INA_9.Location = New System.Drawing.Point(8, 230)
        Me.m_txtNAME_READONLY_INA_9.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_9)
        Me.m_txtNAME_READONLY_INA_10.Name = "m_txtNAME_READONLY_INA_10"
        Me.m_txtNAME_READONLY_INA_10.Location = New System.Drawing.Point(8, 256)
        Me.m_txtNAME_READONLY_INA_10.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_10)
        Me.m_txtNAME_READONLY_INA_11.Name = "m_txtNAME_READONLY_INA_11"
        Me.m_txtNAME_READONLY_INA_11.Location = New System.Drawing.Point(8, 282)
        Me.m_txtNAME_READONLY_INA_11.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_11)
        Me.m_txtNAME_READONLY_INA_12.Name = "m_txtNAME_READONLY_INA_12"
        Me.m_txtNAME_READONLY_INA_12.Location = New System.Drawing.Point(8, 308)
        Me.m_txtNAME_READONLY_INA_12.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_12)
        Me.m_txtNAME_READONLY_INA_13.Name = "m_txtNAME_READONLY_INA_13"
        Me.m_txtNAME_READONLY_INA_13.Location = New System.Drawing.Point(8, 334)
        Me.m_txtNAME_READONLY_INA_13.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_13)
        Me.m_txtNAME_READONLY_INA_14.Name = "m_txtNAME_READONLY_INA_14"
        Me.m_txtNAME_READONLY_INA_14.Location = New System.Drawing.Point(8, 360)
        Me.m_txtNAME_READONLY_INA_14.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_14)
        Me.m_txtNAME_READONLY_INA_15.Name = "m_txtNAME_READONLY_INA_15"
        Me.m_txtNAME_READONLY_INA_15.Location = New System.Drawing.Point(8, 386)
        Me.m_txtNAME_READONLY_INA_15.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_15)
        Me.m_txtNAME_READONLY_INA_16.Name = "m_txtNAME_READONLY_INA_16"
        Me.m_txtNAME_READONLY_INA_16.Location = New System.Drawing.Point(8, 412)
        Me.m_txtNAME_READONLY_INA_16.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_16)
        Me.m_txtNAME_READONLY_INA_17.Name = "m_txtNAME_READONLY_INA_17"
        Me.m_txtNAME_READONLY_INA_17.Location = New System.Drawing.Point(8, 438)
        Me.m_txtNAME_READONLY_INA_17.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_17)
        Me.m_txtNAME_READONLY_INA_18.Name = "m_txtNAME_READONLY_INA_18"
        Me.m_txtNAME_READONLY_INA_18.Location = New System.Drawing.Point(8, 464)
        Me.m_txtNAME_READONLY_INA_18.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_18)
        Me.m_txtNAME_READONLY_INA_19.Name = "m_txtNAME_READONLY_INA_19"
        Me.m_txtNAME_READONLY_INA_19.Location = New System.Drawing.Point(8, 490)
        Me.m_txtNAME_READONLY_INA_19.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_19)
        Me.m_txtNAME_READONLY_INA_20.Name = "m_txtNAME_READONLY_INA_20"
        Me.m_txtNAME_READONLY_INA_20.Location = New System.Drawing.Point(8, 516)
        Me.m_txtNAME_READONLY_INA_20.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_20)
        Me.m_txtNAME_READONLY_INA_21.Name = "m_txtNAME_READONLY_INA_21"
        Me.m_txtNAME_READONLY_INA_21.Location = New System.Drawing.Point(8, 542)
        Me.m_txtNAME_READONLY_INA_21.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_21)
        Me.m_txtNAME_READONLY_INA_22.Name = "m_txtNAME_READONLY_INA_22"
        Me.m_txtNAME_READONLY_INA_22.Location = New System.Drawing.Point(8, 568)
        Me.m_txtNAME_READONLY_INA_22.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_22)
        Me.m_txtNAME_READONLY_INA_23.Name = "m_txtNAME_READONLY_INA_23"
        Me.m_txtNAME_READONLY_INA_23.Location = New System.Drawing.Point(8, 594)
        Me.m_txtNAME_READONLY_INA_23.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_23)
        Me.m_txtNAME_READONLY_INA_24.Name = "m_txtNAME_READONLY_INA_24"
        Me.m_txtNAME_READONLY_INA_24.Location = New System.Drawing.Point(8, 620)
        Me.m_txtNAME_READONLY_INA_24.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiIngressiAN.Controls.Add(Me.m_txtNAME_READONLY_INA_24)
        Me.m_grpCONF_NomiPWM.Name = "m_grpCONF_NomiPWM"
        Me.m_grpCONF_NomiPWM.Location = New System.Drawing.Point(2770, 8)
        Me.m_grpCONF_NomiPWM.Size = New System.Drawing.Size(196, 180)
        Me.m_pnlSettings.Controls.Add(Me.m_grpCONF_NomiPWM)
        Me.m_txtNAME_READONLY_PWM_1.Name = "m_txtNAME_READONLY_PWM_1"
        Me.m_txtNAME_READONLY_PWM_1.Location = New System.Drawing.Point(8, 22)
        Me.m_txtNAME_READONLY_PWM_1.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiPWM.Controls.Add(Me.m_txtNAME_READONLY_PWM_1)
        Me.m_txtNAME_READONLY_PWM_2.Name = "m_txtNAME_READONLY_PWM_2"
        Me.m_txtNAME_READONLY_PWM_2.Location = New System.Drawing.Point(8, 48)
        Me.m_txtNAME_READONLY_PWM_2.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiPWM.Controls.Add(Me.m_txtNAME_READONLY_PWM_2)
        Me.m_txtNAME_READONLY_PWM_3.Name = "m_txtNAME_READONLY_PWM_3"
        Me.m_txtNAME_READONLY_PWM_3.Location = New System.Drawing.Point(8, 74)
        Me.m_txtNAME_READONLY_PWM_3.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiPWM.Controls.Add(Me.m_txtNAME_READONLY_PWM_3)
        Me.m_txtNAME_READONLY_PWM_4.Name = "m_txtNAME_READONLY_PWM_4"
        Me.m_txtNAME_READONLY_PWM_4.Location = New System.Drawing.Point(8, 100)
        Me.m_txtNAME_READONLY_PWM_4.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiPWM.Controls.Add(Me.m_txtNAME_READONLY_PWM_4)
        Me.m_txtNAME_READONLY_PWM_5.Name = "m_txtNAME_READONLY_PWM_5"
        Me.m_txtNAME_READONLY_PWM_5.Location = New System.Drawing.Point(8, 126)
        Me.m_txtNAME_READONLY_PWM_5.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiPWM.Controls.Add(Me.m_txtNAME_READONLY_PWM_5)
        Me.m_txtNAME_READONLY_PWM_6.Name = "m_txtNAME_READONLY_PWM_6"
        Me.m_txtNAME_READONLY_PWM_6.Location = New System.Drawing.Point(8, 152)
        Me.m_txtNAME_READONLY_PWM_6.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiPWM.Controls.Add(Me.m_txtNAME_READONLY_PWM_6)
        Me.m_grpCONF_NomiAutomazioni.Name = "m_grpCONF_NomiAutomazioni"
        Me.m_grpCONF_NomiAutomazioni.Location = New System.Drawing.Point(2770, 194)
        Me.m_grpCONF_NomiAutomazioni.Size = New System.Drawing.Size(196, 128)
        Me.m_pnlSettings.Controls.Add(Me.m_grpCONF_NomiAutomazioni)
        Me.m_txtNAME_READONLY_AUTOMAZIONI_1.Name = "m_txtNAME_READONLY_AUTOMAZIONI_1"
        Me.m_txtNAME_READONLY_AUTOMAZIONI_1.Location = New System.Drawing.Point(8, 22)
        Me.m_txtNAME_READONLY_AUTOMAZIONI_1.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiAutomazioni.Controls.Add(Me.m_txtNAME_READONLY_AUTOMAZIONI_1)
        Me.m_txtNAME_READONLY_AUTOMAZIONI_2.Name = "m_txtNAME_READONLY_AUTOMAZIONI_2"
        Me.m_txtNAME_READONLY_AUTOMAZIONI_2.Location = New System.Drawing.Point(8, 48)
        Me.m_txtNAME_READONLY_AUTOMAZIONI_2.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiAutomazioni.Controls.Add(Me.m_txtNAME_READONLY_AUTOMAZIONI_2)
        Me.m_txtNAME_READONLY_AUTOMAZIONI_3.Name = "m_txtNAME_READONLY_AUTOMAZIONI_3"
        Me.m_txtNAME_READONLY_AUTOMAZIONI_3.Location = New System.Drawing.Point(8, 74)
        Me.m_txtNAME_READONLY_AUTOMAZIONI_3.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiAutomazioni.Controls.Add(Me.m_txtNAME_READONLY_AUTOMAZIONI_3)
        Me.m_txtNAME_READONLY_AUTOMAZIONI_4.Name = "m_txtNAME_READONLY_AUTOMAZIONI_4"
        Me.m_txtNAME_READONLY_AUTOMAZIONI_4.Location = New System.Drawing.Point(8, 100)
        Me.m_txtNAME_READONLY_AUTOMAZIONI_4.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiAutomazioni.Controls.Add(Me.m_txtNAME_READONLY_AUTOMAZIONI_4)
        Me.m_grpCONF_NomiDAC.Name = "m_grpCONF_NomiDAC"
        Me.m_grpCONF_NomiDAC.Location = New System.Drawing.Point(2976, 8)
        Me.m_grpCONF_NomiDAC.Size = New System.Drawing.Size(196, 232)
        Me.m_pnlSettings.Controls.Add(Me.m_grpCONF_NomiDAC)
        Me.m_txtNAME_READONLY_DAC_1.Name = "m_txtNAME_READONLY_DAC_1"
        Me.m_txtNAME_READONLY_DAC_1.Location = New System.Drawing.Point(8, 22)
        Me.m_txtNAME_READONLY_DAC_1.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiDAC.Controls.Add(Me.m_txtNAME_READONLY_DAC_1)
        Me.m_txtNAME_READONLY_DAC_2.Name = "m_txtNAME_READONLY_DAC_2"
        Me.m_txtNAME_READONLY_DAC_2.Location = New System.Drawing.Point(8, 48)
        Me.m_txtNAME_READONLY_DAC_2.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiDAC.Controls.Add(Me.m_txtNAME_READONLY_DAC_2)
        Me.m_txtNAME_READONLY_DAC_3.Name = "m_txtNAME_READONLY_DAC_3"
        Me.m_txtNAME_READONLY_DAC_3.Location = New System.Drawing.Point(8, 74)
        Me.m_txtNAME_READONLY_DAC_3.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiDAC.Controls.Add(Me.m_txtNAME_READONLY_DAC_3)
        Me.m_txtNAME_READONLY_DAC_4.Name = "m_txtNAME_READONLY_DAC_4"
        Me.m_txtNAME_READONLY_DAC_4.Location = New System.Drawing.Point(8, 100)
        Me.m_txtNAME_READONLY_DAC_4.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiDAC.Controls.Add(Me.m_txtNAME_READONLY_DAC_4)
        Me.m_txtNAME_READONLY_DAC_5.Name = "m_txtNAME_READONLY_DAC_5"
        Me.m_txtNAME_READONLY_DAC_5.Location = New System.Drawing.Point(8, 126)
        Me.m_txtNAME_READONLY_DAC_5.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiDAC.Controls.Add(Me.m_txtNAME_READONLY_DAC_5)
        Me.m_txtNAME_READONLY_DAC_6.Name = "m_txtNAME_READONLY_DAC_6"
        Me.m_txtNAME_READONLY_DAC_6.Location = New System.Drawing.Point(8, 152)
        Me.m_txtNAME_READONLY_DAC_6.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiDAC.Controls.Add(Me.m_txtNAME_READONLY_DAC_6)
        Me.m_txtNAME_READONLY_DAC_7.Name = "m_txtNAME_READONLY_DAC_7"
        Me.m_txtNAME_READONLY_DAC_7.Location = New System.Drawing.Point(8, 178)
        Me.m_txtNAME_READONLY_DAC_7.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiDAC.Controls.Add(Me.m_txtNAME_READONLY_DAC_7)
        Me.m_txtNAME_READONLY_DAC_8.Name = "m_txtNAME_READONLY_DAC_8"
        Me.m_txtNAME_READONLY_DAC_8.Location = New System.Drawing.Point(8, 204)
        Me.m_txtNAME_READONLY_DAC_8.Size = New System.Drawing.Size(180, 20)
        Me.m_grpCONF_NomiDAC.Controls.Add(Me.m_txtNAME_READONLY_DAC_8)
        Me.m_pnlLogin.Name = "m_pnlLogin"
        Me.m_pnlLogin.Location = New System.Drawing.Point(12, 68)
        Me.m_pnlLogin.Size = New System.Drawing.Size(1000, 560)
        Me.m_pnlLogin.AutoScroll = True
        Me.Controls.Add(Me.m_pnlLogin)
        Me.m_btnLogin.Name = "m_btnLogin"
        Me.m_btnLogin.Location = New System.Drawing.Point(8, 8)
        Me.m_btnLogin.Size = New System.Drawing.Size(170, 26)
        Me.m_pnlLogin.Controls.Add(Me.m_btnLogin)
        Me.m_pnlLogout.Name = "m_pnlLogout"
        Me.m_pnlLogout.Location = New System.Drawing.Point(12, 68)
        Me.m_pnlLogout.Size = New System.Drawing.Size(1000, 560)
        Me.m_pnlLogout.AutoScroll = True
        Me.Controls.Add(Me.m_pnlLogout)
        Me.m_btnLogout.Name = "m_btnLogout"
        Me.m_btnLogout.Location = New System.Drawing.Point(8, 8)
        Me.m_btnLogout.Size = New System.Drawing.Size(170, 26)
        Me.m_pnlLogout.Controls.Add(Me.m_btnLogout)
        Me.m_pnlEvents.Name = "m_pnlEvents"
        Me.m_pnlEvents.Location = New System.Drawing.Point(12, 68)
        Me.m_pnlEvents.Size = New System.Drawing.Size(1000, 560)
        Me.m_pnlEvents.AutoScroll = True
        Me.Controls.Add(Me.m_pnlEvents)
        Me.m_frmEvents.Name = "m_frmEvents"
        Me.m_frmEvents.Location = New System.Drawing.Point(8, 8)
        Me.m_frmEvents.Size = New System.Drawing.Size(200, 60)
        Me.m_pnlEvents.Controls.Add(Me.m_frmEvents)
        Me.m_grpCONF_Eventi.Name = "m_grpCONF_Eventi"
        Me.m_grpCONF_Eventi.Location = New System.Drawing.Point(8, 74)
        Me.m_grpCONF_Eventi.Size = New System.Drawing.Size(186, 152)
        Me.m_pnlEvents.Controls.Add(Me.m_grpCONF_Eventi)
        Me.m_btnCONF_SETTING_ADDTOOLBAR_EVENT.Name = "m_btnCONF_SETTING_ADDTOOLBAR_EVENT"
        Me.m_btnCONF_SETTING_ADDTOOLBAR_EVENT.Location = New System.Drawing.Point(8, 22)
        Me.m_btnCONF_SETTING_ADDTOOLBAR_EVENT.Size = New System.Drawing.Size(170, 26)
        Me.m_grpCONF_Eventi.Controls.Add(Me.m_btnCONF_SETTING_ADDTOOLBAR_EVENT)
        Me.m_btnCONF_SETTING_REMOVETOOLBAR_EVENT.Name = "m_btnCONF_SETTING_REMOVETOOLBAR_EVENT"
        Me.m_btnCONF_SETTING_REMOVETOOLBAR_EVENT.Location = New System.Drawing.Point(8, 54)
        Me.m_btnCONF_SETTING_REMOVETOOLBAR_EVENT.Size = New System.Drawing.Size(170, 26)
        Me.m_grpCONF_Eventi.Controls.Add(Me.m_btnCONF_SETTING_REMOVETOOLBAR_EVENT)
        Me.m_btnCONF_SETTING_ADDTOOLBAR_DBEVENT.Name = "m_btnCONF_SETTING_ADDTOOLBAR_DBEVENT"
        Me.m_btnCONF_SETTING_ADDTOOLBAR_DBEVENT.Location = New System.Drawing.Point(8, 86)
        Me.m_btnCONF_SETTING_ADDTOOLBAR_DBEVENT.Size = New System.Drawing.Size(170, 26)
        Me.m_grpCONF_Eventi.Controls.Add(Me.m_btnCONF_SETTING_ADDTOOLBAR_DBEVENT)
        Me.m_btnCONF_SETTING_REMOVETOOLBAR_DBEVENT.Name = "m_btnCONF_SETTING_REMOVETOOLBAR_DBEVENT"
        Me.m_btnCONF_SETTING_REMOVETOOLBAR_DBEVENT.Location = New System.Drawing.Point(8, 118)
        Me.m_btnCONF_SETTING_REMOVETOOLBAR_DBEVENT.Size = New System.Drawing.Size(170, 26)
        Me.m_grpCONF_Eventi.Controls.Add(Me.m_btnCONF_SETTING_REMOVETOOLBAR_DBEVENT)
        Me.m_pnlServer.Name = "m_pnlServer"
        Me.m_pnlServer.Location = New System.Drawing.Point(12, 68)
        Me.m_pnlServer.Size = New System.Drawing.Size(1000, 560)
        Me.m_pnlServer.AutoScroll = True
        Me.Controls.Add(Me.m_pnlServer)
        Me.m_lblCONF_NomeCmdPluginConnettore.Name = "m_lblCONF_NomeCmdPluginConnettore"
        Me.m_lblCONF_NomeCmdPluginConnettore.Location = New System.Drawing.Point(8, 8)
        Me.m_lblCONF_NomeCmdPluginConnettore.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlServer.Controls.Add(Me.m_lblCONF_NomeCmdPluginConnettore)
        Me.m_txtCONF_PortaPluginConnettore.Name = "m_txtCONF_PortaPluginConnettore"
        Me.m_txtCONF_PortaPluginConnettore.Location = New System.Drawing.Point(8, 34)
        Me.m_txtCONF_PortaPluginConnettore.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlServer.Controls.Add(Me.m_txtCONF_PortaPluginConnettore)
        Me.m_lblCONF_IPPluginConnettore.Name = "m_lblCONF_IPPluginConnettore"
        Me.m_lblCONF_IPPluginConnettore.Location = New System.Drawing.Point(8, 60)
        Me.m_lblCONF_IPPluginConnettore.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlServer.Controls.Add(Me.m_lblCONF_IPPluginConnettore)
        Me.m_txtCONF_IPPluginConnettore.Name = "m_txtCONF_IPPluginConnettore"
        Me.m_txtCONF_IPPluginConnettore.Location = New System.Drawing.Point(8, 86)
        Me.m_txtCONF_IPPluginConnettore.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlServer.Controls.Add(Me.m_txtCONF_IPPluginConnettore)
        Me.m_CONF_ChkAutoStart.Name = "m_CONF_ChkAutoStart"
        Me.m_CONF_ChkAutoStart.Location = New System.Drawing.Point(8, 112)
        Me.m_CONF_ChkAutoStart.Size = New System.Drawing.Size(180, 22)
        Me.m_pnlServer.Controls.Add(Me.m_CONF_ChkAutoStart)
        Me.m_nudClientTTL.Name = "m_nudClientTTL"
        Me.m_nudClientTTL.Location = New System.Drawing.Point(8, 140)
        Me.m_nudClientTTL.Size = New System.Drawing.Size(90, 20)
        Me.m_nudClientTTL.Maximum = 3600
        Me.m_pnlServer.Controls.Add(Me.m_nudClientTTL)
        Me.m_grpCONF_AppoggioFirma.Name = "m_grpCONF_AppoggioFirma"
        Me.m_grpCONF_AppoggioFirma.Location = New System.Drawing.Point(8, 166)
        Me.m_grpCONF_AppoggioFirma.Size = New System.Drawing.Size(200, 60)
        Me.m_pnlServer.Controls.Add(Me.m_grpCONF_AppoggioFirma)
        Me.m_pnlRuntime.Name = "m_pnlRuntime"
        Me.m_pnlRuntime.Location = New System.Drawing.Point(12, 68)
        Me.m_pnlRuntime.Size = New System.Drawing.Size(1000, 560)
        Me.m_pnlRuntime.AutoScroll = True
        Me.Controls.Add(Me.m_pnlRuntime)
        Me.m_pnlAdvanced.Name = "m_pnlAdvanced"
        Me.m_pnlAdvanced.Location = New System.Drawing.Point(12, 68)
        Me.m_pnlAdvanced.Size = New System.Drawing.Size(1000, 560)
        Me.m_pnlAdvanced.AutoScroll = True
        Me.Controls.Add(Me.m_pnlAdvanced)
        Me.m_grpAUT_Uscite.Name = "m_grpAUT_Uscite"
        Me.m_grpAUT_Uscite.Location = New System.Drawing.Point(8, 8)
        Me.m_grpAUT_Uscite.Size = New System.Drawing.Size(196, 266)
        Me.m_pnlAdvanced.Controls.Add(Me.m_grpAUT_Uscite)
        Me.m_rdbAUT1_On.Name = "m_rdbAUT1_On"
        Me.m_rdbAUT1_On.Location = New System.Drawing.Point(8, 22)
        Me.m_rdbAUT1_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpAUT_Uscite.Controls.Add(Me.m_rdbAUT1_On)
        Me.m_rdbAUT1_Impulso.Name = "m_rdbAUT1_Impulso"
        Me.m_rdbAUT1_Impulso.Location = New System.Drawing.Point(8, 50)
        Me.m_rdbAUT1_Impulso.Size = New System.Drawing.Size(170, 22)
        Me.m_grpAUT_Uscite.Controls.Add(Me.m_rdbAUT1_Impulso)
        Me.m_rdbAUT2_On.Name = "m_rdbAUT2_On"
        Me.m_rdbAUT2_On.Location = New System.Drawing.Point(8, 78)
        Me.m_rdbAUT2_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpAUT_Uscite.Controls.Add(Me.m_rdbAUT2_On)
        Me.m_rdbAUT2_Impulso.Name = "m_rdbAUT2_Impulso"
        Me.m_rdbAUT2_Impulso.Location = New System.Drawing.Point(8, 106)
        Me.m_rdbAUT2_Impulso.Size = New System.Drawing.Size(170, 22)
        Me.m_grpAUT_Uscite.Controls.Add(Me.m_rdbAUT2_Impulso)
        Me.m_lblAUT_Stato.Name = "m_lblAUT_Stato"
        Me.m_lblAUT_Stato.Location = New System.Drawing.Point(8, 134)
        Me.m_lblAUT_Stato.Size = New System.Drawing.Size(180, 20)
        Me.m_grpAUT_Uscite.Controls.Add(Me.m_lblAUT_Stato)
        Me.m_lblAUT_1.Name = "m_lblAUT_1"
        Me.m_lblAUT_1.Location = New System.Drawing.Point(8, 160)
        Me.m_lblAUT_1.Size = New System.Drawing.Size(180, 20)
        Me.m_grpAUT_Uscite.Controls.Add(Me.m_lblAUT_1)
        Me.m_lblAUT_2.Name = "m_lblAUT_2"
        Me.m_lblAUT_2.Location = New System.Drawing.Point(8, 186)
        Me.m_lblAUT_2.Size = New System.Drawing.Size(180, 20)
        Me.m_grpAUT_Uscite.Controls.Add(Me.m_lblAUT_2)
        Me.m_lblAUT_3.Name = "m_lblAUT_3"
        Me.m_lblAUT_3.Location = New System.Drawing.Point(8, 212)
        Me.m_lblAUT_3.Size = New System.Drawing.Size(180, 20)
        Me.m_grpAUT_Uscite.Controls.Add(Me.m_lblAUT_3)
        Me.m_lblAUT_4.Name = "m_lblAUT_4"
        Me.m_lblAUT_4.Location = New System.Drawing.Point(8, 238)
        Me.m_lblAUT_4.Size = New System.Drawing.Size(180, 20)
        Me.m_grpAUT_Uscite.Controls.Add(Me.m_lblAUT_4)
        Me.m_grpAUT_PWM.Name = "m_grpAUT_PWM"
        Me.m_grpAUT_PWM.Location = New System.Drawing.Point(8, 280)
        Me.m_grpAUT_PWM.Size = New System.Drawing.Size(196, 180)
        Me.m_pnlAdvanced.Controls.Add(Me.m_grpAUT_PWM)
        Me.m_lblPWM_1.Name = "m_lblPWM_1"
        Me.m_lblPWM_1.Location = New System.Drawing.Point(8, 22)
        Me.m_lblPWM_1.Size = New System.Drawing.Size(180, 20)
        Me.m_grpAUT_PWM.Controls.Add(Me.m_lblPWM_1)
        Me.m_lblPWM_2.Name = "m_lblPWM_2"
        Me.m_lblPWM_2.Location = New System.Drawing.Point(8, 48)
        Me.m_lblPWM_2.Size = New System.Drawing.Size(180, 20)
        Me.m_grpAUT_PWM.Controls.Add(Me.m_lblPWM_2)
        Me.m_lblPWM_3.Name = "m_lblPWM_3"
        Me.m_lblPWM_3.Location = New System.Drawing.Point(8, 74)
        Me.m_lblPWM_3.Size = New System.Drawing.Size(180, 20)
        Me.m_grpAUT_PWM.Controls.Add(Me.m_lblPWM_3)
        Me.m_lblPWM_4.Name = "m_lblPWM_4"
        Me.m_lblPWM_4.Location = New System.Drawing.Point(8, 100)
        Me.m_lblPWM_4.Size = New System.Drawing.Size(180, 20)
        Me.m_grpAUT_PWM.Controls.Add(Me.m_lblPWM_4)
        Me.m_lblPWM_5.Name = "m_lblPWM_5"
        Me.m_lblPWM_5.Location = New System.Drawing.Point(8, 126)
        Me.m_lblPWM_5.Size = New System.Drawing.Size(180, 20)
        Me.m_grpAUT_PWM.Controls.Add(Me.m_lblPWM_5)
        Me.m_lblPWM_6.Name = "m_lblPWM_6"
        Me.m_lblPWM_6.Location = New System.Drawing.Point(8, 152)
        Me.m_lblPWM_6.Size = New System.Drawing.Size(180, 20)
        Me.m_grpAUT_PWM.Controls.Add(Me.m_lblPWM_6)
        Me.m_grpAUT_Ingressi.Name = "m_grpAUT_Ingressi"
        Me.m_grpAUT_Ingressi.Location = New System.Drawing.Point(214, 8)
        Me.m_grpAUT_Ingressi.Size = New System.Drawing.Size(200, 60)
        Me.m_pnlAdvanced.Controls.Add(Me.m_grpAUT_Ingressi)
        Me.m_grpDAC_Uscite.Name = "m_grpDAC_Uscite"
        Me.m_grpDAC_Uscite.Location = New System.Drawing.Point(214, 74)
        Me.m_grpDAC_Uscite.Size = New System.Drawing.Size(756, 206)
        Me.m_pnlAdvanced.Controls.Add(Me.m_grpDAC_Uscite)
        Me.m_lblDAC_1.Name = "m_lblDAC_1"
        Me.m_lblDAC_1.Location = New System.Drawing.Point(8, 22)
        Me.m_lblDAC_1.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_lblDAC_1)
        Me.m_lblDAC_2.Name = "m_lblDAC_2"
        Me.m_lblDAC_2.Location = New System.Drawing.Point(8, 48)
        Me.m_lblDAC_2.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_lblDAC_2)
        Me.m_lblDAC_3.Name = "m_lblDAC_3"
        Me.m_lblDAC_3.Location = New System.Drawing.Point(8, 74)
        Me.m_lblDAC_3.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_lblDAC_3)
        Me.m_lblDAC_4.Name = "m_lblDAC_4"
        Me.m_lblDAC_4.Location = New System.Drawing.Point(8, 100)
        Me.m_lblDAC_4.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_lblDAC_4)
        Me.m_lblDAC_5.Name = "m_lblDAC_5"
        Me.m_lblDAC_5.Location = New System.Drawing.Point(8, 126)
        Me.m_lblDAC_5.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_lblDAC_5)
        Me.m_lblDAC_6.Name = "m_lblDAC_6"
        Me.m_lblDAC_6.Location = New System.Drawing.Point(8, 152)
        Me.m_lblDAC_6.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_lblDAC_6)
        Me.m_lblDAC_7.Name = "m_lblDAC_7"
        Me.m_lblDAC_7.Location = New System.Drawing.Point(8, 178)
        Me.m_lblDAC_7.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_lblDAC_7)
        Me.m_lblDAC_8.Name = "m_lblDAC_8"
        Me.m_lblDAC_8.Location = New System.Drawing.Point(198, 22)
        Me.m_lblDAC_8.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_lblDAC_8)
        Me.m_lblDAC_Min_1.Name = "m_lblDAC_Min_1"
        Me.m_lblDAC_Min_1.Location = New System.Drawing.Point(198, 48)
        Me.m_lblDAC_Min_1.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_lblDAC_Min_1)
        Me.m_lblDAC_Max_1.Name = "m_lblDAC_Max_1"
        Me.m_lblDAC_Max_1.Location = New System.Drawing.Point(198, 74)
        Me.m_lblDAC_Max_1.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_lblDAC_Max_1)
        Me.m_btnDAC_Imposta_1.Name = "m_btnDAC_Imposta_1"
        Me.m_btnDAC_Imposta_1.Location = New System.Drawing.Point(198, 100)
        Me.m_btnDAC_Imposta_1.Size = New System.Drawing.Size(170, 26)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_btnDAC_Imposta_1)
        Me.m_lblDAC_Min_2.Name = "m_lblDAC_Min_2"
        Me.m_lblDAC_Min_2.Location = New System.Drawing.Point(198, 132)
        Me.m_lblDAC_Min_2.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_lblDAC_Min_2)
        Me.m_lblDAC_Max_2.Name = "m_lblDAC_Max_2"
        Me.m_lblDAC_Max_2.Location = New System.Drawing.Point(198, 158)
        Me.m_lblDAC_Max_2.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_lblDAC_Max_2)
        Me.m_btnDAC_Imposta_2.Name = "m_btnDAC_Imposta_2"
        Me.m_btnDAC_Imposta_2.Location = New System.Drawing.Point(388, 22)
        Me.m_btnDAC_Imposta_2.Size = New System.Drawing.Size(170, 26)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_btnDAC_Imposta_2)
        Me.m_lblDAC_Min_3.Name = "m_lblDAC_Min_3"
        Me.m_lblDAC_Min_3.Location = New System.Drawing.Point(388, 54)
        Me.m_lblDAC_Min_3.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_lblDAC_Min_3)
        Me.m_lblDAC_Max_3.Name = "m_lblDAC_Max_3"
        Me.m_lblDAC_Max_3.Location = New System.Drawing.Point(388, 80)
        Me.m_lblDAC_Max_3.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_lblDAC_Max_3)
        Me.m_btnDAC_Imposta_3.Name = "m_btnDAC_Imposta_3"
        Me.m_btnDAC_Imposta_3.Location = New System.Drawing.Point(388, 106)
        Me.m_btnDAC_Imposta_3.Size = New System.Drawing.Size(170, 26)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_btnDAC_Imposta_3)
        Me.m_lblDAC_Min_4.Name = "m_lblDAC_Min_4"
        Me.m_lblDAC_Min_4.Location = New System.Drawing.Point(388, 138)
        Me.m_lblDAC_Min_4.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_lblDAC_Min_4)
        Me.m_lblDAC_Max_4.Name = "m_lblDAC_Max_4"
        Me.m_lblDAC_Max_4.Location = New System.Drawing.Point(388, 164)
        Me.m_lblDAC_Max_4.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_lblDAC_Max_4)
        Me.m_btnDAC_Imposta_4.Name = "m_btnDAC_Imposta_4"
        Me.m_btnDAC_Imposta_4.Location = New System.Drawing.Point(578, 22)
        Me.m_btnDAC_Imposta_4.Size = New System.Drawing.Size(170, 26)
        Me.m_grpDAC_Uscite.Controls.Add(Me.m_btnDAC_Imposta_4)
        Me.m_pnlDebug.Name = "m_pnlDebug"
        Me.m_pnlDebug.Location = New System.Drawing.Point(12, 68)
        Me.m_pnlDebug.Size = New System.Drawing.Size(1000, 560)
        Me.m_pnlDebug.AutoScroll = True
        Me.Controls.Add(Me.m_pnlDebug)
        Me.m_grpDEBUG_Uscite.Name = "m_grpDEBUG_Uscite"
        Me.m_grpDEBUG_Uscite.Location = New System.Drawing.Point(8, 8)
        Me.m_grpDEBUG_Uscite.Size = New System.Drawing.Size(906, 248)
        Me.m_pnlDebug.Controls.Add(Me.m_grpDEBUG_Uscite)
        Me.m_rdb1_On.Name = "m_rdb1_On"
        Me.m_rdb1_On.Location = New System.Drawing.Point(8, 22)
        Me.m_rdb1_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb1_On)
        Me.m_rdb1_Off.Name = "m_rdb1_Off"
        Me.m_rdb1_Off.Location = New System.Drawing.Point(8, 50)
        Me.m_rdb1_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb1_Off)
        Me.m_rdb2_On.Name = "m_rdb2_On"
        Me.m_rdb2_On.Location = New System.Drawing.Point(8, 78)
        Me.m_rdb2_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb2_On)
        Me.m_rdb2_Off.Name = "m_rdb2_Off"
        Me.m_rdb2_Off.Location = New System.Drawing.Point(8, 106)
        Me.m_rdb2_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb2_Off)
        Me.m_rdb3_On.Name = "m_rdb3_On"
        Me.m_rdb3_On.Location = New System.Drawing.Point(8, 134)
        Me.m_rdb3_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb3_On)
        Me.m_rdb3_Off.Name = "m_rdb3_Off"
        Me.m_rdb3_Off.Location = New System.Drawing.Point(8, 162)
        Me.m_rdb3_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb3_Off)
        Me.m_rdb4_On.Name = "m_rdb4_On"
        Me.m_rdb4_On.Location = New System.Drawing.Point(8, 190)
        Me.m_rdb4_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb4_On)
        Me.m_rdb4_Off.Name = "m_rdb4_Off"
        Me.m_rdb4_Off.Location = New System.Drawing.Point(8, 218)
        Me.m_rdb4_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb4_Off)
        Me.m_rdb5_On.Name = "m_rdb5_On"
        Me.m_rdb5_On.Location = New System.Drawing.Point(188, 22)
        Me.m_rdb5_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb5_On)
        Me.m_rdb5_Off.Name = "m_rdb5_Off"
        Me.m_rdb5_Off.Location = New System.Drawing.Point(188, 50)
        Me.m_rdb5_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb5_Off)
        Me.m_rdb6_On.Name = "m_rdb6_On"
        Me.m_rdb6_On.Location = New System.Drawing.Point(188, 78)
        Me.m_rdb6_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb6_On)
        Me.m_rdb6_Off.Name = "m_rdb6_Off"
        Me.m_rdb6_Off.Location = New System.Drawing.Point(188, 106)
        Me.m_rdb6_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb6_Off)
        Me.m_rdb7_On.Name = "m_rdb7_On"
        Me.m_rdb7_On.Location = New System.Drawing.Point(188, 134)
        Me.m_rdb7_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb7_On)
        Me.m_rdb7_Off.Name = "m_rdb7_Off"
        Me.m_rdb7_Off.Location = New System.Drawing.Point(188, 162)
        Me.m_rdb7_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb7_Off)
        Me.m_rdb8_On.Name = "m_rdb8_On"
        Me.m_rdb8_On.Location = New System.Drawing.Point(188, 190)
        Me.m_rdb8_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb8_On)
        Me.m_rdb8_Off.Name = "m_rdb8_Off"
        Me.m_rdb8_Off.Location = New System.Drawing.Point(188, 218)
        Me.m_rdb8_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb8_Off)
        Me.m_rdb9_On.Name = "m_rdb9_On"
        Me.m_rdb9_On.Location = New System.Drawing.Point(368, 22)
        Me.m_rdb9_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb9_On)
        Me.m_rdb9_Off.Name = "m_rdb9_Off"
        Me.m_rdb9_Off.Location = New System.Drawing.Point(368, 50)
        Me.m_rdb9_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb9_Off)
        Me.m_rdb10_On.Name = "m_rdb10_On"
        Me.m_rdb10_On.Location = New System.Drawing.Point(368, 78)
        Me.m_rdb10_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb10_On)
        Me.m_rdb10_Off.Name = "m_rdb10_Off"
        Me.m_rdb10_Off.Location = New System.Drawing.Point(368, 106)
        Me.m_rdb10_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb10_Off)
        Me.m_rdb11_On.Name = "m_rdb11_On"
        Me.m_rdb11_On.Location = New System.Drawing.Point(368, 134)
        Me.m_rdb11_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb11_On)
        Me.m_rdb11_Off.Name = "m_rdb11_Off"
        Me.m_rdb11_Off.Location = New System.Drawing.Point(368, 162)
        Me.m_rdb11_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb11_Off)
        Me.m_rdb12_On.Name = "m_rdb12_On"
        Me.m_rdb12_On.Location = New System.Drawing.Point(368, 190)
        Me.m_rdb12_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb12_On)
        Me.m_rdb12_Off.Name = "m_rdb12_Off"
        Me.m_rdb12_Off.Location = New System.Drawing.Point(368, 218)
        Me.m_rdb12_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb12_Off)
        Me.m_rdb13_On.Name = "m_rdb13_On"
        Me.m_rdb13_On.Location = New System.Drawing.Point(548, 22)
        Me.m_rdb13_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb13_On)
        Me.m_rdb13_Off.Name = "m_rdb13_Off"
        Me.m_rdb13_Off.Location = New System.Drawing.Point(548, 50)
        Me.m_rdb13_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb13_Off)
        Me.m_rdb14_On.Name = "m_rdb14_On"
        Me.m_rdb14_On.Location = New System.Drawing.Point(548, 78)
        Me.m_rdb14_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb14_On)
        Me.m_rdb14_Off.Name = "m_rdb14_Off"
        Me.m_rdb14_Off.Location = New System.Drawing.Point(548, 106)
        Me.m_rdb14_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb14_Off)
        Me.m_rdb15_On.Name = "m_rdb15_On"
        Me.m_rdb15_On.Location = New System.Drawing.Point(548, 134)
        Me.m_rdb15_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb15_On)
        Me.m_rdb15_Off.Name = "m_rdb15_Off"
        Me.m_rdb15_Off.Location = New System.Drawing.Point(548, 162)
        Me.m_rdb15_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb15_Off)
        Me.m_rdb16_On.Name = "m_rdb16_On"
        Me.m_rdb16_On.Location = New System.Drawing.Point(548, 190)
        Me.m_rdb16_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb16_On)
        Me.m_rdb16_Off.Name = "m_rdb16_Off"
        Me.m_rdb16_Off.Location = New System.Drawing.Point(548, 218)
        Me.m_rdb16_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb16_Off)
        Me.m_rdb17_On.Name = "m_rdb17_On"
        Me.m_rdb17_On.Location = New System.Drawing.Point(728, 22)
        Me.m_rdb17_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb17_On)
        Me.m_rdb17_Off.Name = "m_rdb17_Off"
        Me.m_rdb17_Off.Location = New System.Drawing.Point(728, 50)
        Me.m_rdb17_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb17_Off)
        Me.m_rdb18_On.Name = "m_rdb18_On"
        Me.m_rdb18_On.Location = New System.Drawing.Point(728, 78)
        Me.m_rdb18_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb18_On)
        Me.m_rdb18_Off.Name = "m_rdb18_Off"
        Me.m_rdb18_Off.Location = New System.Drawing.Point(728, 106)
        Me.m_rdb18_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb18_Off)
        Me.m_rdb19_On.Name = "m_rdb19_On"
        Me.m_rdb19_On.Location = New System.Drawing.Point(728, 134)
        Me.m_rdb19_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb19_On)
        Me.m_rdb19_Off.Name = "m_rdb19_Off"
        Me.m_rdb19_Off.Location = New System.Drawing.Point(728, 162)
        Me.m_rdb19_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb19_Off)
        Me.m_rdb20_On.Name = "m_rdb20_On"
        Me.m_rdb20_On.Location = New System.Drawing.Point(728, 190)
        Me.m_rdb20_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb20_On)
        Me.m_rdb20_Off.Name = "m_rdb20_Off"
        Me.m_rdb20_Off.Location = New System.Drawing.Point(728, 218)
        Me.m_rdb20_Off.Size = New System.Drawing.Size(170, 22)
        Me.m_grpDEBUG_Uscite.Controls.Add(Me.m_rdb20_Off)
        Me.m_grpDEBUG_Ingressi.Name = "m_grpDEBUG_Ingressi"
        Me.m_grpDEBUG_Ingressi.Location = New System.Drawing.Point(8, 262)
        Me.m_grpDEBUG_Ingressi.Size = New System.Drawing.Size(200, 60)
        Me.m_pnlDebug.Controls.Add(Me.m_grpDEBUG_Ingressi)
        Me.m_grpDEBUG_Analogici.Name = "m_grpDEBUG_Analogici"
        Me.m_grpDEBUG_Analogici.Location = New System.Drawing.Point(924, 8)
        Me.m_grpDEBUG_Analogici.Size = New System.Drawing.Size(576, 284)
        Me.m_pnlDebug.Controls.Add(Me.m_grpDEBUG_Analogici)
        Me.m_lblINA_Titolo.Name = "m_lblINA_Titolo"
        Me.m_lblINA_Titolo.Location = New System.Drawing.Point(8, 22)
        Me.m_lblINA_Titolo.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_Titolo)
        Me.m_lblINA_1.Name = "m_lblINA_1"
        Me.m_lblINA_1.Location = New System.Drawing.Point(8, 48)
        Me.m_lblINA_1.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_1)
        Me.m_lblINA_2.Name = "m_lblINA_2"
        Me.m_lblINA_2.Location = New System.Drawing.Point(8, 74)
        Me.m_lblINA_2.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_2)
        Me.m_lblINA_3.Name = "m_lblINA_3"
        Me.m_lblINA_3.Location = New System.Drawing.Point(8, 100)
        Me.m_lblINA_3.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_3)
        Me.m_lblINA_4.Name = "m_lblINA_4"
        Me.m_lblINA_4.Location = New System.Drawing.Point(8, 126)
        Me.m_lblINA_4.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_4)
        Me.m_lblINA_5.Name = "m_lblINA_5"
        Me.m_lblINA_5.Location = New System.Drawing.Point(8, 152)
        Me.m_lblINA_5.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_5)
        Me.m_lblINA_6.Name = "m_lblINA_6"
        Me.m_lblINA_6.Location = New System.Drawing.Point(8, 178)
        Me.m_lblINA_6.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_6)
        Me.m_lblINA_7.Name = "m_lblINA_7"
        Me.m_lblINA_7.Location = New System.Drawing.Point(8, 204)
        Me.m_lblINA_7.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_7)
        Me.m_lblINA_8.Name = "m_lblINA_8"
        Me.m_lblINA_8.Location = New System.Drawing.Point(8, 230)
        Me.m_lblINA_8.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_8)
        Me.m_lblINA_9.Name = "m_lblINA_9"
        Me.m_lblINA_9.Location = New System.Drawing.Point(8, 256)
        Me.m_lblINA_9.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_9)
        Me.m_lblINA_10.Name = "m_lblINA_10"
        Me.m_lblINA_10.Location = New System.Drawing.Point(198, 22)
        Me.m_lblINA_10.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_10)
        Me.m_lblINA_11.Name = "m_lblINA_11"
        Me.m_lblINA_11.Location = New System.Drawing.Point(198, 48)
        Me.m_lblINA_11.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_11)
        Me.m_lblINA_12.Name = "m_lblINA_12"
        Me.m_lblINA_12.Location = New System.Drawing.Point(198, 74)
        Me.m_lblINA_12.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_12)
        Me.m_lblINA_13.Name = "m_lblINA_13"
        Me.m_lblINA_13.Location = New System.Drawing.Point(198, 100)
        Me.m_lblINA_13.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_13)
        Me.m_lblINA_14.Name = "m_lblINA_14"
        Me.m_lblINA_14.Location = New System.Drawing.Point(198, 126)
        Me.m_lblINA_14.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_14)
        Me.m_lblINA_15.Name = "m_lblINA_15"
        Me.m_lblINA_15.Location = New System.Drawing.Point(198, 152)
        Me.m_lblINA_15.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_15)
        Me.m_lblINA_16.Name = "m_lblINA_16"
        Me.m_lblINA_16.Location = New System.Drawing.Point(198, 178)
        Me.m_lblINA_16.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_16)
        Me.m_lblINA_17.Name = "m_lblINA_17"
        Me.m_lblINA_17.Location = New System.Drawing.Point(198, 204)
        Me.m_lblINA_17.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_17)
        Me.m_lblINA_18.Name = "m_lblINA_18"
        Me.m_lblINA_18.Location = New System.Drawing.Point(198, 230)
        Me.m_lblINA_18.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_18)
        Me.m_lblINA_19.Name = "m_lblINA_19"
        Me.m_lblINA_19.Location = New System.Drawing.Point(198, 256)
        Me.m_lblINA_19.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_19)
        Me.m_lblINA_20.Name = "m_lblINA_20"
        Me.m_lblINA_20.Location = New System.Drawing.Point(388, 22)
        Me.m_lblINA_20.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_20)
        Me.m_lblINA_21.Name = "m_lblINA_21"
        Me.m_lblINA_21.Location = New System.Drawing.Point(388, 48)
        Me.m_lblINA_21.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_21)
        Me.m_lblINA_22.Name = "m_lblINA_22"
        Me.m_lblINA_22.Location = New System.Drawing.Point(388, 74)
        Me.m_lblINA_22.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_22)
        Me.m_lblINA_23.Name = "m_lblINA_23"
        Me.m_lblINA_23.Location = New System.Drawing.Point(388, 100)
        Me.m_lblINA_23.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_23)
        Me.m_lblINA_24.Name = "m_lblINA_24"
        Me.m_lblINA_24.Location = New System.Drawing.Point(388, 126)
        Me.m_lblINA_24.Size = New System.Drawing.Size(180, 20)
        Me.m_grpDEBUG_Analogici.Controls.Add(Me.m_lblINA_24)
        Me.m_pnlScheduler.Name = "m_pnlScheduler"
        Me.m_pnlScheduler.Location = New System.Drawing.Point(12, 68)
        Me.m_pnlScheduler.Size = New System.Drawing.Size(1000, 560)
        Me.m_pnlScheduler.AutoScroll = True
        Me.Controls.Add(Me.m_pnlScheduler)
        Me.m_lblSCHEDULER_Titolo.Name = "m_lblSCHEDULER_Titolo"
        Me.m_lblSCHEDULER_Titolo.Location = New System.Drawing.Point(8, 8)
        Me.m_lblSCHEDULER_Titolo.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlScheduler.Controls.Add(Me.m_lblSCHEDULER_Titolo)
        Me.m_grpSCHEDULER_EventA.Name = "m_grpSCHEDULER_EventA"
        Me.m_grpSCHEDULER_EventA.Location = New System.Drawing.Point(8, 34)
        Me.m_grpSCHEDULER_EventA.Size = New System.Drawing.Size(196, 182)
        Me.m_pnlScheduler.Controls.Add(Me.m_grpSCHEDULER_EventA)
        Me.m_lblSCHEDULER_IngressoA.Name = "m_lblSCHEDULER_IngressoA"
        Me.m_lblSCHEDULER_IngressoA.Location = New System.Drawing.Point(8, 22)
        Me.m_lblSCHEDULER_IngressoA.Size = New System.Drawing.Size(180, 20)
        Me.m_grpSCHEDULER_EventA.Controls.Add(Me.m_lblSCHEDULER_IngressoA)
        Me.m_cmbSCHEDULER_subEventIngresso.Name = "m_cmbSCHEDULER_subEventIngresso"
        Me.m_cmbSCHEDULER_subEventIngresso.Location = New System.Drawing.Point(8, 48)
        Me.m_cmbSCHEDULER_subEventIngresso.Size = New System.Drawing.Size(180, 21)
        Me.m_cmbSCHEDULER_subEventIngresso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.m_grpSCHEDULER_EventA.Controls.Add(Me.m_cmbSCHEDULER_subEventIngresso)
        Me.m_lblSCHEDULER_AzioneA.Name = "m_lblSCHEDULER_AzioneA"
        Me.m_lblSCHEDULER_AzioneA.Location = New System.Drawing.Point(8, 75)
        Me.m_lblSCHEDULER_AzioneA.Size = New System.Drawing.Size(180, 20)
        Me.m_grpSCHEDULER_EventA.Controls.Add(Me.m_lblSCHEDULER_AzioneA)
        Me.m_cmbSCHEDULER_subAzione.Name = "m_cmbSCHEDULER_subAzione"
        Me.m_cmbSCHEDULER_subAzione.Location = New System.Drawing.Point(8, 101)
        Me.m_cmbSCHEDULER_subAzione.Size = New System.Drawing.Size(180, 21)
        Me.m_cmbSCHEDULER_subAzione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.m_grpSCHEDULER_EventA.Controls.Add(Me.m_cmbSCHEDULER_subAzione)
        Me.m_lblSCHEDULER_SecondiA.Name = "m_lblSCHEDULER_SecondiA"
        Me.m_lblSCHEDULER_SecondiA.Location = New System.Drawing.Point(8, 128)
        Me.m_lblSCHEDULER_SecondiA.Size = New System.Drawing.Size(180, 20)
        Me.m_grpSCHEDULER_EventA.Controls.Add(Me.m_lblSCHEDULER_SecondiA)
        Me.m_nudSCHEDULER_Secondi.Name = "m_nudSCHEDULER_Secondi"
        Me.m_nudSCHEDULER_Secondi.Location = New System.Drawing.Point(8, 154)
        Me.m_nudSCHEDULER_Secondi.Size = New System.Drawing.Size(90, 20)
        Me.m_nudSCHEDULER_Secondi.Maximum = 3600
        Me.m_grpSCHEDULER_EventA.Controls.Add(Me.m_nudSCHEDULER_Secondi)
        Me.m_grpSCHEDULER_EventB.Name = "m_grpSCHEDULER_EventB"
        Me.m_grpSCHEDULER_EventB.Location = New System.Drawing.Point(8, 222)
        Me.m_grpSCHEDULER_EventB.Size = New System.Drawing.Size(196, 182)
        Me.m_pnlScheduler.Controls.Add(Me.m_grpSCHEDULER_EventB)
        Me.m_lblSCHEDULER_IngressoB.Name = "m_lblSCHEDULER_IngressoB"
        Me.m_lblSCHEDULER_IngressoB.Location = New System.Drawing.Point(8, 22)
        Me.m_lblSCHEDULER_IngressoB.Size = New System.Drawing.Size(180, 20)
        Me.m_grpSCHEDULER_EventB.Controls.Add(Me.m_lblSCHEDULER_IngressoB)
        Me.m_cmbTRACE_subEventIngresso.Name = "m_cmbTRACE_subEventIngresso"
        Me.m_cmbTRACE_subEventIngresso.Location = New System.Drawing.Point(8, 48)
        Me.m_cmbTRACE_subEventIngresso.Size = New System.Drawing.Size(180, 21)
        Me.m_cmbTRACE_subEventIngresso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.m_grpSCHEDULER_EventB.Controls.Add(Me.m_cmbTRACE_subEventIngresso)
        Me.m_lblSCHEDULER_AzioneB.Name = "m_lblSCHEDULER_AzioneB"
        Me.m_lblSCHEDULER_AzioneB.Location = New System.Drawing.Point(8, 75)
        Me.m_lblSCHEDULER_AzioneB.Size = New System.Drawing.Size(180, 20)
        Me.m_grpSCHEDULER_EventB.Controls.Add(Me.m_lblSCHEDULER_AzioneB)
        Me.m_cmbTRACESubAzione.Name = "m_cmbTRACESubAzione"
        Me.m_cmbTRACESubAzione.Location = New System.Drawing.Point(8, 101)
        Me.m_cmbTRACESubAzione.Size = New System.Drawing.Size(180, 21)
        Me.m_cmbTRACESubAzione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.m_grpSCHEDULER_EventB.Controls.Add(Me.m_cmbTRACESubAzione)
        Me.m_lblSCHEDULER_SecondiB.Name = "m_lblSCHEDULER_SecondiB"
        Me.m_lblSCHEDULER_SecondiB.Location = New System.Drawing.Point(8, 128)
        Me.m_lblSCHEDULER_SecondiB.Size = New System.Drawing.Size(180, 20)
        Me.m_grpSCHEDULER_EventB.Controls.Add(Me.m_lblSCHEDULER_SecondiB)
        Me.m_nudTRACESecondi.Name = "m_nudTRACESecondi"
        Me.m_nudTRACESecondi.Location = New System.Drawing.Point(8, 154)
        Me.m_nudTRACESecondi.Size = New System.Drawing.Size(90, 20)
        Me.m_nudTRACESecondi.Maximum = 3600
        Me.m_grpSCHEDULER_EventB.Controls.Add(Me.m_nudTRACESecondi)
        Me.m_lblSCHEDULER_INP_1.Name = "m_lblSCHEDULER_INP_1"
        Me.m_lblSCHEDULER_INP_1.Location = New System.Drawing.Point(8, 410)
        Me.m_lblSCHEDULER_INP_1.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlScheduler.Controls.Add(Me.m_lblSCHEDULER_INP_1)
        Me.m_lblSCHEDULER_INP_2.Name = "m_lblSCHEDULER_INP_2"
        Me.m_lblSCHEDULER_INP_2.Location = New System.Drawing.Point(8, 436)
        Me.m_lblSCHEDULER_INP_2.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlScheduler.Controls.Add(Me.m_lblSCHEDULER_INP_2)
        Me.m_lblSCHEDULER_INP_3.Name = "m_lblSCHEDULER_INP_3"
        Me.m_lblSCHEDULER_INP_3.Location = New System.Drawing.Point(8, 462)
        Me.m_lblSCHEDULER_INP_3.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlScheduler.Controls.Add(Me.m_lblSCHEDULER_INP_3)
        Me.m_lblSCHEDULER_INP_4.Name = "m_lblSCHEDULER_INP_4"
        Me.m_lblSCHEDULER_INP_4.Location = New System.Drawing.Point(8, 488)
        Me.m_lblSCHEDULER_INP_4.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlScheduler.Controls.Add(Me.m_lblSCHEDULER_INP_4)
        Me.m_lblSCHEDULER_INP_5.Name = "m_lblSCHEDULER_INP_5"
        Me.m_lblSCHEDULER_INP_5.Location = New System.Drawing.Point(214, 8)
        Me.m_lblSCHEDULER_INP_5.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlScheduler.Controls.Add(Me.m_lblSCHEDULER_INP_5)
        Me.m_lblSCHEDULER_INP_6.Name = "m_lblSCHEDULER_INP_6"
        Me.m_lblSCHEDULER_INP_6.Location = New System.Drawing.Point(214, 34)
        Me.m_lblSCHEDULER_INP_6.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlScheduler.Controls.Add(Me.m_lblSCHEDULER_INP_6)
        Me.m_lblSCHEDULER_INP_7.Name = "m_lblSCHEDULER_INP_7"
        Me.m_lblSCHEDULER_INP_7.Location = New System.Drawing.Point(214, 60)
        Me.m_lblSCHEDULER_INP_7.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlScheduler.Controls.Add(Me.m_lblSCHEDULER_INP_7)
        Me.m_lblSCHEDULER_INP_8.Name = "m_lblSCHEDULER_INP_8"
        Me.m_lblSCHEDULER_INP_8.Location = New System.Drawing.Point(214, 86)
        Me.m_lblSCHEDULER_INP_8.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlScheduler.Controls.Add(Me.m_lblSCHEDULER_INP_8)
        Me.m_lblSCHEDULER_INP_9.Name = "m_lblSCHEDULER_INP_9"
        Me.m_lblSCHEDULER_INP_9.Location = New System.Drawing.Point(214, 112)
        Me.m_lblSCHEDULER_INP_9.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlScheduler.Controls.Add(Me.m_lblSCHEDULER_INP_9)
        Me.m_lblSCHEDULER_INP_10.Name = "m_lblSCHEDULER_INP_10"
        Me.m_lblSCHEDULER_INP_10.Location = New System.Drawing.Point(214, 138)
        Me.m_lblSCHEDULER_INP_10.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlScheduler.Controls.Add(Me.m_lblSCHEDULER_INP_10)
        Me.m_lblSCHEDULER_INP_11.Name = "m_lblSCHEDULER_INP_11"
        Me.m_lblSCHEDULER_INP_11.Location = New System.Drawing.Point(214, 164)
        Me.m_lblSCHEDULER_INP_11.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlScheduler.Controls.Add(Me.m_lblSCHEDULER_INP_11)
        Me.m_lblSCHEDULER_INP_12.Name = "m_lblSCHEDULER_INP_12"
        Me.m_lblSCHEDULER_INP_12.Location = New System.Drawing.Point(214, 190)
        Me.m_lblSCHEDULER_INP_12.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlScheduler.Controls.Add(Me.m_lblSCHEDULER_INP_12)
        Me.m_lblSCHEDULER_INP_13.Name = "m_lblSCHEDULER_INP_13"
        Me.m_lblSCHEDULER_INP_13.Location = New System.Drawing.Point(214, 216)
        Me.m_lblSCHEDULER_INP_13.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlScheduler.Controls.Add(Me.m_lblSCHEDULER_INP_13)
        Me.m_lblSCHEDULER_INP_14.Name = "m_lblSCHEDULER_INP_14"
        Me.m_lblSCHEDULER_INP_14.Location = New System.Drawing.Point(214, 242)
        Me.m_lblSCHEDULER_INP_14.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlScheduler.Controls.Add(Me.m_lblSCHEDULER_INP_14)
        Me.m_lblSCHEDULER_INP_15.Name = "m_lblSCHEDULER_INP_15"
        Me.m_lblSCHEDULER_INP_15.Location = New System.Drawing.Point(214, 268)
        Me.m_lblSCHEDULER_INP_15.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlScheduler.Controls.Add(Me.m_lblSCHEDULER_INP_15)
        Me.m_lblSCHEDULER_INP_16.Name = "m_lblSCHEDULER_INP_16"
        Me.m_lblSCHEDULER_INP_16.Location = New System.Drawing.Point(214, 294)
        Me.m_lblSCHEDULER_INP_16.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlScheduler.Controls.Add(Me.m_lblSCHEDULER_INP_16)
        Me.m_pnlTrace.Name = "m_pnlTrace"
        Me.m_pnlTrace.Location = New System.Drawing.Point(12, 68)
        Me.m_pnlTrace.Size = New System.Drawing.Size(1000, 560)
        Me.m_pnlTrace.AutoScroll = True
        Me.Controls.Add(Me.m_pnlTrace)
        Me.m_lblTRACE_Titolo.Name = "m_lblTRACE_Titolo"
        Me.m_lblTRACE_Titolo.Location = New System.Drawing.Point(8, 8)
        Me.m_lblTRACE_Titolo.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACE_Titolo)
        Me.m_rtbTRACE.Name = "m_rtbTRACE"
        Me.m_rtbTRACE.Location = New System.Drawing.Point(8, 34)
        Me.m_rtbTRACE.Size = New System.Drawing.Size(640, 360)
        Me.m_pnlTrace.Controls.Add(Me.m_rtbTRACE)
        Me.m_lblTRACETraceZoom.Name = "m_lblTRACETraceZoom"
        Me.m_lblTRACETraceZoom.Location = New System.Drawing.Point(8, 400)
        Me.m_lblTRACETraceZoom.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACETraceZoom)
        Me.m_tbTRACEZoomGuiTrace.Name = "m_tbTRACEZoomGuiTrace"
        Me.m_tbTRACEZoomGuiTrace.Location = New System.Drawing.Point(8, 426)
        Me.m_tbTRACEZoomGuiTrace.Size = New System.Drawing.Size(180, 45)
        Me.m_tbTRACEZoomGuiTrace.Maximum = 100
        Me.m_pnlTrace.Controls.Add(Me.m_tbTRACEZoomGuiTrace)
        Me.m_btnTRACE_HighLight.Name = "m_btnTRACE_HighLight"
        Me.m_btnTRACE_HighLight.Location = New System.Drawing.Point(8, 477)
        Me.m_btnTRACE_HighLight.Size = New System.Drawing.Size(170, 26)
        Me.m_pnlTrace.Controls.Add(Me.m_btnTRACE_HighLight)
        Me.m_chkPOPUPTRACE_DebugSpam.Name = "m_chkPOPUPTRACE_DebugSpam"
        Me.m_chkPOPUPTRACE_DebugSpam.Location = New System.Drawing.Point(658, 8)
        Me.m_chkPOPUPTRACE_DebugSpam.Size = New System.Drawing.Size(180, 22)
        Me.m_pnlTrace.Controls.Add(Me.m_chkPOPUPTRACE_DebugSpam)
        Me.m_lblTRACE_INP_1.Name = "m_lblTRACE_INP_1"
        Me.m_lblTRACE_INP_1.Location = New System.Drawing.Point(658, 36)
        Me.m_lblTRACE_INP_1.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACE_INP_1)
        Me.m_lblTRACE_INP_2.Name = "m_lblTRACE_INP_2"
        Me.m_lblTRACE_INP_2.Location = New System.Drawing.Point(658, 62)
        Me.m_lblTRACE_INP_2.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACE_INP_2)
        Me.m_lblTRACE_INP_3.Name = "m_lblTRACE_INP_3"
        Me.m_lblTRACE_INP_3.Location = New System.Drawing.Point(658, 88)
        Me.m_lblTRACE_INP_3.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACE_INP_3)
        Me.m_lblTRACE_INP_4.Name = "m_lblTRACE_INP_4"
        Me.m_lblTRACE_INP_4.Location = New System.Drawing.Point(658, 114)
        Me.m_lblTRACE_INP_4.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACE_INP_4)
        Me.m_lblTRACE_INP_5.Name = "m_lblTRACE_INP_5"
        Me.m_lblTRACE_INP_5.Location = New System.Drawing.Point(658, 140)
        Me.m_lblTRACE_INP_5.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACE_INP_5)
        Me.m_lblTRACE_INP_6.Name = "m_lblTRACE_INP_6"
        Me.m_lblTRACE_INP_6.Location = New System.Drawing.Point(658, 166)
        Me.m_lblTRACE_INP_6.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACE_INP_6)
        Me.m_lblTRACE_INP_7.Name = "m_lblTRACE_INP_7"
        Me.m_lblTRACE_INP_7.Location = New System.Drawing.Point(658, 192)
        Me.m_lblTRACE_INP_7.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACE_INP_7)
        Me.m_lblTRACE_INP_8.Name = "m_lblTRACE_INP_8"
        Me.m_lblTRACE_INP_8.Location = New System.Drawing.Point(658, 218)
        Me.m_lblTRACE_INP_8.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACE_INP_8)
        Me.m_lblTRACE_INP_9.Name = "m_lblTRACE_INP_9"
        Me.m_lblTRACE_INP_9.Location = New System.Drawing.Point(658, 244)
        Me.m_lblTRACE_INP_9.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACE_INP_9)
        Me.m_lblTRACE_INP_10.Name = "m_lblTRACE_INP_10"
        Me.m_lblTRACE_INP_10.Location = New System.Drawing.Point(658, 270)
        Me.m_lblTRACE_INP_10.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACE_INP_10)
        Me.m_lblTRACE_INP_11.Name = "m_lblTRACE_INP_11"
        Me.m_lblTRACE_INP_11.Location = New System.Drawing.Point(658, 296)
        Me.m_lblTRACE_INP_11.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACE_INP_11)
        Me.m_lblTRACE_INP_12.Name = "m_lblTRACE_INP_12"
        Me.m_lblTRACE_INP_12.Location = New System.Drawing.Point(658, 322)
        Me.m_lblTRACE_INP_12.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACE_INP_12)
        Me.m_lblTRACE_INP_13.Name = "m_lblTRACE_INP_13"
        Me.m_lblTRACE_INP_13.Location = New System.Drawing.Point(658, 348)
        Me.m_lblTRACE_INP_13.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACE_INP_13)
        Me.m_lblTRACE_INP_14.Name = "m_lblTRACE_INP_14"
        Me.m_lblTRACE_INP_14.Location = New System.Drawing.Point(658, 374)
        Me.m_lblTRACE_INP_14.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACE_INP_14)
        Me.m_lblTRACE_INP_15.Name = "m_lblTRACE_INP_15"
        Me.m_lblTRACE_INP_15.Location = New System.Drawing.Point(658, 400)
        Me.m_lblTRACE_INP_15.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACE_INP_15)
        Me.m_lblTRACE_INP_16.Name = "m_lblTRACE_INP_16"
        Me.m_lblTRACE_INP_16.Location = New System.Drawing.Point(658, 426)
        Me.m_lblTRACE_INP_16.Size = New System.Drawing.Size(180, 20)
        Me.m_pnlTrace.Controls.Add(Me.m_lblTRACE_INP_16)
        Me.m_pnlTele.Name = "m_pnlTele"
        Me.m_pnlTele.Location = New System.Drawing.Point(12, 68)
        Me.m_pnlTele.Size = New System.Drawing.Size(1000, 560)
        Me.m_pnlTele.AutoScroll = True
        Me.Controls.Add(Me.m_pnlTele)
        Me.m_pnlTest.Name = "m_pnlTest"
        Me.m_pnlTest.Location = New System.Drawing.Point(12, 68)
        Me.m_pnlTest.Size = New System.Drawing.Size(1000, 560)
        Me.m_pnlTest.AutoScroll = True
        Me.Controls.Add(Me.m_pnlTest)
        Me.m_grpTEST_Uscite.Name = "m_grpTEST_Uscite"
        Me.m_grpTEST_Uscite.Location = New System.Drawing.Point(8, 8)
        Me.m_grpTEST_Uscite.Size = New System.Drawing.Size(200, 60)
        Me.m_pnlTest.Controls.Add(Me.m_grpTEST_Uscite)
        Me.m_grpTEST_TutteUscite.Name = "m_grpTEST_TutteUscite"
        Me.m_grpTEST_TutteUscite.Location = New System.Drawing.Point(8, 74)
        Me.m_grpTEST_TutteUscite.Size = New System.Drawing.Size(200, 60)
        Me.m_pnlTest.Controls.Add(Me.m_grpTEST_TutteUscite)
        Me.m_grpTEST_TuttiIngressi.Name = "m_grpTEST_TuttiIngressi"
        Me.m_grpTEST_TuttiIngressi.Location = New System.Drawing.Point(8, 140)
        Me.m_grpTEST_TuttiIngressi.Size = New System.Drawing.Size(200, 60)
        Me.m_pnlTest.Controls.Add(Me.m_grpTEST_TuttiIngressi)
        Me.m_pnlTest2.Name = "m_pnlTest2"
        Me.m_pnlTest2.Location = New System.Drawing.Point(8, 206)
        Me.m_pnlTest2.Size = New System.Drawing.Size(200, 60)
        Me.m_pnlTest2.AutoScroll = True
        Me.m_pnlTest.Controls.Add(Me.m_pnlTest2)
        Me.m_pnlImpostazioniVere.Name = "m_pnlImpostazioniVere"
        Me.m_pnlImpostazioniVere.Location = New System.Drawing.Point(12, 68)
        Me.m_pnlImpostazioniVere.Size = New System.Drawing.Size(1000, 560)
        Me.m_pnlImpostazioniVere.AutoScroll = True
        Me.Controls.Add(Me.m_pnlImpostazioniVere)
        Me.m_pnlMyHome.Name = "m_pnlMyHome"
        Me.m_pnlMyHome.Location = New System.Drawing.Point(12, 68)
        Me.m_pnlMyHome.Size = New System.Drawing.Size(1000, 560)
        Me.m_pnlMyHome.AutoScroll = True
        Me.Controls.Add(Me.m_pnlMyHome)
        Me.m_grpMYHOME_Uscite.Name = "m_grpMYHOME_Uscite"
        Me.m_grpMYHOME_Uscite.Location = New System.Drawing.Point(8, 8)
        Me.m_grpMYHOME_Uscite.Size = New System.Drawing.Size(546, 192)
        Me.m_pnlMyHome.Controls.Add(Me.m_grpMYHOME_Uscite)
        Me.m_rdbMYHOME1_On.Name = "m_rdbMYHOME1_On"
        Me.m_rdbMYHOME1_On.Location = New System.Drawing.Point(8, 22)
        Me.m_rdbMYHOME1_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpMYHOME_Uscite.Controls.Add(Me.m_rdbMYHOME1_On)
        Me.m_rdbMYHOME1_Impulso.Name = "m_rdbMYHOME1_Impulso"
        Me.m_rdbMYHOME1_Impulso.Location = New System.Drawing.Point(8, 50)
        Me.m_rdbMYHOME1_Impulso.Size = New System.Drawing.Size(170, 22)
        Me.m_grpMYHOME_Uscite.Controls.Add(Me.m_rdbMYHOME1_Impulso)
        Me.m_rdbMYHOME2_On.Name = "m_rdbMYHOME2_On"
        Me.m_rdbMYHOME2_On.Location = New System.Drawing.Point(8, 78)
        Me.m_rdbMYHOME2_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpMYHOME_Uscite.Controls.Add(Me.m_rdbMYHOME2_On)
        Me.m_rdbMYHOME2_Impulso.Name = "m_rdbMYHOME2_Impulso"
        Me.m_rdbMYHOME2_Impulso.Location = New System.Drawing.Point(8, 106)
        Me.m_rdbMYHOME2_Impulso.Size = New System.Drawing.Size(170, 22)
        Me.m_grpMYHOME_Uscite.Controls.Add(Me.m_rdbMYHOME2_Impulso)
        Me.m_rdbMYHOME3_On.Name = "m_rdbMYHOME3_On"
        Me.m_rdbMYHOME3_On.Location = New System.Drawing.Point(8, 134)
        Me.m_rdbMYHOME3_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpMYHOME_Uscite.Controls.Add(Me.m_rdbMYHOME3_On)
        Me.m_rdbMYHOME3_Impulso.Name = "m_rdbMYHOME3_Impulso"
        Me.m_rdbMYHOME3_Impulso.Location = New System.Drawing.Point(8, 162)
        Me.m_rdbMYHOME3_Impulso.Size = New System.Drawing.Size(170, 22)
        Me.m_grpMYHOME_Uscite.Controls.Add(Me.m_rdbMYHOME3_Impulso)
        Me.m_rdbMYHOME4_On.Name = "m_rdbMYHOME4_On"
        Me.m_rdbMYHOME4_On.Location = New System.Drawing.Point(188, 22)
        Me.m_rdbMYHOME4_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpMYHOME_Uscite.Controls.Add(Me.m_rdbMYHOME4_On)
        Me.m_rdbMYHOME4_Impulso.Name = "m_rdbMYHOME4_Impulso"
        Me.m_rdbMYHOME4_Impulso.Location = New System.Drawing.Point(188, 50)
        Me.m_rdbMYHOME4_Impulso.Size = New System.Drawing.Size(170, 22)
        Me.m_grpMYHOME_Uscite.Controls.Add(Me.m_rdbMYHOME4_Impulso)
        Me.m_rdbMYHOME5_On.Name = "m_rdbMYHOME5_On"
        Me.m_rdbMYHOME5_On.Location = New System.Drawing.Point(188, 78)
        Me.m_rdbMYHOME5_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpMYHOME_Uscite.Controls.Add(Me.m_rdbMYHOME5_On)
        Me.m_rdbMYHOME5_Impulso.Name = "m_rdbMYHOME5_Impulso"
        Me.m_rdbMYHOME5_Impulso.Location = New System.Drawing.Point(188, 106)
        Me.m_rdbMYHOME5_Impulso.Size = New System.Drawing.Size(170, 22)
        Me.m_grpMYHOME_Uscite.Controls.Add(Me.m_rdbMYHOME5_Impulso)
        Me.m_rdbMYHOME6_On.Name = "m_rdbMYHOME6_On"
        Me.m_rdbMYHOME6_On.Location = New System.Drawing.Point(188, 134)
        Me.m_rdbMYHOME6_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpMYHOME_Uscite.Controls.Add(Me.m_rdbMYHOME6_On)
        Me.m_rdbMYHOME6_Impulso.Name = "m_rdbMYHOME6_Impulso"
        Me.m_rdbMYHOME6_Impulso.Location = New System.Drawing.Point(188, 162)
        Me.m_rdbMYHOME6_Impulso.Size = New System.Drawing.Size(170, 22)
        Me.m_grpMYHOME_Uscite.Controls.Add(Me.m_rdbMYHOME6_Impulso)
        Me.m_rdbMYHOME7_On.Name = "m_rdbMYHOME7_On"
        Me.m_rdbMYHOME7_On.Location = New System.Drawing.Point(368, 22)
        Me.m_rdbMYHOME7_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpMYHOME_Uscite.Controls.Add(Me.m_rdbMYHOME7_On)
        Me.m_rdbMYHOME7_Impulso.Name = "m_rdbMYHOME7_Impulso"
        Me.m_rdbMYHOME7_Impulso.Location = New System.Drawing.Point(368, 50)
        Me.m_rdbMYHOME7_Impulso.Size = New System.Drawing.Size(170, 22)
        Me.m_grpMYHOME_Uscite.Controls.Add(Me.m_rdbMYHOME7_Impulso)
        Me.m_rdbMYHOME8_On.Name = "m_rdbMYHOME8_On"
        Me.m_rdbMYHOME8_On.Location = New System.Drawing.Point(368, 78)
        Me.m_rdbMYHOME8_On.Size = New System.Drawing.Size(170, 22)
        Me.m_grpMYHOME_Uscite.Controls.Add(Me.m_rdbMYHOME8_On)
        Me.m_rdbMYHOME8_Impulso.Name = "m_rdbMYHOME8_Impulso"
        Me.m_rdbMYHOME8_Impulso.Location = New System.Drawing.Point(368, 106)
        Me.m_rdbMYHOME8_Impulso.Size = New System.Drawing.Size(170, 22)
        Me.m_grpMYHOME_Uscite.Controls.Add(Me.m_rdbMYHOME8_Impulso)
        Me.m_grpMYHOME_Ingressi.Name = "m_grpMYHOME_Ingressi"
        Me.m_grpMYHOME_Ingressi.Location = New System.Drawing.Point(8, 206)
        Me.m_grpMYHOME_Ingressi.Size = New System.Drawing.Size(200, 60)
        Me.m_pnlMyHome.Controls.Add(Me.m_grpMYHOME_Ingressi)
        Me.m_pnlCommands.Name = "m_pnlCommands"
        Me.m_pnlCommands.Location = New System.Drawing.Point(12, 68)
        Me.m_pnlCommands.Size = New System.Drawing.Size(1000, 560)
        Me.m_pnlCommands.AutoScroll = True
        Me.Controls.Add(Me.m_pnlCommands)
        Me.m_btnCommandsSingleCmdSendCommand.Name = "m_btnCommandsSingleCmdSendCommand"
        Me.m_btnCommandsSingleCmdSendCommand.Location = New System.Drawing.Point(8, 8)
        Me.m_btnCommandsSingleCmdSendCommand.Size = New System.Drawing.Size(170, 26)
        Me.m_pnlCommands.Controls.Add(Me.m_btnCommandsSingleCmdSendCommand)
        Me.m_btnMultiCmdClear.Name = "m_btnMultiCmdClear"
        Me.m_btnMultiCmdClear.Location = New System.Drawing.Point(8, 40)
        Me.m_btnMultiCmdClear.Size = New System.Drawing.Size(170, 26)
        Me.m_pnlCommands.Controls.Add(Me.m_btnMultiCmdClear)
        Me.m_pnlSettings.BringToFront()
        Me.ClientSize = New System.Drawing.Size(1024, 640)
        Me.Name = "FinestraPrincipale"
        Me.ResumeLayout(False)
    End Sub

End Class
