Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports VoyagerCommon.Utility

''' <summary>
''' Program state shared by the main window: window handle, settings profile, logger, instance number,
''' options, connector and worker thread. The profile, the log and the language table lie in the
''' program's folder.
''' </summary>
Friend Module Programma

    Public HandleFinestra As IntPtr
    Public Profilo As VikingSetting.SettingProfileREL
    ''' <summary>
    ''' True while the window is being filled from the profile.
    ''' </summary>
    Public InCaricamento As Boolean = True
    ''' <summary>
    ''' Instance number: 1 for the first copy of the program running on this machine, 2 for the next...
    ''' </summary>
    Public Istanza As Integer
    Public Log As Logger
    Public Opzioni As New OpzioniProgramma
    Public ConnettoreServer As New Connettore
    ''' <summary>
    ''' Callback that receives the connector's packets on the window's thread (set by FinestraPrincipale.AscoltaConnettore).
    ''' </summary>
    Public RicevitorePacchetti As Object
    Public Lavoratore As ThreadProgramma

    Public ReadOnly FileProfilo As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SettingProfileREL.xml")
    Private ReadOnly FileLingue As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Lingue.txt")
    Private mIstanza As FileStream

    ''' <summary>
    ''' Takes the instance number and opens the log.
    ''' </summary>
    Public Sub ApriIstanza()
        If Istanza = 0 Then Istanza = PrimaIstanzaLibera()
        Log = New Logger(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Viking.log"))
    End Sub

    ''' <summary>
    ''' Each running copy holds a lock on its own numbered file; the first number whose file is free is ours.
    ''' </summary>
    Private Function PrimaIstanzaLibera() As Integer
        Dim n As Integer = 1
        Do
            Dim fs As New FileStream(Path.Combine(Path.GetTempPath, "Viking." & n & ".lock"), FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite)
            Try
                fs.Lock(0, 1)
                mIstanza = fs
                Return n
            Catch ex As IOException
                fs.Dispose()
                n += 1
            End Try
        Loop
    End Function

    ''' <summary>
    ''' Loads the profile file into Profilo; without a readable file Profilo keeps its defaults.
    ''' </summary>
    Public Sub CaricaProfilo()
        Dim letto As VikingSetting.SettingProfileREL = VikingSetting.SettingProfileREL.LoadSettingProfile(Log, FileProfilo)
        If Not IsNothing(letto) Then Profilo = letto
    End Sub

    ''' <summary>
    ''' Loads the language table: one line per key with its Italian and English text.
    ''' </summary>
    Public Sub CaricaLingue()
        Traduzioni.Tabella.Clear()
        For Each riga As String In File.ReadAllLines(FileLingue)
            Dim campi() As String = riga.Split(ControlChars.Tab)
            If campi.Length = 3 AndAlso Not riga.StartsWith("#") Then Traduzioni.Tabella(campi(0)) = {campi(1), campi(2)}
        Next
    End Sub

    ''' <summary>
    ''' Takes the captions of the chosen language from the table.
    ''' </summary>
    Public Sub PrendiTraduzione()
        Traduzioni.Traduzione.Clear()
        Dim colonna As Integer = If(Traduzioni.Lingua = SystemPages.ITA, 0, 1)
        For Each voce As KeyValuePair(Of String, String()) In Traduzioni.Tabella
            Traduzioni.Traduzione(voce.Key) = voce.Value(colonna)
        Next
    End Sub

    ''' <summary>
    ''' The panels are made by the window's InitializeComponent; nothing more to load here.
    ''' </summary>
    Public Sub CaricaPannelli()
    End Sub

    Public Function NomeProgramma() As String
        Return "Viking"
    End Function

    ''' <summary>
    ''' The address that clients use to reach the connector: this machine's first IPv4 address on the network.
    ''' </summary>
    Public Function IndirizzoIP() As String
        For Each scheda As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces
            If scheda.OperationalStatus = OperationalStatus.Up AndAlso scheda.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then
                For Each indirizzo As UnicastIPAddressInformation In scheda.GetIPProperties.UnicastAddresses
                    If indirizzo.Address.AddressFamily = AddressFamily.InterNetwork Then Return indirizzo.Address.ToString
                Next
            End If
        Next
        Return Net.IPAddress.Loopback.ToString
    End Function

End Module

''' <summary>
''' Program options: the connector's base port (instance n listens on PortaBase + n - 1).
''' </summary>
Friend Class OpzioniProgramma
    Public PortaBase As Integer = 5000

    Public Function DataOra() As String
        Return DateVarie.GetStringaDataGiornoOrarioMillesimi(Now)
    End Function
End Class
