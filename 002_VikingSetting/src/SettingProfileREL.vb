' Keeps one settings profile as public fields with default values, and moves those values through
' a Hashtable keyed by each field's own name so the whole profile can be handled as one table.
' CreaHT copies the fields into HT, and GetHT copies HT back into the fields. In GetHT the first
' block of keys is read unconditionally, while every key after it is guarded by ContainsKey, so a
' table without such a key keeps that field's current value. The two Shared methods load or save a
' profile through ManagerSerializzazione and report success only when the call returns the empty
' string literal. WriteToLog and GetKeyDataString only read HT, so they reflect whatever was last
' placed there.
Imports System.IO

''' <summary>
''' Each field's initializer is its default. A fresh instance carries these values until GetHT
''' overwrites them, and GetHT overwrites a guarded field only when its key is present. To add a
''' setting, you need three things: the field, an HT.Add in CreaHT under the exact field name, and a
''' ContainsKey-guarded read in GetHT. Without the guard, profiles lacking the key would load it as
''' 0, False or Nothing.
''' </summary>
Public Class SettingProfileREL


    ''' <summary>
    ''' Read without a ContainsKey guard. If the key is missing, the Hashtable indexer yields
    ''' Nothing and CInt(Nothing) sets this to 0, which happens to equal the default.
    ''' </summary>
    Public SETTING_TipoSchedaIO As Integer = 0
    ''' <summary>
    ''' This address and password pair is read unconditionally in GetHT. A table lacking either key
    ''' leaves the field as Nothing rather than the initializer's text, so code that uses it must
    ''' handle Nothing.
    ''' </summary>
    Public SETTING_DAEnetIP4_IP As String = "192.168.1.100"
    Public SETTING_DAEnetIP4_Password As String = "admin"
    ''' <summary>
    ''' All four fields of this group are read unconditionally. The port is an Integer, so a stored
    ''' port string such as "80" converts through CInt to 80, while non-numeric text throws out of
    ''' GetHT.
    ''' </summary>
    Public SETTING_KMTronicWeb_IP As String = "192.168.1.199"
    Public SETTING_KMTronicWeb_Username As String = "admin"
    Public SETTING_KMTronicWeb_Password As String = "admin"
    Public SETTING_KMTronicWeb_Port As Integer = 80
    ''' <summary>
    ''' The UDP address and port are read unconditionally, like the group above. A missing port key
    ''' becomes 0 rather than 12345.
    ''' </summary>
    Public SETTING_KMTronicUDP_IP As String = "192.168.1.199"
    Public SETTING_KMTronicUDP_Port As Integer = 12345
    ''' <summary>
    ''' Relay labels 1 to 12 are the only relay labels read without a guard. Labels 13 to 24 are
    ''' declared further down and are restored only when their keys exist, so a short table keeps
    ''' their defaults.
    ''' </summary>
    Public SETTING_DescrizioneRele_1 As String = "Relè 1"
    Public SETTING_DescrizioneRele_2 As String = "Relè 2"
    Public SETTING_DescrizioneRele_3 As String = "Relè 3"
    Public SETTING_DescrizioneRele_4 As String = "Relè 4"
    Public SETTING_DescrizioneRele_5 As String = "Relè 5"
    Public SETTING_DescrizioneRele_6 As String = "Relè 6"
    Public SETTING_DescrizioneRele_7 As String = "Relè 7"
    Public SETTING_DescrizioneRele_8 As String = "Relè 8"
    Public SETTING_DescrizioneRele_9 As String = "Relè 9"
    Public SETTING_DescrizioneRele_10 As String = "Relè 10"
    Public SETTING_DescrizioneRele_11 As String = "Relè 11"
    Public SETTING_DescrizioneRele_12 As String = "Relè 12"

    ''' <summary>
    ''' Digital input labels 1 to 8 are read unconditionally. Labels 9 to 16 are guarded, so a table
    ''' holding only the first eight keeps the text defaults for the rest.
    ''' </summary>
    Public SETTING_DescrizioneIngresso_1 As String = "Ingresso 1"
    Public SETTING_DescrizioneIngresso_2 As String = "Ingresso 2"
    Public SETTING_DescrizioneIngresso_3 As String = "Ingresso 3"
    Public SETTING_DescrizioneIngresso_4 As String = "Ingresso 4"
    Public SETTING_DescrizioneIngresso_5 As String = "Ingresso 5"
    Public SETTING_DescrizioneIngresso_6 As String = "Ingresso 6"
    Public SETTING_DescrizioneIngresso_7 As String = "Ingresso 7"
    Public SETTING_DescrizioneIngresso_8 As String = "Ingresso 8"
    Public SETTING_DescrizioneIngresso_9 As String = "Ingresso 9"
    Public SETTING_DescrizioneIngresso_10 As String = "Ingresso 10"
    Public SETTING_DescrizioneIngresso_11 As String = "Ingresso 11"
    Public SETTING_DescrizioneIngresso_12 As String = "Ingresso 12"
    Public SETTING_DescrizioneIngresso_13 As String = "Ingresso 13"
    Public SETTING_DescrizioneIngresso_14 As String = "Ingresso 14"
    Public SETTING_DescrizioneIngresso_15 As String = "Ingresso 15"
    Public SETTING_DescrizioneIngresso_16 As String = "Ingresso 16"

    ''' <summary>
    ''' The analog input labels share their default texts with the digital ones, but their keys
    ''' carry the AN suffix, so the two sets never collide in HT. Labels 1 to 8 are read
    ''' unconditionally; 9 to 12, 13 to 16 and 17 to 24 are guarded in three separate blocks.
    ''' </summary>
    Public SETTING_DescrizioneIngressoAN_1 As String = "Ingresso 1"
    Public SETTING_DescrizioneIngressoAN_2 As String = "Ingresso 2"
    Public SETTING_DescrizioneIngressoAN_3 As String = "Ingresso 3"
    Public SETTING_DescrizioneIngressoAN_4 As String = "Ingresso 4"
    Public SETTING_DescrizioneIngressoAN_5 As String = "Ingresso 5"
    Public SETTING_DescrizioneIngressoAN_6 As String = "Ingresso 6"
    Public SETTING_DescrizioneIngressoAN_7 As String = "Ingresso 7"
    Public SETTING_DescrizioneIngressoAN_8 As String = "Ingresso 8"
    Public SETTING_DescrizioneIngressoAN_9 As String = "Ingresso 9"
    Public SETTING_DescrizioneIngressoAN_10 As String = "Ingresso 10"
    Public SETTING_DescrizioneIngressoAN_11 As String = "Ingresso 11"
    Public SETTING_DescrizioneIngressoAN_12 As String = "Ingresso 12"
    Public SETTING_DescrizioneIngressoAN_13 As String = "Ingresso 13"
    Public SETTING_DescrizioneIngressoAN_14 As String = "Ingresso 14"
    Public SETTING_DescrizioneIngressoAN_15 As String = "Ingresso 15"
    Public SETTING_DescrizioneIngressoAN_16 As String = "Ingresso 16"
    Public SETTING_DescrizioneIngressoAN_17 As String = "Ingresso 17"
    Public SETTING_DescrizioneIngressoAN_18 As String = "Ingresso 18"
    Public SETTING_DescrizioneIngressoAN_19 As String = "Ingresso 19"
    Public SETTING_DescrizioneIngressoAN_20 As String = "Ingresso 20"
    Public SETTING_DescrizioneIngressoAN_21 As String = "Ingresso 21"
    Public SETTING_DescrizioneIngressoAN_22 As String = "Ingresso 22"
    Public SETTING_DescrizioneIngressoAN_23 As String = "Ingresso 23"
    Public SETTING_DescrizioneIngressoAN_24 As String = "Ingresso 24"

    ''' <summary>
    ''' PWM labels 1 and 2 are read unconditionally, and labels 3 to 6 only when present.
    ''' </summary>
    Public SETTING_DescrizionePWM_1 As String = "PWM 1"
    Public SETTING_DescrizionePWM_2 As String = "PWM 2"
    Public SETTING_DescrizionePWM_3 As String = "PWM 3"
    Public SETTING_DescrizionePWM_4 As String = "PWM 4"
    Public SETTING_DescrizionePWM_5 As String = "PWM 5"
    Public SETTING_DescrizionePWM_6 As String = "PWM 6"

    ''' <summary>
    ''' All eight DAC labels are guarded in GetHT, so none of them can be set to Nothing by a
    ''' missing key.
    ''' </summary>
    Public SETTING_DescrizioneDAC_1 As String = "DAC 1"
    Public SETTING_DescrizioneDAC_2 As String = "DAC 2"
    Public SETTING_DescrizioneDAC_3 As String = "DAC 3"
    Public SETTING_DescrizioneDAC_4 As String = "DAC 4"
    Public SETTING_DescrizioneDAC_5 As String = "DAC 5"
    Public SETTING_DescrizioneDAC_6 As String = "DAC 6"
    Public SETTING_DescrizioneDAC_7 As String = "DAC 7"
    Public SETTING_DescrizioneDAC_8 As String = "DAC 8"

    ''' <summary>
    ''' The four automation labels are guarded in GetHT. Their position among the Add calls in
    ''' CreaHT has no effect, because Hashtable lookups do not depend on insertion order.
    ''' </summary>
    Public SETTING_DescrizioneAutoma_1 As String = "Automazione 1"
    Public SETTING_DescrizioneAutoma_2 As String = "Automazione 2"
    Public SETTING_DescrizioneAutoma_3 As String = "Automazione 3"
    Public SETTING_DescrizioneAutoma_4 As String = "Automazione 4"

    ''' <summary>
    ''' These four general settings are all read unconditionally. A missing key turns SETTING_Lingua
    ''' into Nothing, SETTING_Server_AvvioAutomatico into False, SETTING_MonitorZoom into 0 and
    ''' SETTING_TimeoutExecRemoteCmd into 0 instead of 15.
    ''' </summary>
    Public SETTING_Lingua As String = "ENG"
    Public SETTING_Server_AvvioAutomatico As Boolean = False
    Public SETTING_MonitorZoom As Integer = 0
    Public SETTING_TimeoutExecRemoteCmd As Integer = 15


    ''' <summary>
    ''' This address and port pair is the first one GetHT guards with ContainsKey. When the keys are
    ''' absent, the port stays 20000.
    ''' </summary>
    Public SETTING_MyHome_IP As String = "192.168.1.199"
    Public SETTING_MyHome_Port As Integer = 20000


    ''' <summary>
    ''' The presence flags come as eight output flags, eight input flags and four automation flags.
    ''' All default to False, and all are guarded, so an absent key leaves the flag False on a fresh
    ''' instance.
    ''' </summary>
    Public SETTING_MyHome_Out_Presente_1 As Boolean = False
    Public SETTING_MyHome_Out_Presente_2 As Boolean = False
    Public SETTING_MyHome_Out_Presente_3 As Boolean = False
    Public SETTING_MyHome_Out_Presente_4 As Boolean = False
    Public SETTING_MyHome_Out_Presente_5 As Boolean = False
    Public SETTING_MyHome_Out_Presente_6 As Boolean = False
    Public SETTING_MyHome_Out_Presente_7 As Boolean = False
    Public SETTING_MyHome_Out_Presente_8 As Boolean = False

    Public SETTING_MyHome_In_Presente_1 As Boolean = False
    Public SETTING_MyHome_In_Presente_2 As Boolean = False
    Public SETTING_MyHome_In_Presente_3 As Boolean = False
    Public SETTING_MyHome_In_Presente_4 As Boolean = False
    Public SETTING_MyHome_In_Presente_5 As Boolean = False
    Public SETTING_MyHome_In_Presente_6 As Boolean = False
    Public SETTING_MyHome_In_Presente_7 As Boolean = False
    Public SETTING_MyHome_In_Presente_8 As Boolean = False

    Public SETTING_MyHome_Auto_Presente_1 As Boolean = False
    Public SETTING_MyHome_Auto_Presente_2 As Boolean = False
    Public SETTING_MyHome_Auto_Presente_3 As Boolean = False
    Public SETTING_MyHome_Auto_Presente_4 As Boolean = False

    ''' <summary>
    ''' Each event has an enable flag plus three Integer parameters defaulting to 1. Their meaning
    ''' is decided by the code that consumes them. All eight fields are guarded when read back.
    ''' </summary>
    Public SETTING_Event_A_Attivo As Boolean = False
    Public SETTING_Event_A_Ingresso As Integer = 1
    Public SETTING_Event_A_Stato As Integer = 1
    Public SETTING_Event_A_Tempo As Integer = 1

    Public SETTING_Event_B_Attivo As Boolean = False
    Public SETTING_Event_B_Ingresso As Integer = 1
    Public SETTING_Event_B_Stato As Integer = 1
    Public SETTING_Event_B_Tempo As Integer = 1

    ''' <summary>
    ''' This group's address, password and Integer port are all guarded, so a missing port keeps 80.
    ''' </summary>
    Public SETTING_SmartDENIP16R_IP As String = "192.168.1.100"
    Public SETTING_SmartDENIP16R_Password As String = "admin"
    Public SETTING_SmartDENIP16R_Port As Integer = 80

    ''' <summary>
    ''' These relay labels are declared apart from 1 to 12 and are read back only when present.
    ''' </summary>
    Public SETTING_DescrizioneRele_13 As String = "Relè 13"
    Public SETTING_DescrizioneRele_14 As String = "Relè 14"
    Public SETTING_DescrizioneRele_15 As String = "Relè 15"
    Public SETTING_DescrizioneRele_16 As String = "Relè 16"

    ''' <summary>
    ''' The username and password default to empty strings, and all four fields are guarded.
    ''' </summary>
    Public SETTING_IPX800_IP As String = "192.168.1.113"
    Public SETTING_IPX800_Username As String = ""
    Public SETTING_IPX800_Password As String = ""
    Public SETTING_IPX800_Port As Integer = 80

    ''' <summary>
    ''' These three text settings default to empty strings and the two IDs to 0; all five are
    ''' guarded in GetHT. The third text setting's key is added near the end of CreaHT, away from
    ''' the other two, which has no effect on lookups.
    ''' </summary>
    Public SETTING_JEFF_AscomString As String = ""
    Public SETTING_PAUPB_AscomString As String = ""
    Public SETTING_SCOPEDOME_AscomString As String = ""
    Public SETTING_VELL8055_ID As Integer = 0
    Public SETTING_VELLVM140_ID As Integer = 0

    ''' <summary>
    ''' The port default is 17494 and is stored as an Integer. The relay labels 17 to 24 are added
    ''' to HT and read back in two blocks of four, 17 to 20 here and 21 to 24 at the end.
    ''' </summary>
    Public SETTING_ETH8020_IP As String = "192.168.0.200"
    Public SETTING_ETH8020_Password As String = ""
    Public SETTING_ETH8020_Port As Integer = 17494
    Public SETTING_DescrizioneRele_17 As String = "Relè 17"
    Public SETTING_DescrizioneRele_18 As String = "Relè 18"
    Public SETTING_DescrizioneRele_19 As String = "Relè 19"
    Public SETTING_DescrizioneRele_20 As String = "Relè 20"
    Public SETTING_DescrizioneRele_21 As String = "Relè 21"
    Public SETTING_DescrizioneRele_22 As String = "Relè 22"
    Public SETTING_DescrizioneRele_23 As String = "Relè 23"
    Public SETTING_DescrizioneRele_24 As String = "Relè 24"

    ''' <summary>
    ''' A single guarded address setting.
    ''' </summary>
    Public SETTING_ARDUINO_IP As String = "192.168.0.200"

    ''' <summary>
    ''' Credentials and port for one more device group, each guarded in GetHT.
    ''' </summary>
    Public SETTING_RIGRunner_IP As String = "192.168.100.220"
    Public SETTING_RIGRunner_Username As String = "admin"
    Public SETTING_RIGRunner_Password As String = "admin"
    Public SETTING_RIGRunner_Port As Integer = 80

    ''' <summary>
    ''' Same shape as the group above, with its own defaults, all guarded.
    ''' </summary>
    Public SETTING_DLWEBPRO_IP As String = "192.168.0.100"
    Public SETTING_DLWEBPRO_Username As String = "admin"
    Public SETTING_DLWEBPRO_Password As String = "1234"
    Public SETTING_DLWEBPRO_Port As Integer = 80

    ''' <summary>
    ''' Unlike the other ports, this port is a String, as is the pin. CreaHT therefore stores text,
    ''' and GetHT reads it back with CStr. If it were changed to Integer, both sides would need CInt
    ''' handling; a stored "21328" would still convert to 21328.
    ''' </summary>
    Public SETTING_GIOD_IP As String = "192.168.4.1"
    Public SETTING_GIOD_Port As String = "21328"
    Public SETTING_GIOD_Pin As String = "123456789"

    ''' <summary>
    ''' The address and port are guarded like the others. The index, however, gets an explicit Else
    ''' branch in GetHT that resets it to 0 when its key is missing.
    ''' </summary>
    Public SETTING_Eagle_IP As String = "127.0.0.1"
    Public SETTING_Eagle_Port As Integer = 1380
    Public SETTING_Eagle_EYEIndex As Integer = 0

    ''' <summary>
    ''' Guarded Boolean, defaulting to False.
    ''' </summary>
    Public SETTING_Server_LogBassoLivello As Boolean = False



    '********************************************************************************************************************
    '
    '*                                               HASHTABLE PER SERIALIZZAZIONE
    '
    '********************************************************************************************************************
    Public HT As New Hashtable
    ''' <summary>
    ''' Fills HT with one entry per field, using the field's name as the key. Integer and Boolean
    ''' values are boxed at call time, so HT is a snapshot: a field changed afterwards is not seen
    ''' in HT until CreaHT runs again. The key strings here must match those in GetHT character for
    ''' character; a mismatch either drops the value silently (guarded reads) or yields 0, False or
    ''' Nothing (unguarded reads).
    ''' </summary>
    Public Sub CreaHT()

        ' Hashtable.Add throws ArgumentException on an existing key. Without this Clear, a second
        ' call to CreaHT would fail at the very first Add.
        HT.Clear()

        ' This first group of keys matches the block that GetHT reads without ContainsKey, so
        ' these entries must always be written or loading them yields 0, False or Nothing.
        HT.Add("SETTING_TipoSchedaIO", SETTING_TipoSchedaIO)
        HT.Add("SETTING_DAEnetIP4_IP", SETTING_DAEnetIP4_IP)
        HT.Add("SETTING_DAEnetIP4_Password", SETTING_DAEnetIP4_Password)
        HT.Add("SETTING_KMTronicWeb_IP", SETTING_KMTronicWeb_IP)
        HT.Add("SETTING_KMTronicWeb_Username", SETTING_KMTronicWeb_Username)
        HT.Add("SETTING_KMTronicWeb_Password", SETTING_KMTronicWeb_Password)
        HT.Add("SETTING_KMTronicWeb_Port", SETTING_KMTronicWeb_Port)
        HT.Add("SETTING_KMTronicUDP_IP", SETTING_KMTronicUDP_IP)
        HT.Add("SETTING_KMTronicUDP_Port", SETTING_KMTronicUDP_Port)
        HT.Add("SETTING_DescrizioneRele_1", SETTING_DescrizioneRele_1)
        HT.Add("SETTING_DescrizioneRele_2", SETTING_DescrizioneRele_2)
        HT.Add("SETTING_DescrizioneRele_3", SETTING_DescrizioneRele_3)
        HT.Add("SETTING_DescrizioneRele_4", SETTING_DescrizioneRele_4)
        HT.Add("SETTING_DescrizioneRele_5", SETTING_DescrizioneRele_5)
        HT.Add("SETTING_DescrizioneRele_6", SETTING_DescrizioneRele_6)
        HT.Add("SETTING_DescrizioneRele_7", SETTING_DescrizioneRele_7)
        HT.Add("SETTING_DescrizioneRele_8", SETTING_DescrizioneRele_8)
        HT.Add("SETTING_DescrizioneRele_9", SETTING_DescrizioneRele_9)
        HT.Add("SETTING_DescrizioneRele_10", SETTING_DescrizioneRele_10)
        HT.Add("SETTING_DescrizioneRele_11", SETTING_DescrizioneRele_11)
        HT.Add("SETTING_DescrizioneRele_12", SETTING_DescrizioneRele_12)
        HT.Add("SETTING_DescrizioneIngresso_1", SETTING_DescrizioneIngresso_1)
        HT.Add("SETTING_DescrizioneIngresso_2", SETTING_DescrizioneIngresso_2)
        HT.Add("SETTING_DescrizioneIngresso_3", SETTING_DescrizioneIngresso_3)
        HT.Add("SETTING_DescrizioneIngresso_4", SETTING_DescrizioneIngresso_4)
        HT.Add("SETTING_DescrizioneIngresso_5", SETTING_DescrizioneIngresso_5)
        HT.Add("SETTING_DescrizioneIngresso_6", SETTING_DescrizioneIngresso_6)
        HT.Add("SETTING_DescrizioneIngresso_7", SETTING_DescrizioneIngresso_7)
        HT.Add("SETTING_DescrizioneIngresso_8", SETTING_DescrizioneIngresso_8)

        ' Only analog labels 1 to 8 are added here; 9 to 24 are added in later blocks, and every
        ' one of those has a guarded read.
        HT.Add("SETTING_DescrizioneIngressoAN_1", SETTING_DescrizioneIngressoAN_1)
        HT.Add("SETTING_DescrizioneIngressoAN_2", SETTING_DescrizioneIngressoAN_2)
        HT.Add("SETTING_DescrizioneIngressoAN_3", SETTING_DescrizioneIngressoAN_3)
        HT.Add("SETTING_DescrizioneIngressoAN_4", SETTING_DescrizioneIngressoAN_4)
        HT.Add("SETTING_DescrizioneIngressoAN_5", SETTING_DescrizioneIngressoAN_5)
        HT.Add("SETTING_DescrizioneIngressoAN_6", SETTING_DescrizioneIngressoAN_6)
        HT.Add("SETTING_DescrizioneIngressoAN_7", SETTING_DescrizioneIngressoAN_7)
        HT.Add("SETTING_DescrizioneIngressoAN_8", SETTING_DescrizioneIngressoAN_8)


        HT.Add("SETTING_DescrizionePWM_1", SETTING_DescrizionePWM_1)
        HT.Add("SETTING_DescrizionePWM_2", SETTING_DescrizionePWM_2)

        ' The four general settings are stored as their native types, so CInt and CBool in GetHT
        ' get an Integer and a Boolean back unchanged.
        HT.Add("SETTING_Lingua", SETTING_Lingua)
        HT.Add("SETTING_Server_AvvioAutomatico", SETTING_Server_AvvioAutomatico)
        HT.Add("SETTING_MonitorZoom", SETTING_MonitorZoom)
        HT.Add("SETTING_TimeoutExecRemoteCmd", SETTING_TimeoutExecRemoteCmd)

        ' From this key onward, every value added has a ContainsKey-guarded counterpart in GetHT.
        HT.Add("SETTING_MyHome_IP", SETTING_MyHome_IP)
        HT.Add("SETTING_MyHome_Port", SETTING_MyHome_Port)

        HT.Add("SETTING_DescrizioneAutoma_1", SETTING_DescrizioneAutoma_1)
        HT.Add("SETTING_DescrizioneAutoma_2", SETTING_DescrizioneAutoma_2)
        HT.Add("SETTING_DescrizioneAutoma_3", SETTING_DescrizioneAutoma_3)
        HT.Add("SETTING_DescrizioneAutoma_4", SETTING_DescrizioneAutoma_4)

        ' The presence flags are stored as boxed Booleans and read back with CBool.
        HT.Add("SETTING_MyHome_Out_Presente_1", SETTING_MyHome_Out_Presente_1)
        HT.Add("SETTING_MyHome_Out_Presente_2", SETTING_MyHome_Out_Presente_2)
        HT.Add("SETTING_MyHome_Out_Presente_3", SETTING_MyHome_Out_Presente_3)
        HT.Add("SETTING_MyHome_Out_Presente_4", SETTING_MyHome_Out_Presente_4)
        HT.Add("SETTING_MyHome_Out_Presente_5", SETTING_MyHome_Out_Presente_5)
        HT.Add("SETTING_MyHome_Out_Presente_6", SETTING_MyHome_Out_Presente_6)
        HT.Add("SETTING_MyHome_Out_Presente_7", SETTING_MyHome_Out_Presente_7)
        HT.Add("SETTING_MyHome_Out_Presente_8", SETTING_MyHome_Out_Presente_8)

        HT.Add("SETTING_MyHome_In_Presente_1", SETTING_MyHome_In_Presente_1)
        HT.Add("SETTING_MyHome_In_Presente_2", SETTING_MyHome_In_Presente_2)
        HT.Add("SETTING_MyHome_In_Presente_3", SETTING_MyHome_In_Presente_3)
        HT.Add("SETTING_MyHome_In_Presente_4", SETTING_MyHome_In_Presente_4)
        HT.Add("SETTING_MyHome_In_Presente_5", SETTING_MyHome_In_Presente_5)
        HT.Add("SETTING_MyHome_In_Presente_6", SETTING_MyHome_In_Presente_6)
        HT.Add("SETTING_MyHome_In_Presente_7", SETTING_MyHome_In_Presente_7)
        HT.Add("SETTING_MyHome_In_Presente_8", SETTING_MyHome_In_Presente_8)

        HT.Add("SETTING_MyHome_Auto_Presente_1", SETTING_MyHome_Auto_Presente_1)
        HT.Add("SETTING_MyHome_Auto_Presente_2", SETTING_MyHome_Auto_Presente_2)
        HT.Add("SETTING_MyHome_Auto_Presente_3", SETTING_MyHome_Auto_Presente_3)
        HT.Add("SETTING_MyHome_Auto_Presente_4", SETTING_MyHome_Auto_Presente_4)

        ' The event parameters are stored as Integers and read back with CInt, so a round trip
        ' keeps their values exactly.
        HT.Add("SETTING_Event_A_Attivo", SETTING_Event_A_Attivo)
        HT.Add("SETTING_Event_A_Ingresso", SETTING_Event_A_Ingresso)
        HT.Add("SETTING_Event_A_Stato", SETTING_Event_A_Stato)
        HT.Add("SETTING_Event_A_Tempo", SETTING_Event_A_Tempo)
        HT.Add("SETTING_Event_B_Attivo", SETTING_Event_B_Attivo)
        HT.Add("SETTING_Event_B_Ingresso", SETTING_Event_B_Ingresso)
        HT.Add("SETTING_Event_B_Stato", SETTING_Event_B_Stato)
        HT.Add("SETTING_Event_B_Tempo", SETTING_Event_B_Tempo)
        HT.Add("SETTING_SmartDENIP16R_IP", SETTING_SmartDENIP16R_IP)
        HT.Add("SETTING_SmartDENIP16R_Password", SETTING_SmartDENIP16R_Password)
        HT.Add("SETTING_SmartDENIP16R_Port", SETTING_SmartDENIP16R_Port)
        HT.Add("SETTING_DescrizioneRele_13", SETTING_DescrizioneRele_13)
        HT.Add("SETTING_DescrizioneRele_14", SETTING_DescrizioneRele_14)
        HT.Add("SETTING_DescrizioneRele_15", SETTING_DescrizioneRele_15)
        HT.Add("SETTING_DescrizioneRele_16", SETTING_DescrizioneRele_16)
        HT.Add("SETTING_IPX800_IP", SETTING_IPX800_IP)
        HT.Add("SETTING_IPX800_Username", SETTING_IPX800_Username)
        HT.Add("SETTING_IPX800_Password", SETTING_IPX800_Password)
        HT.Add("SETTING_IPX800_Port", SETTING_IPX800_Port)
        HT.Add("SETTING_JEFF_AscomString", SETTING_JEFF_AscomString)
        HT.Add("SETTING_PAUPB_AscomString", SETTING_PAUPB_AscomString)

        HT.Add("SETTING_DescrizioneIngressoAN_9", SETTING_DescrizioneIngressoAN_9)
        HT.Add("SETTING_DescrizioneIngressoAN_10", SETTING_DescrizioneIngressoAN_10)
        HT.Add("SETTING_DescrizioneIngressoAN_11", SETTING_DescrizioneIngressoAN_11)
        HT.Add("SETTING_DescrizioneIngressoAN_12", SETTING_DescrizioneIngressoAN_12)


        HT.Add("SETTING_DescrizionePWM_3", SETTING_DescrizionePWM_3)
        HT.Add("SETTING_DescrizionePWM_4", SETTING_DescrizionePWM_4)
        HT.Add("SETTING_DescrizionePWM_5", SETTING_DescrizionePWM_5)
        HT.Add("SETTING_DescrizionePWM_6", SETTING_DescrizionePWM_6)
        ' The device ID is stored as an Integer and read back with CInt.
        HT.Add("SETTING_VELL8055_ID", SETTING_VELL8055_ID)

        HT.Add("SETTING_DescrizioneDAC_1", SETTING_DescrizioneDAC_1)
        HT.Add("SETTING_DescrizioneDAC_2", SETTING_DescrizioneDAC_2)
        HT.Add("SETTING_DescrizioneDAC_3", SETTING_DescrizioneDAC_3)
        HT.Add("SETTING_DescrizioneDAC_4", SETTING_DescrizioneDAC_4)
        HT.Add("SETTING_DescrizioneDAC_5", SETTING_DescrizioneDAC_5)
        HT.Add("SETTING_DescrizioneDAC_6", SETTING_DescrizioneDAC_6)
        HT.Add("SETTING_DescrizioneDAC_7", SETTING_DescrizioneDAC_7)
        HT.Add("SETTING_DescrizioneDAC_8", SETTING_DescrizioneDAC_8)

        HT.Add("SETTING_VELLVM140_ID", SETTING_VELLVM140_ID)

        HT.Add("SETTING_ETH8020_IP", SETTING_ETH8020_IP)
        HT.Add("SETTING_ETH8020_Password", SETTING_ETH8020_Password)
        HT.Add("SETTING_ETH8020_Port", SETTING_ETH8020_Port)
        HT.Add("SETTING_DescrizioneRele_17", SETTING_DescrizioneRele_17)
        HT.Add("SETTING_DescrizioneRele_18", SETTING_DescrizioneRele_18)
        HT.Add("SETTING_DescrizioneRele_19", SETTING_DescrizioneRele_19)
        HT.Add("SETTING_DescrizioneRele_20", SETTING_DescrizioneRele_20)

        HT.Add("SETTING_ARDUINO_IP", SETTING_ARDUINO_IP)

        HT.Add("SETTING_DescrizioneIngresso_9", SETTING_DescrizioneIngresso_9)
        HT.Add("SETTING_DescrizioneIngresso_10", SETTING_DescrizioneIngresso_10)
        HT.Add("SETTING_DescrizioneIngresso_11", SETTING_DescrizioneIngresso_11)
        HT.Add("SETTING_DescrizioneIngresso_12", SETTING_DescrizioneIngresso_12)
        HT.Add("SETTING_DescrizioneIngresso_13", SETTING_DescrizioneIngresso_13)
        HT.Add("SETTING_DescrizioneIngresso_14", SETTING_DescrizioneIngresso_14)
        HT.Add("SETTING_DescrizioneIngresso_15", SETTING_DescrizioneIngresso_15)
        HT.Add("SETTING_DescrizioneIngresso_16", SETTING_DescrizioneIngresso_16)

        HT.Add("SETTING_RIGRunner_IP", SETTING_RIGRunner_IP)
        HT.Add("SETTING_RIGRunner_Username", SETTING_RIGRunner_Username)
        HT.Add("SETTING_RIGRunner_Password", SETTING_RIGRunner_Password)
        HT.Add("SETTING_RIGRunner_Port", SETTING_RIGRunner_Port)

        HT.Add("SETTING_DLWEBPRO_IP", SETTING_DLWEBPRO_IP)
        HT.Add("SETTING_DLWEBPRO_Username", SETTING_DLWEBPRO_Username)
        HT.Add("SETTING_DLWEBPRO_Password", SETTING_DLWEBPRO_Password)
        HT.Add("SETTING_DLWEBPRO_Port", SETTING_DLWEBPRO_Port)

        ' The port goes in as a String here, matching its field type, so the table holds text for
        ' it.
        HT.Add("SETTING_GIOD_IP", SETTING_GIOD_IP)
        HT.Add("SETTING_GIOD_Pin", SETTING_GIOD_Pin)
        HT.Add("SETTING_GIOD_Port", SETTING_GIOD_Port)

        HT.Add("SETTING_Server_LogBassoLivello", SETTING_Server_LogBassoLivello)


        HT.Add("SETTING_DescrizioneIngressoAN_13", SETTING_DescrizioneIngressoAN_13)
        HT.Add("SETTING_DescrizioneIngressoAN_14", SETTING_DescrizioneIngressoAN_14)
        HT.Add("SETTING_DescrizioneIngressoAN_15", SETTING_DescrizioneIngressoAN_15)
        HT.Add("SETTING_DescrizioneIngressoAN_16", SETTING_DescrizioneIngressoAN_16)

        HT.Add("SETTING_DescrizioneIngressoAN_17", SETTING_DescrizioneIngressoAN_17)
        HT.Add("SETTING_DescrizioneIngressoAN_18", SETTING_DescrizioneIngressoAN_18)
        HT.Add("SETTING_DescrizioneIngressoAN_19", SETTING_DescrizioneIngressoAN_19)
        HT.Add("SETTING_DescrizioneIngressoAN_20", SETTING_DescrizioneIngressoAN_20)
        HT.Add("SETTING_DescrizioneIngressoAN_21", SETTING_DescrizioneIngressoAN_21)
        HT.Add("SETTING_DescrizioneIngressoAN_22", SETTING_DescrizioneIngressoAN_22)
        HT.Add("SETTING_DescrizioneIngressoAN_23", SETTING_DescrizioneIngressoAN_23)
        HT.Add("SETTING_DescrizioneIngressoAN_24", SETTING_DescrizioneIngressoAN_24)


        ' The index stored here is what GetHT restores; without the key, GetHT forces it to 0.
        HT.Add("SETTING_Eagle_IP", SETTING_Eagle_IP)
        HT.Add("SETTING_Eagle_Port", SETTING_Eagle_Port)
        HT.Add("SETTING_Eagle_EYEIndex", SETTING_Eagle_EYEIndex)
        HT.Add("SETTING_SCOPEDOME_AscomString", SETTING_SCOPEDOME_AscomString)

        ' Relay labels 21 to 24 close the table. Every label from 1 to 24 now has exactly one Add,
        ' so there are no duplicate keys.
        HT.Add("SETTING_DescrizioneRele_21", SETTING_DescrizioneRele_21)
        HT.Add("SETTING_DescrizioneRele_22", SETTING_DescrizioneRele_22)
        HT.Add("SETTING_DescrizioneRele_23", SETTING_DescrizioneRele_23)
        HT.Add("SETTING_DescrizioneRele_24", SETTING_DescrizioneRele_24)

    End Sub

    ''' <summary>
    ''' Copies HT back into the fields, the reverse of CreaHT. It uses two styles. Unconditional
    ''' reads index HT directly, and a missing key yields Nothing, which CInt turns into 0, CBool
    ''' into False and CStr into Nothing. Guarded reads leave the field as it was when the key is
    ''' absent. For example, a table without SETTING_TimeoutExecRemoteCmd sets it to 0, while one
    ''' without SETTING_Event_A_Tempo keeps 1. A stored value that cannot convert, such as
    ''' non-numeric text under an Integer key, throws out of this method, because there is no Try
    ''' here.
    ''' </summary>
    Public Sub GetHT()
        SETTING_TipoSchedaIO = CInt(HT("SETTING_TipoSchedaIO"))
        SETTING_DAEnetIP4_IP = CStr(HT("SETTING_DAEnetIP4_IP"))
        SETTING_DAEnetIP4_Password = CStr(HT("SETTING_DAEnetIP4_Password"))
        SETTING_KMTronicWeb_IP = CStr(HT("SETTING_KMTronicWeb_IP"))
        SETTING_KMTronicWeb_Username = CStr(HT("SETTING_KMTronicWeb_Username"))
        SETTING_KMTronicWeb_Password = CStr(HT("SETTING_KMTronicWeb_Password"))
        SETTING_KMTronicWeb_Port = CInt(HT("SETTING_KMTronicWeb_Port"))
        SETTING_KMTronicUDP_IP = CStr(HT("SETTING_KMTronicUDP_IP"))
        SETTING_KMTronicUDP_Port = CInt(HT("SETTING_KMTronicUDP_Port"))
        SETTING_DescrizioneRele_1 = CStr(HT("SETTING_DescrizioneRele_1"))
        SETTING_DescrizioneRele_2 = CStr(HT("SETTING_DescrizioneRele_2"))
        SETTING_DescrizioneRele_3 = CStr(HT("SETTING_DescrizioneRele_3"))
        SETTING_DescrizioneRele_4 = CStr(HT("SETTING_DescrizioneRele_4"))
        SETTING_DescrizioneRele_5 = CStr(HT("SETTING_DescrizioneRele_5"))
        SETTING_DescrizioneRele_6 = CStr(HT("SETTING_DescrizioneRele_6"))
        SETTING_DescrizioneRele_7 = CStr(HT("SETTING_DescrizioneRele_7"))
        SETTING_DescrizioneRele_8 = CStr(HT("SETTING_DescrizioneRele_8"))
        SETTING_DescrizioneRele_9 = CStr(HT("SETTING_DescrizioneRele_9"))
        SETTING_DescrizioneRele_10 = CStr(HT("SETTING_DescrizioneRele_10"))
        SETTING_DescrizioneRele_11 = CStr(HT("SETTING_DescrizioneRele_11"))
        SETTING_DescrizioneRele_12 = CStr(HT("SETTING_DescrizioneRele_12"))
        SETTING_DescrizioneIngresso_1 = CStr(HT("SETTING_DescrizioneIngresso_1"))
        SETTING_DescrizioneIngresso_2 = CStr(HT("SETTING_DescrizioneIngresso_2"))
        SETTING_DescrizioneIngresso_3 = CStr(HT("SETTING_DescrizioneIngresso_3"))
        SETTING_DescrizioneIngresso_4 = CStr(HT("SETTING_DescrizioneIngresso_4"))
        SETTING_DescrizioneIngresso_5 = CStr(HT("SETTING_DescrizioneIngresso_5"))
        SETTING_DescrizioneIngresso_6 = CStr(HT("SETTING_DescrizioneIngresso_6"))
        SETTING_DescrizioneIngresso_7 = CStr(HT("SETTING_DescrizioneIngresso_7"))
        SETTING_DescrizioneIngresso_8 = CStr(HT("SETTING_DescrizioneIngresso_8"))

        SETTING_DescrizioneIngressoAN_1 = CStr(HT("SETTING_DescrizioneIngressoAN_1"))
        SETTING_DescrizioneIngressoAN_2 = CStr(HT("SETTING_DescrizioneIngressoAN_2"))
        SETTING_DescrizioneIngressoAN_3 = CStr(HT("SETTING_DescrizioneIngressoAN_3"))
        SETTING_DescrizioneIngressoAN_4 = CStr(HT("SETTING_DescrizioneIngressoAN_4"))
        SETTING_DescrizioneIngressoAN_5 = CStr(HT("SETTING_DescrizioneIngressoAN_5"))
        SETTING_DescrizioneIngressoAN_6 = CStr(HT("SETTING_DescrizioneIngressoAN_6"))
        SETTING_DescrizioneIngressoAN_7 = CStr(HT("SETTING_DescrizioneIngressoAN_7"))
        SETTING_DescrizioneIngressoAN_8 = CStr(HT("SETTING_DescrizioneIngressoAN_8"))


        SETTING_DescrizionePWM_1 = CStr(HT("SETTING_DescrizionePWM_1"))
        SETTING_DescrizionePWM_2 = CStr(HT("SETTING_DescrizionePWM_2"))

        ' CStr of a missing key gives Nothing rather than the field's default text, so callers
        ' comparing this value must allow for Nothing.
        SETTING_Lingua = CStr(HT("SETTING_Lingua"))

        ' CBool accepts a boxed Boolean or text such as "True". A missing key gives False, which
        ' matches the default.
        SETTING_Server_AvvioAutomatico = CBool(HT("SETTING_Server_AvvioAutomatico"))

        SETTING_MonitorZoom = CInt(HT("SETTING_MonitorZoom"))

        ' This is the one unconditional read whose default is not zero-like: a missing key yields
        ' 0 in place of 15.
        SETTING_TimeoutExecRemoteCmd = CInt(HT("SETTING_TimeoutExecRemoteCmd"))

        ' From here on, each read first checks ContainsKey, so profiles written without these keys
        ' keep the current field values.
        If HT.ContainsKey("SETTING_MyHome_IP") Then
            SETTING_MyHome_IP = CStr(HT("SETTING_MyHome_IP"))
        End If
        If HT.ContainsKey("SETTING_MyHome_Port") Then
            SETTING_MyHome_Port = CInt(HT("SETTING_MyHome_Port"))
        End If


        If HT.ContainsKey("SETTING_DescrizioneAutoma_1") Then
            SETTING_DescrizioneAutoma_1 = CStr(HT("SETTING_DescrizioneAutoma_1"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneAutoma_2") Then
            SETTING_DescrizioneAutoma_2 = CStr(HT("SETTING_DescrizioneAutoma_2"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneAutoma_3") Then
            SETTING_DescrizioneAutoma_3 = CStr(HT("SETTING_DescrizioneAutoma_3"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneAutoma_4") Then
            SETTING_DescrizioneAutoma_4 = CStr(HT("SETTING_DescrizioneAutoma_4"))
        End If

        If HT.ContainsKey("SETTING_MyHome_Out_Presente_1") Then
            SETTING_MyHome_Out_Presente_1 = CBool(HT("SETTING_MyHome_Out_Presente_1"))
        End If
        If HT.ContainsKey("SETTING_MyHome_Out_Presente_2") Then
            SETTING_MyHome_Out_Presente_2 = CBool(HT("SETTING_MyHome_Out_Presente_2"))
        End If
        If HT.ContainsKey("SETTING_MyHome_Out_Presente_3") Then
            SETTING_MyHome_Out_Presente_3 = CBool(HT("SETTING_MyHome_Out_Presente_3"))
        End If
        If HT.ContainsKey("SETTING_MyHome_Out_Presente_4") Then
            SETTING_MyHome_Out_Presente_4 = CBool(HT("SETTING_MyHome_Out_Presente_4"))
        End If
        If HT.ContainsKey("SETTING_MyHome_Out_Presente_5") Then
            SETTING_MyHome_Out_Presente_5 = CBool(HT("SETTING_MyHome_Out_Presente_5"))
        End If
        If HT.ContainsKey("SETTING_MyHome_Out_Presente_6") Then
            SETTING_MyHome_Out_Presente_6 = CBool(HT("SETTING_MyHome_Out_Presente_6"))
        End If
        If HT.ContainsKey("SETTING_MyHome_Out_Presente_7") Then
            SETTING_MyHome_Out_Presente_7 = CBool(HT("SETTING_MyHome_Out_Presente_7"))
        End If
        If HT.ContainsKey("SETTING_MyHome_Out_Presente_8") Then
            SETTING_MyHome_Out_Presente_8 = CBool(HT("SETTING_MyHome_Out_Presente_8"))
        End If

        If HT.ContainsKey("SETTING_MyHome_In_Presente_1") Then
            SETTING_MyHome_In_Presente_1 = CBool(HT("SETTING_MyHome_In_Presente_1"))
        End If
        If HT.ContainsKey("SETTING_MyHome_In_Presente_2") Then
            SETTING_MyHome_In_Presente_2 = CBool(HT("SETTING_MyHome_In_Presente_2"))
        End If
        If HT.ContainsKey("SETTING_MyHome_In_Presente_3") Then
            SETTING_MyHome_In_Presente_3 = CBool(HT("SETTING_MyHome_In_Presente_3"))
        End If
        If HT.ContainsKey("SETTING_MyHome_In_Presente_4") Then
            SETTING_MyHome_In_Presente_4 = CBool(HT("SETTING_MyHome_In_Presente_4"))
        End If
        If HT.ContainsKey("SETTING_MyHome_In_Presente_5") Then
            SETTING_MyHome_In_Presente_5 = CBool(HT("SETTING_MyHome_In_Presente_5"))
        End If
        If HT.ContainsKey("SETTING_MyHome_In_Presente_6") Then
            SETTING_MyHome_In_Presente_6 = CBool(HT("SETTING_MyHome_In_Presente_6"))
        End If
        If HT.ContainsKey("SETTING_MyHome_In_Presente_7") Then
            SETTING_MyHome_In_Presente_7 = CBool(HT("SETTING_MyHome_In_Presente_7"))
        End If
        If HT.ContainsKey("SETTING_MyHome_In_Presente_8") Then
            SETTING_MyHome_In_Presente_8 = CBool(HT("SETTING_MyHome_In_Presente_8"))
        End If


        If HT.ContainsKey("SETTING_MyHome_Auto_Presente_1") Then
            SETTING_MyHome_Auto_Presente_1 = CBool(HT("SETTING_MyHome_Auto_Presente_1"))
        End If
        If HT.ContainsKey("SETTING_MyHome_Auto_Presente_2") Then
            SETTING_MyHome_Auto_Presente_2 = CBool(HT("SETTING_MyHome_Auto_Presente_2"))
        End If
        If HT.ContainsKey("SETTING_MyHome_Auto_Presente_3") Then
            SETTING_MyHome_Auto_Presente_3 = CBool(HT("SETTING_MyHome_Auto_Presente_3"))
        End If
        If HT.ContainsKey("SETTING_MyHome_Auto_Presente_4") Then
            SETTING_MyHome_Auto_Presente_4 = CBool(HT("SETTING_MyHome_Auto_Presente_4"))
        End If

        ' The event fields are restored one by one, so a table holding only some of them mixes
        ' stored values with the current ones.
        If HT.ContainsKey("SETTING_Event_A_Attivo") Then
            SETTING_Event_A_Attivo = CBool(HT("SETTING_Event_A_Attivo"))
        End If
        If HT.ContainsKey("SETTING_Event_A_Ingresso") Then
            SETTING_Event_A_Ingresso = CInt(HT("SETTING_Event_A_Ingresso"))
        End If
        If HT.ContainsKey("SETTING_Event_A_Stato") Then
            SETTING_Event_A_Stato = CInt(HT("SETTING_Event_A_Stato"))
        End If
        If HT.ContainsKey("SETTING_Event_A_Tempo") Then
            SETTING_Event_A_Tempo = CInt(HT("SETTING_Event_A_Tempo"))
        End If

        If HT.ContainsKey("SETTING_Event_B_Attivo") Then
            SETTING_Event_B_Attivo = CBool(HT("SETTING_Event_B_Attivo"))
        End If
        If HT.ContainsKey("SETTING_Event_B_Ingresso") Then
            SETTING_Event_B_Ingresso = CInt(HT("SETTING_Event_B_Ingresso"))
        End If
        If HT.ContainsKey("SETTING_Event_B_Stato") Then
            SETTING_Event_B_Stato = CInt(HT("SETTING_Event_B_Stato"))
        End If
        If HT.ContainsKey("SETTING_Event_B_Tempo") Then
            SETTING_Event_B_Tempo = CInt(HT("SETTING_Event_B_Tempo"))
        End If

        If HT.ContainsKey("SETTING_SmartDENIP16R_IP") Then
            SETTING_SmartDENIP16R_IP = CStr(HT("SETTING_SmartDENIP16R_IP"))
        End If
        If HT.ContainsKey("SETTING_SmartDENIP16R_Password") Then
            SETTING_SmartDENIP16R_Password = CStr(HT("SETTING_SmartDENIP16R_Password"))
        End If
        If HT.ContainsKey("SETTING_SmartDENIP16R_Port") Then
            SETTING_SmartDENIP16R_Port = CInt(HT("SETTING_SmartDENIP16R_Port"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneRele_13") Then
            SETTING_DescrizioneRele_13 = CStr(HT("SETTING_DescrizioneRele_13"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneRele_14") Then
            SETTING_DescrizioneRele_14 = CStr(HT("SETTING_DescrizioneRele_14"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneRele_15") Then
            SETTING_DescrizioneRele_15 = CStr(HT("SETTING_DescrizioneRele_15"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneRele_16") Then
            SETTING_DescrizioneRele_16 = CStr(HT("SETTING_DescrizioneRele_16"))
        End If
        If HT.ContainsKey("SETTING_IPX800_IP") Then
            SETTING_IPX800_IP = CStr(HT("SETTING_IPX800_IP"))
        End If
        If HT.ContainsKey("SETTING_IPX800_Username") Then
            SETTING_IPX800_Username = CStr(HT("SETTING_IPX800_Username"))
        End If
        If HT.ContainsKey("SETTING_IPX800_Password") Then
            SETTING_IPX800_Password = CStr(HT("SETTING_IPX800_Password"))
        End If
        If HT.ContainsKey("SETTING_IPX800_Port") Then
            SETTING_IPX800_Port = CInt(HT("SETTING_IPX800_Port"))
        End If
        If HT.ContainsKey("SETTING_JEFF_AscomString") Then
            SETTING_JEFF_AscomString = CStr(HT("SETTING_JEFF_AscomString"))
        End If
        If HT.ContainsKey("SETTING_PAUPB_AscomString") Then
            SETTING_PAUPB_AscomString = CStr(HT("SETTING_PAUPB_AscomString"))
        End If


        If HT.ContainsKey("SETTING_DescrizioneIngressoAN_9") Then
            SETTING_DescrizioneIngressoAN_9 = CStr(HT("SETTING_DescrizioneIngressoAN_9"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngressoAN_10") Then
            SETTING_DescrizioneIngressoAN_10 = CStr(HT("SETTING_DescrizioneIngressoAN_10"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngressoAN_11") Then
            SETTING_DescrizioneIngressoAN_11 = CStr(HT("SETTING_DescrizioneIngressoAN_11"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngressoAN_12") Then
            SETTING_DescrizioneIngressoAN_12 = CStr(HT("SETTING_DescrizioneIngressoAN_12"))
        End If


        If HT.ContainsKey("SETTING_DescrizionePWM_3") Then
            SETTING_DescrizionePWM_3 = CStr(HT("SETTING_DescrizionePWM_3"))
        End If
        If HT.ContainsKey("SETTING_DescrizionePWM_4") Then
            SETTING_DescrizionePWM_4 = CStr(HT("SETTING_DescrizionePWM_4"))
        End If
        If HT.ContainsKey("SETTING_DescrizionePWM_5") Then
            SETTING_DescrizionePWM_5 = CStr(HT("SETTING_DescrizionePWM_5"))
        End If
        If HT.ContainsKey("SETTING_DescrizionePWM_6") Then
            SETTING_DescrizionePWM_6 = CStr(HT("SETTING_DescrizionePWM_6"))
        End If
        ' A stored ID comes back through CInt; text such as "3" converts to 3.
        If HT.ContainsKey("SETTING_VELL8055_ID") Then
            SETTING_VELL8055_ID = CInt(HT("SETTING_VELL8055_ID"))
        End If

        If HT.ContainsKey("SETTING_DescrizioneDAC_1") Then
            SETTING_DescrizioneDAC_1 = CStr(HT("SETTING_DescrizioneDAC_1"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneDAC_2") Then
            SETTING_DescrizioneDAC_2 = CStr(HT("SETTING_DescrizioneDAC_2"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneDAC_3") Then
            SETTING_DescrizioneDAC_3 = CStr(HT("SETTING_DescrizioneDAC_3"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneDAC_4") Then
            SETTING_DescrizioneDAC_4 = CStr(HT("SETTING_DescrizioneDAC_4"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneDAC_5") Then
            SETTING_DescrizioneDAC_5 = CStr(HT("SETTING_DescrizioneDAC_5"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneDAC_6") Then
            SETTING_DescrizioneDAC_6 = CStr(HT("SETTING_DescrizioneDAC_6"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneDAC_7") Then
            SETTING_DescrizioneDAC_7 = CStr(HT("SETTING_DescrizioneDAC_7"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneDAC_8") Then
            SETTING_DescrizioneDAC_8 = CStr(HT("SETTING_DescrizioneDAC_8"))
        End If

        If HT.ContainsKey("SETTING_VELLVM140_ID") Then
            SETTING_VELLVM140_ID = CInt(HT("SETTING_VELLVM140_ID"))
        End If

        If HT.ContainsKey("SETTING_ETH8020_IP") Then
            SETTING_ETH8020_IP = CStr(HT("SETTING_ETH8020_IP"))
        End If
        If HT.ContainsKey("SETTING_ETH8020_Password") Then
            SETTING_ETH8020_Password = CStr(HT("SETTING_ETH8020_Password"))
        End If
        If HT.ContainsKey("SETTING_ETH8020_Port") Then
            SETTING_ETH8020_Port = CInt(HT("SETTING_ETH8020_Port"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneRele_17") Then
            SETTING_DescrizioneRele_17 = CStr(HT("SETTING_DescrizioneRele_17"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneRele_18") Then
            SETTING_DescrizioneRele_18 = CStr(HT("SETTING_DescrizioneRele_18"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneRele_19") Then
            SETTING_DescrizioneRele_19 = CStr(HT("SETTING_DescrizioneRele_19"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneRele_20") Then
            SETTING_DescrizioneRele_20 = CStr(HT("SETTING_DescrizioneRele_20"))
        End If

        If HT.ContainsKey("SETTING_ARDUINO_IP") Then
            SETTING_ARDUINO_IP = CStr(HT("SETTING_ARDUINO_IP"))
        End If

        If HT.ContainsKey("SETTING_DescrizioneIngresso_9") Then
            SETTING_DescrizioneIngresso_9 = CStr(HT("SETTING_DescrizioneIngresso_9"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngresso_10") Then
            SETTING_DescrizioneIngresso_10 = CStr(HT("SETTING_DescrizioneIngresso_10"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngresso_11") Then
            SETTING_DescrizioneIngresso_11 = CStr(HT("SETTING_DescrizioneIngresso_11"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngresso_12") Then
            SETTING_DescrizioneIngresso_12 = CStr(HT("SETTING_DescrizioneIngresso_12"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngresso_13") Then
            SETTING_DescrizioneIngresso_13 = CStr(HT("SETTING_DescrizioneIngresso_13"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngresso_14") Then
            SETTING_DescrizioneIngresso_14 = CStr(HT("SETTING_DescrizioneIngresso_14"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngresso_15") Then
            SETTING_DescrizioneIngresso_15 = CStr(HT("SETTING_DescrizioneIngresso_15"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngresso_16") Then
            SETTING_DescrizioneIngresso_16 = CStr(HT("SETTING_DescrizioneIngresso_16"))
        End If

        If HT.ContainsKey("SETTING_RIGRunner_IP") Then
            SETTING_RIGRunner_IP = CStr(HT("SETTING_RIGRunner_IP"))
        End If
        If HT.ContainsKey("SETTING_RIGRunner_Username") Then
            SETTING_RIGRunner_Username = CStr(HT("SETTING_RIGRunner_Username"))
        End If
        If HT.ContainsKey("SETTING_RIGRunner_Password") Then
            SETTING_RIGRunner_Password = CStr(HT("SETTING_RIGRunner_Password"))
        End If
        If HT.ContainsKey("SETTING_RIGRunner_Port") Then
            SETTING_RIGRunner_Port = CInt(HT("SETTING_RIGRunner_Port"))
        End If

        If HT.ContainsKey("SETTING_DLWEBPRO_IP") Then
            SETTING_DLWEBPRO_IP = CStr(HT("SETTING_DLWEBPRO_IP"))
        End If
        If HT.ContainsKey("SETTING_DLWEBPRO_Username") Then
            SETTING_DLWEBPRO_Username = CStr(HT("SETTING_DLWEBPRO_Username"))
        End If
        If HT.ContainsKey("SETTING_DLWEBPRO_Password") Then
            SETTING_DLWEBPRO_Password = CStr(HT("SETTING_DLWEBPRO_Password"))
        End If
        If HT.ContainsKey("SETTING_DLWEBPRO_Port") Then
            SETTING_DLWEBPRO_Port = CInt(HT("SETTING_DLWEBPRO_Port"))
        End If

        If HT.ContainsKey("SETTING_GIOD_IP") Then
            SETTING_GIOD_IP = CStr(HT("SETTING_GIOD_IP"))
        End If
        If HT.ContainsKey("SETTING_GIOD_Pin") Then
            SETTING_GIOD_Pin = CStr(HT("SETTING_GIOD_Pin"))
        End If
        ' Read with CStr to match the field's String type. A number stored here would come back as
        ' its text, for example 21328 becomes "21328".
        If HT.ContainsKey("SETTING_GIOD_Port") Then
            SETTING_GIOD_Port = CStr(HT("SETTING_GIOD_Port"))
        End If

        If HT.ContainsKey("SETTING_Server_LogBassoLivello") Then
            SETTING_Server_LogBassoLivello = CBool(HT("SETTING_Server_LogBassoLivello"))
        End If


        If HT.ContainsKey("SETTING_DescrizioneIngressoAN_13") Then
            SETTING_DescrizioneIngressoAN_13 = CStr(HT("SETTING_DescrizioneIngressoAN_13"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngressoAN_14") Then
            SETTING_DescrizioneIngressoAN_14 = CStr(HT("SETTING_DescrizioneIngressoAN_14"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngressoAN_15") Then
            SETTING_DescrizioneIngressoAN_15 = CStr(HT("SETTING_DescrizioneIngressoAN_15"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngressoAN_16") Then
            SETTING_DescrizioneIngressoAN_16 = CStr(HT("SETTING_DescrizioneIngressoAN_16"))
        End If

        If HT.ContainsKey("SETTING_DescrizioneIngressoAN_17") Then
            SETTING_DescrizioneIngressoAN_17 = CStr(HT("SETTING_DescrizioneIngressoAN_17"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngressoAN_18") Then
            SETTING_DescrizioneIngressoAN_18 = CStr(HT("SETTING_DescrizioneIngressoAN_18"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngressoAN_19") Then
            SETTING_DescrizioneIngressoAN_19 = CStr(HT("SETTING_DescrizioneIngressoAN_19"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngressoAN_20") Then
            SETTING_DescrizioneIngressoAN_20 = CStr(HT("SETTING_DescrizioneIngressoAN_20"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngressoAN_21") Then
            SETTING_DescrizioneIngressoAN_21 = CStr(HT("SETTING_DescrizioneIngressoAN_21"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngressoAN_22") Then
            SETTING_DescrizioneIngressoAN_22 = CStr(HT("SETTING_DescrizioneIngressoAN_22"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngressoAN_23") Then
            SETTING_DescrizioneIngressoAN_23 = CStr(HT("SETTING_DescrizioneIngressoAN_23"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneIngressoAN_24") Then
            SETTING_DescrizioneIngressoAN_24 = CStr(HT("SETTING_DescrizioneIngressoAN_24"))
        End If


        If HT.ContainsKey("SETTING_Eagle_IP") Then
            SETTING_Eagle_IP = CStr(HT("SETTING_Eagle_IP"))
        End If
        If HT.ContainsKey("SETTING_Eagle_Port") Then
            SETTING_Eagle_Port = CInt(HT("SETTING_Eagle_Port"))
        End If

        ' Unlike the other guarded reads, this one has an Else branch. A missing key forces the
        ' index to 0 even if the instance held another value, whereas the other guarded fields
        ' keep their current value.
        If HT.ContainsKey("SETTING_Eagle_EYEIndex") Then
            SETTING_Eagle_EYEIndex = CInt(HT("SETTING_Eagle_EYEIndex"))
        Else
            SETTING_Eagle_EYEIndex = 0
        End If


        If HT.ContainsKey("SETTING_SCOPEDOME_AscomString") Then
            SETTING_SCOPEDOME_AscomString = CStr(HT("SETTING_SCOPEDOME_AscomString"))
        End If


        ' The last guarded block covers relay labels 21 to 24, matching the final Add calls in
        ' CreaHT.
        If HT.ContainsKey("SETTING_DescrizioneRele_21") Then
            SETTING_DescrizioneRele_21 = CStr(HT("SETTING_DescrizioneRele_21"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneRele_22") Then
            SETTING_DescrizioneRele_22 = CStr(HT("SETTING_DescrizioneRele_22"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneRele_23") Then
            SETTING_DescrizioneRele_23 = CStr(HT("SETTING_DescrizioneRele_23"))
        End If
        If HT.ContainsKey("SETTING_DescrizioneRele_24") Then
            SETTING_DescrizioneRele_24 = CStr(HT("SETTING_DescrizioneRele_24"))
        End If


    End Sub

    ''' <summary>
    ''' Writes HT to the logger as "key =&gt; value" lines, sorted and tab-indented, all at level
    ''' ALTO. An ArrayList value is flattened with " | " between items; for example, a list of 1, 2
    ''' and 3 logs as "key =&gt; 1 | 2 | 3". CreaHT itself stores only scalar values. The lines are
    ''' all built before any is written, so an exception inside the loop means no profile line
    ''' reaches the log, only the error message.
    ''' </summary>
    Public Sub WriteToLog(ByRef LogOp As VoyagerCommon.Utility.Logger)
        Try
            ' HT is created by its field initializer, so this branch is taken only if HT was set
            ' to Nothing after construction.
            If IsNothing(HT) Then
                LogOp.ScrivoLogger(VoyagerCommon.Utility.Logger.Livello.ALTO, "Profile Empty", "SettingProfileHT", "WriteToLog")
            Else
                Dim List As New ArrayList
                ' Each key is cast to String. A non-string key would throw InvalidCastException
                ' here, which the Catch reports.
                For Each k As String In HT.Keys
                    Dim StrB As New System.Text.StringBuilder

                    ' A Nothing value, which an unguarded CStr read of a missing key can leave in
                    ' a field and CreaHT can then store, makes obj.ToString throw
                    ' NullReferenceException. That ends the whole listing through the Catch.
                    Dim obj As Object = HT.Item(k)
                    If TypeOf obj Is System.Collections.ArrayList Then
                        StrB.Append(k & " => ")
                        Dim first As Boolean = True
                        For Each valore As Object In CType(obj, System.Collections.ArrayList)
                            If first Then
                                StrB.Append(valore.ToString)
                                first = False
                            Else
                                StrB.Append(" | " & valore.ToString)
                            End If
                        Next
                    Else
                        StrB.Append(k & " => " & obj.ToString)
                    End If
                    List.Add(StrB.ToString)
                Next
                ' ArrayList.Sort uses the default comparer, a culture-aware string comparison, not
                ' a numeric one. For example, relay keys come out as _1, _10, _11, _12, _13 and so
                ' on before _2.
                List.Sort()
                For Each Source As String In List
                    ' Each line is written through the three-argument ScrivoLogger call, while the
                    ' empty-profile and error messages use four arguments with a class name.
                    LogOp.ScrivoLogger(VoyagerCommon.Utility.Logger.Livello.ALTO, vbTab & Source, "WriteToLog")
                Next
            End If
        Catch ex As Exception
            ' The guard matters because the exception may have come from LogOp being Nothing.
            ' Calling it again here would raise a second exception from inside the Catch.
            If Not IsNothing(LogOp) Then LogOp.ScrivoLogger(VoyagerCommon.Utility.Logger.Livello.BASSO, "Error during writing profile to LOG : " & ex.Message, "SettingProfileHT", "WriteToLog")
        End Try


    End Sub

    ''' <summary>
    ''' Returns the stored value for a key as text. A boxed Integer 80 comes back as "80" and a
    ''' Boolean as "True" or "False". A missing key gives CStr(Nothing), which is Nothing, not
    ''' "Error". A Nothing key makes Hashtable throw, and an ArrayList value cannot be cast by CStr;
    ''' in both cases the text "Error" is returned instead.
    ''' </summary>
    Public Function GetKeyDataString(ByVal key As Object) As String
        Try
            Return CStr(HT.Item(key))
        Catch ex As Exception
            Return "Error"
        End Try
    End Function


    '********************************************************************************************************************
    '
    '*                                              FUNZIONI DI CONFIGURAZIONE
    '
    '********************************************************************************************************************
    Public Shared Function LoadSettingProfile(ByRef LogOp As VoyagerCommon.Utility.Logger, ByVal FilePathNome As String) As SettingProfileREL
        ' Returns a loaded profile or Nothing, never throwing. Nothing comes back when the file
        ' does not exist, when the deserialization call returns any text other than the empty
        ' literal, or when anything throws. SettingProfile starts as Nothing and is expected to be
        ' filled through the argument. If it is still Nothing after a successful call, Nothing is
        ' returned all the same.
        Try
            Dim SettingProfile As SettingProfileREL = Nothing
            ' File.Exists returns False rather than throwing for a path it cannot check. In that
            ' case the method returns Nothing without writing any log entry.
            If File.Exists(FilePathNome) Then
                ' Success is an exact match with the empty string literal. Any other returned text
                ' makes the load return Nothing, and that text is neither logged nor passed on
                ' here.
                If ManagerSerializzazione.DeserializzaSettingProfileHT(LogOp, FilePathNome, SettingProfile) = "" Then
                    Return SettingProfile
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        Catch ex As Exception
            ' Only exceptions are logged, at level MEDIO. A missing file or a failed
            ' deserialization returns Nothing silently from this method.
            If Not IsNothing(LogOp) Then LogOp.ScrivoLogger(VoyagerCommon.Utility.Logger.Livello.MEDIO, "Error : " & ex.Message, "SettingProfileHT", "LoadSettingProfile")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Saves a profile and reports the outcome as a Boolean. CreaHT is not called here, and HT
    ''' holds field values only as of the last CreaHT call. Profile is passed ByRef on to the
    ''' serialization call.
    ''' </summary>
    Public Shared Function SaveSettingProfile(ByRef LogOp As VoyagerCommon.Utility.Logger, ByVal FilePathNome As String, ByRef Profile As SettingProfileREL) As Boolean
        Try
            ' As in loading, True comes back only when the returned text equals the empty literal.
            ' Any other text gives False, and that text is not logged here.
            If ManagerSerializzazione.SerializzaSettingProfileHT(LogOp, FilePathNome, Profile) = "" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Exceptions are logged at level MEDIO when a logger is available and then turned into
            ' False, so callers see one failure value whether the serialization call reported an
            ' error or threw.
            If Not IsNothing(LogOp) Then LogOp.ScrivoLogger(VoyagerCommon.Utility.Logger.Livello.MEDIO, "Error : " & ex.Message, "SettingProfileHT", "SaveSettingProfile")
            Return False
        End Try
    End Function

End Class
