' Holds a sequence's name, file name and profile name, and ToString writes them on one
' comma-separated line.
Imports System.Text
Public Class ShortSequenceVO
    Public Name As String = String.Empty
    Public FileName As String
    Public ProfileName As String
    Overrides Function ToString() As String
        Dim sb As New StringBuilder
        sb.Append("Name:" + Name)
        sb.Append(",FileName:" + FileName)
        sb.Append(",ProfileName:" + ProfileName)

        Return sb.ToString
    End Function

End Class
