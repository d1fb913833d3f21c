' Declares the contract for VoyagerEM commands: each command reports its kind as a _TipoComando
' value and returns its own JSON text. The enum numbers the kinds without gaps from NULLO at -1 up
' to 77. Between those ends are remote camera, mount, focus, sequence, RoboTarget, Viking,
' RoboClip and authentication requests.
Namespace VoyagerEM

    Public Interface IComando
        ''' <summary>
        ''' Every member has an explicit integer, so a kind's number stays fixed wherever it is
        ''' stored or compared; a new kind must take an unused value to keep existing numbers
        ''' meaningful.
        ''' </summary>
        Enum _TipoComando
            ''' <summary>
            ''' NULLO is the only negative kind, and SCONOSCIUTO is the only kind at zero; every
            ''' real command kind is 1 or above.
            ''' </summary>
            NULLO = -1
            SCONOSCIUTO = 0
            DUMMY = 1
            DISCONNECT = 2
            GET_ARRAY_ELEMENT_DATA = 3
            ABORT = 4
            REMOTE_CAMERA_SHOT = 5
            REMOTE_ACTION_ABORT = 6
            REMOTE_SETUP_CONNECT = 7
            REMOTE_SETUP_DISCONNECT = 8
            REMOTE_ROTATOR_MOVETO = 9
            REMOTE_ROTATOR_SYNC = 10
            REMOTE_FOCUSER_MOVETO = 11
            REMOTE_COOLING = 12
            REMOTE_FOCUS = 13
            REMOTE_FLAT = 14
            REMOTE_GET_FILTERS_CONFIGURATION = 15
            REMOTE_GET_SPEED_CONFIGURATION = 16
            REMOTE_GET_READOUT_CONFIGURATION = 17
            REMOTE_FILTER_CHANGE_TO = 18
            REMOTE_FILTER_GET_ACTUAL = 19
            REMOTE_FOCUSER_OFFSET = 20
            REMOTE_CREATE_DIR = 21
            REMOTE_GET_CCD_TEMPERATURE = 22
            REMOTE_RUN_EXTERNAL = 23
            REMOTE_SOLVE_ACTUAL_POSITION = 24
            REMOTE_SOLVE_FITFILE = 25
            REMOTE_GET_CCD_SIZEINFO = 26
            REMOTE_SET_DASHBOARD_MODE = 27
            REMOTE_SET_EMERGENCY_DIST_MODE = 28
            REMOTE_GET_LIST_SEQUENCE = 29
            REMOTE_SET_LOG_EVENT = 30
            REMOTE_SEARCH_TARGET = 31
            REMOTE_GET_ENVIRONMENT_DATA = 32
            REMOTE_PRECISE_POINT_TARGET = 33
            REMOTE_PRECISE_POINT_TARGET_PA = 34
            REMOTE_GET_LIST_DRAGSCRIPT = 35
            REMOTE_SEQUENCE = 36
            REMOTE_DRAGSCRIPT = 37
            REMOTE_DRAGSCRIPT_SELF_CONTAINED = 38
            REMOTE_MOUNT_FAST_COMMAND = 39
            REMOTE_GET_VOYAGER_PROFILES = 40
            REMOTE_ROBOTARGET_GET_SET = 41
            REMOTE_ROBOTARGET_GET_BASE_SEQUENCE = 42
            REMOTE_ROBOTARGET_GET_TARGET = 43
            REMOTE_ROBOTARGET_GET_SHOT = 44
            REMOTE_ROBOTARGET_UPDATE_BASE_SEQUENCE = 45
            REMOTE_ROBOTARGET_GET_SEQUENCE_LIST_BYPROFILE = 46
            REMOTE_ROBOTARGET_ADD_BASE_SEQUENCE = 47
            REMOTE_ROBOTARGET_REMOVE_BASE_SEQUENCE = 48
            REMOTE_ROBOTARGET_UPDATE_SET = 49
            REMOTE_ROBOTARGET_ADD_SET = 50
            REMOTE_ROBOTARGET_REMOVE_SET = 51
            REMOTE_ROBOTARGET_UPDATE_TARGET = 52
            REMOTE_ROBOTARGET_ADD_TARGET = 53
            REMOTE_ROBOTARGET_REMOVE_TARGET = 54
            REMOTE_ROBOTARGET_GET_CONFIG_DATA_SHOT = 55
            REMOTE_ROBOTARGET_UPDATE_SHOT = 56
            REMOTE_ROBOTARGET_ADD_SHOT = 57
            REMOTE_ROBOTARGET_MOVE_SHOT = 58
            REMOTE_ROBOTARGET_REMOVE_SHOT = 59
            REMOTE_GET_CCD_SIZEINFOEX = 60
            REMOTE_FOCUS_INJECT = 61
            REMOTE_SET_PROFILE = 62
            REMOTE_GET_CCD_CONFIGURATION = 63
            REMOTE_FOCUS_EX = 64
            ''' <summary>
            ''' Although marked obsolete, this member keeps value 65, so the Viking commands after
            ''' it keep 66 to 69.
            ''' </summary>
            REMOTE_SET_VIKING_DATA_SEND = 65 'NEW OBSOLETE
            REMOTE_VIKING_SET_OUT = 66 'NEW
            REMOTE_VIKING_SET_PWM = 67 'NEW
            REMOTE_VIKING_SET_DAC = 68 'NEW
            REMOTE_VIKING_SET_AUTOMA = 69 'NEW
            REMOTE_FLAT_DEVICE_COMMAND = 70
            REMOTE_ROBOCLIP_GET_TARGET_LIST = 71 ' NEW
            REMOTE_ROBOCLIP_UPDATE_TARGET = 72 ' NEW
            REMOTE_ROBOCLIP_REMOVE_TARGET = 73 ' NEW
            REMOTE_ROBOCLIP_ADD_TARGET = 74 ' NEW
            ''' <summary>
            ''' The three AUTHENTICATE kinds take 75 to 77, the highest values in the enum.
            ''' </summary>
            AUTHENTICATE_ARRAY_ELEMENT = 75
            AUTHENTICATE_USER_TICKET = 76
            AUTHENTICATE_USER_BASE = 77
        End Enum

        Function GetTipoComando() As _TipoComando

        Function GetJSONCommand() As String
    End Interface

End Namespace
