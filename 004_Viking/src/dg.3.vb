' Restores two alternative sets of default descriptions for the relay, digital input, analog
' input, PWM output and automation channels shown on the main form. Each routine first writes
' every description into the shared Setting object and then copies those values into the matching
' labels, so Setting and the screen agree once it returns. The DAC descriptions are not reset by
' either routine; their current Setting values are only shown again and then passed to
' ImpostaDescrizioneDac. Both routines finish with a debug log entry, and whichever one runs last
' decides which defaults are in effect.
Imports VoyagerCommon

Partial Public NotInheritable Class FinestraPrincipale
    Inherits System.Windows.Forms.Form


#Region "Sub Ripristino etichette standard"
    ''' <summary>
    ''' Resets all channel descriptions to the standard layout: two barriers and two gates on relays
    ''' 1-4, with their stop/open/close commands on relays 9-20. Setting is written first and the
    ''' labels are then read back from it, so swapping the two halves would leave the labels showing
    ''' the previous descriptions.
    ''' </summary>
    Private Sub Ripristino_Descrizione_Standard()

        ' Relays 1-4 get literal text that does not go through Lingua.Traduci, so these four
        ' labels read the same in every language.
        Setting.SETTING_DescrizioneRele_1 = "Barriera 1"
        Setting.SETTING_DescrizioneRele_2 = "Barriera 2"
        Setting.SETTING_DescrizioneRele_3 = "Cancello 1"
        Setting.SETTING_DescrizioneRele_4 = "Cancello 2"
        ' Relays 5 and 6 are translated, but relays 7 and 8 below are literal. After a language
        ' change only 5 and 6 change their text.
        Setting.SETTING_DescrizioneRele_5 = Lingua.Traduci("RELE 5")
        Setting.SETTING_DescrizioneRele_6 = Lingua.Traduci("RELE 6")
        ' Literal like relays 1-4: "RELE 7" and "RELE 8" are never translated.
        Setting.SETTING_DescrizioneRele_7 = "RELE 7"
        Setting.SETTING_DescrizioneRele_8 = "RELE 8"

        ' Relays 9-20 come in groups of three (stop, open, close) for B1, B2, C1 and C2. For
        ' example, relay 13 is the second entry of the second group, so it gets "B2 Apre".
        Setting.SETTING_DescrizioneRele_9 = Lingua.Traduci("B1 Stop")
        Setting.SETTING_DescrizioneRele_10 = Lingua.Traduci("B1 Apre")
        Setting.SETTING_DescrizioneRele_11 = Lingua.Traduci("B1 Chiude")
        Setting.SETTING_DescrizioneRele_12 = Lingua.Traduci("B2 Stop")
        Setting.SETTING_DescrizioneRele_13 = Lingua.Traduci("B2 Apre")
        Setting.SETTING_DescrizioneRele_14 = Lingua.Traduci("B2 Chiude")
        Setting.SETTING_DescrizioneRele_15 = Lingua.Traduci("C1 Stop")
        Setting.SETTING_DescrizioneRele_16 = Lingua.Traduci("C1 Apre")
        Setting.SETTING_DescrizioneRele_17 = Lingua.Traduci("C1 Chiude")
        Setting.SETTING_DescrizioneRele_18 = Lingua.Traduci("C2 Stop")
        Setting.SETTING_DescrizioneRele_19 = Lingua.Traduci("C2 Apre")
        Setting.SETTING_DescrizioneRele_20 = Lingua.Traduci("C2 Chiude")

        ' Digital inputs 1-8 are labelled for B1 and inputs 9-16 for B2, numbered 1-8 inside each
        ' group. So input 11 becomes the translation of "B2 Ingr. 3". The NM routine assigns these
        ' sixteen values identically.
        Setting.SETTING_DescrizioneIngresso_1 = Lingua.Traduci("B1 Ingr. 1")
        Setting.SETTING_DescrizioneIngresso_2 = Lingua.Traduci("B1 Ingr. 2")
        Setting.SETTING_DescrizioneIngresso_3 = Lingua.Traduci("B1 Ingr. 3")
        Setting.SETTING_DescrizioneIngresso_4 = Lingua.Traduci("B1 Ingr. 4")
        Setting.SETTING_DescrizioneIngresso_5 = Lingua.Traduci("B1 Ingr. 5")
        Setting.SETTING_DescrizioneIngresso_6 = Lingua.Traduci("B1 Ingr. 6")
        Setting.SETTING_DescrizioneIngresso_7 = Lingua.Traduci("B1 Ingr. 7")
        Setting.SETTING_DescrizioneIngresso_8 = Lingua.Traduci("B1 Ingr. 8")
        Setting.SETTING_DescrizioneIngresso_9 = Lingua.Traduci("B2 Ingr. 1")
        Setting.SETTING_DescrizioneIngresso_10 = Lingua.Traduci("B2 Ingr. 2")
        Setting.SETTING_DescrizioneIngresso_11 = Lingua.Traduci("B2 Ingr. 3")
        Setting.SETTING_DescrizioneIngresso_12 = Lingua.Traduci("B2 Ingr. 4")
        Setting.SETTING_DescrizioneIngresso_13 = Lingua.Traduci("B2 Ingr. 5")
        Setting.SETTING_DescrizioneIngresso_14 = Lingua.Traduci("B2 Ingr. 6")
        Setting.SETTING_DescrizioneIngresso_15 = Lingua.Traduci("B2 Ingr. 7")
        Setting.SETTING_DescrizioneIngresso_16 = Lingua.Traduci("B2 Ingr. 8")

        ' Analog inputs 1-8 reuse the same B1 input texts as digital inputs 1-8, so the two label
        ' sets show matching names for those channels.
        Setting.SETTING_DescrizioneIngressoAN_1 = Lingua.Traduci("B1 Ingr. 1")
        Setting.SETTING_DescrizioneIngressoAN_2 = Lingua.Traduci("B1 Ingr. 2")
        Setting.SETTING_DescrizioneIngressoAN_3 = Lingua.Traduci("B1 Ingr. 3")
        Setting.SETTING_DescrizioneIngressoAN_4 = Lingua.Traduci("B1 Ingr. 4")
        Setting.SETTING_DescrizioneIngressoAN_5 = Lingua.Traduci("B1 Ingr. 5")
        Setting.SETTING_DescrizioneIngressoAN_6 = Lingua.Traduci("B1 Ingr. 6")
        Setting.SETTING_DescrizioneIngressoAN_7 = Lingua.Traduci("B1 Ingr. 7")
        Setting.SETTING_DescrizioneIngressoAN_8 = Lingua.Traduci("B1 Ingr. 8")
        ' Analog inputs 9-12 switch to C1 numbering and are literal, so unlike AN 1-8 they stay
        ' untranslated.
        Setting.SETTING_DescrizioneIngressoAN_9 = "C1 Ingr. 1"
        Setting.SETTING_DescrizioneIngressoAN_10 = "C1 Ingr. 2"
        Setting.SETTING_DescrizioneIngressoAN_11 = "C1 Ingr. 3"
        Setting.SETTING_DescrizioneIngressoAN_12 = "C1 Ingr. 4"

        ' PWM 1-4 are translated, while PWM 5 and 6 below are fixed strings.
        Setting.SETTING_DescrizionePWM_1 = Lingua.Traduci("PWM 1")
        Setting.SETTING_DescrizionePWM_2 = Lingua.Traduci("PWM 2")
        Setting.SETTING_DescrizionePWM_3 = Lingua.Traduci("PWM 3")
        Setting.SETTING_DescrizionePWM_4 = Lingua.Traduci("PWM 4")
        ' Literal, so PWM 5 and 6 do not follow the selected language.
        Setting.SETTING_DescrizionePWM_5 = "PWM 5"
        Setting.SETTING_DescrizionePWM_6 = "PWM 6"

        ' These four automation descriptions are the same in both routines, so switching between
        ' standard and NM defaults leaves them unchanged apart from re-translation.
        Setting.SETTING_DescrizioneAutoma_1 = Lingua.Traduci("Pulsante Barriere")
        Setting.SETTING_DescrizioneAutoma_2 = Lingua.Traduci("Passaggio Canc")
        Setting.SETTING_DescrizioneAutoma_3 = Lingua.Traduci("Sblocco")
        Setting.SETTING_DescrizioneAutoma_4 = Lingua.Traduci("Teleruttore")

        ' From here on every label is refreshed from the Setting values just assigned, rather than
        ' from the literals. Setting stays the single source the labels mirror.
        lbl_Rele_1.Text = Setting.SETTING_DescrizioneRele_1
        lbl_Rele_2.Text = Setting.SETTING_DescrizioneRele_2
        lbl_Rele_3.Text = Setting.SETTING_DescrizioneRele_3
        lbl_Rele_4.Text = Setting.SETTING_DescrizioneRele_4
        lbl_Rele_5.Text = Setting.SETTING_DescrizioneRele_5
        lbl_Rele_6.Text = Setting.SETTING_DescrizioneRele_6
        lbl_Rele_7.Text = Setting.SETTING_DescrizioneRele_7
        lbl_Rele_8.Text = Setting.SETTING_DescrizioneRele_8
        lbl_Rele_9.Text = Setting.SETTING_DescrizioneRele_9
        lbl_Rele_10.Text = Setting.SETTING_DescrizioneRele_10
        lbl_Rele_11.Text = Setting.SETTING_DescrizioneRele_11
        lbl_Rele_12.Text = Setting.SETTING_DescrizioneRele_12
        lbl_Rele_13.Text = Setting.SETTING_DescrizioneRele_13
        lbl_Rele_14.Text = Setting.SETTING_DescrizioneRele_14
        lbl_Rele_15.Text = Setting.SETTING_DescrizioneRele_15
        lbl_Rele_16.Text = Setting.SETTING_DescrizioneRele_16
        lbl_Rele_17.Text = Setting.SETTING_DescrizioneRele_17
        lbl_Rele_18.Text = Setting.SETTING_DescrizioneRele_18
        lbl_Rele_19.Text = Setting.SETTING_DescrizioneRele_19
        lbl_Rele_20.Text = Setting.SETTING_DescrizioneRele_20

        lbl_Ingresso_1.Text = Setting.SETTING_DescrizioneIngresso_1
        lbl_Ingresso_2.Text = Setting.SETTING_DescrizioneIngresso_2
        lbl_Ingresso_3.Text = Setting.SETTING_DescrizioneIngresso_3
        lbl_Ingresso_4.Text = Setting.SETTING_DescrizioneIngresso_4
        lbl_Ingresso_5.Text = Setting.SETTING_DescrizioneIngresso_5
        lbl_Ingresso_6.Text = Setting.SETTING_DescrizioneIngresso_6
        lbl_Ingresso_7.Text = Setting.SETTING_DescrizioneIngresso_7
        lbl_Ingresso_8.Text = Setting.SETTING_DescrizioneIngresso_8
        lbl_Ingresso_9.Text = Setting.SETTING_DescrizioneIngresso_9
        lbl_Ingresso_10.Text = Setting.SETTING_DescrizioneIngresso_10
        lbl_Ingresso_11.Text = Setting.SETTING_DescrizioneIngresso_11
        lbl_Ingresso_12.Text = Setting.SETTING_DescrizioneIngresso_12
        lbl_Ingresso_13.Text = Setting.SETTING_DescrizioneIngresso_13
        lbl_Ingresso_14.Text = Setting.SETTING_DescrizioneIngresso_14
        lbl_Ingresso_15.Text = Setting.SETTING_DescrizioneIngresso_15
        lbl_Ingresso_16.Text = Setting.SETTING_DescrizioneIngresso_16

        lbl_Segnale_AN1.Text = Setting.SETTING_DescrizioneIngressoAN_1
        lbl_Segnale_AN2.Text = Setting.SETTING_DescrizioneIngressoAN_2
        lbl_Segnale_AN3.Text = Setting.SETTING_DescrizioneIngressoAN_3
        lbl_Segnale_AN4.Text = Setting.SETTING_DescrizioneIngressoAN_4
        lbl_Segnale_AN5.Text = Setting.SETTING_DescrizioneIngressoAN_5
        lbl_Segnale_AN6.Text = Setting.SETTING_DescrizioneIngressoAN_6
        lbl_Segnale_AN7.Text = Setting.SETTING_DescrizioneIngressoAN_7
        lbl_Segnale_AN8.Text = Setting.SETTING_DescrizioneIngressoAN_8
        lbl_Segnale_AN9.Text = Setting.SETTING_DescrizioneIngressoAN_9
        lbl_Segnale_AN10.Text = Setting.SETTING_DescrizioneIngressoAN_10
        lbl_Segnale_AN11.Text = Setting.SETTING_DescrizioneIngressoAN_11
        lbl_Segnale_AN12.Text = Setting.SETTING_DescrizioneIngressoAN_12

        lbl_Uscita_PWM1.Text = Setting.SETTING_DescrizionePWM_1
        lbl_Uscita_PWM2.Text = Setting.SETTING_DescrizionePWM_2
        lbl_Uscita_PWM3.Text = Setting.SETTING_DescrizionePWM_3
        lbl_Uscita_PWM4.Text = Setting.SETTING_DescrizionePWM_4
        lbl_Uscita_PWM5.Text = Setting.SETTING_DescrizionePWM_5
        lbl_Uscita_PWM6.Text = Setting.SETTING_DescrizionePWM_6

        ' The lbl_Ingressi_PWM labels display the Automa descriptions, not PWM output
        ' descriptions.
        lbl_Ingressi_PWM1.Text = Setting.SETTING_DescrizioneAutoma_1
        lbl_Ingressi_PWM2.Text = Setting.SETTING_DescrizioneAutoma_2
        lbl_Ingressi_PWM3.Text = Setting.SETTING_DescrizioneAutoma_3
        lbl_Ingressi_PWM4.Text = Setting.SETTING_DescrizioneAutoma_4

        ' The DAC descriptions were not reset above, so these lines only show again whatever
        ' values Setting already holds.
        lbl_DAC1.Text = Setting.SETTING_DescrizioneDAC_1
        lbl_DAC2.Text = Setting.SETTING_DescrizioneDAC_2
        lbl_DAC3.Text = Setting.SETTING_DescrizioneDAC_3
        lbl_DAC4.Text = Setting.SETTING_DescrizioneDAC_4
        lbl_DAC5.Text = Setting.SETTING_DescrizioneDAC_5
        lbl_DAC6.Text = Setting.SETTING_DescrizioneDAC_6
        lbl_DAC7.Text = Setting.SETTING_DescrizioneDAC_7
        lbl_DAC8.Text = Setting.SETTING_DescrizioneDAC_8

        ' Runs after all labels, including the DAC ones, have been assigned, so anything it sets
        ' on them takes precedence over the plain copy above.
        Call ImpostaDescrizioneDac()

        ' The log message itself goes through Lingua.Traduci, so the entry is written in the
        ' current language.
        Logger.ScrivoLogger(Logger.Livello.DEBUG, Lingua.Traduci("Etichette di default ripristinate in tutta la pagina setup4"), "frmSetup4", "Ripristino etichette")


    End Sub
