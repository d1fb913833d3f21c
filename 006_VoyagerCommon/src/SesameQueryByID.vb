' Resolves an astronomical object name to right ascension and declination in degrees through the
' CDS Sesame service. Search fills in the query URL, downloads the JSON reply, decodes it with
' JSON.JsonDecode and reads the Target/Resolver entry. Whether it succeeds or fails, the caller
' gets a Result whose Text holds a readable report, never an exception.
Imports System.Collections
Imports System.Globalization
Imports System.Net
Imports Renrotro.Parser

Public Class SesameQueryByID

    ''' <summary>
    ''' RA and DEC have no declared type, so they hold Object and receive the Double values read in
    ''' Search. IsOK starts True and is set False only by the catch block.
    ''' </summary>
    Public Class Result
        Public IsOK As Boolean = True
        Public Errore As String
        Public RA, DEC
        Public FoundID, FoundObjectType As String
        Public RetString As String
        Public Text As String
    End Class

    '4.3.4.2. Resolve an object름 coordinates
    '4.3.4.2.1. http://cdsws.u-strasbg.fr/axis/services/Sesame?method=js_sesame_resolver&amp;object=Virgo+A
    ''' <summary>
    ''' The resolver's address, from the setting SesameUrl (appSettings) when the program gives one.
    ''' </summary>
    Public Shared UrlSesame As String = If(System.Configuration.ConfigurationManager.AppSettings("SesameUrl"), "http://cdsws.u-strasbg.fr/axis/services/Sesame?method=js_sesame_resolver&object=ObjID")

    ''' <summary>
    ''' Any failure, whether in the download, the decoding or a missing key, ends in the catch
    ''' block. That block returns the Result with IsOK False, the exception message in Errore and
    ''' the raw reply in the report.
    ''' </summary>
    Public Shared Function Search(ByVal objID As String) As Result
        ' The placeholder ObjID is replaced with the object name, escaped for the query string.
        Dim sesurl As String = UrlSesame
        Dim wbc As New WebClient
        Dim ret As New Result
        Dim sb As New Text.StringBuilder
        Try
            Dim s As String = sesurl.Replace("ObjID", Uri.EscapeDataString(objID))
            Dim rett As String = wbc.DownloadString(s)
            ret.IsOK = True
            ret.RetString = rett
            ' Line feeds and carriage returns are removed, so RetString and the failure report
            ' hold the reply on one line.
            ret.RetString = ret.RetString.Replace(ChrW(10), String.Empty)
            ret.RetString = ret.RetString.Replace(ChrW(13), String.Empty)

            Dim isPartialJSON As Boolean = False ' default is False
            Dim resultListObj As Object = JSON.JsonDecode(ret.RetString, isPartialJSON)
            If IsNothing(resultListObj) Then
                Throw New Exception("CANNOT UNDERSTAND RESULT: " + ret.RetString)
            End If
            If Not TypeOf (resultListObj) Is Hashtable Then
                Throw New Exception("RESULT IS NOT A JSON DICTIONARY: " + ret.RetString)
            End If

            Dim Dict As Hashtable = resultListObj
            ' The nested lookups use late binding, so Target must itself be a dictionary. If
            ' Target is absent, the ContainsKey call throws and the catch block reports it.
            If (Dict("Target").ContainsKey("Resolver")) Then
                ' The invariant culture makes the decimal point in the reply parse the same way on
                ' any locale.
                ret.RA = Convert.ToDouble(Dict("Target")("Resolver")(("jradeg")), CultureInfo.InvariantCulture)
                ret.DEC = Convert.ToDouble(Dict("Target")("Resolver")(("jdedeg")), CultureInfo.InvariantCulture)

                If (Dict("Target")("Resolver").ContainsKey("name")) Then
                    ret.FoundID = Dict("Target")("Resolver")(("name"))
                End If
                If (Dict("Target")("Resolver").ContainsKey("otype")) Then
                    ret.FoundObjectType = Dict("Target")("Resolver")(("otype"))
                End If
            Else
                ' When there is no Resolver entry, the service's own error text, if present,
                ' becomes the message carried into Errore.
                If (Dict("Target").ContainsKey("Error")) Then
                    Throw New Exception(Dict("Target")("Error"))
                Else
                    Throw New Exception("CAN'T UNDERSTAND RESULT")
                End If
            End If

            sb.AppendLine("Query object: " + objID)
            sb.AppendLine("Found ID: " + ret.FoundID)
            sb.AppendLine("Object Type: " + ret.FoundObjectType)
            sb.AppendLine("RA: " & ret.RA)
            sb.AppendLine("DEC: " & ret.DEC)
            ret.Text = sb.ToString
            Return ret

        Catch ex As Exception
            ret.IsOK = False
            ret.Errore = ex.Message
            sb.AppendLine("Catalog Query object: " + objID)
            sb.AppendLine("error in request")
            sb.AppendLine("result: " + ret.RetString)
            sb.AppendLine("Errore: " + ret.Errore)
            ret.Text = sb.ToString
            Return ret
        End Try

    End Function

End Class
