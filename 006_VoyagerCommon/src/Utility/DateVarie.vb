Imports System.Globalization

Namespace Utility
    ''' <summary>
    ''' Date texts: "Rovesciata" puts the year first; the file-pattern forms have no separators that a file name forbids.
    ''' </summary>
    Public Class DateVarie

        Public Shared Function GetStringaDataGiornoOrarioMillesimi(d As DateTime) As String
            Return d.ToString("dd/MM/yyyy HH:mm:ss.fff", CultureInfo.InvariantCulture)
        End Function

        Public Shared Function GetStringaDataRisoluzioneLoggerNOW_Short() As String
            Return Now.ToString("dd/MM/yy HH:mm:ss.fff", CultureInfo.InvariantCulture)
        End Function

        Public Shared Function GetStringaDataRovesciataGiorno_MYSQL(d As DateTime) As String
            Return d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
        End Function

        Public Shared Function GetStringaDataRovesciataGiornoOrarioSQLite(d As DateTime) As String
            Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        Public Shared Function GetStringaDataRovesciataGiornoOrarioPatternFile(d As DateTime) As String
            Return d.ToString("yyyyMMdd_HHmmss", CultureInfo.InvariantCulture)
        End Function

        Public Shared Function GetStringaDataRovesciataGiornoOrarioMillisecondi_PerFile(d As DateTime) As String
            Return d.ToString("yyyyMMdd_HHmmss_fff", CultureInfo.InvariantCulture)
        End Function

        Public Shared Function GetStringaOrarioPatternFile(d As DateTime) As String
            Return d.ToString("HHmmss", CultureInfo.InvariantCulture)
        End Function

    End Class
End Namespace
