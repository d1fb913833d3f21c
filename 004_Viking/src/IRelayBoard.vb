''' <summary>
''' Declares the operations every relay board driver must provide, through overloads that address
''' the board at several levels. Single relays are driven by relay and value integers, optionally
''' with a delay, while Toggle, Pulse, Reset and Verify report success as a Boolean. TurnOn, TurnOff
''' and ReadState also take a BitArray by reference, so an implementation may fill or replace the
''' caller's array to read or set all relays at once. A Boolean overload and a RelayCallback
''' overload switch the board without naming a relay, and the Object overloads return a String, as
''' Describe does. The nested BoardType enum lists the supported hardware kinds, with EMPTY as 0,
''' which is what an unset field holds, and Simulator as 1.
''' </summary>
Public Interface IRelayBoard

    Sub TurnOn(ByVal callback As IRelayBoard.RelayCallback)
    Sub TurnOff(ByVal callback As IRelayBoard.RelayCallback)
    Function TurnOn(ByVal enabled As Boolean) As Boolean
    Function TurnOff(ByVal enabled As Boolean) As Boolean
    Function TurnOn(ByVal relay As Integer, ByVal value As Integer) As Boolean
    Function TurnOff(ByVal relay As Integer, ByVal value As Integer) As Boolean
    Function ReadState(ByVal relay As Integer, ByVal value As Integer) As Boolean
    Function Toggle(ByVal relay As Integer, ByVal value As Integer) As Boolean
    Function Pulse(ByVal relay As Integer, ByVal value As Integer) As Boolean
    Function ReadState(ByVal relay As Integer) As Boolean
    Function TurnOn(ByVal relay As Integer, ByVal value As Integer, ByVal delay As Integer) As Boolean
    Function Reset(ByVal relay As Integer, ByVal value As Integer) As Boolean
    Function TurnOff(ByVal relay As Integer, ByVal value As Integer, ByVal delay As Integer) As Boolean
    Function Verify(ByVal relay As Integer, ByVal value As Integer) As Boolean
    Sub TurnOn(ByRef states As System.Collections.BitArray)
    Sub TurnOff(ByRef states As System.Collections.BitArray)
    Sub ReadState(ByRef states As System.Collections.BitArray)
    Function Describe() As String
    Function TurnOn(ByVal source As Object) As String
    Function TurnOff(ByVal source As Object) As String
    Function ReadState(ByVal source As Object) As String
    Function Toggle(ByVal source As Object) As String
    Function Pulse(ByVal source As Object) As String
    Function Reset(ByVal source As Object) As String

    Delegate Sub RelayCallback()

    Enum BoardType As Integer
        EMPTY = 0
        Simulator = 1
        DAEnetIP4 = 2
        KMTronicWebRelay = 3
        KMTronicUDPRelay = 4
        MyHome = 5
        DragonFly = 6
        FireFly = 7
        SmartDENIP16R = 8
        IPX800 = 9
        JEFF = 10
        PEGASUS_UPOWERBOX = 11
        DragonFly_ASCOM = 12
        FireFly_ASCOM = 13
        VellemanP8055 = 14
        VellemanVM140 = 15
        KMTronicUDPRelayQuattro = 16
        RobotElectronicsETH8020 = 17
        DAEnetIP3 = 18
        ArduinoBoxReleEthernet = 19
        IPX800V3 = 20
        IPX800V3X880 = 21
        RobotElectronicsETH008 = 22
        PEGASUS_UPOWERBOX_2 = 23
        RIGRunner_4005i = 24
        DLWebPowerSwitchPro = 25
        DLWebPowerSwitchProWEB = 26
        DLWebPowerSwitch7 = 27
        GIOD = 28
        PEGASUS_POCKETPOWERBOX = 29
        PRIMALUCELAB_EAGLE_4 = 30
        PRIMALUCELAB_EAGLE_3 = 31
    End Enum

End Interface
