' Turns a VikingIOConfigurationData into two text forms: a compact human-readable line from
' ToString and a JSON event from GetJSONEvent. Both walk the six channel groups in the same fixed
' order: outputs, digital inputs, analog inputs, PWM, DAC and automa. For each group they write
' its stored total, any max value, and then one object per list entry. GetJSONEvent takes the text
' from GetStandardJSONEvent and splices in the fragment that ConfToJson builds. Conf is read by
' all of these and must be assigned before any of them runs.
Namespace VikingEM

Public Class VikingIOConfiguration
    Inherits EventoGenerico

    ''' <summary>
    ''' The constructor does not set this, so it starts as Nothing. ToString, ConfToJson and
    ''' GetJSONEvent dereference it directly and throw NullReferenceException until a caller assigns
    ''' it.
    ''' </summary>
    Public Conf As VikingIOConfigurationData

    Public Sub New()
        ' GetJSONEvent replaces the text ,"PARAM":, which matches the tail of this template, so
        ' the two strings have to be kept in step for the replacement to find its marker.
        Me.JSONString = "{""Event"": ""VikingIOConfiguration"",""TimeStamp"": <TIMESTAMP>,""Host"": ""<HOST>"",""Inst"": <INST>,,""PARAM"":,}"
    End Sub

    Public Overrides Function GetTipoEvento() As IEvento._TipoEvento
        Return IEvento._TipoEvento.IO_CONFIGURATION
    End Function

    ''' <summary>
    ''' Builds a pipe-separated summary; for example, Out=2 with one entry of Index 0, Description
    ''' "Pump" and Hide False gives OUT.TOT:2.CONF:[{IDX:0.DES:Pump.HIDE:False}]. Descriptions are
    ''' appended as they are, booleans print as True/False, and doubles use the current culture. The
    ''' TOT value is the stored count, not the list length.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim sb As New System.Text.StringBuilder
        Dim i As Integer = 0

        sb.Append("OUT.TOT:" & Me.Conf.Out.ToString & ".CONF:[")
        i = 0

        For Each db As VikingIOConfigurationData.ConfigObject In Conf.OutConf
            ' i counts entries already written, so a comma goes only between entries and an empty
            ' list yields [].
            If (i > 0) Then
                sb.Append(",")
            End If
            sb.Append("{IDX:" & db.Index)
            sb.Append(".DES:" & db.Description)
            sb.Append(".HIDE:" & db.Hide.ToString)
            sb.Append("}")
            i += 1
        Next

        sb.Append("]")

        sb.Append("|DIG.IN.TOT:" & Me.Conf.DigIn.ToString & ".CONF:[")
        i = 0

        For Each db As VikingIOConfigurationData.ConfigObject In Me.Conf.DigInConf
            If (i > 0) Then
                sb.Append(",")
            End If
            sb.Append("{IDX:" & db.Index)
            sb.Append(".DES:" & db.Description)
            sb.Append(".HIDE:" & db.Hide.ToString)
            sb.Append("}")
            i += 1
        Next

        sb.Append("]")

        ' Only analog inputs print the physical-scaling fields, and only analog inputs and DAC add
        ' a MAX value after the total.
        sb.Append("|ANA.IN.TOT:" & Me.Conf.AnaIn.ToString & ".MAX:" & Me.Conf.AnaInMaxValue.ToString & ".CONF:[")
        i = 0
        For Each db As VikingIOConfigurationData.ConfigObject In Me.Conf.AnaInConf
            If (i > 0) Then
                sb.Append(",")
            End If
            sb.Append("{IDX:" & db.Index)
            sb.Append(".DES:" & db.Description)
            sb.Append(".HIDE:" & db.Hide.ToString)
            sb.Append(".PHY:" & db.PHY.ToString)
            sb.Append(".PHYL:" & db.PHYLabel)
            sb.Append(".PHYF:" & db.PHYFactorScale.ToString)
            sb.Append(".PHYN:" & db.PHYNullValue.ToString)
            sb.Append("}")
            i += 1
        Next
        sb.Append("]")

        sb.Append("|PWM.TOT:" & Me.Conf.PWM.ToString & ".CONF:[")
        i = 0

        For Each db As VikingIOConfigurationData.ConfigObject In Me.Conf.PWMConf
            If (i > 0) Then
                sb.Append(",")
            End If
            sb.Append("{IDX:" & db.Index)
            sb.Append(".DES:" & db.Description)
            sb.Append(".HIDE:" & db.Hide.ToString)
            sb.Append("}")
            i += 1
        Next
        sb.Append("]")

        sb.Append("|DAC.TOT:" & Me.Conf.DAC.ToString & ".MAX:" & Me.Conf.DACMaxValue.ToString & ".CONF:[")
        i = 0

        For Each db As VikingIOConfigurationData.ConfigObject In Me.Conf.DACConf
            If (i > 0) Then
                sb.Append(",")
            End If
            sb.Append("{IDX:" & db.Index)
            sb.Append(".DES:" & db.Description)
            sb.Append(".HIDE:" & db.Hide.ToString)
            sb.Append("}")
            i += 1
        Next
        sb.Append("]")


        sb.Append("|AUTOMA.TOT:" & Me.Conf.Automa.ToString & ".CONF:[")
        i = 0

        For Each db As VikingIOConfigurationData.ConfigObject In Me.Conf.AutomaConf
            If (i > 0) Then
                sb.Append(",")
            End If
            sb.Append("{IDX:" & db.Index)
            sb.Append(".DES:" & db.Description)
            sb.Append(".HIDE:" & db.Hide.ToString)
            sb.Append("}")
            i += 1
        Next
        sb.Append("]")

        Return sb.ToString
    End Function


    ''' <summary>
    ''' Returns a bare member list with no enclosing braces and no leading comma, for example
    ''' "OUT.TOT":2,"OUT.CONF":[...],"DIG.IN.TOT":..., so it forms valid JSON only once it is
    ''' spliced into an object, as GetJSONEvent does.
    ''' </summary>
    Public Function ConfToJson() As String
        Dim sb As New System.Text.StringBuilder
        Dim i As Integer = 0

        sb.Append("""OUT.TOT"":" & Me.Conf.Out.ToString)
        sb.Append(",""OUT.CONF"":[")
        i = 0

        For Each db As VikingIOConfigurationData.ConfigObject In Conf.OutConf
            If (i > 0) Then
                sb.Append(",")
            End If
            sb.Append("{""IDX"":" & db.Index)
            ' The description goes through Encoding.EncodeText inside the quotes, while numbers
            ' and booleans are written bare.
            sb.Append(",""DES"":""" & Encoding.EncodeText(db.Description) & """")
            ' ToLower turns Boolean's True/False into the JSON literals true/false.
            sb.Append(",""HIDE"":" & db.Hide.ToString.ToLower)
            sb.Append("}")
            i += 1
        Next
        sb.Append("]")


        sb.Append(",""DIG.IN.TOT"":" & Me.Conf.DigIn.ToString)
        sb.Append(",""DIG.IN.CONF"":[")
        i = 0

        For Each db As VikingIOConfigurationData.ConfigObject In Me.Conf.DigInConf
            If (i > 0) Then
                sb.Append(",")
            End If
            sb.Append("{""IDX"":" & db.Index)
            sb.Append(",""DES"":""" & Encoding.EncodeText(db.Description) & """")
            sb.Append(",""HIDE"":" & db.Hide.ToString.ToLower)
            sb.Append("}")
            i += 1
        Next
        sb.Append("]")


        sb.Append(",""ANA.IN.TOT"":" & Me.Conf.AnaIn.ToString)
        sb.Append(",""ANA.IN.MAX"":" & Me.Conf.AnaInMaxValue.ToString)
        sb.Append(",""ANA.IN.CONF"":[")
        i = 0
        For Each db As VikingIOConfigurationData.ConfigObject In Me.Conf.AnaInConf
            If (i > 0) Then
                sb.Append(",")
            End If
            sb.Append("{""IDX"":" & db.Index)
            sb.Append(",""DES"":""" & Encoding.EncodeText(db.Description) & """")
            sb.Append(",""HIDE"":" & db.Hide.ToString.ToLower)
            sb.Append(",""PHY"":" & db.PHY.ToString.ToLower)
            sb.Append(",""PHYL"":""" & Encoding.EncodeText(db.PHYLabel) & """")
            ' The invariant culture keeps the decimal point: 0.5 stays 0.5 rather than becoming
            ' 0,5 under an Italian culture, which would not parse as a JSON number.
            sb.Append(",""PHYF"":" & Convert.ToString(db.PHYFactorScale, Globalization.CultureInfo.InvariantCulture))
            sb.Append(",""PHYN"":" & Convert.ToString(db.PHYNullValue, Globalization.CultureInfo.InvariantCulture))
            sb.Append("}")
            i += 1
        Next
        sb.Append("]")

        sb.Append(",""PWM.TOT"":" & Me.Conf.PWM.ToString)
        sb.Append(",""PWM.CONF"":[")
        i = 0

        For Each db As VikingIOConfigurationData.ConfigObject In Me.Conf.PWMConf
            If (i > 0) Then
                sb.Append(",")
            End If
            sb.Append("{""IDX"":" & db.Index)
            sb.Append(",""DES"":""" & Encoding.EncodeText(db.Description) & """")
            sb.Append(",""HIDE"":" & db.Hide.ToString.ToLower)
            sb.Append("}")
            i += 1
        Next
        sb.Append("]")

        sb.Append(",""DAC.TOT"":" & Me.Conf.DAC.ToString)
        sb.Append(",""DAC.MAX"":" & Me.Conf.DACMaxValue.ToString)
        sb.Append(",""DAC.CONF"":[")
        i = 0

        For Each db As VikingIOConfigurationData.ConfigObject In Me.Conf.DACConf
            If (i > 0) Then
                sb.Append(",")
            End If
            sb.Append("{""IDX"":" & db.Index)
            sb.Append(",""DES"":""" & Encoding.EncodeText(db.Description) & """")
            sb.Append(",""HIDE"":" & db.Hide.ToString.ToLower)
            sb.Append("}")
            i += 1
        Next
        sb.Append("]")

        sb.Append(",""AUTOMA.TOT"":" & Me.Conf.Automa.ToString)
        sb.Append(",""AUTOMA.CONF"":[")
        i = 0

        For Each db As VikingIOConfigurationData.ConfigObject In Me.Conf.AutomaConf
            If (i > 0) Then
                sb.Append(",")
            End If
            sb.Append("{""IDX"":" & db.Index)
            sb.Append(",""DES"":""" & Encoding.EncodeText(db.Description) & """")
            sb.Append(",""HIDE"":" & db.Hide.ToString.ToLower)
            sb.Append("}")
            i += 1
        Next
        sb.Append("]")


        Return sb.ToString
    End Function

    Public Overrides Function GetJSONEvent() As String
        ' The template's ,"PARAM":, (after the comma that ends the standard fields) gives way to
        ' the configuration members.
        Return Me.GetStandardJSONEvent.Replace(",""PARAM"":,", Me.ConfToJson)

    End Function

End Class

End Namespace
