Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports VikingSetting

' The VB tests run one at a time: Mono's forms and native libraries crashed when several test classes ran at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The main window made as the program makes it, from the profile file in the program's folder.
''' Message boxes it opens are closed and their texts kept in Avvisi.
''' </summary>
Public Class MainWindowTests
    Implements IDisposable

    Private ReadOnly FileProfilo As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SettingProfileREL.xml")
    Private ReadOnly Avvisi As New List(Of String)
    Private WithEvents Guardiano As New Timer With {.Interval = 100}

    Public Sub New()
        File.Delete(FileProfilo)
        Guardiano.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Guardiano.Stop()
        File.Delete(FileProfilo)
    End Sub

    Private Sub Guardiano_Tick(sender As Object, e As EventArgs) Handles Guardiano.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f.GetType.Name = "MessageBoxForm" Then
                Avvisi.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.Close()
            End If
        Next
    End Sub

    Private Shared Function C(Of T As Control)(f As Form, nome As String) As T
        Return CType(f.Controls.Find(nome, True).Single, T)
    End Function

    Private Shared Function Testo(f As Form, nome As String) As String
        Return f.Controls.Find(nome, True).Single.Text
    End Function

    Private Shared Sub Attendi(condizione As Func(Of Boolean))
        Dim t As Stopwatch = Stopwatch.StartNew
        While Not condizione() AndAlso t.ElapsedMilliseconds < 5000
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    <Fact>
    Public Sub TheWindowShowsTheSavedProfile()
        Dim p As New SettingProfileREL With {.SETTING_TipoSchedaIO = 15, .SETTING_VELLVM140_ID = 3, .SETTING_DAEnetIP4_IP = "10.1.2.3", .SETTING_KMTronicWeb_Port = 8081,
            .SETTING_GIOD_Port = "4455", .SETTING_DescrizioneRele_3 = "Pompa", .SETTING_DescrizioneIngresso_16 = "Pioggia", .SETTING_DescrizioneIngressoAN_24 = "Vento",
            .SETTING_DescrizionePWM_6 = "Riscaldatore", .SETTING_DescrizioneDAC_8 = "Tensione", .SETTING_DescrizioneAutoma_2 = "Tetto",
            .SETTING_Event_A_Attivo = True, .SETTING_Event_A_Ingresso = 5, .SETTING_Event_A_Stato = 2, .SETTING_Event_A_Tempo = 30,
            .SETTING_Event_B_Ingresso = 16, .SETTING_Event_B_Tempo = 90, .SETTING_MyHome_Out_Presente_2 = True, .SETTING_MyHome_In_Presente_1 = True,
            .SETTING_Lingua = "ENG", .SETTING_Server_AvvioAutomatico = False, .SETTING_MonitorZoom = 40, .SETTING_TimeoutExecRemoteCmd = 25}
        Assert.True(SettingProfileREL.SaveSettingProfile(Nothing, FileProfilo, p))
        Using f As New FinestraPrincipale
            f.Show()
            Assert.Equal("VellemanVM140", C(Of ComboBox)(f, "m_cmbSubSystem").SelectedItem.ToString)
            Assert.True(C(Of GroupBox)(f, "m_grpCONF_ModelloVM140").Visible)
            Assert.False(C(Of GroupBox)(f, "m_grpCONF_Modello8055").Visible)
            Assert.True(C(Of RadioButton)(f, "m_rdbVELLVM140_V020").Checked)
            Assert.Equal("10.1.2.3", Testo(f, "m_txtConfDAEnetIP4_IP"))
            Assert.Equal("8081", Testo(f, "m_txtConfKMTronicWebPort"))
            Assert.Equal("4455", Testo(f, "m_txtConfGIODPort"))
            Assert.Equal("Pompa", Testo(f, "m_txtConfNomeRele_3"))
            Assert.Equal("Pioggia", Testo(f, "m_txtConfNomeINP_16"))
            Assert.Equal("Vento", Testo(f, "m_txtNAME_READONLY_INA_24"))
            Assert.Equal("Riscaldatore", Testo(f, "m_txtNAME_READONLY_PWM_6"))
            Assert.Equal("Tensione", Testo(f, "m_txtNAME_READONLY_DAC_8"))
            Assert.Equal("Tetto", Testo(f, "m_txtNAME_READONLY_AUTOMAZIONI_2"))
            Assert.True(C(Of GroupBoxSelezionabile)(f, "m_grpSCHEDULER_EventA").Checked)
            Assert.Equal(4, C(Of ComboBox)(f, "m_cmbSCHEDULER_subEventIngresso").SelectedIndex)
            Assert.Equal(1, C(Of ComboBox)(f, "m_cmbSCHEDULER_subAzione").SelectedIndex)
            Assert.Equal(30D, C(Of NumericUpDown)(f, "m_nudSCHEDULER_Secondi").Value)
            Assert.False(C(Of GroupBoxSelezionabile)(f, "m_grpSCHEDULER_EventB").Checked)
            Assert.Equal("16", C(Of ComboBox)(f, "m_cmbTRACE_subEventIngresso").SelectedItem.ToString)
            Assert.Equal(90D, C(Of NumericUpDown)(f, "m_nudTRACESecondi").Value)
            Assert.True(C(Of CheckBox)(f, "m_cbPresente_2_US").Checked)
            Assert.False(C(Of CheckBox)(f, "m_cbPresente_1_US").Checked)
            Assert.True(C(Of CheckBox)(f, "m_cbPresente_9_IN").Checked)
            Assert.True(C(Of RadioButton)(f, "m_rdbConfENG").Checked)
            Assert.False(C(Of CheckBox)(f, "m_CONF_ChkAutoStart").Checked)
            Assert.Equal(40, C(Of TrackBar)(f, "m_tbTRACEZoomGuiTrace").Value)
            Assert.Equal(25D, C(Of NumericUpDown)(f, "m_nudClientTTL").Value)
            Assert.Equal("Viking", f.Text)
        End Using
    End Sub

    <Fact>
    Public Sub WithoutAProfileTheWindowShowsTheDefaultsAndWritesThem()
        Dim predefinito As New SettingProfileREL
        Using f As New FinestraPrincipale
            f.Show()
            Assert.Equal(String.Empty, C(Of ComboBox)(f, "m_cmbSubSystem").SelectedItem.ToString)
            Assert.Equal(predefinito.SETTING_DAEnetIP4_IP, Testo(f, "m_txtConfDAEnetIP4_IP"))
            Assert.Equal(predefinito.SETTING_MyHome_Port.ToString, Testo(f, "m_txtConfMyHomePort"))
            Assert.Equal(predefinito.SETTING_DescrizioneRele_1, Testo(f, "m_txtConfNomeRele_1"))
            Assert.True(C(Of RadioButton)(f, "m_rdbVELLVM140_NONDEFINITO").Checked)
            Assert.True(C(Of RadioButton)(f, "m_rdbConfENG").Checked)
            Assert.False(C(Of GroupBox)(f, "m_grpCONF_ModelloVM140").Visible)
        End Using
        Assert.True(File.Exists(FileProfilo))
    End Sub

    <Fact>
    Public Sub CaptionsFollowTheLanguageOfTheProfile()
        SettingProfileREL.SaveSettingProfile(Nothing, FileProfilo, New SettingProfileREL With {.SETTING_Lingua = "ITA"})
        Using f As New FinestraPrincipale
            Assert.True(C(Of RadioButton)(f, "m_rdbConfITA").Checked)
            Assert.Equal("Impostazioni", Testo(f, "m_btnSHOW_PANEL_SETTING"))
            Assert.Equal("Nomi dei relè", Testo(f, "m_grpCONF_NomiRele"))
            Assert.Equal("Ingresso 7", Testo(f, "m_lblSCHEDULER_INP_7"))
        End Using
        SettingProfileREL.SaveSettingProfile(Nothing, FileProfilo, New SettingProfileREL With {.SETTING_Lingua = "ENG"})
        Using f As New FinestraPrincipale
            Assert.Equal("Settings", Testo(f, "m_btnSHOW_PANEL_SETTING"))
            Assert.Equal("Relay names", Testo(f, "m_grpCONF_NomiRele"))
            Assert.Equal("Input 7", Testo(f, "m_lblSCHEDULER_INP_7"))
        End Using
    End Sub

    Private Shared Sub Invia(porta As Integer, testo As String)
        Using client As New TcpClient("127.0.0.1", porta)
            Dim dati() As Byte = Text.Encoding.ASCII.GetBytes(testo)
            client.GetStream.Write(dati, 0, dati.Length)
        End Using
    End Sub

    <Fact>
    Public Sub ClientsReachTheConnectorAndTheirPacketsShowInTheTrace()
        Using f As New FinestraPrincipale
            Dim porta As Integer = Integer.Parse(Testo(f, "m_txtCONF_PortaPluginConnettore"))
            Assert.Empty(Avvisi)
            Dim traccia As RichTextBox = C(Of RichTextBox)(f, "m_rtbTRACE")
            Invia(porta, "{""Command"": ""GetOutState"",""ID"": 1}")
            Attendi(Function() traccia.Text.Contains("GetOutState"))
            Assert.Contains("{""Command"": ""GetOutState"",""ID"": 1}", traccia.Text)
            Invia(porta, "secondo")
            Attendi(Function() traccia.Text.Contains("secondo"))
            Assert.Contains("secondo", traccia.Text)
            Assert.DoesNotContain("Server avviato", traccia.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ATakenPortIsReportedAndTheWindowStillOpens()
        Dim porta As Integer
        Using f As New FinestraPrincipale
            porta = Integer.Parse(Testo(f, "m_txtCONF_PortaPluginConnettore"))
        End Using
        Dim occupata As New TcpListener(IPAddress.Any, porta)
        occupata.Start()
        Try
            Using f As New FinestraPrincipale
                Assert.Contains(Avvisi, Function(a) a.StartsWith("Connector error: "))
                Assert.Equal("Viking", f.Text)
            End Using
        Finally
            occupata.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub TheServerStartsByItselfOnlyWhenTheProfileAsks()
        SettingProfileREL.SaveSettingProfile(Nothing, FileProfilo, New SettingProfileREL With {.SETTING_Server_AvvioAutomatico = True})
        Using f As New FinestraPrincipale
            Assert.True(C(Of CheckBox)(f, "m_CONF_ChkAutoStart").Checked)
            Assert.Contains("Server avviato", Testo(f, "m_rtbTRACE"))
        End Using
        SettingProfileREL.SaveSettingProfile(Nothing, FileProfilo, New SettingProfileREL With {.SETTING_Server_AvvioAutomatico = False})
        Using f As New FinestraPrincipale
            Assert.DoesNotContain("Server avviato", Testo(f, "m_rtbTRACE"))
        End Using
    End Sub

End Class
