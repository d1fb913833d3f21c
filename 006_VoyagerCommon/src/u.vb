''' <summary>
''' Stand-in for the code's hidden string table. It decodes nothing and holds no text: df gives an opaque
''' token made from the number alone, the same for the same number, so that what one side writes with df
''' the other side reads with df.
''' </summary>
Public Module u

    Public Function df(id As Integer) As String
        Return "df" & Hex(id)
    End Function

End Module
