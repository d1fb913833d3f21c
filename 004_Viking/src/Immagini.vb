''' <summary>
''' Images of the window's two lights. No artwork ships with the program: both are blank placeholders.
''' </summary>
Friend Module Immagini
    Public Function vv() As Image
        Return New Bitmap(16, 16)
    End Function

    Public Function vr() As Image
        Return New Bitmap(16, 16)
    End Function
End Module
