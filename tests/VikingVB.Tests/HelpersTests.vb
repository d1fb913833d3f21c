Imports System.Diagnostics
Imports System.IO
Imports VoyagerCommon

Public Class HelpersTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath, "imp" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Cartella)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Cartella, True)
    End Sub

    Private Function File(nome As String, ParamArray righe() As String) As String
        Dim p As String = Path.Combine(Cartella, nome)
        IO.File.WriteAllText(p, String.Join(vbCrLf, righe) & vbCrLf)
        Return p
    End Function

    <Fact>
    Public Sub ImportersReadTheirFormatsAndReportBadRows()
        Dim imp As New TargetImportClass
        Dim lista As List(Of TargetImportClass.ResearchTargetInfo) = Nothing
        Dim sep As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

        Assert.Equal(TargetImportClass.RESULT_IMPORT.OK, imp.ImportResearchTargetListFromCSVFile(File("a.csv", "ID;RA;Dec;PA;ORDER", "M42;5.5;-5.4;10.5;2", "M31;0.7;41.2;0;1"), lista))
        Assert.Equal({"M31", "M42"}, lista.Select(Function(t) t.TargetName))
        Assert.Equal("5" & sep & "5", lista(1).RAString)
        Assert.Equal(10.5, lista(1).PA)
        Assert.Equal(TargetImportClass.RESULT_IMPORT.SOME, imp.ImportResearchTargetListFromCSVFile(File("b.csv", "ID;RA;Dec;PA;ORDER", "M42;5.5;-5.4;x", "M31;0.7;41.2;0"), lista))
        Assert.Equal("M31", Assert.Single(lista).TargetName)
        Assert.Equal(TargetImportClass.RESULT_IMPORT.ERRORE, imp.ImportResearchTargetListFromCSVFile(Path.Combine(Cartella, "manca.csv"), lista))

        Assert.Equal(TargetImportClass.RESULT_IMPORT.OK, imp.ImportResearchTargetListFromCSVFileRoboClip(File("c.csv", "ID;RA;Dec;ORDER", "A;1;2;1", "B;3;4;2"), lista))
        Assert.Equal({"B", "A"}, lista.Select(Function(t) t.TargetName))

        Assert.Equal(TargetImportClass.RESULT_IMPORT.OK, imp.ImportTelescopiusTargetListFromCSVFile(File("d.csv", "Nome;H.;M;S;x;RA;Dec;", """NGC 7000; Nord"";1;2;3;4;20h58m;+44d20m;"), lista))
        Assert.Equal("NGC 7000; Nord", lista(0).TargetName)
        Assert.Equal("20h58m", lista(0).RAString)

        ' Pasted under a culture whose decimal mark is a comma.
        Dim cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            Assert.Equal(TargetImportClass.RESULT_IMPORT.OK, imp.ImportTelescopiusPanelsFromClipboard("Name,RA,Dec,Pos.An." & vbCrLf & "P1, 10h, +20d, 0" & vbCrLf & "P2, 11h, +21d, 12.5", lista))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
        Assert.Equal({"P1", "P2"}, lista.Select(Function(t) t.TargetName))
        Assert.Equal("11h", lista(1).RAString)
        Assert.Equal(12.5, lista(1).PA)

        Assert.Equal(TargetImportClass.RESULT_IMPORT.OK, imp.ImportTSXMosaicFromClipboard("Session Name" & vbCrLf & "1" & vbTab & "x" & vbTab & "Mos" & vbTab & "1" & vbTab & "10.5" & vbTab & "20.5", lista))
        Assert.Equal("Mos1", lista(0).TargetName)

        Assert.Equal(TargetImportClass.RESULT_IMPORT.SOME, imp.ImportCDCMosaicFromCDCCFile(File("e.cdcc", "NAME,RA,Dec,PA,", "T1,1,2,3.5", "T2,1"), lista))
        Assert.Equal(3.5, Assert.Single(lista).PA)

        Dim listaEX As List(Of TargetImportClass.ResearchTargetInfoEX) = Nothing
        Assert.Equal(TargetImportClass.RESULT_IMPORT.OK, imp.ImportAstroplannerTelnotorFromCSVFileRoboClip(File("f.csv", "ID;RA;Dec;GROUP;Note", "X1;1;2;G1;nota", "X2;3;4;G2;"), listaEX))
        Assert.Equal({"X1", "X2"}, listaEX.Select(Function(t) t.TargetName))
        Assert.Equal("G2", listaEX(1).Gruppo)

        Dim listaD As List(Of TargetImportClass.ResearchTargetInfoDouble) = Nothing
        Assert.Equal(TargetImportClass.RESULT_IMPORT.SOME, imp.ImportVoyagerMosaicFromClipboard("Name;RA;DEC;PA" & vbCrLf & "T1;1.5;2;0" & vbCrLf & "T2;3;4;90" & vbCrLf & "T3;x;4;90", listaD))
        Assert.Equal({"T1", "T2"}, listaD.Select(Function(t) t.TargetName))
        Assert.Equal(90.0, listaD(1).PA)
    End Sub

    <Fact>
    Public Sub PatternsBuildFoldersAndFileNames()
        Dim d As New Dictionary(Of String, Object) From {{"PROJ", "ISS"}, {"SESSN", "S1"}, {"OBJECT", "M 13"}, {"SKYMODE", ""}, {"EXPOSITURE", 30.0},
            {"FILTNAME", "Ha"}, {"NOFFSETS", 7}, {"custom_path1", New Date(2024, 3, 9, 2, 0, 0)}, {"DATEOBS", New Date(2024, 3, 9, 2, 3, 4, 5)}}
        Dim c As FilePatternHelper.Container = Nothing
        Assert.Equal("", FilePatternHelper.GetContainer("PROJ\custom_path1\OBJECT\OBJECT_FILTNAME_EXPOSITUREs_NOFFSETS_DATEOBS", d, c, False))
        Assert.Equal({"ISS", "2024-03-08", "M 13"}, c.Cartelle)
        Assert.Equal("M 13_Ha_30s_0007_20240309_020304_005", c.NomeFile)
        Assert.Equal("ISS/2024-03-08/M 13/" & c.NomeFile, FilePatternHelper.GetPreviewFromContainer(c))
        Assert.Equal("base\ISS\2024-03-08\M 13", c.GetJoinDir("base"))

        Dim nome As String = Nothing
        Assert.Equal("", FilePatternHelper.GetNomeFileFITSicuro("OBJECT:SESSN?", d, nome, False))
        Assert.Equal("M 13S1", nome)
        Assert.StartsWith("ERR: ", FilePatternHelper.GetNomeFileFITSicuro("  ", d, nome, False))
        Assert.StartsWith("ERR: ", FilePatternHelper.GetContainer("PROJ\\\X", d, c, False))
        Assert.Null(c)
        ' A kept image-array folder stays as it is written.
        Assert.Equal("", FilePatternHelper.GetContainer("PROJ\(IMAGEARRAY)\OBJECT", d, c, True))
        Assert.Equal({"ISS", "(IMAGEARRAY)"}, c.Cartelle)

        Assert.StartsWith("PROJ\", FilePatternHelper.GetDefaultPatternStringCMOS)
        Assert.StartsWith("PROJ\custom_path1\OBJECT\", FilePatternHelper.GetDefaultPatternStringCCDAdvanced)
        Dim tutti As List(Of FilePatternVO) = FilePatternHelper.GetListaPatternAll
        Assert.Equal(tutti.Select(Function(p) p.Name).OrderBy(Function(n) n), tutti.Select(Function(p) p.Name))
        Assert.Equal("", FilePatternHelper.GetContainer(FilePatternHelper.GetDefaultPatternStringCMOSAdvanced, FilePatternHelper.GetPreviewDemoDictionary, c, False))
        Assert.StartsWith("ISS_DemoSession_M13_Dark_Blue_", c.NomeFile)
        Assert.EndsWith("_1_Sum", c.NomeFile)
        Assert.Equal("", FilePatternHelper.GetContainer(FilePatternHelper.GetDefaultPatternStringCCD, FilePatternHelper.GetPreviewDemoDictionary, c, False))
        Assert.EndsWith("_Q222B_N334A_Sum", c.NomeFile)
    End Sub

    Private Shared Function RigaMeteo(Optional nuvole As Char = "1"c) As String
        Dim r As New Text.StringBuilder(New String(" "c, 104))
        Dim metti = Sub(pos As Integer, testo As String)
                        r.Remove(pos, testo.Length)
                        r.Insert(pos, testo)
                    End Sub
        metti(0, "2024-03-09 21:30:05.00")
        metti(23, "C")
        metti(25, "K")
        metti(27, " -28.5")
        metti(34, "  12.3")
        metti(40, "   999")
        metti(48, "    -2")
        metti(55, " 45")
        metti(59, "   0.5")
        metti(66, "  3")
        metti(70, "1")
        metti(72, "0")
        metti(74, "00020")
        metti(80, "45360.50000")
        metti(93, nuvole)
        metti(95, "2")
        metti(97, "1")
        metti(99, "3")
        metti(101, "1")
        metti(103, "0")
        Return r.ToString
    End Function

    <Fact>
    Public Sub WeatherFileIsReadByColumns()
        Dim p As String = File("meteo.txt", RigaMeteo)
        Dim aag As New AAGFileReader(p)
        Assert.True(aag.ReadData(1, False), aag.GetLastError)
        Dim d As AAGFileReader.AAGData = aag.LastData
        Assert.Equal(New Date(2024, 3, 9, 21, 30, 5), d.data)
        Assert.Equal(AAGFileReader.TEMPERATURE_UNIT_ENUM.CELSIUS, d.TemperatureUnit)
        Assert.Equal(AAGFileReader.WIND_VELOCITY_UNIT_ENUM.KM_H, d.WindUnit)
        Assert.Equal(-28.5, d.SkyTemperature)
        Assert.Equal(12.3, d.AmbientTemperature)
        Assert.Equal(AAGFileReader.SENSOR_CASE_TEMPERATURE_ENUM.SATURATED_HOT, d.SensorCaseTemperatureEnum)
        Assert.Equal(AAGFileReader.WIND_SPEED_ENUM.WET, d.WindSpeedEnum)
        Assert.Equal(45, d.HumidityPerc)
        Assert.Equal(AAGFileReader.RAIN_FLAG_ENUM.RAIN_IN_THE_LAST_MINUTE, d.RainFlag)
        Assert.Equal(20, d.Since)
        Assert.Equal(New Date(2024, 3, 9, 12, 0, 0), d.NowDate)
        Assert.Equal(AAGFileReader.ROOF_CLOSE_REQUEST_CONDITION_ENUM.REQUESTED, d.RoofCloseCondition)
        Assert.Equal("CLEAR|WINDY|DRY|VERY_LIGHT", aag.GetWeatherString)
        Assert.Equal(RigaMeteo, aag.GetLastLineRaw)
        ' A time written with dashes is read as well.
        IO.File.WriteAllText(p, RigaMeteo.Replace("21:30:05", "21-30-05"))
        Assert.True(aag.ReadData(1, False), aag.GetLastError)
        Assert.Equal(New Date(2024, 3, 9, 21, 30, 5), aag.LastData.data)

        IO.File.WriteAllText(p, RigaMeteo("9"c))
        Assert.False(aag.ReadData(1, False))
        Assert.Contains("CloudCondition", aag.GetLastError)
        Dim manca As New AAGFileReader(Path.Combine(Cartella, "manca.txt"))
        Assert.False(manca.ReadData(1, True))
        Assert.Contains("manca.txt", manca.GetLastError)
        Assert.Equal("NA", manca.GetWeatherString)
    End Sub

    <Fact>
    Public Sub NamesAreResolvedThroughTheResolver()
        Dim script As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/sesame_resolver.py"))
        Using resolver As Process = Process.Start(New ProcessStartInfo("python3", """" & script & """ 0") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Try
                Dim porta As String = resolver.StandardOutput.ReadLine
                Dim predefinito As String = SesameQueryByID.UrlSesame
                Assert.StartsWith("http://", predefinito)
                SesameQueryByID.UrlSesame = predefinito.Replace("cdsws.u-strasbg.fr", "127.0.0.1:" & porta)
                Dim r As SesameQueryByID.Result = SesameQueryByID.Search("m 31")
                Assert.True(r.IsOK, r.Errore)
                Assert.Equal(10.684708, r.RA)
                Assert.Equal(41.26875, r.DEC)
                Assert.Equal("M 31", r.FoundID)
                Assert.Equal("G", r.FoundObjectType)
                r = SesameQueryByID.Search("Nessuno+1 & 2")
                Assert.False(r.IsOK)
                Assert.Contains("Nessuno+1 & 2", r.Errore)
                SesameQueryByID.UrlSesame = predefinito
            Finally
                resolver.Kill()
            End Try
        End Using
    End Sub

End Class
