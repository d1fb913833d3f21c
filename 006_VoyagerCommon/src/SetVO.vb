' Holds one named set that belongs to a profile, with a default flag, an enabled or disabled
' status and a note. ToString writes every field on one line, and Clone returns a separate copy.
Imports System.Text
Public Class SetVO
    Implements ICloneable
    Public UID As String = String.Empty
    Public Name As String = String.Empty
    Public ProfileName As String
    Public IsDefault As Boolean = False
    Public Status As STATUS_ENUM = STATUS_ENUM.ENABLED
    Public Note As String = String.Empty

    Public Enum STATUS_ENUM
        ENABLED
        DISABLED
    End Enum

    Overrides Function ToString() As String
        Dim sb As New StringBuilder
        sb.Append("UID:" + UID)
        sb.Append(",Name:" + Name)
        sb.Append(",ProfileName:" + ProfileName)
        sb.Append(",IsDefault:" + IsDefault.ToString)
        sb.Append(",Status:" + Status.ToString)
        sb.Append(",Note:" + Note.ToString)
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Copies each field into a new instance. The fields are strings, a Boolean and an enum, so
    ''' later assignments to the copy leave the original unchanged.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim cc As New SetVO
        cc.UID = Me.UID
        cc.Name = Me.Name
        cc.ProfileName = Me.ProfileName
        cc.IsDefault = Me.IsDefault
        cc.Status = Me.Status
        cc.Note = Me.Note
        Return cc
    End Function
End Class
