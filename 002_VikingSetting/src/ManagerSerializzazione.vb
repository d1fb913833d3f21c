Imports System.IO
Imports System.Runtime.Serialization

''' <summary>
''' Writes a profile's HT to an XML file that keeps each value's type, and reads it back.
''' Each function returns "" on success and the error text otherwise.
''' </summary>
Public Class ManagerSerializzazione

    Public Shared Function SerializzaSettingProfileHT(ByRef LogOp As VoyagerCommon.Utility.Logger, ByVal FilePathNome As String, ByRef Profile As SettingProfileREL) As String
        Try
            Profile.CreaHT()
            Using fs As FileStream = File.Create(FilePathNome)
                Dim dcs As New DataContractSerializer(GetType(Hashtable))
                dcs.WriteObject(fs, Profile.HT)
            End Using
            Return ""
        Catch ex As Exception
            If Not IsNothing(LogOp) Then LogOp.ScrivoLogger(VoyagerCommon.Utility.Logger.Livello.MEDIO, "Error : " & ex.Message, "ManagerSerializzazione", "SerializzaSettingProfileHT")
            Return ex.Message
        End Try
    End Function

    Public Shared Function DeserializzaSettingProfileHT(ByRef LogOp As VoyagerCommon.Utility.Logger, ByVal FilePathNome As String, ByRef SettingProfile As SettingProfileREL) As String
        Try
            Dim profilo As New SettingProfileREL
            Using fs As FileStream = File.OpenRead(FilePathNome)
                Dim dcs As New DataContractSerializer(GetType(Hashtable))
                profilo.HT = CType(dcs.ReadObject(fs), Hashtable)
            End Using
            profilo.GetHT()
            SettingProfile = profilo
            Return ""
        Catch ex As Exception
            If Not IsNothing(LogOp) Then LogOp.ScrivoLogger(VoyagerCommon.Utility.Logger.Livello.MEDIO, "Error : " & ex.Message, "ManagerSerializzazione", "DeserializzaSettingProfileHT")
            Return ex.Message
        End Try
    End Function

End Class
