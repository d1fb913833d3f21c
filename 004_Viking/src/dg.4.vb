' Loads one of two fixed sets of channel labels into the main form. The labels cover relays,
' digital inputs, analogue inputs, PWM outputs, automata and DAC channels. Each method first
' writes its literal strings into the shared Core settings, then copies those Core values into the
' matching textboxes, then calls bip, and finally writes a debug log entry. Core is shared state
' that outlives the call, so whichever method ran last decides the labels other code reads from
' Core. The steps run in order: Core is written, then the textboxes are filled, then bip runs, so
' bip sees the finished labels.
Imports VoyagerCommon.Utility
Imports CalraVia.BtCommLib
Imports System.ServiceModel
Imports VikingSetting.DataModels

Partial Public NotInheritable Class FinestraPrincipale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the first label preset. It assigns relays 1-20, digital inputs 1-16, analogue inputs
    ''' 1-12, PWM 1-6 and automata 1-4, but no DAC label. Its DAC textboxes therefore show whatever
    ''' Core already held. For example, if biu ran earlier, DAC 1 still reads "Requested volume"
    ''' after this method. If neither method ran, the DAC textboxes show Core's existing value.
    ''' </summary>
    Private Sub bit()

        ' --------------------------------------------------------------------------------
        ' ******* MODIFICA QUI PER LA LINGUA CHE SI DESIDERA **********
        ' --------------------------------------------------------------------------------
        ' **** Settaggio dei valori (MODIFICA QUI LA DESCRIZIONE)
        '-----------------------------------------------------------------------------------

        Core.SETTING_DescrizioneRele_1 = "Projecteur"
        Core.SETTING_DescrizioneRele_2 = "Borne Bleu"
        Core.SETTING_DescrizioneRele_3 = "Prise V841"
        Core.SETTING_DescrizioneRele_4 = "Éclairage piscine"
        Core.SETTING_DescrizioneRele_5 = "Louvres"
        Core.SETTING_DescrizioneRele_6 = "Stores"
        Core.SETTING_DescrizioneRele_7 = "Lampen"
        Core.SETTING_DescrizioneRele_8 = "Meuble"
        Core.SETTING_DescrizioneRele_9 = "Gamma Roos"
        Core.SETTING_DescrizioneRele_10 = "Radiateur"
        Core.SETTING_DescrizioneRele_11 = "Pompe de chaleur"
        Core.SETTING_DescrizioneRele_12 = "De plys"
        Core.SETTING_DescrizioneRele_13 = "Extra"
        Core.SETTING_DescrizioneRele_14 = "Boite 33"
        Core.SETTING_DescrizioneRele_15 = "Credence"
        Core.SETTING_DescrizioneRele_16 = "Boite 223"
        Core.SETTING_DescrizioneRele_17 = "Pompe"
        Core.SETTING_DescrizioneRele_18 = "Nouveau"
        Core.SETTING_DescrizioneRele_19 = "Rampe Tableau"
        ' Relay 20's label is the literal text "5.573". It is stored and displayed as a string,
        ' and nothing here parses it as a number.
        Core.SETTING_DescrizioneRele_20 = "5.573"
        ' The sixteen digital inputs follow a repeating pattern of four per area: UP, DWN, In 01,
        ' In 02. Changing one area means editing its four consecutive entries.
        Core.SETTING_DescrizioneIngresso_1 = "Cuisine UP"
        Core.SETTING_DescrizioneIngresso_2 = "Cuisine DWN"
        Core.SETTING_DescrizioneIngresso_3 = "Cuisine In 01"
        Core.SETTING_DescrizioneIngresso_4 = "Cuisine In 02"
        Core.SETTING_DescrizioneIngresso_5 = "Couloir UP"
        Core.SETTING_DescrizioneIngresso_6 = "Couloir DWN"
        Core.SETTING_DescrizioneIngresso_7 = "Couloir In 01"
        Core.SETTING_DescrizioneIngresso_8 = "Couloir In 02"
        Core.SETTING_DescrizioneIngresso_9 = "RDC UP"
        Core.SETTING_DescrizioneIngresso_10 = "RDC DWN"
        Core.SETTING_DescrizioneIngresso_11 = "RDC In 01"
        Core.SETTING_DescrizioneIngresso_12 = "RDC In 02"
        Core.SETTING_DescrizioneIngresso_13 = "1er UP"
        Core.SETTING_DescrizioneIngresso_14 = "1er DWN"
        Core.SETTING_DescrizioneIngresso_15 = "1er In 01"
        Core.SETTING_DescrizioneIngresso_16 = "1er In 02"
        ' From analogue input 6 onward, the labels repeat texts already used by the digital
        ' inputs. Two channels can carry the same label, because nothing here checks that labels
        ' are unique.
        Core.SETTING_DescrizioneIngressoAN_1 = "Chaudiere"
        Core.SETTING_DescrizioneIngressoAN_2 = "Sau in"
        Core.SETTING_DescrizioneIngressoAN_3 = "Sau out"
        Core.SETTING_DescrizioneIngressoAN_4 = "Ambiant"
        Core.SETTING_DescrizioneIngressoAN_5 = "Couloir"
        Core.SETTING_DescrizioneIngressoAN_6 = "Couloir DWN"
        Core.SETTING_DescrizioneIngressoAN_7 = "Couloir In 01"
        Core.SETTING_DescrizioneIngressoAN_8 = "Couloir In 02"
        Core.SETTING_DescrizioneIngressoAN_9 = "RDC UP"
        Core.SETTING_DescrizioneIngressoAN_10 = "RDC DWN"
        Core.SETTING_DescrizioneIngressoAN_11 = "RDC In 01"
        Core.SETTING_DescrizioneIngressoAN_12 = "RDC In 02"
        ' PWM 1 and 2 are the only PWM labels that differ between the presets. PWM 3-6 keep the
        ' same generic names in both.
        Core.SETTING_DescrizionePWM_1 = "Gard cour"
        Core.SETTING_DescrizionePWM_2 = "Gard jar"
        Core.SETTING_DescrizionePWM_3 = "IN_05"
        Core.SETTING_DescrizionePWM_4 = "IN_06"
        Core.SETTING_DescrizionePWM_5 = "OUT_12"
        Core.SETTING_DescrizionePWM_6 = "OUT_13"
        ' The four automata labels are identical in both presets.
        Core.SETTING_DescrizioneAutoma_1 = "Thermo saunes"
        Core.SETTING_DescrizioneAutoma_2 = "Volet jardin"
        Core.SETTING_DescrizioneAutoma_3 = "Porte garage"
        Core.SETTING_DescrizioneAutoma_4 = "Portail Entree"
        ' The textboxes are filled by reading back from Core rather than from the literals above.
        ' After this block, each textbox therefore matches Core exactly, even for entries this
        ' method did not assign. Because these are Windows Forms controls, the method has to run
        ' on the thread that created the form.
        tbDescrizioneRele_1.Text = Core.SETTING_DescrizioneRele_1
        tbDescrizioneRele_2.Text = Core.SETTING_DescrizioneRele_2
        tbDescrizioneRele_3.Text = Core.SETTING_DescrizioneRele_3
        tbDescrizioneRele_4.Text = Core.SETTING_DescrizioneRele_4
        tbDescrizioneRele_5.Text = Core.SETTING_DescrizioneRele_5
        tbDescrizioneRele_6.Text = Core.SETTING_DescrizioneRele_6
        tbDescrizioneRele_7.Text = Core.SETTING_DescrizioneRele_7
        tbDescrizioneRele_8.Text = Core.SETTING_DescrizioneRele_8
        tbDescrizioneRele_9.Text = Core.SETTING_DescrizioneRele_9
        tbDescrizioneRele_10.Text = Core.SETTING_DescrizioneRele_10
        tbDescrizioneRele_11.Text = Core.SETTING_DescrizioneRele_11
        tbDescrizioneRele_12.Text = Core.SETTING_DescrizioneRele_12
        tbDescrizioneRele_13.Text = Core.SETTING_DescrizioneRele_13
        tbDescrizioneRele_14.Text = Core.SETTING_DescrizioneRele_14
        tbDescrizioneRele_15.Text = Core.SETTING_DescrizioneRele_15
        tbDescrizioneRele_16.Text = Core.SETTING_DescrizioneRele_16
        tbDescrizioneRele_17.Text = Core.SETTING_DescrizioneRele_17
        tbDescrizioneRele_18.Text = Core.SETTING_DescrizioneRele_18
        tbDescrizioneRele_19.Text = Core.SETTING_DescrizioneRele_19
        tbDescrizioneRele_20.Text = Core.SETTING_DescrizioneRele_20
        tbDescrizioneIngresso_1.Text = Core.SETTING_DescrizioneIngresso_1
        tbDescrizioneIngresso_2.Text = Core.SETTING_DescrizioneIngresso_2
        tbDescrizioneIngresso_3.Text = Core.SETTING_DescrizioneIngresso_3
        tbDescrizioneIngresso_4.Text = Core.SETTING_DescrizioneIngresso_4
        tbDescrizioneIngresso_5.Text = Core.SETTING_DescrizioneIngresso_5
        tbDescrizioneIngresso_6.Text = Core.SETTING_DescrizioneIngresso_6
        tbDescrizioneIngresso_7.Text = Core.SETTING_DescrizioneIngresso_7
        tbDescrizioneIngresso_8.Text = Core.SETTING_DescrizioneIngresso_8
        tbDescrizioneIngresso_9.Text = Core.SETTING_DescrizioneIngresso_9
        tbDescrizioneIngresso_10.Text = Core.SETTING_DescrizioneIngresso_10
        tbDescrizioneIngresso_11.Text = Core.SETTING_DescrizioneIngresso_11
        tbDescrizioneIngresso_12.Text = Core.SETTING_DescrizioneIngresso_12
        tbDescrizioneIngresso_13.Text = Core.SETTING_DescrizioneIngresso_13
        tbDescrizioneIngresso_14.Text = Core.SETTING_DescrizioneIngresso_14
        tbDescrizioneIngresso_15.Text = Core.SETTING_DescrizioneIngresso_15
        tbDescrizioneIngresso_16.Text = Core.SETTING_DescrizioneIngresso_16
        tbDescrizioneIngressoAN_1.Text = Core.SETTING_DescrizioneIngressoAN_1
        tbDescrizioneIngressoAN_2.Text = Core.SETTING_DescrizioneIngressoAN_2
        tbDescrizioneIngressoAN_3.Text = Core.SETTING_DescrizioneIngressoAN_3
        tbDescrizioneIngressoAN_4.Text = Core.SETTING_DescrizioneIngressoAN_4
        tbDescrizioneIngressoAN_5.Text = Core.SETTING_DescrizioneIngressoAN_5
        tbDescrizioneIngressoAN_6.Text = Core.SETTING_DescrizioneIngressoAN_6
        tbDescrizioneIngressoAN_7.Text = Core.SETTING_DescrizioneIngressoAN_7
        tbDescrizioneIngressoAN_8.Text = Core.SETTING_DescrizioneIngressoAN_8
        tbDescrizioneIngressoAN_9.Text = Core.SETTING_DescrizioneIngressoAN_9
        tbDescrizioneIngressoAN_10.Text = Core.SETTING_DescrizioneIngressoAN_10
        tbDescrizioneIngressoAN_11.Text = Core.SETTING_DescrizioneIngressoAN_11
        tbDescrizioneIngressoAN_12.Text = Core.SETTING_DescrizioneIngressoAN_12
        tbDescrizionePWM_1.Text = Core.SETTING_DescrizionePWM_1
        tbDescrizionePWM_2.Text = Core.SETTING_DescrizionePWM_2
        tbDescrizionePWM_3.Text = Core.SETTING_DescrizionePWM_3
        tbDescrizionePWM_4.Text = Core.SETTING_DescrizionePWM_4
        tbDescrizionePWM_5.Text = Core.SETTING_DescrizionePWM_5
        tbDescrizionePWM_6.Text = Core.SETTING_DescrizionePWM_6
        tbDescrizioneAutoma_1.Text = Core.SETTING_DescrizioneAutoma_1
        tbDescrizioneAutoma_2.Text = Core.SETTING_DescrizioneAutoma_2
        tbDescrizioneAutoma_3.Text = Core.SETTING_DescrizioneAutoma_3
        tbDescrizioneAutoma_4.Text = Core.SETTING_DescrizioneAutoma_4
        ' The DAC fields are read here but never assigned in this method, so these eight textboxes
        ' show Core's previous DAC labels unchanged.
        tbDescrizioneDAC_1.Text = Core.SETTING_DescrizioneDAC_1
        tbDescrizioneDAC_2.Text = Core.SETTING_DescrizioneDAC_2
        tbDescrizioneDAC_3.Text = Core.SETTING_DescrizioneDAC_3
        tbDescrizioneDAC_4.Text = Core.SETTING_DescrizioneDAC_4
        tbDescrizioneDAC_5.Text = Core.SETTING_DescrizioneDAC_5
        tbDescrizioneDAC_6.Text = Core.SETTING_DescrizioneDAC_6
        tbDescrizioneDAC_7.Text = Core.SETTING_DescrizioneDAC_7
        tbDescrizioneDAC_8.Text = Core.SETTING_DescrizioneDAC_8

        ' Called only after every textbox has been filled. Anything bip reads from the controls or
        ' from Core sees the new labels; calling it earlier would expose the previous preset's
        ' text.
        bip()

        ' The debug entry has the same fixed message as in biu, with Me.Name as its source. The
        ' log records that a label preset was applied, but not which one.
        Log.ScrivoLogger(Logger.Livello.Debug, Me.Name, "Impostazione linguistica !", "")

    End Sub

    ''' <summary>
    ''' Applies the second label preset with the same three-stage order as bit: Core first,
    ''' textboxes second, bip last. It differs from bit in relays 2 and 3, analogue inputs 1-6 and
    ''' PWM 1-2, and it is the only one of the two that assigns DAC 1-8. Because Core keeps these
    ''' DAC texts, running biu and then bit leaves the DAC textboxes showing this method's DAC
    ''' labels.
    ''' </summary>
    Private Sub biu()

        ' --------------------------------------------------------------------------------
        ' ******* MODIFICA QUI PER LA LINGUA CHE SI DESIDERA **********
        ' --------------------------------------------------------------------------------
        ' **** Settaggio dei valori (MODIFICA QUI LA DESCRIZIONE)
        '-----------------------------------------------------------------------------------
        Core.SETTING_DescrizioneRele_1 = "Projecteur"
        ' Relays 2 and 3 get this preset's own texts. The remaining eighteen relay labels match
        ' bit word for word.
        Core.SETTING_DescrizioneRele_2 = "Réserveur"
        Core.SETTING_DescrizioneRele_3 = "Electr. piscine"
        Core.SETTING_DescrizioneRele_4 = "Éclairage piscine"
        Core.SETTING_DescrizioneRele_5 = "Louvres"
        Core.SETTING_DescrizioneRele_6 = "Stores"
        Core.SETTING_DescrizioneRele_7 = "Lampen"
        Core.SETTING_DescrizioneRele_8 = "Meuble"
        Core.SETTING_DescrizioneRele_9 = "Gamma Roos"
        Core.SETTING_DescrizioneRele_10 = "Radiateur"
        Core.SETTING_DescrizioneRele_11 = "Pompe de chaleur"
        Core.SETTING_DescrizioneRele_12 = "De plys"
        Core.SETTING_DescrizioneRele_13 = "Extra"
        Core.SETTING_DescrizioneRele_14 = "Boite 33"
        Core.SETTING_DescrizioneRele_15 = "Credence"
        Core.SETTING_DescrizioneRele_16 = "Boite 223"
        Core.SETTING_DescrizioneRele_17 = "Pompe"
        Core.SETTING_DescrizioneRele_18 = "Nouveau"
        Core.SETTING_DescrizioneRele_19 = "Rampe Tableau"
        Core.SETTING_DescrizioneRele_20 = "5.573"
        Core.SETTING_DescrizioneIngresso_1 = "Cuisine UP"
        Core.SETTING_DescrizioneIngresso_2 = "Cuisine DWN"
        Core.SETTING_DescrizioneIngresso_3 = "Cuisine In 01"
        Core.SETTING_DescrizioneIngresso_4 = "Cuisine In 02"
        Core.SETTING_DescrizioneIngresso_5 = "Couloir UP"
        Core.SETTING_DescrizioneIngresso_6 = "Couloir DWN"
        Core.SETTING_DescrizioneIngresso_7 = "Couloir In 01"
        Core.SETTING_DescrizioneIngresso_8 = "Couloir In 02"
        Core.SETTING_DescrizioneIngresso_9 = "RDC UP"
        Core.SETTING_DescrizioneIngresso_10 = "RDC DWN"
        Core.SETTING_DescrizioneIngresso_11 = "RDC In 01"
        Core.SETTING_DescrizioneIngresso_12 = "RDC In 02"
        Core.SETTING_DescrizioneIngresso_13 = "1er UP"
        Core.SETTING_DescrizioneIngresso_14 = "1er DWN"
        Core.SETTING_DescrizioneIngresso_15 = "1er In 01"
        Core.SETTING_DescrizioneIngresso_16 = "1er In 02"
        ' Analogue inputs 1-6 get this preset's texts, while 7-12 repeat the same labels bit
        ' assigns. Editing an input from 7 to 12 therefore changes both presets only if both
        ' methods are edited.
        Core.SETTING_DescrizioneIngressoAN_1 = "CTP Titan+"
        Core.SETTING_DescrizioneIngressoAN_2 = "Temp. Réserveur"
        Core.SETTING_DescrizioneIngressoAN_3 = "Pression Pompe"
        Core.SETTING_DescrizioneIngressoAN_4 = "Pression Réserveur"
        Core.SETTING_DescrizioneIngressoAN_5 = "Az 16 Grise"
        Core.SETTING_DescrizioneIngressoAN_6 = "Normostat"
        Core.SETTING_DescrizioneIngressoAN_7 = "Couloir In 01"
        Core.SETTING_DescrizioneIngressoAN_8 = "Couloir In 02"
        Core.SETTING_DescrizioneIngressoAN_9 = "RDC UP"
        Core.SETTING_DescrizioneIngressoAN_10 = "RDC DWN"
        Core.SETTING_DescrizioneIngressoAN_11 = "RDC In 01"
        Core.SETTING_DescrizioneIngressoAN_12 = "RDC In 02"
        ' Only PWM 1 and 2 differ from bit here. PWM 3-6 keep the shared generic names.
        Core.SETTING_DescrizionePWM_1 = "Store Zone Sud"
        Core.SETTING_DescrizionePWM_2 = "Stores Zone Nord"
        Core.SETTING_DescrizionePWM_3 = "IN_05"
        Core.SETTING_DescrizionePWM_4 = "IN_06"
        Core.SETTING_DescrizionePWM_5 = "OUT_12"
        Core.SETTING_DescrizionePWM_6 = "OUT_13"

        ' The eight DAC labels are set only in this method, and they stay in Core after it
        ' returns. Any later call to bit displays these same texts in its DAC textboxes.
        Core.SETTING_DescrizioneDAC_1 = "Requested volume"
        Core.SETTING_DescrizioneDAC_2 = "Requested power"
        Core.SETTING_DescrizioneDAC_3 = "Speed 1"
        Core.SETTING_DescrizioneDAC_4 = "Speed 2"
        Core.SETTING_DescrizioneDAC_5 = "Volume-Sin/Mod"
        Core.SETTING_DescrizioneDAC_6 = "Power-Sin/Mod"
        Core.SETTING_DescrizioneDAC_7 = "Speed-Sin/Mod"
        Core.SETTING_DescrizioneDAC_8 = "Air transport"

        ' PWM 6 is assigned the same text already set a few lines above, so the value held in Core
        ' is the same either way. Editing the PWM 6 label needs both assignments changed, because
        ' this later one wins.
        Core.SETTING_DescrizionePWM_6 = "OUT_13"

        ' The automata labels are identical to bit's, so a change meant for both presets has to be
        ' made in both methods.
        Core.SETTING_DescrizioneAutoma_1 = "Thermo saunes"
        Core.SETTING_DescrizioneAutoma_2 = "Volet jardin"
        Core.SETTING_DescrizioneAutoma_3 = "Porte garage"
        Core.SETTING_DescrizioneAutoma_4 = "Portail Entree"

        ' The relay textboxes are filled from Core, not from the literals, so each one shows
        ' exactly what Core now holds for its channel.
        tbDescrizioneRele_1.Text = Core.SETTING_DescrizioneRele_1
        tbDescrizioneRele_2.Text = Core.SETTING_DescrizioneRele_2
        tbDescrizioneRele_3.Text = Core.SETTING_DescrizioneRele_3
        tbDescrizioneRele_4.Text = Core.SETTING_DescrizioneRele_4
        tbDescrizioneRele_5.Text = Core.SETTING_DescrizioneRele_5
        tbDescrizioneRele_6.Text = Core.SETTING_DescrizioneRele_6
        tbDescrizioneRele_7.Text = Core.SETTING_DescrizioneRele_7
        tbDescrizioneRele_8.Text = Core.SETTING_DescrizioneRele_8
        tbDescrizioneRele_9.Text = Core.SETTING_DescrizioneRele_9
        tbDescrizioneRele_10.Text = Core.SETTING_DescrizioneRele_10
        tbDescrizioneRele_11.Text = Core.SETTING_DescrizioneRele_11
        tbDescrizioneRele_12.Text = Core.SETTING_DescrizioneRele_12
        tbDescrizioneRele_13.Text = Core.SETTING_DescrizioneRele_13
        tbDescrizioneRele_14.Text = Core.SETTING_DescrizioneRele_14
        tbDescrizioneRele_15.Text = Core.SETTING_DescrizioneRele_15
        tbDescrizioneRele_16.Text = Core.SETTING_DescrizioneRele_16
        tbDescrizioneRele_17.Text = Core.SETTING_DescrizioneRele_17
        tbDescrizioneRele_18.Text = Core.SETTING_DescrizioneRele_18
        tbDescrizioneRele_19.Text = Core.SETTING_DescrizioneRele_19
        tbDescrizioneRele_20.Text = Core.SETTING_DescrizioneRele_20

        ' The digital and analogue input textboxes follow the same read-back from Core, in the
        ' same channel order as the assignments above.
        tbDescrizioneIngresso_1.Text = Core.SETTING_DescrizioneIngresso_1
        tbDescrizioneIngresso_2.Text = Core.SETTING_DescrizioneIngresso_2
        tbDescrizioneIngresso_3.Text = Core.SETTING_DescrizioneIngresso_3
        tbDescrizioneIngresso_4.Text = Core.SETTING_DescrizioneIngresso_4
        tbDescrizioneIngresso_5.Text = Core.SETTING_DescrizioneIngresso_5
        tbDescrizioneIngresso_6.Text = Core.SETTING_DescrizioneIngresso_6
        tbDescrizioneIngresso_7.Text = Core.SETTING_DescrizioneIngresso_7
        tbDescrizioneIngresso_8.Text = Core.SETTING_DescrizioneIngresso_8
        tbDescrizioneIngresso_9.Text = Core.SETTING_DescrizioneIngresso_9
        tbDescrizioneIngresso_10.Text = Core.SETTING_DescrizioneIngresso_10
        tbDescrizioneIngresso_11.Text = Core.SETTING_DescrizioneIngresso_11
        tbDescrizioneIngresso_12.Text = Core.SETTING_DescrizioneIngresso_12
        tbDescrizioneIngresso_13.Text = Core.SETTING_DescrizioneIngresso_13
        tbDescrizioneIngresso_14.Text = Core.SETTING_DescrizioneIngresso_14
        tbDescrizioneIngresso_15.Text = Core.SETTING_DescrizioneIngresso_15
        tbDescrizioneIngresso_16.Text = Core.SETTING_DescrizioneIngresso_16
        tbDescrizioneIngressoAN_1.Text = Core.SETTING_DescrizioneIngressoAN_1
        tbDescrizioneIngressoAN_2.Text = Core.SETTING_DescrizioneIngressoAN_2
        tbDescrizioneIngressoAN_3.Text = Core.SETTING_DescrizioneIngressoAN_3
        tbDescrizioneIngressoAN_4.Text = Core.SETTING_DescrizioneIngressoAN_4
        tbDescrizioneIngressoAN_5.Text = Core.SETTING_DescrizioneIngressoAN_5
        tbDescrizioneIngressoAN_6.Text = Core.SETTING_DescrizioneIngressoAN_6
        tbDescrizioneIngressoAN_7.Text = Core.SETTING_DescrizioneIngressoAN_7
        tbDescrizioneIngressoAN_8.Text = Core.SETTING_DescrizioneIngressoAN_8
        tbDescrizioneIngressoAN_9.Text = Core.SETTING_DescrizioneIngressoAN_9
        tbDescrizioneIngressoAN_10.Text = Core.SETTING_DescrizioneIngressoAN_10
        tbDescrizioneIngressoAN_11.Text = Core.SETTING_DescrizioneIngressoAN_11
        tbDescrizioneIngressoAN_12.Text = Core.SETTING_DescrizioneIngressoAN_12
        tbDescrizionePWM_1.Text = Core.SETTING_DescrizionePWM_1
        tbDescrizionePWM_2.Text = Core.SETTING_DescrizionePWM_2
        tbDescrizionePWM_3.Text = Core.SETTING_DescrizionePWM_3
        tbDescrizionePWM_4.Text = Core.SETTING_DescrizionePWM_4
        tbDescrizionePWM_5.Text = Core.SETTING_DescrizionePWM_5
        tbDescrizionePWM_6.Text = Core.SETTING_DescrizionePWM_6
        tbDescrizioneAutoma_1.Text = Core.SETTING_DescrizioneAutoma_1
        tbDescrizioneAutoma_2.Text = Core.SETTING_DescrizioneAutoma_2
        tbDescrizioneAutoma_3.Text = Core.SETTING_DescrizioneAutoma_3
        tbDescrizioneAutoma_4.Text = Core.SETTING_DescrizioneAutoma_4
        ' Unlike bit, these DAC textboxes receive values this method has just written, so they
        ' always show the preset's own DAC labels.
        tbDescrizioneDAC_1.Text = Core.SETTING_DescrizioneDAC_1
        tbDescrizioneDAC_2.Text = Core.SETTING_DescrizioneDAC_2
        tbDescrizioneDAC_3.Text = Core.SETTING_DescrizioneDAC_3
        tbDescrizioneDAC_4.Text = Core.SETTING_DescrizioneDAC_4
        tbDescrizioneDAC_5.Text = Core.SETTING_DescrizioneDAC_5
        tbDescrizioneDAC_6.Text = Core.SETTING_DescrizioneDAC_6
        tbDescrizioneDAC_7.Text = Core.SETTING_DescrizioneDAC_7
        tbDescrizioneDAC_8.Text = Core.SETTING_DescrizioneDAC_8

        ' Runs only after every textbox has been filled, so bip works with this preset's complete
        ' label set and none of the previous preset's text.
        bip()

        ' Logs the same fixed debug message as bit, so the log cannot tell which of the two
        ' presets was applied last.
        Log.ScrivoLogger(Logger.Livello.Debug, Me.Name, "Impostazione linguistica !", "")

    End Sub

End Class
