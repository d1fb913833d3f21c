Namespace VikingEM

    Public Interface IComando
        ''' <summary>
        ''' NULLO (-1) differs from SCONOSCIUTO (0); an unassigned variable of this enum holds 0, so
        ''' it reads as SCONOSCIUTO.
        ''' </summary>
        Enum _TipoComando
            NULLO = -1
            SCONOSCIUTO = 0
            DISCONNECT = 1
            SET_CONNECTED = 2
            GET_CONNECTED = 3
            GET_OUT_STATE = 4
            GET_IN_DIG_STATE = 5
            GET_IN_ANA_STATE = 6
            GET_PWM_STATE = 7
            GET_LINK_STATE = 8
            GET_ALL_STATE = 9
            SET_OUT = 10        ' Ritorno sempre l'intera configurazione dei GO, indipendentemente dalla richiesta.
            SET_ALL_OUT = 11        ' Ritorno sempre l'intera configurazione dei GO, indipendentemente dalla richiesta. 	         
            SET_PWM = 12
            SET_ALL_PWM = 13
            SET_LINK = 14
            SET_AUTOMA = 15
            ''' <summary>
            ''' DAC codes 16 to 18 come after SET_AUTOMA, not beside the other GET_ and SET_ codes.
            ''' </summary>
            GET_DAC_STATE = 16
            SET_DAC = 17
            SET_ALL_DAC = 18
        End Enum

        Function GetTipoComando() As _TipoComando

        Function GetJSONCommand() As String
    End Interface

End Namespace
