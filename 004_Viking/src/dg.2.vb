' Keeps the port description texts stored in MySetting and two sets of form labels in step.
' SETTING_NewDescription copies the stored descriptions for 20 relays, 16 digital inputs, 24
' analog inputs, 6 PWM channels, 4 automations and 8 DAC channels onto the labels of the new
' description view. SETTING_LoadNewDefaultDescription first overwrites the stored descriptions
' with translated default texts, then writes them onto a second label set. It then calls
' SETTING_NewDescription so both label sets show the same values. Data flows only from MySetting
' to the labels, and each routine ends with an INFO entry in MySkyLog.
Imports ASCOM.DriverAccess
Imports ASCOM
Imports System.ServiceModel
Imports VoyagerCommon.Utility

Partial Public Class FinestraPrincipale
    Inherits System.Windows.Forms.Form


    ' quando si clickava sulla tab new description venivano caricate le descrizione default
    Private Sub SETTING_NewDescription()
        ' Copies each stored description straight onto its label with no fallback or trimming, so
        ' the label shows exactly what MySetting holds. It is also the last step of
        ' SETTING_LoadNewDefaultDescription, so after a default reset these labels show the
        ' freshly stored defaults.
        Label11.Text = MySetting.SETTING_DescrizioneRele_1
        Label12.Text = MySetting.SETTING_DescrizioneRele_2
        Label13.Text = MySetting.SETTING_DescrizioneRele_3
        Label14.Text = MySetting.SETTING_DescrizioneRele_4
        Label15.Text = MySetting.SETTING_DescrizioneRele_5
        Label16.Text = MySetting.SETTING_DescrizioneRele_6
        Label17.Text = MySetting.SETTING_DescrizioneRele_7
        Label18.Text = MySetting.SETTING_DescrizioneRele_8
        Label19.Text = MySetting.SETTING_DescrizioneRele_9
        ' The label number is not the relay number. Relays 1 to 9 use Label11 to Label19, relays
        ' 10 to 18 use Label1 to Label9, and relays 19 and 20 use Label20 and Label21. Follow this
        ' table when adding or moving a relay label.
        Label1.Text = MySetting.SETTING_DescrizioneRele_10
        Label2.Text = MySetting.SETTING_DescrizioneRele_11
        Label3.Text = MySetting.SETTING_DescrizioneRele_12
        Label4.Text = MySetting.SETTING_DescrizioneRele_13
        Label5.Text = MySetting.SETTING_DescrizioneRele_14
        Label6.Text = MySetting.SETTING_DescrizioneRele_15
        Label7.Text = MySetting.SETTING_DescrizioneRele_16
        Label8.Text = MySetting.SETTING_DescrizioneRele_17
        Label9.Text = MySetting.SETTING_DescrizioneRele_18
        Label20.Text = MySetting.SETTING_DescrizioneRele_19
        Label21.Text = MySetting.SETTING_DescrizioneRele_20
        ' Digital inputs 1 to 10 map to Label32 through Label41. Inputs 11 to 16 then jump to
        ' Label44 through Label49, so Label42 and Label43 are not touched by this routine.
        Label32.Text = MySetting.SETTING_DescrizioneIngresso_1
        Label33.Text = MySetting.SETTING_DescrizioneIngresso_2
        Label34.Text = MySetting.SETTING_DescrizioneIngresso_3
        Label35.Text = MySetting.SETTING_DescrizioneIngresso_4
        Label36.Text = MySetting.SETTING_DescrizioneIngresso_5
        Label37.Text = MySetting.SETTING_DescrizioneIngresso_6
        Label38.Text = MySetting.SETTING_DescrizioneIngresso_7
        Label39.Text = MySetting.SETTING_DescrizioneIngresso_8
        Label40.Text = MySetting.SETTING_DescrizioneIngresso_9
        Label41.Text = MySetting.SETTING_DescrizioneIngresso_10
        Label44.Text = MySetting.SETTING_DescrizioneIngresso_11
        Label45.Text = MySetting.SETTING_DescrizioneIngresso_12
        Label46.Text = MySetting.SETTING_DescrizioneIngresso_13
        Label47.Text = MySetting.SETTING_DescrizioneIngresso_14
        Label48.Text = MySetting.SETTING_DescrizioneIngresso_15
        Label49.Text = MySetting.SETTING_DescrizioneIngresso_16
        ' Analog input labels carry the same index as their setting, from 1 to 24, so this block
        ' can be extended by matching suffixes.
        LabelNewIngressoAN_1.Text = MySetting.SETTING_DescrizioneIngressoAN_1
        LabelNewIngressoAN_2.Text = MySetting.SETTING_DescrizioneIngressoAN_2
        LabelNewIngressoAN_3.Text = MySetting.SETTING_DescrizioneIngressoAN_3
        LabelNewIngressoAN_4.Text = MySetting.SETTING_DescrizioneIngressoAN_4
        LabelNewIngressoAN_5.Text = MySetting.SETTING_DescrizioneIngressoAN_5
        LabelNewIngressoAN_6.Text = MySetting.SETTING_DescrizioneIngressoAN_6
        LabelNewIngressoAN_7.Text = MySetting.SETTING_DescrizioneIngressoAN_7
        LabelNewIngressoAN_8.Text = MySetting.SETTING_DescrizioneIngressoAN_8
        LabelNewIngressoAN_9.Text = MySetting.SETTING_DescrizioneIngressoAN_9
        LabelNewIngressoAN_10.Text = MySetting.SETTING_DescrizioneIngressoAN_10
        LabelNewIngressoAN_11.Text = MySetting.SETTING_DescrizioneIngressoAN_11
        LabelNewIngressoAN_12.Text = MySetting.SETTING_DescrizioneIngressoAN_12
        LabelNewIngressoAN_13.Text = MySetting.SETTING_DescrizioneIngressoAN_13
        LabelNewIngressoAN_14.Text = MySetting.SETTING_DescrizioneIngressoAN_14
        LabelNewIngressoAN_15.Text = MySetting.SETTING_DescrizioneIngressoAN_15
        LabelNewIngressoAN_16.Text = MySetting.SETTING_DescrizioneIngressoAN_16
        LabelNewIngressoAN_17.Text = MySetting.SETTING_DescrizioneIngressoAN_17
        LabelNewIngressoAN_18.Text = MySetting.SETTING_DescrizioneIngressoAN_18
        LabelNewIngressoAN_19.Text = MySetting.SETTING_DescrizioneIngressoAN_19
        LabelNewIngressoAN_20.Text = MySetting.SETTING_DescrizioneIngressoAN_20
        LabelNewIngressoAN_21.Text = MySetting.SETTING_DescrizioneIngressoAN_21
        LabelNewIngressoAN_22.Text = MySetting.SETTING_DescrizioneIngressoAN_22
        LabelNewIngressoAN_23.Text = MySetting.SETTING_DescrizioneIngressoAN_23
        LabelNewIngressoAN_24.Text = MySetting.SETTING_DescrizioneIngressoAN_24
        ' PWM, automation and DAC labels also carry their index in the name, so only the group
        ' sizes (6, 4 and 8) must match the settings.
        LabelNewPWM_1.Text = MySetting.SETTING_DescrizionePWM_1
        LabelNewPWM_2.Text = MySetting.SETTING_DescrizionePWM_2
        LabelNewPWM_3.Text = MySetting.SETTING_DescrizionePWM_3
        LabelNewPWM_4.Text = MySetting.SETTING_DescrizionePWM_4
        LabelNewPWM_5.Text = MySetting.SETTING_DescrizionePWM_5
        LabelNewPWM_6.Text = MySetting.SETTING_DescrizionePWM_6
        LabelNewAutoma_1.Text = MySetting.SETTING_DescrizioneAutoma_1
        LabelNewAutoma_2.Text = MySetting.SETTING_DescrizioneAutoma_2
        LabelNewAutoma_3.Text = MySetting.SETTING_DescrizioneAutoma_3
        LabelNewAutoma_4.Text = MySetting.SETTING_DescrizioneAutoma_4
        LabelNewDAC_1.Text = MySetting.SETTING_DescrizioneDAC_1
        LabelNewDAC_2.Text = MySetting.SETTING_DescrizioneDAC_2
        LabelNewDAC_3.Text = MySetting.SETTING_DescrizioneDAC_3
        LabelNewDAC_4.Text = MySetting.SETTING_DescrizioneDAC_4
        LabelNewDAC_5.Text = MySetting.SETTING_DescrizioneDAC_5
        LabelNewDAC_6.Text = MySetting.SETTING_DescrizioneDAC_6
        LabelNewDAC_7.Text = MySetting.SETTING_DescrizioneDAC_7
        LabelNewDAC_8.Text = MySetting.SETTING_DescrizioneDAC_8

        ' The log entry is written only after every label above has been assigned. If a setting or
        ' label access throws, no entry is written, and the labels already assigned keep their new
        ' text.
        MySkyLog.ScrivoLogger(Logger.Livello.INFO, Traduci("NewDescription"), "SETTING", "Descrizioni vuote NEW caricate default")

    End Sub

    ' carica il campo NEW DESCRIPTION in base ai DEFAULT DEscription
    Private Sub SETTING_LoadNewDefaultDescription()
        ' Defaults are written into MySetting before any label is touched, because every label
        ' assignment further down reads back from MySetting. Swapping the order would display the
        ' old descriptions. What is stored is whatever Traduci returns for each key, not the key
        ' itself.
        MySetting.SETTING_DescrizioneRele_1 = Traduci("ANTENNE")
        MySetting.SETTING_DescrizioneRele_2 = Traduci("FOTO SX")
        MySetting.SETTING_DescrizioneRele_3 = Traduci("FOTO DX")
        MySetting.SETTING_DescrizioneRele_4 = Traduci("OCULARE")
        MySetting.SETTING_DescrizioneRele_5 = Traduci("BACKLASH")
        MySetting.SETTING_DescrizioneRele_6 = Traduci("RUGIADA")
        MySetting.SETTING_DescrizioneRele_7 = Traduci("AUX 1")
        MySetting.SETTING_DescrizioneRele_8 = Traduci("AUX 2")
        MySetting.SETTING_DescrizioneRele_9 = Traduci("PWR BOARD")
        MySetting.SETTING_DescrizioneRele_10 = Traduci("HOME R")
        MySetting.SETTING_DescrizioneRele_11 = Traduci("HOME D")
        MySetting.SETTING_DescrizioneRele_12 = Traduci("LIMIT O")
        MySetting.SETTING_DescrizioneRele_13 = Traduci("REMOTE P")
        MySetting.SETTING_DescrizioneRele_14 = Traduci("REMOTE A")
        MySetting.SETTING_DescrizioneRele_15 = Traduci("SPARE")
        MySetting.SETTING_DescrizioneRele_16 = Traduci("DITHER +")
        MySetting.SETTING_DescrizioneRele_17 = Traduci("DITHER -")
        MySetting.SETTING_DescrizioneRele_18 = Traduci("PEC")
        MySetting.SETTING_DescrizioneRele_19 = Traduci("AUX LUCCI")
        MySetting.SETTING_DescrizioneRele_20 = Traduci("PREP.")
        ' Digital inputs 1 to 5 and analog inputs 1 to 5 receive the same five keys, so each
        ' matching digital and analog entry starts with the same text. For example, input 2 and
        ' analog input 2 both store Traduci("WIND").
        MySetting.SETTING_DescrizioneIngresso_1 = Traduci("CLOUD")
        MySetting.SETTING_DescrizioneIngresso_2 = Traduci("WIND")
        MySetting.SETTING_DescrizioneIngresso_3 = Traduci("RAIN")
        MySetting.SETTING_DescrizioneIngresso_4 = Traduci("DEW")
        MySetting.SETTING_DescrizioneIngresso_5 = Traduci("SKY QUAL")
        MySetting.SETTING_DescrizioneIngresso_6 = Traduci("")
        MySetting.SETTING_DescrizioneIngresso_7 = Traduci("")
        MySetting.SETTING_DescrizioneIngresso_8 = Traduci("")
        MySetting.SETTING_DescrizioneIngresso_9 = Traduci("")
        MySetting.SETTING_DescrizioneIngresso_10 = Traduci("")
        MySetting.SETTING_DescrizioneIngresso_11 = Traduci("")
        MySetting.SETTING_DescrizioneIngresso_12 = Traduci("REM ON")
        MySetting.SETTING_DescrizioneIngresso_13 = Traduci("REM OFF")
        MySetting.SETTING_DescrizioneIngresso_14 = Traduci("EXT. INPUT")
        MySetting.SETTING_DescrizioneIngresso_15 = Traduci("EXTER. 12V")
        MySetting.SETTING_DescrizioneIngresso_16 = Traduci("KID")
        ' Only analog inputs 1 to 8 are written here. Analog inputs 9 to 24 keep their previous
        ' stored text after a reset, and the label block below still reads and shows all 24.
        MySetting.SETTING_DescrizioneIngressoAN_1 = Traduci("CLOUD")
        MySetting.SETTING_DescrizioneIngressoAN_2 = Traduci("WIND")
        MySetting.SETTING_DescrizioneIngressoAN_3 = Traduci("RAIN")
        MySetting.SETTING_DescrizioneIngressoAN_4 = Traduci("DEW")
        MySetting.SETTING_DescrizioneIngressoAN_5 = Traduci("SKY QUAL")
        MySetting.SETTING_DescrizioneIngressoAN_6 = Traduci("")
        MySetting.SETTING_DescrizioneIngressoAN_7 = Traduci("")
        MySetting.SETTING_DescrizioneIngressoAN_8 = Traduci("")
        ' PWM and DAC channels share the numbered Canale keys, so channel n of each gets the same
        ' default; for example, PWM 3 and DAC 3 both store Traduci("Canale3"). DAC 7 and 8 have no
        ' PWM counterpart.
        MySetting.SETTING_DescrizionePWM_1 = Traduci("Canale1")
        MySetting.SETTING_DescrizionePWM_2 = Traduci("Canale2")
        MySetting.SETTING_DescrizionePWM_3 = Traduci("Canale3")
        MySetting.SETTING_DescrizionePWM_4 = Traduci("Canale4")
        MySetting.SETTING_DescrizionePWM_5 = Traduci("Canale5")
        MySetting.SETTING_DescrizionePWM_6 = Traduci("Canale6")
        MySetting.SETTING_DescrizioneDAC_1 = Traduci("Canale1")
        MySetting.SETTING_DescrizioneDAC_2 = Traduci("Canale2")
        MySetting.SETTING_DescrizioneDAC_3 = Traduci("Canale3")
        MySetting.SETTING_DescrizioneDAC_4 = Traduci("Canale4")
        MySetting.SETTING_DescrizioneDAC_5 = Traduci("Canale5")
        MySetting.SETTING_DescrizioneDAC_6 = Traduci("Canale6")
        MySetting.SETTING_DescrizioneDAC_7 = Traduci("Canale7")
        MySetting.SETTING_DescrizioneDAC_8 = Traduci("Canale8")
        MySetting.SETTING_DescrizionePWM_6 = Traduci("Canale6")
        ' The four automation defaults use the keys automatismo1 to automatismo4, in index order.
        MySetting.SETTING_DescrizioneAutoma_1 = Traduci("automatismo1")
        MySetting.SETTING_DescrizioneAutoma_2 = Traduci("automatismo2")
        MySetting.SETTING_DescrizioneAutoma_3 = Traduci("automatismo3")
        MySetting.SETTING_DescrizioneAutoma_4 = Traduci("automatismo4")
        ' metodo che carica le etichette di configurazione delle porte nella tab Setup
        Label66.Text = MySetting.SETTING_DescrizioneRele_1
        ' This label set does not follow setting order. Relay 1 sits on Label66 and the numbers
        ' count down to relay 7 on Label60, then relay 8 jumps to Label69 and later relays go in
        ' swapped pairs such as Label82 for 17 and Label81 for 18. Match labels by the setting
        ' named on the right, not by label number.
        Label65.Text = MySetting.SETTING_DescrizioneRele_2
        Label64.Text = MySetting.SETTING_DescrizioneRele_3
        Label63.Text = MySetting.SETTING_DescrizioneRele_4
        Label62.Text = MySetting.SETTING_DescrizioneRele_5
        Label61.Text = MySetting.SETTING_DescrizioneRele_6
        Label60.Text = MySetting.SETTING_DescrizioneRele_7
        Label69.Text = MySetting.SETTING_DescrizioneRele_8
        Label68.Text = MySetting.SETTING_DescrizioneRele_9
        Label75.Text = MySetting.SETTING_DescrizioneRele_10
        Label71.Text = MySetting.SETTING_DescrizioneRele_11
        Label70.Text = MySetting.SETTING_DescrizioneRele_12
        Label78.Text = MySetting.SETTING_DescrizioneRele_13
        Label77.Text = MySetting.SETTING_DescrizioneRele_14
        Label80.Text = MySetting.SETTING_DescrizioneRele_15
        Label79.Text = MySetting.SETTING_DescrizioneRele_16
        Label82.Text = MySetting.SETTING_DescrizioneRele_17
        Label81.Text = MySetting.SETTING_DescrizioneRele_18
        Label84.Text = MySetting.SETTING_DescrizioneRele_19
        Label85.Text = MySetting.SETTING_DescrizioneRele_20
        ' Digital inputs start at Label95 and then take label numbers in swapped pairs, with input
        ' 2 on Label97 and input 3 on Label96. Label104, Label109 and Label112 are skipped.
        Label95.Text = MySetting.SETTING_DescrizioneIngresso_1
        Label97.Text = MySetting.SETTING_DescrizioneIngresso_2
        Label96.Text = MySetting.SETTING_DescrizioneIngresso_3
        Label99.Text = MySetting.SETTING_DescrizioneIngresso_4
        Label98.Text = MySetting.SETTING_DescrizioneIngresso_5
        Label101.Text = MySetting.SETTING_DescrizioneIngresso_6
        Label100.Text = MySetting.SETTING_DescrizioneIngresso_7
        Label103.Text = MySetting.SETTING_DescrizioneIngresso_8
        Label102.Text = MySetting.SETTING_DescrizioneIngresso_9
        Label106.Text = MySetting.SETTING_DescrizioneIngresso_10
        Label105.Text = MySetting.SETTING_DescrizioneIngresso_11
        Label108.Text = MySetting.SETTING_DescrizioneIngresso_12
        Label107.Text = MySetting.SETTING_DescrizioneIngresso_13
        Label111.Text = MySetting.SETTING_DescrizioneIngresso_14
        Label110.Text = MySetting.SETTING_DescrizioneIngresso_15
        Label113.Text = MySetting.SETTING_DescrizioneIngresso_16
        ' Analog inputs 1 to 24 span Label128 to Label151, with the odd index on the higher number
        ' of each pair. For example, input 1 uses Label129 and input 2 uses Label128.
        Label129.Text = MySetting.SETTING_DescrizioneIngressoAN_1
        Label128.Text = MySetting.SETTING_DescrizioneIngressoAN_2
        Label131.Text = MySetting.SETTING_DescrizioneIngressoAN_3
        Label130.Text = MySetting.SETTING_DescrizioneIngressoAN_4
        Label133.Text = MySetting.SETTING_DescrizioneIngressoAN_5
        Label132.Text = MySetting.SETTING_DescrizioneIngressoAN_6
        Label135.Text = MySetting.SETTING_DescrizioneIngressoAN_7
        Label134.Text = MySetting.SETTING_DescrizioneIngressoAN_8
        Label137.Text = MySetting.SETTING_DescrizioneIngressoAN_9
        Label136.Text = MySetting.SETTING_DescrizioneIngressoAN_10
        Label139.Text = MySetting.SETTING_DescrizioneIngressoAN_11
        Label138.Text = MySetting.SETTING_DescrizioneIngressoAN_12
        Label141.Text = MySetting.SETTING_DescrizioneIngressoAN_13
        Label140.Text = MySetting.SETTING_DescrizioneIngressoAN_14
        Label143.Text = MySetting.SETTING_DescrizioneIngressoAN_15
        Label142.Text = MySetting.SETTING_DescrizioneIngressoAN_16
        Label145.Text = MySetting.SETTING_DescrizioneIngressoAN_17
        Label144.Text = MySetting.SETTING_DescrizioneIngressoAN_18
        Label147.Text = MySetting.SETTING_DescrizioneIngressoAN_19
        Label146.Text = MySetting.SETTING_DescrizioneIngressoAN_20
        Label149.Text = MySetting.SETTING_DescrizioneIngressoAN_21
        Label148.Text = MySetting.SETTING_DescrizioneIngressoAN_22
        Label151.Text = MySetting.SETTING_DescrizioneIngressoAN_23
        Label150.Text = MySetting.SETTING_DescrizioneIngressoAN_24
        ' PWM channels use Label120 to Label125 with the same swapped-pair pattern, so PWM 1 is on
        ' Label121 and PWM 2 on Label120.
        Label121.Text = MySetting.SETTING_DescrizionePWM_1
        Label120.Text = MySetting.SETTING_DescrizionePWM_2
        Label123.Text = MySetting.SETTING_DescrizionePWM_3
        Label122.Text = MySetting.SETTING_DescrizionePWM_4
        Label125.Text = MySetting.SETTING_DescrizionePWM_5
        Label124.Text = MySetting.SETTING_DescrizionePWM_6
        ' DAC channels follow the same pattern on Label152 to Label159, with DAC 1 on Label153 and
        ' DAC 8 on Label158.
        Label153.Text = MySetting.SETTING_DescrizioneDAC_1
        Label152.Text = MySetting.SETTING_DescrizioneDAC_2
        Label155.Text = MySetting.SETTING_DescrizioneDAC_3
        Label154.Text = MySetting.SETTING_DescrizioneDAC_4
        Label157.Text = MySetting.SETTING_DescrizioneDAC_5
        Label156.Text = MySetting.SETTING_DescrizioneDAC_6
        Label159.Text = MySetting.SETTING_DescrizioneDAC_7
        Label158.Text = MySetting.SETTING_DescrizioneDAC_8
        ' Automations use Label167, Label166, Label170 and Label169 in that order, so Label168 is
        ' not used here.
        Label167.Text = MySetting.SETTING_DescrizioneAutoma_1
        Label166.Text = MySetting.SETTING_DescrizioneAutoma_2
        Label170.Text = MySetting.SETTING_DescrizioneAutoma_3
        Label169.Text = MySetting.SETTING_DescrizioneAutoma_4
        ' Runs last so the new description labels are refreshed from the defaults just stored.
        ' Because SETTING_NewDescription writes its own entry, one reset logs twice, and the
        ' NewDescription entry comes first.
        SETTING_NewDescription()

        ' Uses the same SETTING category as the entry from SETTING_NewDescription. The two entries
        ' can be told apart by the translated key and the fixed message.
        MySkyLog.ScrivoLogger(Logger.Livello.INFO, Traduci("LoadNewDefaultDescription"), "SETTING", "Descrizioni default caricate")

    End Sub

End Class
