''' <summary>
''' Target of a set: coordinates, status, note and its observing constraints (the C_ fields).
''' </summary>
Public Class TargetVO
    Public UID As String = String.Empty
    Public RefGuidSet As String = String.Empty
    Public RefGuidBaseSequence As String = String.Empty
    Public TargetName As String = String.Empty
    Public RAJ2000 As Double
    Public DECJ2000 As Double
    Public PA As Double
    Public Status As STATUS_ENUM = STATUS_ENUM.ENABLED
    Public StatusOp As STATUSOP_ENUM = STATUSOP_ENUM.IDLE
    Public Priority As PRIORITY_ENUM = PRIORITY_ENUM.NORMAL
    Public Note As String = String.Empty
    Public DateCreation As Date
    Public SetName As String = String.Empty
    Public BaseSequenceName As String = String.Empty
    Public ProfileName As String = String.Empty

    Public C_Mask As String = String.Empty
    Public C_AltMin As Double
    Public C_SqmMin As Double
    Public C_HAStart As Double
    Public C_HAEnd As Double
    Public C_DateStart As Date
    Public C_DateEnd As Date
    Public C_TimeStart As Date
    Public C_TimeEnd As Date
    Public C_MoonDown As Boolean
    Public C_MoonPhaseMin As Integer
    Public C_MoonPhaseMax As Integer
    Public C_MoonDistanceDegree As Double
    Public C_HFDMeanLimit As Double
    Public C_MaxTimeForDay As Integer
    Public C_AirmassMin As Double
    Public C_AirmassMax As Double

    Public Enum STATUS_ENUM
        ENABLED
        DISABLED
    End Enum

    Public Enum STATUSOP_ENUM
        IDLE
        RUNNING
        FINISHED
    End Enum

    Public Enum PRIORITY_ENUM
        LOW
        NORMAL
        HIGH
    End Enum
End Class
