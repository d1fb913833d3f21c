Imports System.IO
Imports VikingSetting
Imports VoyagerCommon.Utility

Public Class SettingProfileTests
    Implements IDisposable

    Private ReadOnly Cartella As String = Path.Combine(Path.GetTempPath, "set" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Cartella)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Cartella, True)
    End Sub

    Private Shared Function Campi() As IEnumerable(Of Reflection.FieldInfo)
        Return GetType(SettingProfileREL).GetFields.Where(Function(f) f.Name.StartsWith("SETTING_"))
    End Function

    <Fact>
    Public Sub AProfileIsSavedAndLoadedBackWithEveryValue()
        Dim log As New Logger(Path.Combine(Cartella, "log.txt"))
        Dim p As New SettingProfileREL With {.SETTING_TipoSchedaIO = 15, .SETTING_DAEnetIP4_IP = "10.0.0.5", .SETTING_KMTronicWeb_Port = 8080,
            .SETTING_DescrizioneRele_1 = "Pompa", .SETTING_DescrizioneRele_24 = "Luce ""giardino""", .SETTING_Event_A_Attivo = True, .SETTING_Event_A_Ingresso = 7,
            .SETTING_Lingua = "ITA", .SETTING_Server_AvvioAutomatico = True, .SETTING_GIOD_Port = "9999", .SETTING_MonitorZoom = 25}
        Dim file As String = Path.Combine(Cartella, "profilo.xml")
        Assert.True(SettingProfileREL.SaveSettingProfile(log, file, p))

        Dim letto As SettingProfileREL = SettingProfileREL.LoadSettingProfile(log, file)
        Assert.NotNull(letto)
        For Each f As Reflection.FieldInfo In Campi()
            Assert.True(Equals(f.GetValue(p), f.GetValue(letto)), f.Name)
        Next
        Assert.Equal(156, Campi.Count)
    End Sub

    <Fact>
    Public Sub AMissingFileOrAFileThatIsNoProfileGivesNothing()
        Dim log As New Logger(Path.Combine(Cartella, "log.txt"))
        Assert.Null(SettingProfileREL.LoadSettingProfile(log, Path.Combine(Cartella, "manca.xml")))
        Dim altro As String = Path.Combine(Cartella, "altro.xml")
        File.WriteAllText(altro, "<qualcosa>non un profilo</qualcosa>")
        Assert.Null(SettingProfileREL.LoadSettingProfile(log, altro))
        Assert.Contains("DeserializzaSettingProfileHT", File.ReadAllText(Path.Combine(Cartella, "log.txt")))
    End Sub

    <Fact>
    Public Sub TheProfileIsWrittenToTheLogAndReadByKey()
        Dim file As String = Path.Combine(Cartella, "log.txt")
        Dim p As New SettingProfileREL With {.SETTING_KMTronicUDP_Port = 4321}
        p.CreaHT()
        Assert.Equal("4321", p.GetKeyDataString("SETTING_KMTronicUDP_Port"))
        Assert.Equal("ENG", p.GetKeyDataString("SETTING_Lingua"))
        Assert.Null(p.GetKeyDataString("nessuna"))
        p.WriteToLog(New Logger(file))
        Dim righe() As String = IO.File.ReadAllLines(file)
        Assert.Equal(156, righe.Length)
        Assert.Contains(righe, Function(r) r.EndsWith(vbTab & "SETTING_KMTronicUDP_Port => 4321"))
    End Sub

End Class
