Imports VikingSetting

Public Class SettingProfileTests

    <Fact>
    Public Sub Smoke()
        Dim p As New SettingProfileREL
        Assert.Equal("ENG", p.SETTING_Lingua)
    End Sub

End Class