#End Region

#Region "Sub Ripristino etichette NM"
    ''' <summary>
    ''' Resets the descriptions to the NM layout, where the barrier and gate commands move onto
    ''' relays 1-9 and the analog and PWM channels are renamed for barriers, gate, temperature and
    ''' battery. It follows the same write-Setting-then-refresh-labels order as
    ''' Ripristino_Descrizione_Standard and shares its DAC handling and log entry.
    ''' </summary>
    Private Sub Ripristino_Descrizione_NM()

        ' Relays 1-9 form three stop/open/close triples: Bar1 on 1-3, Bar2 on 4-6 and the gate on
        ' 7-9. All are literal and so never translated.
        Setting.SETTING_DescrizioneRele_1 = "Stop Bar1"
        Setting.SETTING_DescrizioneRele_2 = "Apre Bar1"
        Setting.SETTING_DescrizioneRele_3 = "Chiude Bar1"
        Setting.SETTING_DescrizioneRele_4 = "Stop Bar2"
        Setting.SETTING_DescrizioneRele_5 = "Apre Bar2"
        Setting.SETTING_DescrizioneRele_6 = "Chiude Bar2"
        Setting.SETTING_DescrizioneRele_7 = "Stop Cancello"
        Setting.SETTING_DescrizioneRele_8 = "Apre Cancello"
        Setting.SETTING_DescrizioneRele_9 = "Chiude Cancello"
        Setting.SETTING_DescrizioneRele_10 = "Rele 10"
        Setting.SETTING_DescrizioneRele_11 = "Rele 11"
        ' Relays 12-20 keep exactly the translated texts of the standard layout, so only relays
        ' 1-11 differ between the two defaults. For example, relay 10 is "Rele 10" here but the
        ' translation of "B1 Apre" in the standard routine.
        Setting.SETTING_DescrizioneRele_12 = Lingua.Traduci("B2 Stop")
        Setting.SETTING_DescrizioneRele_13 = Lingua.Traduci("B2 Apre")
        Setting.SETTING_DescrizioneRele_14 = Lingua.Traduci("B2 Chiude")
        Setting.SETTING_DescrizioneRele_15 = Lingua.Traduci("C1 Stop")
        Setting.SETTING_DescrizioneRele_16 = Lingua.Traduci("C1 Apre")
        Setting.SETTING_DescrizioneRele_17 = Lingua.Traduci("C1 Chiude")
        Setting.SETTING_DescrizioneRele_18 = Lingua.Traduci("C2 Stop")
        Setting.SETTING_DescrizioneRele_19 = Lingua.Traduci("C2 Apre")
        Setting.SETTING_DescrizioneRele_20 = Lingua.Traduci("C2 Chiude")

        ' Identical to the standard routine: switching layouts does not change any digital input
        ' description.
        Setting.SETTING_DescrizioneIngresso_1 = Lingua.Traduci("B1 Ingr. 1")
        Setting.SETTING_DescrizioneIngresso_2 = Lingua.Traduci("B1 Ingr. 2")
        Setting.SETTING_DescrizioneIngresso_3 = Lingua.Traduci("B1 Ingr. 3")
        Setting.SETTING_DescrizioneIngresso_4 = Lingua.Traduci("B1 Ingr. 4")
        Setting.SETTING_DescrizioneIngresso_5 = Lingua.Traduci("B1 Ingr. 5")
        Setting.SETTING_DescrizioneIngresso_6 = Lingua.Traduci("B1 Ingr. 6")
        Setting.SETTING_DescrizioneIngresso_7 = Lingua.Traduci("B1 Ingr. 7")
        Setting.SETTING_DescrizioneIngresso_8 = Lingua.Traduci("B1 Ingr. 8")
        Setting.SETTING_DescrizioneIngresso_9 = Lingua.Traduci("B2 Ingr. 1")
        Setting.SETTING_DescrizioneIngresso_10 = Lingua.Traduci("B2 Ingr. 2")
        Setting.SETTING_DescrizioneIngresso_11 = Lingua.Traduci("B2 Ingr. 3")
        Setting.SETTING_DescrizioneIngresso_12 = Lingua.Traduci("B2 Ingr. 4")
        Setting.SETTING_DescrizioneIngresso_13 = Lingua.Traduci("B2 Ingr. 5")
        Setting.SETTING_DescrizioneIngresso_14 = Lingua.Traduci("B2 Ingr. 6")
        Setting.SETTING_DescrizioneIngresso_15 = Lingua.Traduci("B2 Ingr. 7")
        Setting.SETTING_DescrizioneIngresso_16 = Lingua.Traduci("B2 Ingr. 8")

        ' Analog inputs 1-6 get literal names: four "Barre" channels, then two gate channels. None
        ' of them are translated.
        Setting.SETTING_DescrizioneIngressoAN_1 = "Barre 1"
        Setting.SETTING_DescrizioneIngressoAN_2 = "Barre 2"
        Setting.SETTING_DescrizioneIngressoAN_3 = "Barre 3"
        Setting.SETTING_DescrizioneIngressoAN_4 = "Barre 4"
        Setting.SETTING_DescrizioneIngressoAN_5 = "Cancello 1"
        Setting.SETTING_DescrizioneIngressoAN_6 = "Cancello 2"
        ' AN 7 and AN 8 keep the B1 numbering of the standard layout.
        Setting.SETTING_DescrizioneIngressoAN_7 = Lingua.Traduci("B1 Ingr. 7")
        Setting.SETTING_DescrizioneIngressoAN_8 = Lingua.Traduci("B1 Ingr. 8")
        ' AN 9-12 are translated "B2 Ingr. 1-4" here, whereas the standard routine gives them
        ' literal "C1 Ingr. 1-4".
        Setting.SETTING_DescrizioneIngressoAN_9 = Lingua.Traduci("B2 Ingr. 1")
        Setting.SETTING_DescrizioneIngressoAN_10 = Lingua.Traduci("B2 Ingr. 2")
        Setting.SETTING_DescrizioneIngressoAN_11 = Lingua.Traduci("B2 Ingr. 3")
        Setting.SETTING_DescrizioneIngressoAN_12 = Lingua.Traduci("B2 Ingr. 4")

        ' PWM 1-3 are literal names for the two barriers and the gate. PWM 4 stays translated as
        ' in the standard layout.
        Setting.SETTING_DescrizionePWM_1 = "Bar 1"
        Setting.SETTING_DescrizionePWM_2 = "Bar 2"
        Setting.SETTING_DescrizionePWM_3 = "Canc"
        Setting.SETTING_DescrizionePWM_4 = Lingua.Traduci("PWM 4")
        ' PWM 5 and 6 become translated temperature and battery labels, while the standard routine
        ' leaves them as literal "PWM 5"/"PWM 6".
        Setting.SETTING_DescrizionePWM_5 = Lingua.Traduci("Temperatura")
        Setting.SETTING_DescrizionePWM_6 = Lingua.Traduci("Batteria")

        ' Same automation texts as the standard routine, so these four never depend on which
        ' default set was applied.
        Setting.SETTING_DescrizioneAutoma_1 = Lingua.Traduci("Pulsante Barriere")
        Setting.SETTING_DescrizioneAutoma_2 = Lingua.Traduci("Passaggio Canc")
        Setting.SETTING_DescrizioneAutoma_3 = Lingua.Traduci("Sblocco")
        Setting.SETTING_DescrizioneAutoma_4 = Lingua.Traduci("Teleruttore")

        ' The label refresh is the same as in the standard routine. Any new channel added to one
        ' routine needs the same Setting assignment and label line in the other, or the two
        ' layouts will drift apart.
        lbl_Rele_1.Text = Setting.SETTING_DescrizioneRele_1
        lbl_Rele_2.Text = Setting.SETTING_DescrizioneRele_2
        lbl_Rele_3.Text = Setting.SETTING_DescrizioneRele_3
        lbl_Rele_4.Text = Setting.SETTING_DescrizioneRele_4
        lbl_Rele_5.Text = Setting.SETTING_DescrizioneRele_5
        lbl_Rele_6.Text = Setting.SETTING_DescrizioneRele_6
        lbl_Rele_7.Text = Setting.SETTING_DescrizioneRele_7
        lbl_Rele_8.Text = Setting.SETTING_DescrizioneRele_8
        lbl_Rele_9.Text = Setting.SETTING_DescrizioneRele_9
        lbl_Rele_10.Text = Setting.SETTING_DescrizioneRele_10
        lbl_Rele_11.Text = Setting.SETTING_DescrizioneRele_11
        lbl_Rele_12.Text = Setting.SETTING_DescrizioneRele_12
        lbl_Rele_13.Text = Setting.SETTING_DescrizioneRele_13
        lbl_Rele_14.Text = Setting.SETTING_DescrizioneRele_14
        lbl_Rele_15.Text = Setting.SETTING_DescrizioneRele_15
        lbl_Rele_16.Text = Setting.SETTING_DescrizioneRele_16
        lbl_Rele_17.Text = Setting.SETTING_DescrizioneRele_17
        lbl_Rele_18.Text = Setting.SETTING_DescrizioneRele_18
        lbl_Rele_19.Text = Setting.SETTING_DescrizioneRele_19
        lbl_Rele_20.Text = Setting.SETTING_DescrizioneRele_20

        lbl_Ingresso_1.Text = Setting.SETTING_DescrizioneIngresso_1
        lbl_Ingresso_2.Text = Setting.SETTING_DescrizioneIngresso_2
        lbl_Ingresso_3.Text = Setting.SETTING_DescrizioneIngresso_3
        lbl_Ingresso_4.Text = Setting.SETTING_DescrizioneIngresso_4
        lbl_Ingresso_5.Text = Setting.SETTING_DescrizioneIngresso_5
        lbl_Ingresso_6.Text = Setting.SETTING_DescrizioneIngresso_6
        lbl_Ingresso_7.Text = Setting.SETTING_DescrizioneIngresso_7
        lbl_Ingresso_8.Text = Setting.SETTING_DescrizioneIngresso_8
        lbl_Ingresso_9.Text = Setting.SETTING_DescrizioneIngresso_9
        lbl_Ingresso_10.Text = Setting.SETTING_DescrizioneIngresso_10
        lbl_Ingresso_11.Text = Setting.SETTING_DescrizioneIngresso_11
        lbl_Ingresso_12.Text = Setting.SETTING_DescrizioneIngresso_12
        lbl_Ingresso_13.Text = Setting.SETTING_DescrizioneIngresso_13
        lbl_Ingresso_14.Text = Setting.SETTING_DescrizioneIngresso_14
        lbl_Ingresso_15.Text = Setting.SETTING_DescrizioneIngresso_15
        lbl_Ingresso_16.Text = Setting.SETTING_DescrizioneIngresso_16

        lbl_Segnale_AN1.Text = Setting.SETTING_DescrizioneIngressoAN_1
        lbl_Segnale_AN2.Text = Setting.SETTING_DescrizioneIngressoAN_2
        lbl_Segnale_AN3.Text = Setting.SETTING_DescrizioneIngressoAN_3
        lbl_Segnale_AN4.Text = Setting.SETTING_DescrizioneIngressoAN_4
        lbl_Segnale_AN5.Text = Setting.SETTING_DescrizioneIngressoAN_5
        lbl_Segnale_AN6.Text = Setting.SETTING_DescrizioneIngressoAN_6
        lbl_Segnale_AN7.Text = Setting.SETTING_DescrizioneIngressoAN_7
        lbl_Segnale_AN8.Text = Setting.SETTING_DescrizioneIngressoAN_8
        lbl_Segnale_AN9.Text = Setting.SETTING_DescrizioneIngressoAN_9
        lbl_Segnale_AN10.Text = Setting.SETTING_DescrizioneIngressoAN_10
        lbl_Segnale_AN11.Text = Setting.SETTING_DescrizioneIngressoAN_11
        lbl_Segnale_AN12.Text = Setting.SETTING_DescrizioneIngressoAN_12

        lbl_Uscita_PWM1.Text = Setting.SETTING_DescrizionePWM_1
        lbl_Uscita_PWM2.Text = Setting.SETTING_DescrizionePWM_2
        lbl_Uscita_PWM3.Text = Setting.SETTING_DescrizionePWM_3
        lbl_Uscita_PWM4.Text = Setting.SETTING_DescrizionePWM_4
        lbl_Uscita_PWM5.Text = Setting.SETTING_DescrizionePWM_5
        lbl_Uscita_PWM6.Text = Setting.SETTING_DescrizionePWM_6

        lbl_Ingressi_PWM1.Text = Setting.SETTING_DescrizioneAutoma_1
        lbl_Ingressi_PWM2.Text = Setting.SETTING_DescrizioneAutoma_2
        lbl_Ingressi_PWM3.Text = Setting.SETTING_DescrizioneAutoma_3
        lbl_Ingressi_PWM4.Text = Setting.SETTING_DescrizioneAutoma_4


        ' As in the standard routine, DAC descriptions are only re-displayed. Their values survive
        ' a switch between the two default sets.
        lbl_DAC1.Text = Setting.SETTING_DescrizioneDAC_1
        lbl_DAC2.Text = Setting.SETTING_DescrizioneDAC_2
        lbl_DAC3.Text = Setting.SETTING_DescrizioneDAC_3
        lbl_DAC4.Text = Setting.SETTING_DescrizioneDAC_4
        lbl_DAC5.Text = Setting.SETTING_DescrizioneDAC_5
        lbl_DAC6.Text = Setting.SETTING_DescrizioneDAC_6
        lbl_DAC7.Text = Setting.SETTING_DescrizioneDAC_7
        lbl_DAC8.Text = Setting.SETTING_DescrizioneDAC_8

        ' Called last here as well, after the DAC labels have been reassigned.
        Call ImpostaDescrizioneDac()

        ' The log text and source names are the same as in the standard routine, so the log entry
        ' alone does not show which default set was restored.
        Logger.ScrivoLogger(Logger.Livello.DEBUG, Lingua.Traduci("Etichette di default ripristinate in tutta la pagina setup4"), "frmSetup4", "Ripristino etichette")

    End Sub
#End Region

End Class
