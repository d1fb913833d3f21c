''' <summary>
''' Describes a saved sequence by id, name, file, profile, default flag, enabled status and note.
''' ToString joins a label from u.df with each field, and Clone copies every field into a new
''' instance.
''' </summary>
Public Class BaseSequenceVO
    Implements ICloneable
    Public UID As String = String.Empty
    Public Name As String = String.Empty
#Region "property xml"
    Public FileName As String
    Public ProfileName As String
#End Region
    Public IsDefault As Boolean = False
    Public Status As STATUS_ENUM = STATUS_ENUM.ENABLED
    Public Note As String = String.Empty

    Public Enum STATUS_ENUM
        ENABLED
        DISABLED
    End Enum

    Public Overrides Function ToString() As String
        Dim line As New Text.StringBuilder
        ' FileName and ProfileName have no initializer; the & operator treats Nothing as an empty
        ' string, but Note is called through ToString and so must not be Nothing.
        line.Append(u.df(-164591496) & UID)
        line.Append(u.df(-164591513) & Name)
        line.Append(u.df(-164591472) & FileName)
        line.Append(u.df(-164591487) & ProfileName)
        line.Append(u.df(-164591435) & IsDefault.ToString)
        line.Append(u.df(-164591445) & Status.ToString)
        line.Append(u.df(-164591398) & Note.ToString)

        Return line.ToString
    End Function

    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' Every field is a string, Boolean or enum, so the copy shares no mutable state with the
        ' source.
        Dim nSeq As New BaseSequenceVO With {.UID = Me.UID, _
                                             .Name = Me.Name, _
                                             .FileName = Me.FileName, _
                                             .ProfileName = Me.ProfileName, _
                                             .IsDefault = Me.IsDefault, _
                                             .Status = Me.Status, _
                                             .Note = Me.Note
                                            }
        Return nSeq
    End Function
End Class
