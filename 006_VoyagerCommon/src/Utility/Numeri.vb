Namespace Utility
    Public Class Numeri

        ''' <summary>
        ''' Bytes to megabytes (1 MB = 1048576 bytes), rounded to two decimals.
        ''' </summary>
        Public Shared Function GetMegaByteFromByteNumber(bytes As Long) As Double
            Return Math.Round(bytes / 1048576.0, 2)
        End Function

    End Class
End Namespace
