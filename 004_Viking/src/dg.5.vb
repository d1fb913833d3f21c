' Resets the descriptive labels for the form's I/O channels to built-in defaults, using two
' private variants that follow one pattern. Each variant first writes default strings into the
' matching Impostazioni.SETTING_Descrizione* members. These strings come from
' Stringhe.appcarattere, and some are passed through Lingua.Traduci first. Each variant then
' copies those members into the corresponding text boxes, calls bf_AggiornaCampi_PannelloSetting,
' and writes one Debug-level entry through LogApp.ScrivoLogger. The variants differ only in the
' analog-input range: bf_DescrizioniDefault covers analog inputs 1 to 24, while
' bf_DescrizioniDefault_Base stops at 21, and neither assigns the DAC descriptions.
Imports CalraVia.BtCommLib
Imports VoyagerCommon
Imports VoyagerCommon.Utility

Partial Public NotInheritable Class FinestraPrincipale
    Inherits System.Windows.Forms.Form

#Region "Sub ..."
 
    ''' <summary>
    ''' Restores default descriptions for 20 relays, 16 digital inputs, 24 analog inputs, 6 PWM
    ''' outputs and 4 Automa entries. It then mirrors them into the form's text boxes, together with
    ''' the 8 DAC descriptions as they currently stand. Because it writes to form controls, it has
    ''' to run on the thread that owns the form, as WinForms requires for control access. The
    ''' settings are written before the boxes so that each box receives the freshly assigned value
    ''' rather than the previous one.
    ''' </summary>
    Private Sub bf_DescrizioniDefault()
        ' Relays 1 to 8 store the string returned by Stringhe.appcarattere as it comes back,
        ' without going through Lingua.Traduci. Each key used here is also used for the same
        ' member in bf_DescrizioniDefault_Base, so both methods produce the same relay defaults.
        Impostazioni.SETTING_DescrizioneRele_1 = Stringhe.appcarattere(-872036767)
        Impostazioni.SETTING_DescrizioneRele_2 = Stringhe.appcarattere(-872036750)
        Impostazioni.SETTING_DescrizioneRele_3 = Stringhe.appcarattere(-872036797)
        Impostazioni.SETTING_DescrizioneRele_4 = Stringhe.appcarattere(-872036780)
        Impostazioni.SETTING_DescrizioneRele_5 = Stringhe.appcarattere(-872036827)
        Impostazioni.SETTING_DescrizioneRele_6 = Stringhe.appcarattere(-872036810)
        Impostazioni.SETTING_DescrizioneRele_7 = Stringhe.appcarattere(-872036857)
        Impostazioni.SETTING_DescrizioneRele_8 = Stringhe.appcarattere(-872036840)
        ' From relay 9 onward, every default is passed through Lingua.Traduci before it is stored,
        ' unlike relays 1 to 8. Changing one of these lines to the raw form, or the reverse,
        ' changes the text that the setting and later txt_Rele_CH_n end up holding.
        Impostazioni.SETTING_DescrizioneRele_9 = Lingua.Traduci(Stringhe.appcarattere(-872038060))
        Impostazioni.SETTING_DescrizioneRele_10 = Lingua.Traduci(Stringhe.appcarattere(-872038112))
        Impostazioni.SETTING_DescrizioneRele_11 = Lingua.Traduci(Stringhe.appcarattere(-872038099))
        Impostazioni.SETTING_DescrizioneRele_12 = Lingua.Traduci(Stringhe.appcarattere(-872038086))
        Impostazioni.SETTING_DescrizioneRele_13 = Lingua.Traduci(Stringhe.appcarattere(-872038137))
        Impostazioni.SETTING_DescrizioneRele_14 = Lingua.Traduci(Stringhe.appcarattere(-872038124))
        Impostazioni.SETTING_DescrizioneRele_15 = Lingua.Traduci(Stringhe.appcarattere(-872037919))
        Impostazioni.SETTING_DescrizioneRele_16 = Lingua.Traduci(Stringhe.appcarattere(-872037906))
        Impostazioni.SETTING_DescrizioneRele_17 = Lingua.Traduci(Stringhe.appcarattere(-872037893))
        Impostazioni.SETTING_DescrizioneRele_18 = Lingua.Traduci(Stringhe.appcarattere(-872037944))
        Impostazioni.SETTING_DescrizioneRele_19 = Lingua.Traduci(Stringhe.appcarattere(-872037931))
        Impostazioni.SETTING_DescrizioneRele_20 = Lingua.Traduci(Stringhe.appcarattere(-872037982))
        ' Digital input 1 is the only input that takes its default unchanged from
        ' Stringhe.appcarattere. Inputs 2 to 16 below go through Lingua.Traduci, mirroring the
        ' split between relays 1 to 8 and relays 9 to 20.
        Impostazioni.SETTING_DescrizioneIngresso_1 = Stringhe.appcarattere(-872036631)
        Impostazioni.SETTING_DescrizioneIngresso_2 = Lingua.Traduci(Stringhe.appcarattere(-872037953))
        Impostazioni.SETTING_DescrizioneIngresso_3 = Lingua.Traduci(Stringhe.appcarattere(-872038001))
        Impostazioni.SETTING_DescrizioneIngresso_4 = Lingua.Traduci(Stringhe.appcarattere(-872037985))
        Impostazioni.SETTING_DescrizioneIngresso_5 = Lingua.Traduci(Stringhe.appcarattere(-872038289))
        Impostazioni.SETTING_DescrizioneIngresso_6 = Lingua.Traduci(Stringhe.appcarattere(-872038273))
        Impostazioni.SETTING_DescrizioneIngresso_7 = Lingua.Traduci(Stringhe.appcarattere(-872038321))
        Impostazioni.SETTING_DescrizioneIngresso_8 = Lingua.Traduci(Stringhe.appcarattere(-872038305))
        Impostazioni.SETTING_DescrizioneIngresso_9 = Lingua.Traduci(Stringhe.appcarattere(-872038353))
        Impostazioni.SETTING_DescrizioneIngresso_10 = Lingua.Traduci(Stringhe.appcarattere(-872038337))
        Impostazioni.SETTING_DescrizioneIngresso_11 = Lingua.Traduci(Stringhe.appcarattere(-872038384))
        Impostazioni.SETTING_DescrizioneIngresso_12 = Lingua.Traduci(Stringhe.appcarattere(-872038175))
        Impostazioni.SETTING_DescrizioneIngresso_13 = Lingua.Traduci(Stringhe.appcarattere(-872038158))
        Impostazioni.SETTING_DescrizioneIngresso_14 = Lingua.Traduci(Stringhe.appcarattere(-872038205))
        Impostazioni.SETTING_DescrizioneIngresso_15 = Lingua.Traduci(Stringhe.appcarattere(-872038188))
        Impostazioni.SETTING_DescrizioneIngresso_16 = Lingua.Traduci(Stringhe.appcarattere(-872038235))
        ' All 24 analog-input defaults are taken straight from Stringhe.appcarattere with no
        ' Lingua.Traduci step. The keys for AN_1 to AN_21 match those in
        ' bf_DescrizioniDefault_Base line for line, so the two methods agree on those channels.
        Impostazioni.SETTING_DescrizioneIngressoAN_1 = Stringhe.appcarattere(-872036613)
        Impostazioni.SETTING_DescrizioneIngressoAN_2 = Stringhe.appcarattere(-872036644)
        Impostazioni.SETTING_DescrizioneIngressoAN_3 = Stringhe.appcarattere(-872036680)
        Impostazioni.SETTING_DescrizioneIngressoAN_4 = Stringhe.appcarattere(-872036716)
        Impostazioni.SETTING_DescrizioneIngressoAN_5 = Stringhe.appcarattere(-872035984)
        Impostazioni.SETTING_DescrizioneIngressoAN_6 = Stringhe.appcarattere(-872036020)
        Impostazioni.SETTING_DescrizioneIngressoAN_7 = Stringhe.appcarattere(-872036056)
        Impostazioni.SETTING_DescrizioneIngressoAN_8 = Stringhe.appcarattere(-872036092)
        Impostazioni.SETTING_DescrizioneIngressoAN_9 = Stringhe.appcarattere(-872035872)
        Impostazioni.SETTING_DescrizioneIngressoAN_10 = Stringhe.appcarattere(-872035844)
        Impostazioni.SETTING_DescrizioneIngressoAN_11 = Stringhe.appcarattere(-872035880)
        Impostazioni.SETTING_DescrizioneIngressoAN_12 = Stringhe.appcarattere(-872035916)
        Impostazioni.SETTING_DescrizioneIngressoAN_13 = Stringhe.appcarattere(-872035952)
        Impostazioni.SETTING_DescrizioneIngressoAN_14 = Stringhe.appcarattere(-872036244)
        Impostazioni.SETTING_DescrizioneIngressoAN_15 = Stringhe.appcarattere(-872036280)
        Impostazioni.SETTING_DescrizioneIngressoAN_16 = Stringhe.appcarattere(-872036316)
        Impostazioni.SETTING_DescrizioneIngressoAN_17 = Stringhe.appcarattere(-872036290)
        Impostazioni.SETTING_DescrizioneIngressoAN_18 = Stringhe.appcarattere(-872036331)
        Impostazioni.SETTING_DescrizioneIngressoAN_19 = Stringhe.appcarattere(-872036104)
        Impostazioni.SETTING_DescrizioneIngressoAN_20 = Stringhe.appcarattere(-872036140)
        Impostazioni.SETTING_DescrizioneIngressoAN_21 = Stringhe.appcarattere(-872036176)
        ' AN_22 is the first analog default that bf_DescrizioniDefault_Base never assigns.
        Impostazioni.SETTING_DescrizioneIngressoAN_22 = Stringhe.appcarattere(-872036212)
        ' AN_23 and AN_24, like AN_22 above, are set only by this method;
        ' bf_DescrizioniDefault_Base leaves all three untouched. This is the only difference
        ' between the two methods.
        Impostazioni.SETTING_DescrizioneIngressoAN_23 = Stringhe.appcarattere(-872035485)
        Impostazioni.SETTING_DescrizioneIngressoAN_24 = Stringhe.appcarattere(-872035466)
        ' PWM outputs repeat the relay pattern: channels 1 to 3 store the raw string, and channels
        ' 4 to 6 store the value returned by Lingua.Traduci.
        Impostazioni.SETTING_DescrizionePWM_1 = Stringhe.appcarattere(-872035512)
        Impostazioni.SETTING_DescrizionePWM_2 = Stringhe.appcarattere(-872035495)
        Impostazioni.SETTING_DescrizionePWM_3 = Stringhe.appcarattere(-872035542)
        Impostazioni.SETTING_DescrizionePWM_4 = Lingua.Traduci(Stringhe.appcarattere(-872038249))
        Impostazioni.SETTING_DescrizionePWM_5 = Lingua.Traduci(Stringhe.appcarattere(-872037534))
        Impostazioni.SETTING_DescrizionePWM_6 = Lingua.Traduci(Stringhe.appcarattere(-872037523))
        ' All four Automa defaults pass through Lingua.Traduci, and this is the last group
        ' assigned. Nothing in this method writes SETTING_DescrizioneDAC_1 to 8, so those keep
        ' whatever value Impostazioni already holds.
        Impostazioni.SETTING_DescrizioneAutoma_1 = Lingua.Traduci(Stringhe.appcarattere(-872037616))
        Impostazioni.SETTING_DescrizioneAutoma_2 = Lingua.Traduci(Stringhe.appcarattere(-872037405))
        Impostazioni.SETTING_DescrizioneAutoma_3 = Lingua.Traduci(Stringhe.appcarattere(-872037386))
        Impostazioni.SETTING_DescrizioneAutoma_4 = Lingua.Traduci(Stringhe.appcarattere(-872037431))
        ' In the copy phase, each text box is filled from the setting just written rather than
        ' from a second Stringhe.appcarattere call. This way the box and its setting hold the very
        ' same string. Assigning Text replaces whatever the box showed, including any text the
        ' user typed but had not yet written back to its setting.
        txt_Rele_CH_1.Text = Impostazioni.SETTING_DescrizioneRele_1
        txt_Rele_CH_2.Text = Impostazioni.SETTING_DescrizioneRele_2
        txt_Rele_CH_3.Text = Impostazioni.SETTING_DescrizioneRele_3
        txt_Rele_CH_4.Text = Impostazioni.SETTING_DescrizioneRele_4
        txt_Rele_CH_5.Text = Impostazioni.SETTING_DescrizioneRele_5
        txt_Rele_CH_6.Text = Impostazioni.SETTING_DescrizioneRele_6
        txt_Rele_CH_7.Text = Impostazioni.SETTING_DescrizioneRele_7
        txt_Rele_CH_8.Text = Impostazioni.SETTING_DescrizioneRele_8
        txt_Rele_CH_9.Text = Impostazioni.SETTING_DescrizioneRele_9
        txt_Rele_CH_10.Text = Impostazioni.SETTING_DescrizioneRele_10
        txt_Rele_CH_11.Text = Impostazioni.SETTING_DescrizioneRele_11
        txt_Rele_CH_12.Text = Impostazioni.SETTING_DescrizioneRele_12
        txt_Rele_CH_13.Text = Impostazioni.SETTING_DescrizioneRele_13
        txt_Rele_CH_14.Text = Impostazioni.SETTING_DescrizioneRele_14
        txt_Rele_CH_15.Text = Impostazioni.SETTING_DescrizioneRele_15
        txt_Rele_CH_16.Text = Impostazioni.SETTING_DescrizioneRele_16
        txt_Rele_CH_17.Text = Impostazioni.SETTING_DescrizioneRele_17
        txt_Rele_CH_18.Text = Impostazioni.SETTING_DescrizioneRele_18
        txt_Rele_CH_19.Text = Impostazioni.SETTING_DescrizioneRele_19
        txt_Rele_CH_20.Text = Impostazioni.SETTING_DescrizioneRele_20
        ' Digital-input boxes txt_Ing_D_1 to 16 map one to one onto SETTING_DescrizioneIngresso_1
        ' to 16. The index in each control name matches the index in the setting name throughout
        ' the method.
        txt_Ing_D_1.Text = Impostazioni.SETTING_DescrizioneIngresso_1
        txt_Ing_D_2.Text = Impostazioni.SETTING_DescrizioneIngresso_2
        txt_Ing_D_3.Text = Impostazioni.SETTING_DescrizioneIngresso_3
        txt_Ing_D_4.Text = Impostazioni.SETTING_DescrizioneIngresso_4
        txt_Ing_D_5.Text = Impostazioni.SETTING_DescrizioneIngresso_5
        txt_Ing_D_6.Text = Impostazioni.SETTING_DescrizioneIngresso_6
        txt_Ing_D_7.Text = Impostazioni.SETTING_DescrizioneIngresso_7
        txt_Ing_D_8.Text = Impostazioni.SETTING_DescrizioneIngresso_8
        txt_Ing_D_9.Text = Impostazioni.SETTING_DescrizioneIngresso_9
        txt_Ing_D_10.Text = Impostazioni.SETTING_DescrizioneIngresso_10
        txt_Ing_D_11.Text = Impostazioni.SETTING_DescrizioneIngresso_11
        txt_Ing_D_12.Text = Impostazioni.SETTING_DescrizioneIngresso_12
        txt_Ing_D_13.Text = Impostazioni.SETTING_DescrizioneIngresso_13
        txt_Ing_D_14.Text = Impostazioni.SETTING_DescrizioneIngresso_14
        txt_Ing_D_15.Text = Impostazioni.SETTING_DescrizioneIngresso_15
        txt_Ing_D_16.Text = Impostazioni.SETTING_DescrizioneIngresso_16
        ' Analog-input boxes are filled for all 24 channels, matching the 24 assignments above one
        ' for one.
        txt_Ing_AN_1.Text = Impostazioni.SETTING_DescrizioneIngressoAN_1
        txt_Ing_AN_2.Text = Impostazioni.SETTING_DescrizioneIngressoAN_2
        txt_Ing_AN_3.Text = Impostazioni.SETTING_DescrizioneIngressoAN_3
        txt_Ing_AN_4.Text = Impostazioni.SETTING_DescrizioneIngressoAN_4
        txt_Ing_AN_5.Text = Impostazioni.SETTING_DescrizioneIngressoAN_5
        txt_Ing_AN_6.Text = Impostazioni.SETTING_DescrizioneIngressoAN_6
        txt_Ing_AN_7.Text = Impostazioni.SETTING_DescrizioneIngressoAN_7
        txt_Ing_AN_8.Text = Impostazioni.SETTING_DescrizioneIngressoAN_8
        txt_Ing_AN_9.Text = Impostazioni.SETTING_DescrizioneIngressoAN_9
        txt_Ing_AN_10.Text = Impostazioni.SETTING_DescrizioneIngressoAN_10
        txt_Ing_AN_11.Text = Impostazioni.SETTING_DescrizioneIngressoAN_11
        txt_Ing_AN_12.Text = Impostazioni.SETTING_DescrizioneIngressoAN_12
        txt_Ing_AN_13.Text = Impostazioni.SETTING_DescrizioneIngressoAN_13
        txt_Ing_AN_14.Text = Impostazioni.SETTING_DescrizioneIngressoAN_14
        txt_Ing_AN_15.Text = Impostazioni.SETTING_DescrizioneIngressoAN_15
        txt_Ing_AN_16.Text = Impostazioni.SETTING_DescrizioneIngressoAN_16
        txt_Ing_AN_17.Text = Impostazioni.SETTING_DescrizioneIngressoAN_17
        txt_Ing_AN_18.Text = Impostazioni.SETTING_DescrizioneIngressoAN_18
        txt_Ing_AN_19.Text = Impostazioni.SETTING_DescrizioneIngressoAN_19
        txt_Ing_AN_20.Text = Impostazioni.SETTING_DescrizioneIngressoAN_20
        ' From here down, txt_Ing_AN_22 to 24 are refreshed only by this method; after
        ' bf_DescrizioniDefault_Base they keep their previous text.
        txt_Ing_AN_21.Text = Impostazioni.SETTING_DescrizioneIngressoAN_21
        txt_Ing_AN_22.Text = Impostazioni.SETTING_DescrizioneIngressoAN_22
        txt_Ing_AN_23.Text = Impostazioni.SETTING_DescrizioneIngressoAN_23
        txt_Ing_AN_24.Text = Impostazioni.SETTING_DescrizioneIngressoAN_24
        ' PWM boxes show exactly what was stored: the raw string for txt_PWM_1 to 3, and the
        ' Lingua.Traduci result for txt_PWM_4 to 6.
        txt_PWM_1.Text = Impostazioni.SETTING_DescrizionePWM_1
        txt_PWM_2.Text = Impostazioni.SETTING_DescrizionePWM_2
        txt_PWM_3.Text = Impostazioni.SETTING_DescrizionePWM_3
        txt_PWM_4.Text = Impostazioni.SETTING_DescrizionePWM_4
        txt_PWM_5.Text = Impostazioni.SETTING_DescrizionePWM_5
        txt_PWM_6.Text = Impostazioni.SETTING_DescrizionePWM_6
        ' Automa boxes receive the four translated-path defaults written above, in the same order.
        txt_Automa_1.Text = Impostazioni.SETTING_DescrizioneAutoma_1
        txt_Automa_2.Text = Impostazioni.SETTING_DescrizioneAutoma_2
        txt_Automa_3.Text = Impostazioni.SETTING_DescrizioneAutoma_3
        txt_Automa_4.Text = Impostazioni.SETTING_DescrizioneAutoma_4
        ' The DAC boxes are refreshed from settings that this method did not reset. For example,
        ' if SETTING_DescrizioneDAC_3 held a user-entered text before the call, txt_DAC_3 shows
        ' that same text afterwards, not a default. Any edit typed into a DAC box but not yet
        ' written back is replaced by the stored value.
        txt_DAC_1.Text = Impostazioni.SETTING_DescrizioneDAC_1
        txt_DAC_2.Text = Impostazioni.SETTING_DescrizioneDAC_2
        txt_DAC_3.Text = Impostazioni.SETTING_DescrizioneDAC_3
        txt_DAC_4.Text = Impostazioni.SETTING_DescrizioneDAC_4
        txt_DAC_5.Text = Impostazioni.SETTING_DescrizioneDAC_5
        txt_DAC_6.Text = Impostazioni.SETTING_DescrizioneDAC_6
        txt_DAC_7.Text = Impostazioni.SETTING_DescrizioneDAC_7
        txt_DAC_8.Text = Impostazioni.SETTING_DescrizioneDAC_8
        ' This is called only after every setting and every box above carries its new value.
        ' Moving it earlier would run it while some settings and boxes still held their previous
        ' descriptions.
        bf_AggiornaCampi_PannelloSetting()
        ' Records the reset at Debug level. All three text arguments come from
        ' Stringhe.appcarattere, and only the first passes through Lingua.Traduci. The same three
        ' keys are used in bf_DescrizioniDefault_Base, so the log entry alone does not tell which
        ' of the two methods ran.
        LogApp.ScrivoLogger(Logger.Livello.Debug, Lingua.Traduci(Stringhe.appcarattere(-872037412)), Stringhe.appcarattere(-872023355), Stringhe.appcarattere(-872037449))
    End Sub

    ''' <summary>
    ''' Performs the same reset as bf_DescrizioniDefault, with identical keys and the same order of
    ''' steps, except that it covers only analog inputs 1 to 21. SETTING_DescrizioneIngressoAN_22 to
    ''' 24 and txt_Ing_AN_22 to 24 are neither reset nor refreshed. DAC descriptions are again
    ''' copied into their boxes without being reset.
    ''' </summary>
    Private Sub bf_DescrizioniDefault_Base()
        ' Relay, digital-input and PWM defaults use the same keys as in bf_DescrizioniDefault,
        ' with the same split between raw and Lingua.Traduci values. Calling either method
        ' therefore leaves these channels with identical text.
        Impostazioni.SETTING_DescrizioneRele_1 = Stringhe.appcarattere(-872036767)
        Impostazioni.SETTING_DescrizioneRele_2 = Stringhe.appcarattere(-872036750)
        Impostazioni.SETTING_DescrizioneRele_3 = Stringhe.appcarattere(-872036797)
        Impostazioni.SETTING_DescrizioneRele_4 = Stringhe.appcarattere(-872036780)
        Impostazioni.SETTING_DescrizioneRele_5 = Stringhe.appcarattere(-872036827)
        Impostazioni.SETTING_DescrizioneRele_6 = Stringhe.appcarattere(-872036810)
        Impostazioni.SETTING_DescrizioneRele_7 = Stringhe.appcarattere(-872036857)
        Impostazioni.SETTING_DescrizioneRele_8 = Stringhe.appcarattere(-872036840)
        Impostazioni.SETTING_DescrizioneRele_9 = Lingua.Traduci(Stringhe.appcarattere(-872038060))
        Impostazioni.SETTING_DescrizioneRele_10 = Lingua.Traduci(Stringhe.appcarattere(-872038112))
        Impostazioni.SETTING_DescrizioneRele_11 = Lingua.Traduci(Stringhe.appcarattere(-872038099))
        Impostazioni.SETTING_DescrizioneRele_12 = Lingua.Traduci(Stringhe.appcarattere(-872038086))
        Impostazioni.SETTING_DescrizioneRele_13 = Lingua.Traduci(Stringhe.appcarattere(-872038137))
        Impostazioni.SETTING_DescrizioneRele_14 = Lingua.Traduci(Stringhe.appcarattere(-872038124))
        Impostazioni.SETTING_DescrizioneRele_15 = Lingua.Traduci(Stringhe.appcarattere(-872037919))
        Impostazioni.SETTING_DescrizioneRele_16 = Lingua.Traduci(Stringhe.appcarattere(-872037906))
        Impostazioni.SETTING_DescrizioneRele_17 = Lingua.Traduci(Stringhe.appcarattere(-872037893))
        Impostazioni.SETTING_DescrizioneRele_18 = Lingua.Traduci(Stringhe.appcarattere(-872037944))
        Impostazioni.SETTING_DescrizioneRele_19 = Lingua.Traduci(Stringhe.appcarattere(-872037931))
        Impostazioni.SETTING_DescrizioneRele_20 = Lingua.Traduci(Stringhe.appcarattere(-872037982))
        ' As in the other method, only digital input 1 skips Lingua.Traduci.
        Impostazioni.SETTING_DescrizioneIngresso_1 = Stringhe.appcarattere(-872036631)
        Impostazioni.SETTING_DescrizioneIngresso_2 = Lingua.Traduci(Stringhe.appcarattere(-872037953))
        Impostazioni.SETTING_DescrizioneIngresso_3 = Lingua.Traduci(Stringhe.appcarattere(-872038001))
        Impostazioni.SETTING_DescrizioneIngresso_4 = Lingua.Traduci(Stringhe.appcarattere(-872037985))
        Impostazioni.SETTING_DescrizioneIngresso_5 = Lingua.Traduci(Stringhe.appcarattere(-872038289))
        Impostazioni.SETTING_DescrizioneIngresso_6 = Lingua.Traduci(Stringhe.appcarattere(-872038273))
        Impostazioni.SETTING_DescrizioneIngresso_7 = Lingua.Traduci(Stringhe.appcarattere(-872038321))
        Impostazioni.SETTING_DescrizioneIngresso_8 = Lingua.Traduci(Stringhe.appcarattere(-872038305))
        Impostazioni.SETTING_DescrizioneIngresso_9 = Lingua.Traduci(Stringhe.appcarattere(-872038353))
        Impostazioni.SETTING_DescrizioneIngresso_10 = Lingua.Traduci(Stringhe.appcarattere(-872038337))
        Impostazioni.SETTING_DescrizioneIngresso_11 = Lingua.Traduci(Stringhe.appcarattere(-872038384))
        Impostazioni.SETTING_DescrizioneIngresso_12 = Lingua.Traduci(Stringhe.appcarattere(-872038175))
        Impostazioni.SETTING_DescrizioneIngresso_13 = Lingua.Traduci(Stringhe.appcarattere(-872038158))
        Impostazioni.SETTING_DescrizioneIngresso_14 = Lingua.Traduci(Stringhe.appcarattere(-872038205))
        Impostazioni.SETTING_DescrizioneIngresso_15 = Lingua.Traduci(Stringhe.appcarattere(-872038188))
        Impostazioni.SETTING_DescrizioneIngresso_16 = Lingua.Traduci(Stringhe.appcarattere(-872038235))
        ' Analog inputs are reset only up to AN_21. For example, if AN_21 and AN_22 both held
        ' custom text before the call, afterwards AN_21 holds its default while AN_22 still holds
        ' the custom text, both in the setting and in its box.
        Impostazioni.SETTING_DescrizioneIngressoAN_1 = Stringhe.appcarattere(-872036613)
        Impostazioni.SETTING_DescrizioneIngressoAN_2 = Stringhe.appcarattere(-872036644)
        Impostazioni.SETTING_DescrizioneIngressoAN_3 = Stringhe.appcarattere(-872036680)
        Impostazioni.SETTING_DescrizioneIngressoAN_4 = Stringhe.appcarattere(-872036716)
        Impostazioni.SETTING_DescrizioneIngressoAN_5 = Stringhe.appcarattere(-872035984)
        Impostazioni.SETTING_DescrizioneIngressoAN_6 = Stringhe.appcarattere(-872036020)
        Impostazioni.SETTING_DescrizioneIngressoAN_7 = Stringhe.appcarattere(-872036056)
        Impostazioni.SETTING_DescrizioneIngressoAN_8 = Stringhe.appcarattere(-872036092)
        Impostazioni.SETTING_DescrizioneIngressoAN_9 = Stringhe.appcarattere(-872035872)
        Impostazioni.SETTING_DescrizioneIngressoAN_10 = Stringhe.appcarattere(-872035844)
        Impostazioni.SETTING_DescrizioneIngressoAN_11 = Stringhe.appcarattere(-872035880)
        Impostazioni.SETTING_DescrizioneIngressoAN_12 = Stringhe.appcarattere(-872035916)
        Impostazioni.SETTING_DescrizioneIngressoAN_13 = Stringhe.appcarattere(-872035952)
        Impostazioni.SETTING_DescrizioneIngressoAN_14 = Stringhe.appcarattere(-872036244)
        Impostazioni.SETTING_DescrizioneIngressoAN_15 = Stringhe.appcarattere(-872036280)
        Impostazioni.SETTING_DescrizioneIngressoAN_16 = Stringhe.appcarattere(-872036316)
        Impostazioni.SETTING_DescrizioneIngressoAN_17 = Stringhe.appcarattere(-872036290)
        Impostazioni.SETTING_DescrizioneIngressoAN_18 = Stringhe.appcarattere(-872036331)
        Impostazioni.SETTING_DescrizioneIngressoAN_19 = Stringhe.appcarattere(-872036104)
        Impostazioni.SETTING_DescrizioneIngressoAN_20 = Stringhe.appcarattere(-872036140)
        ' AN_21 is the last analog setting written here; the method then moves straight to PWM.
        Impostazioni.SETTING_DescrizioneIngressoAN_21 = Stringhe.appcarattere(-872036176)
        ' From here on, the assignments match bf_DescrizioniDefault key for key.
        Impostazioni.SETTING_DescrizionePWM_1 = Stringhe.appcarattere(-872035512)
        Impostazioni.SETTING_DescrizionePWM_2 = Stringhe.appcarattere(-872035495)
        Impostazioni.SETTING_DescrizionePWM_3 = Stringhe.appcarattere(-872035542)
        Impostazioni.SETTING_DescrizionePWM_4 = Lingua.Traduci(Stringhe.appcarattere(-872038249))
        Impostazioni.SETTING_DescrizionePWM_5 = Lingua.Traduci(Stringhe.appcarattere(-872037534))
        Impostazioni.SETTING_DescrizionePWM_6 = Lingua.Traduci(Stringhe.appcarattere(-872037523))
        ' Automa 1 to 4 is again the last group written, and the DAC settings are not assigned.
        Impostazioni.SETTING_DescrizioneAutoma_1 = Lingua.Traduci(Stringhe.appcarattere(-872037616))
        Impostazioni.SETTING_DescrizioneAutoma_2 = Lingua.Traduci(Stringhe.appcarattere(-872037405))
        Impostazioni.SETTING_DescrizioneAutoma_3 = Lingua.Traduci(Stringhe.appcarattere(-872037386))
        Impostazioni.SETTING_DescrizioneAutoma_4 = Lingua.Traduci(Stringhe.appcarattere(-872037431))
        ' The copy phase runs in the same order as in bf_DescrizioniDefault: settings first, then
        ' boxes, so each box receives the value written just above.
        txt_Rele_CH_1.Text = Impostazioni.SETTING_DescrizioneRele_1
        txt_Rele_CH_2.Text = Impostazioni.SETTING_DescrizioneRele_2
        txt_Rele_CH_3.Text = Impostazioni.SETTING_DescrizioneRele_3
        txt_Rele_CH_4.Text = Impostazioni.SETTING_DescrizioneRele_4
        txt_Rele_CH_5.Text = Impostazioni.SETTING_DescrizioneRele_5
        txt_Rele_CH_6.Text = Impostazioni.SETTING_DescrizioneRele_6
        txt_Rele_CH_7.Text = Impostazioni.SETTING_DescrizioneRele_7
        txt_Rele_CH_8.Text = Impostazioni.SETTING_DescrizioneRele_8
        txt_Rele_CH_9.Text = Impostazioni.SETTING_DescrizioneRele_9
        txt_Rele_CH_10.Text = Impostazioni.SETTING_DescrizioneRele_10
        txt_Rele_CH_11.Text = Impostazioni.SETTING_DescrizioneRele_11
        txt_Rele_CH_12.Text = Impostazioni.SETTING_DescrizioneRele_12
        txt_Rele_CH_13.Text = Impostazioni.SETTING_DescrizioneRele_13
        txt_Rele_CH_14.Text = Impostazioni.SETTING_DescrizioneRele_14
        txt_Rele_CH_15.Text = Impostazioni.SETTING_DescrizioneRele_15
        txt_Rele_CH_16.Text = Impostazioni.SETTING_DescrizioneRele_16
        txt_Rele_CH_17.Text = Impostazioni.SETTING_DescrizioneRele_17
        txt_Rele_CH_18.Text = Impostazioni.SETTING_DescrizioneRele_18
        txt_Rele_CH_19.Text = Impostazioni.SETTING_DescrizioneRele_19
        txt_Rele_CH_20.Text = Impostazioni.SETTING_DescrizioneRele_20
        txt_Ing_D_1.Text = Impostazioni.SETTING_DescrizioneIngresso_1
        txt_Ing_D_2.Text = Impostazioni.SETTING_DescrizioneIngresso_2
        txt_Ing_D_3.Text = Impostazioni.SETTING_DescrizioneIngresso_3
        txt_Ing_D_4.Text = Impostazioni.SETTING_DescrizioneIngresso_4
        txt_Ing_D_5.Text = Impostazioni.SETTING_DescrizioneIngresso_5
        txt_Ing_D_6.Text = Impostazioni.SETTING_DescrizioneIngresso_6
        txt_Ing_D_7.Text = Impostazioni.SETTING_DescrizioneIngresso_7
        txt_Ing_D_8.Text = Impostazioni.SETTING_DescrizioneIngresso_8
        txt_Ing_D_9.Text = Impostazioni.SETTING_DescrizioneIngresso_9
        txt_Ing_D_10.Text = Impostazioni.SETTING_DescrizioneIngresso_10
        txt_Ing_D_11.Text = Impostazioni.SETTING_DescrizioneIngresso_11
        txt_Ing_D_12.Text = Impostazioni.SETTING_DescrizioneIngresso_12
        txt_Ing_D_13.Text = Impostazioni.SETTING_DescrizioneIngresso_13
        txt_Ing_D_14.Text = Impostazioni.SETTING_DescrizioneIngresso_14
        txt_Ing_D_15.Text = Impostazioni.SETTING_DescrizioneIngresso_15
        txt_Ing_D_16.Text = Impostazioni.SETTING_DescrizioneIngresso_16
        ' Only txt_Ing_AN_1 to 21 are refreshed, matching the assignments. Extending the range
        ' means adding a line both in the assignment block and in this block, or box and setting
        ' fall out of step.
        txt_Ing_AN_1.Text = Impostazioni.SETTING_DescrizioneIngressoAN_1
        txt_Ing_AN_2.Text = Impostazioni.SETTING_DescrizioneIngressoAN_2
        txt_Ing_AN_3.Text = Impostazioni.SETTING_DescrizioneIngressoAN_3
        txt_Ing_AN_4.Text = Impostazioni.SETTING_DescrizioneIngressoAN_4
        txt_Ing_AN_5.Text = Impostazioni.SETTING_DescrizioneIngressoAN_5
        txt_Ing_AN_6.Text = Impostazioni.SETTING_DescrizioneIngressoAN_6
        txt_Ing_AN_7.Text = Impostazioni.SETTING_DescrizioneIngressoAN_7
        txt_Ing_AN_8.Text = Impostazioni.SETTING_DescrizioneIngressoAN_8
        txt_Ing_AN_9.Text = Impostazioni.SETTING_DescrizioneIngressoAN_9
        txt_Ing_AN_10.Text = Impostazioni.SETTING_DescrizioneIngressoAN_10
        txt_Ing_AN_11.Text = Impostazioni.SETTING_DescrizioneIngressoAN_11
        txt_Ing_AN_12.Text = Impostazioni.SETTING_DescrizioneIngressoAN_12
        txt_Ing_AN_13.Text = Impostazioni.SETTING_DescrizioneIngressoAN_13
        txt_Ing_AN_14.Text = Impostazioni.SETTING_DescrizioneIngressoAN_14
        txt_Ing_AN_15.Text = Impostazioni.SETTING_DescrizioneIngressoAN_15
        txt_Ing_AN_16.Text = Impostazioni.SETTING_DescrizioneIngressoAN_16
        txt_Ing_AN_17.Text = Impostazioni.SETTING_DescrizioneIngressoAN_17
        txt_Ing_AN_18.Text = Impostazioni.SETTING_DescrizioneIngressoAN_18
        txt_Ing_AN_19.Text = Impostazioni.SETTING_DescrizioneIngressoAN_19
        txt_Ing_AN_20.Text = Impostazioni.SETTING_DescrizioneIngressoAN_20
        ' txt_Ing_AN_21 is the last analog box touched. txt_Ing_AN_22 to 24 keep whatever text
        ' they showed, which can differ from their settings if the user had typed into them
        ' without writing back.
        txt_Ing_AN_21.Text = Impostazioni.SETTING_DescrizioneIngressoAN_21
        ' PWM and Automa boxes are reloaded exactly as in the other method.
        txt_PWM_1.Text = Impostazioni.SETTING_DescrizionePWM_1
        txt_PWM_2.Text = Impostazioni.SETTING_DescrizionePWM_2
        txt_PWM_3.Text = Impostazioni.SETTING_DescrizionePWM_3
        txt_PWM_4.Text = Impostazioni.SETTING_DescrizionePWM_4
        txt_PWM_5.Text = Impostazioni.SETTING_DescrizionePWM_5
        txt_PWM_6.Text = Impostazioni.SETTING_DescrizionePWM_6
        txt_Automa_1.Text = Impostazioni.SETTING_DescrizioneAutoma_1
        txt_Automa_2.Text = Impostazioni.SETTING_DescrizioneAutoma_2
        txt_Automa_3.Text = Impostazioni.SETTING_DescrizioneAutoma_3
        txt_Automa_4.Text = Impostazioni.SETTING_DescrizioneAutoma_4
        ' DAC boxes are reloaded from their current, un-reset settings exactly as in
        ' bf_DescrizioniDefault, replacing any unsaved typing in them.
        txt_DAC_1.Text = Impostazioni.SETTING_DescrizioneDAC_1
        txt_DAC_2.Text = Impostazioni.SETTING_DescrizioneDAC_2
        txt_DAC_3.Text = Impostazioni.SETTING_DescrizioneDAC_3
        txt_DAC_4.Text = Impostazioni.SETTING_DescrizioneDAC_4
        txt_DAC_5.Text = Impostazioni.SETTING_DescrizioneDAC_5
        txt_DAC_6.Text = Impostazioni.SETTING_DescrizioneDAC_6
        txt_DAC_7.Text = Impostazioni.SETTING_DescrizioneDAC_7
        txt_DAC_8.Text = Impostazioni.SETTING_DescrizioneDAC_8
        ' Runs after all assignments above, as in the other method, at a point where AN_22 to 24
        ' still carry their earlier descriptions.
        bf_AggiornaCampi_PannelloSetting()
        ' Writes the same Debug entry, with the same three keys, as bf_DescrizioniDefault.
        LogApp.ScrivoLogger(Logger.Livello.Debug, Lingua.Traduci(Stringhe.appcarattere(-872037412)), Stringhe.appcarattere(-872023355), Stringhe.appcarattere(-872037449))
    End Sub


#End Region

End Class
