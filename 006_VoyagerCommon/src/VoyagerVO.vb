' Holds a Voyager UID and Name, both initialised from u.df, and joins them in ToString.
Imports System.Text

Public Class VoyagerVO
    Public UID As String = u.df(-164527047)
    Public Name As String = u.df(-164527061)

Public Overrides Function ToString() As String
Dim SB As New System.Text.StringBuilder()
SB.Append(u.df(-164591496) + UID)
SB.Append(u.df(-164591513) + Name)
Return SB.ToString()
End Function

End Class
