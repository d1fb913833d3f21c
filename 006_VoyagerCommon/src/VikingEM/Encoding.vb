Imports System.Text

Imports Renrotro.Parser
Namespace VikingEM
    Public Class Encoding

        Public Shared Function EncodeText(ByVal s As String) As String
            ' Nothing yields an empty string rather than an error.
            If (IsNothing(s)) Then
                Return String.Empty

            Else
                Dim result As String
                Dim o As StringBuilder = New StringBuilder()

                JSON.EncodeStringa(s, o)
                result = o.ToString().Replace("\\", "\u005c").Replace("\/", "\u002f").Replace("\b", "\u0008")
                Return result

            End If
        End Function
    End Class
End Namespace
