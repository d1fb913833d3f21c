' Holds the sequence, shot and instance ids of one shot and its Done value.
Imports System
Public Class RoboDataShotDoneVO

    Public GUID_Sequence As String = String.Empty
    Public GUID_Shot As String = String.Empty
    Public GUID_Instance As String = String.Empty
    Public Done As Integer = 0

End Class
