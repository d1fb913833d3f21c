''' <summary>
''' Reads the first line of a fixed-column text file, whose path is given to the constructor, and
''' decodes it into an AAGData record of temperatures, wind, humidity, rain and wet flags and sky
''' conditions. ReadData opens the file with retries and turns commas into dots. It then cuts each
''' field out at fixed character offsets and maps sentinel numbers and digit codes onto the enums
''' declared here. Any failure aborts the whole read: the message goes to LastError, and the
''' previous LastData and LastRaw stay as they were. Only a fully parsed line replaces both, which
''' GetWeatherString, GetLastLineRaw and readers of LastData then see; Test is ReadData with three
''' attempts.
''' </summary>
Public Class AAGFileReader

#Region "Variables"

    ''' <summary>
    ''' Set once by the constructor; every read reopens this path, so the file can be rewritten
    ''' between calls.
    ''' </summary>
    Private FilePathName As String
    ''' <summary>
    ''' Holds the message of the last failed open attempt or parse, prefixed with "Error Read Data:
    ''' " when a whole read fails; a later successful read does not clear it.
    ''' </summary>
    Private LastError As String

    ''' <summary>
    ''' The comma-to-dot converted line of the last successful read, assigned together with LastData
    ''' so the two always describe the same line.
    ''' </summary>
    Private LastRaw As String


#End Region

#Region "Public enum"
    ''' <summary>
    ''' Enumeratore dell'unità di temperatura (se si decide di cambiarla sull'unità AAG)
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum TEMPERATURE_UNIT_ENUM As Integer
        ''' <summary>
        ''' Ordinal 0 and the default in AAGData; kept whenever the letter at index 23 is neither
        ''' "C" nor "F".
        ''' </summary>
        UNKNOW
        CELSIUS
        FAHRENHEIT
    End Enum

    ''' <summary>
    ''' Enumeratore dell'unità della velocità del vento (se si decide di cambiarla sull'unità AAG)
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum WIND_VELOCITY_UNIT_ENUM As Integer
        ''' <summary>
        ''' Kept when the letter at index 25 is not "K", "M" or lowercase "m"; the check is
        ''' case-sensitive, so "M" and "m" select different units.
        ''' </summary>
        UNKNOW
        KM_H
        MPH
        M_S
    End Enum

    ''' <summary>
    ''' Enumeratore per i tipi di temperatura della sorgente dell'unità (Valore/Sempre calda/Sempre fredda)
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum SKY_AMBIENT_TEMPERATURE_ENUM As Integer
        ''' <summary>
        ''' Chosen for any sky temperature other than the sentinels 999, -999 and -998, which map to
        ''' the three members below.
        ''' </summary>
        VALUE
        SATURATED_HOT
        SATURATED_COLD
        WET
    End Enum

    ''' <summary>
    ''' Enumeratore per i tipi di temperatura della scatola interna dell'unità (Valore/Sempre calda/Sempre fredda)
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum SENSOR_CASE_TEMPERATURE_ENUM As Integer
        ''' <summary>
        ''' Chosen unless the case temperature is exactly 999 or -999.
        ''' </summary>
        VALUE
        SATURATED_HOT
        SATURATED_COLD
    End Enum

    ''' <summary>
    ''' Enumeratore del tipo della velocità del vento (valore / rilevazione corretta ma valore instabile / La sonda anemometro è bagnata e necessita di riscaldamento / La sonda non ha raggiunto la temperatura necessaria / la tensione rilevata dalla sonda non è corretta / La sonda si deve ancora scaldare/inizializzare)
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum WIND_SPEED_ENUM As Integer
        ''' <summary>
        ''' ReadData maps these by explicit comparison, not by ordinal: STILL_HEATING_UP has ordinal
        ''' 0 but stands for a raw speed of -1, WET for -2, and so on down to WIND_PROBE_AD_HIGH for
        ''' -6.
        ''' </summary>
        STILL_HEATING_UP
        WET
        WIND_PROBE_AD_BAD
        WIND_PROBE_NOT_HEATING
        WIND_PROBE_AD_LOW
        WIND_PROBE_AD_HIGH
        VALUE
    End Enum

    ''' <summary>
    ''' Enumeratore dello stato della pioggia
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum RAIN_FLAG_ENUM As Integer
        ''' <summary>
        ''' Ordinals 0 to 2 equal the digit read from the line; UNKNOW is only the field default and
        ''' is never produced by ReadData, which rejects any other digit.
        ''' </summary>
        DRY
        RAIN_IN_THE_LAST_MINUTE
        RAIN_RIGHT_NOW
        UNKNOW
    End Enum

    ''' <summary>
    ''' Enumeratore dello stato bagnato
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum WET_FLAG_ENUM As Integer
        ''' <summary>
        ''' Same scheme as RAIN_FLAG_ENUM: digits 0 to 2 map to these ordinals, and UNKNOW only
        ''' survives as the initial value.
        ''' </summary>
        DRY
        WET_IN_THE_LAST_MINUTE
        WET_RIGHT_NOW
        UNKNOW
    End Enum

    ''' <summary>
    ''' Enumeratore della condizione delle nuvole (derivate dal chip)
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum CLOUD_CONDITION_ENUM As Integer
        ''' <summary>
        ''' Ordinals 0 to 3 equal the digit in the line, so a digit 0 yields UNKNOW explicitly; the
        ''' same layout holds for the wind, rain and daylight condition enums below.
        ''' </summary>
        UNKNOW
        CLEAR
        CLOUDY
        VERY_CLOUDY
    End Enum

    ''' <summary>
    ''' Enumeratore della condizione del vento (derivate dal chip)
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum WIND_CONDITION_ENUM As Integer
        UNKNOW
        CALM
        WINDY
        VERY_WINDY
    End Enum

    ''' <summary>
    ''' Enumeratore della condizione della pioggia (derivate dal chip)
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum RAIN_CONDITION_ENUM As Integer
        UNKNOW
        DRY
        WET
        RAIN
    End Enum

    ''' <summary>
    ''' Enumeratore della condizione della luce diurna (derivate dal chip)
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum DAYLIGHT_CONDITION_ENUM As Integer
        UNKNOW
        DARK
        LIGHT
        VERY_LIGHT
    End Enum

    ''' <summary>
    ''' Enumerator corrispondente al tasto di chiusura di emergenza
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ROOF_CLOSE_REQUEST_CONDITION_ENUM As Integer
        ''' <summary>
        ''' Also the value forced when ReadData is told to ignore the last fields.
        ''' </summary>
        NOT_REQUESTED
        REQUESTED
    End Enum

    ''' <summary>
    ''' Enumeratore corrispondente al grilletto attivo allarmi (di default non attivo)
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ALERT_CONDITION_ENUM As Integer
        ''' <summary>
        ''' Also the value forced when ReadData is told to ignore the last fields.
        ''' </summary>
        NO_ALERT
        ALERT
    End Enum

#End Region

    ''' <summary>
    ''' Strutture dati
    ''' </summary>
    ''' <remarks></remarks>
    Public Class AAGData
        Implements ICloneable

        ''' <summary>
        ''' Timestamp parsed from the first 22 characters; Date.MinValue only remains on an instance
        ''' ReadData did not fill.
        ''' </summary>
        Public data As Date = Date.MinValue
        Public TemperatureUnit As TEMPERATURE_UNIT_ENUM = TEMPERATURE_UNIT_ENUM.UNKNOW
        Public WindUnit As WIND_VELOCITY_UNIT_ENUM = WIND_VELOCITY_UNIT_ENUM.UNKNOW


        Public SkyTemperature As Double
        ''' <summary>
        ''' Defaults to VALUE, so a new instance reads as a real measurement until ReadData checks
        ''' for sentinels.
        ''' </summary>
        Public SkyTemperatureEnum As SKY_AMBIENT_TEMPERATURE_ENUM = SKY_AMBIENT_TEMPERATURE_ENUM.VALUE

        Public AmbientTemperature As Double

        Public SensorCaseTemperature As Double
        ''' <summary>
        ''' No explicit default, so it starts at ordinal 0, which is VALUE.
        ''' </summary>
        Public SensorCaseTemperatureEnum As SENSOR_CASE_TEMPERATURE_ENUM


        Public WindSpeed As Double
        ''' <summary>
        ''' No explicit default, so it starts at ordinal 0, which is STILL_HEATING_UP rather than
        ''' VALUE.
        ''' </summary>
        Public WindSpeedEnum As WIND_SPEED_ENUM

        ''' <summary>
        ''' Rounded to an integer from the three-character field, using VB rounding where halves go
        ''' to the even neighbour (44.5 becomes 44, 45.5 becomes 46).
        ''' </summary>
        Public HumidityPerc As Integer


        Public DewPoint As Double

        Public HeaterPerc As Integer

        Public RainFlag As RAIN_FLAG_ENUM = RAIN_FLAG_ENUM.UNKNOW

        Public WetFlag As WET_FLAG_ENUM = WET_FLAG_ENUM.UNKNOW

        ''' <summary>
        ''' Five-character integer from indexes 74 to 78, stored without interpretation.
        ''' </summary>
        Public Since As Integer

        ''' <summary>
        ''' Raw day count as read from the line; NowDate is derived from it by adding these days to
        ''' a fixed reference day.
        ''' </summary>
        Public NowDateVB6 As Double
        Public NowDate As Date

        Public CloudCondition As CLOUD_CONDITION_ENUM = CLOUD_CONDITION_ENUM.UNKNOW

        Public WindCondition As WIND_CONDITION_ENUM = WIND_CONDITION_ENUM.UNKNOW

        Public RainCondition As RAIN_CONDITION_ENUM = RAIN_CONDITION_ENUM.UNKNOW

        Public DayLightCondition As DAYLIGHT_CONDITION_ENUM = DAYLIGHT_CONDITION_ENUM.UNKNOW

        Public RoofCloseCondition As ROOF_CLOSE_REQUEST_CONDITION_ENUM

        Public AlertCondition As ALERT_CONDITION_ENUM


        ''' <summary>
        ''' Copies every field one by one; all fields are value types, so the copy shares no state
        ''' with the original.
        ''' </summary>
        Function Clone() As Object Implements System.ICloneable.Clone
            Return New AAGData() With {
                .data = Me.data,
                .TemperatureUnit = Me.TemperatureUnit,
                .WindUnit = Me.WindUnit,
                .SkyTemperature = Me.SkyTemperature,
                .SkyTemperatureEnum = Me.SkyTemperatureEnum,
                .AmbientTemperature = Me.AmbientTemperature,
                .SensorCaseTemperature = Me.SensorCaseTemperature,
                .SensorCaseTemperatureEnum = Me.SensorCaseTemperatureEnum,
                .WindSpeed = Me.WindSpeed,
                .WindSpeedEnum = Me.WindSpeedEnum,
                .HumidityPerc = Me.HumidityPerc,
                .DewPoint = Me.DewPoint,
                .HeaterPerc = Me.HeaterPerc,
                .RainFlag = Me.RainFlag,
                .WetFlag = Me.WetFlag,
                .Since = Me.Since,
                .NowDateVB6 = Me.NowDateVB6,
                .NowDate = Me.NowDate,
                .CloudCondition = Me.CloudCondition,
                .WindCondition = Me.WindCondition,
                .RainCondition = Me.RainCondition,
                .DayLightCondition = Me.DayLightCondition,
                .RoofCloseCondition = Me.RoofCloseCondition,
                .AlertCondition = Me.AlertCondition
            }
        End Function

    End Class

    ''' <summary>
    ''' Nothing until the first successful ReadData; afterwards it always holds the last fully
    ''' parsed line and is replaced as a new object, never edited in place.
    ''' </summary>
    Public LastData As AAGData = Nothing


    ''' <summary>
    ''' The parameter is untyped, so any value is accepted and CStr converts it to the path string.
    ''' </summary>
    Public Sub New(_FilePathName)
        FilePathName = CStr(_FilePathName)
    End Sub

    ''' <summary>
    ''' Returns the four condition names joined by "|", for example "CLEAR|CALM|DRY|DARK"; before
    ''' any successful read LastData is Nothing, the access throws, and "NA" is returned instead.
    ''' </summary>
    Public Function GetWeatherString() As String
        Dim ret As String

        Try

            ret = LastData.CloudCondition.ToString() & "|" & LastData.WindCondition.ToString() & "|" & LastData.RainCondition.ToString() & "|" & LastData.DayLightCondition.ToString()
        Catch

            ret = "NA"
        End Try

        Return ret
    End Function

    Public Function GetLastError() As String
        Return LastError
    End Function

    Public Function GetLastLineRaw() As String
        Return LastRaw
    End Function

    ''' <summary>
    ''' Convenience probe: one full read with three open attempts, returning whether it succeeded
    ''' and updating LastData like any other read.
    ''' </summary>
    Public Function Test(IsAlertLastFieldIgnore As Boolean) As Boolean
        Return ReadData(3, IsAlertLastFieldIgnore)
    End Function

#Region "Private function"

    ''' <summary>
    ''' Returns True only if the file opens within NumTentativi attempts and every field of its
    ''' first line parses; on any exception it returns False with LastError set and leaves LastData
    ''' and LastRaw unchanged.
    ''' </summary>
    Public Function ReadData(NumTentativi As Integer, IsAlertLastFieldIgnore As Boolean) As Boolean
        Dim ret As Boolean

        Try

            Dim TextLine As String
            Dim RawBuffer As String

            RawBuffer = String.Empty
            Dim flagAok As Boolean = False

            ' With NumTentativi zero or negative the loop never runs, flagAok stays False and the
            ' read fails with whatever LastError already held.
            For i As Integer = 1 To NumTentativi
                Try

                    ' Only the first line is read; anything after it in the file is ignored.
                    Dim fs As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(FilePathName)
                    RawBuffer = fs.ReadLine()
                    fs.Close()
                    fs.Dispose()
                    flagAok = True
                    Exit For
                Catch ex2 As Exception
                    LastError = ex2.Message()
                    ' Waits a quarter second before the next attempt, so three attempts add at
                    ' most about 0.75 s when the file stays unavailable.
                    System.Threading.Thread.Sleep(250)
                End Try
            Next


            ' Ends the read with the message of the last open failure, which the outer handler
            ' wraps with its own prefix.
            If flagAok = False Then Throw New Exception(LastError)


            ' Decimal commas become dots so the invariant-culture conversions below accept them;
            ' this runs on the whole line, so no field may use a comma for any other purpose. An
            ' empty file makes ReadLine return Nothing, and this call then throws into the outer
            ' handler.
            RawBuffer = RawBuffer.Replace(",", ".")

            Dim NewData = New AAGData()

            ' Every Substring below uses fixed offsets, so a line shorter than a field's end
            ' throws and the read fails; without the ignore flag the line needs at least 104
            ' characters, with it at least 100.
            TextLine = RawBuffer.Substring(0, 22)

            ' A dash at offset 13 or 16 is turned into a colon before parsing. Mid is 1-based, so
            ' position 14 is index 13 and position 17 is index 16.
            If TextLine.Substring(13, 1) = "-" Then
                ' Mid assignment rewrites the character inside TextLine in place, leaving the
                ' line's other characters unchanged.
                Mid(TextLine, 14, 1) = ":"
            End If

            If TextLine.Substring(16, 1) = "-" Then
                Mid(TextLine, 17, 1) = ":"
            End If

            ' Date.TryParse uses the current culture, so the accepted day and month order follows
            ' the machine's settings.
            If Date.TryParse(TextLine, NewData.data) = False Then Throw New Exception("Error parse Date: " & TextLine & "Line: " & RawBuffer)

            ' A single letter at index 23, after the separator that follows the timestamp.
            TextLine = RawBuffer.Substring(23, 1)

            Select Case (TextLine)
                Case "C"
                    NewData.TemperatureUnit = TEMPERATURE_UNIT_ENUM.CELSIUS
                Case "F"
                    NewData.TemperatureUnit = TEMPERATURE_UNIT_ENUM.FAHRENHEIT
            End Select

            TextLine = RawBuffer.Substring(25, 1)

            Select Case (TextLine)
                Case "K"
                    NewData.WindUnit = WIND_VELOCITY_UNIT_ENUM.KM_H
                Case "M"
                    NewData.WindUnit = WIND_VELOCITY_UNIT_ENUM.MPH
                Case "m"
                    NewData.WindUnit = WIND_VELOCITY_UNIT_ENUM.M_S
            End Select

            ' Six characters at indexes 27 to 32; leading spaces are accepted by the invariant
            ' number parse, so right-aligned values work.
            TextLine = RawBuffer.Substring(27, 6)

            Try
                NewData.SkyTemperature = Convert.ToDouble(TextLine, System.Globalization.CultureInfo.InvariantCulture)
            Catch

                Throw New Exception("Error parse SkyTemperature: " & TextLine & "Line: " & RawBuffer)
            End Try

            ' Exact comparisons work because the sentinels are whole numbers that parse exactly; a
            ' value such as 999.5 counts as a measurement.
            If NewData.SkyTemperature = 999 Then
                NewData.SkyTemperatureEnum = SKY_AMBIENT_TEMPERATURE_ENUM.SATURATED_HOT
            ElseIf NewData.SkyTemperature = -999 Then
                NewData.SkyTemperatureEnum = SKY_AMBIENT_TEMPERATURE_ENUM.SATURATED_COLD
            ElseIf NewData.SkyTemperature = -998 Then
                NewData.SkyTemperatureEnum = SKY_AMBIENT_TEMPERATURE_ENUM.WET
            Else
                NewData.SkyTemperatureEnum = SKY_AMBIENT_TEMPERATURE_ENUM.VALUE
            End If

            ' Indexes 34 to 39; the ambient temperature has no sentinel check.
            TextLine = RawBuffer.Substring(34, 6)

            Try
                NewData.AmbientTemperature = Convert.ToDouble(TextLine, System.Globalization.CultureInfo.InvariantCulture)
            Catch

                Throw New Exception("Error parse AmbientTemperature: " & TextLine & "Line: " & RawBuffer)
            End Try

            ' Indexes 40 to 45, which directly follow the ambient field with no separator column
            ' between them.
            TextLine = RawBuffer.Substring(40, 6)

            Try
                NewData.SensorCaseTemperature = Convert.ToDouble(TextLine, System.Globalization.CultureInfo.InvariantCulture)
            Catch

                Throw New Exception("Error parse SensorCaseTemperature: " & TextLine & "Line: " & RawBuffer)
            End Try

            If NewData.SensorCaseTemperature = 999 Then
                NewData.SensorCaseTemperatureEnum = SENSOR_CASE_TEMPERATURE_ENUM.SATURATED_HOT
            ElseIf NewData.SensorCaseTemperature = -999 Then
                NewData.SensorCaseTemperatureEnum = SENSOR_CASE_TEMPERATURE_ENUM.SATURATED_COLD
            Else
                NewData.SensorCaseTemperatureEnum = SENSOR_CASE_TEMPERATURE_ENUM.VALUE
            End If

            ' Indexes 48 to 53; negative whole numbers from -1 to -6 are status codes, not speeds.
            TextLine = RawBuffer.Substring(48, 6)

            Try
                NewData.WindSpeed = Convert.ToDouble(TextLine, System.Globalization.CultureInfo.InvariantCulture)
            Catch
                Throw New Exception("Error parse WindSpeed: " & TextLine & "Line: " & RawBuffer)
            End Try

            ' Any other value, including other negatives such as -7, is treated as a real speed.
            If NewData.WindSpeed = -1 Then
                NewData.WindSpeedEnum = WIND_SPEED_ENUM.STILL_HEATING_UP
            ElseIf NewData.WindSpeed = -2 Then
                NewData.WindSpeedEnum = WIND_SPEED_ENUM.WET
            ElseIf NewData.WindSpeed = -3 Then
                NewData.WindSpeedEnum = WIND_SPEED_ENUM.WIND_PROBE_AD_BAD
            ElseIf NewData.WindSpeed = -4 Then
                NewData.WindSpeedEnum = WIND_SPEED_ENUM.WIND_PROBE_NOT_HEATING
            ElseIf NewData.WindSpeed = -5 Then
                NewData.WindSpeedEnum = WIND_SPEED_ENUM.WIND_PROBE_AD_LOW
            ElseIf NewData.WindSpeed = -6 Then
                NewData.WindSpeedEnum = WIND_SPEED_ENUM.WIND_PROBE_AD_HIGH
            Else
                NewData.WindSpeedEnum = WIND_SPEED_ENUM.VALUE
            End If

            ' Three characters at indexes 55 to 57, parsed as a double first so a value with a
            ' fractional part is still accepted.
            TextLine = RawBuffer.Substring(55, 3)

            Try
                NewData.HumidityPerc = CInt(Convert.ToDouble(TextLine, System.Globalization.CultureInfo.InvariantCulture))
            Catch
                Throw New Exception("Error parse HumidityPerc: " & TextLine & "Line: " & RawBuffer)
            End Try

            ' Indexes 59 to 64, stored as read without sentinel checks.
            TextLine = RawBuffer.Substring(59, 6)
            Try
                NewData.DewPoint = Convert.ToDouble(TextLine, System.Globalization.CultureInfo.InvariantCulture)
            Catch
                Throw New Exception("Error parse DewPoint: " & TextLine & "Line: " & RawBuffer)
            End Try

            ' Indexes 66 to 68, rounded to an integer the same way as humidity.
            TextLine = RawBuffer.Substring(66, 3)

            Try
                NewData.HeaterPerc = CInt(Convert.ToDouble(TextLine, System.Globalization.CultureInfo.InvariantCulture))
            Catch
                Throw New Exception("Error parse HeaterPerc: " & TextLine & "Line: " & RawBuffer)
            End Try


            Dim IntValue As Integer
            ' Single digit at index 70; a space or letter fails Int32.Parse and aborts the read.
            TextLine = RawBuffer.Substring(70, 1)

            Try
                IntValue = Int32.Parse(TextLine, System.Globalization.CultureInfo.InvariantCulture)
            Catch
                Throw New Exception("Error parse RainFlag: " & TextLine & "Line: " & RawBuffer)
            End Try

            ' Digits 3 to 9 parse but are rejected here, so only 0, 1 and 2 are valid.
            Select Case (IntValue)
                Case 0
                    NewData.RainFlag = RAIN_FLAG_ENUM.DRY
                Case 1
                    NewData.RainFlag = RAIN_FLAG_ENUM.RAIN_IN_THE_LAST_MINUTE
                Case 2
                    NewData.RainFlag = RAIN_FLAG_ENUM.RAIN_RIGHT_NOW
                Case Else
                    Throw New Exception("Error parse RainFlag: " & TextLine & "Line: " & RawBuffer)
            End Select

            ' Single digit at index 72, decoded with the same 0 to 2 rule as the rain flag.
            TextLine = RawBuffer.Substring(72, 1)

            Try
                IntValue = Int32.Parse(TextLine, System.Globalization.CultureInfo.InvariantCulture)
            Catch
                Throw New Exception("Error parse WetFlag: " & TextLine & "Line: " & RawBuffer)
            End Try

            Select Case (IntValue)
                Case 0
                    NewData.WetFlag = WET_FLAG_ENUM.DRY
                Case 1
                    NewData.WetFlag = WET_FLAG_ENUM.WET_IN_THE_LAST_MINUTE
                Case 2
                    NewData.WetFlag = WET_FLAG_ENUM.WET_RIGHT_NOW
                Case Else
                    Throw New Exception("Error parse WetFlag: " & TextLine & "Line: " & RawBuffer)
            End Select

            ' Int32.Parse with default styles accepts surrounding spaces but no decimal point, so
            ' "  120" parses and "12.0" fails.
            TextLine = RawBuffer.Substring(74, 5)

            Try
                NewData.Since = Int32.Parse(TextLine, System.Globalization.CultureInfo.InvariantCulture)
            Catch
                Throw New Exception("Error parse Since: " & TextLine & "Line: " & RawBuffer)
            End Try

            ' Twelve characters at indexes 80 to 91 holding a fractional day count.
            TextLine = RawBuffer.Substring(80, 12)

            Try
                NewData.NowDateVB6 = Convert.ToDouble(TextLine, System.Globalization.CultureInfo.InvariantCulture)
            Catch

                Throw New Exception("Error parse NowDateVB6: " & TextLine & "Line: " & RawBuffer)
            End Try

            Try
                Dim RifData As Date = New Date(1899, 12, 30)
                ' The integer part adds whole days and the fraction adds time of day, so 1.5 gives
                ' the reference day plus one day and twelve hours; a count outside the Date range
                ' makes AddDays throw, which is reported as a NowDateVB6 error.
                NewData.NowDate = RifData.AddDays(NewData.NowDateVB6)
            Catch
                Throw New Exception("Error parse NowDateVB6: " & TextLine & "Line: " & RawBuffer)
            End Try

            ' The four condition digits sit at indexes 93, 95, 97 and 99, each followed by one
            ' separator character.
            TextLine = RawBuffer.Substring(93, 1)

            Try
                IntValue = Int32.Parse(TextLine, System.Globalization.CultureInfo.InvariantCulture)
            Catch
                Throw New Exception("Error parse CloudCondition: " & TextLine & "Line: " & RawBuffer)
            End Try

            Select Case (IntValue)
                Case 0
                    NewData.CloudCondition = CLOUD_CONDITION_ENUM.UNKNOW
                Case 1
                    NewData.CloudCondition = CLOUD_CONDITION_ENUM.CLEAR
                Case 2
                    NewData.CloudCondition = CLOUD_CONDITION_ENUM.CLOUDY
                Case 3
                    NewData.CloudCondition = CLOUD_CONDITION_ENUM.VERY_CLOUDY
                Case Else
                    Throw New Exception("Error parse CloudCondition: " & TextLine & "Line: " & RawBuffer)
            End Select

            ' Wind condition digit, decoded with the same 0 to 3 scheme as the cloud condition.
            TextLine = RawBuffer.Substring(95, 1)

            Try
                IntValue = Int32.Parse(TextLine, System.Globalization.CultureInfo.InvariantCulture)
            Catch
                Throw New Exception("Error parse WindCondition: " & TextLine & "Line: " & RawBuffer)
            End Try

            Select Case (IntValue)
                Case 0
                    NewData.WindCondition = WIND_CONDITION_ENUM.UNKNOW
                Case 1
                    NewData.WindCondition = WIND_CONDITION_ENUM.CALM
                Case 2
                    NewData.WindCondition = WIND_CONDITION_ENUM.WINDY
                Case 3
                    NewData.WindCondition = WIND_CONDITION_ENUM.VERY_WINDY
                Case Else
                    Throw New Exception("Error parse WindCondition: " & TextLine & "Line: " & RawBuffer)
            End Select

            ' Rain condition digit; here 1 means DRY, unlike the rain flag, where 0 does.
            TextLine = RawBuffer.Substring(97, 1)

            Try
                IntValue = Int32.Parse(TextLine, System.Globalization.CultureInfo.InvariantCulture)
            Catch
                Throw New Exception("Error parse RainCondition: " & TextLine & "Line: " & RawBuffer)
            End Try

            Select Case (IntValue)
                Case 0
                    NewData.RainCondition = RAIN_CONDITION_ENUM.UNKNOW
                Case 1
                    NewData.RainCondition = RAIN_CONDITION_ENUM.DRY
                Case 2
                    NewData.RainCondition = RAIN_CONDITION_ENUM.WET
                Case 3
                    NewData.RainCondition = RAIN_CONDITION_ENUM.RAIN
                Case Else
                    Throw New Exception("Error parse RainCondition: " & TextLine & "Line: " & RawBuffer)
            End Select

            ' Daylight condition digit, the last field read whatever the ignore flag says.
            TextLine = RawBuffer.Substring(99, 1)

            Try
                IntValue = Int32.Parse(TextLine, System.Globalization.CultureInfo.InvariantCulture)
            Catch
                Throw New Exception("Error parse DayLightCondition: " & TextLine & "Line: " & RawBuffer)
            End Try

            Select Case (IntValue)
                Case 0
                    NewData.DayLightCondition = DAYLIGHT_CONDITION_ENUM.UNKNOW
                Case 1
                    NewData.DayLightCondition = DAYLIGHT_CONDITION_ENUM.DARK
                Case 2
                    NewData.DayLightCondition = DAYLIGHT_CONDITION_ENUM.LIGHT
                Case 3
                    NewData.DayLightCondition = DAYLIGHT_CONDITION_ENUM.VERY_LIGHT
                Case Else
                    Throw New Exception("Error parse DayLightCondition: " & TextLine & "Line: " & RawBuffer)
            End Select

            'MODIFICA ESSENDOCI SOLO IL PULSANTE DI CHIUSURA DI EMERGENZA
            If IsAlertLastFieldIgnore = True Then
                ' With the flag set, indexes 101 and 103 are never read, so a line ending after
                ' the daylight digit is still valid and both conditions report their inactive
                ' value.
                NewData.RoofCloseCondition = ROOF_CLOSE_REQUEST_CONDITION_ENUM.NOT_REQUESTED
            Else

                ' Single digit at index 101; only 0 and 1 are accepted.
                TextLine = RawBuffer.Substring(101, 1)

                Try
                    IntValue = Int32.Parse(TextLine, System.Globalization.CultureInfo.InvariantCulture)
                Catch
                    Throw New Exception("Error parse RoofCloseCondition: " & TextLine & "Line: " & RawBuffer)
                End Try

                Select Case (IntValue)
                    Case 0
                        NewData.RoofCloseCondition = ROOF_CLOSE_REQUEST_CONDITION_ENUM.NOT_REQUESTED
                    Case 1
                        NewData.RoofCloseCondition = ROOF_CLOSE_REQUEST_CONDITION_ENUM.REQUESTED
                    Case Else
                        Throw New Exception("Error parse RoofCloseCondition: " & TextLine & "Line: " & RawBuffer)
                End Select
            End If

            ' Same switch for the alert field, kept as a separate test so the two fields stay
            ' independent in code.
            If IsAlertLastFieldIgnore = True Then
                NewData.AlertCondition = ALERT_CONDITION_ENUM.NO_ALERT
            Else

                ' Single digit at index 103; only 0 and 1 are accepted.
                TextLine = RawBuffer.Substring(103, 1)

                Try
                    IntValue = Int32.Parse(TextLine, System.Globalization.CultureInfo.InvariantCulture)
                Catch
                    Throw New Exception("Error parse AlertCondition: " & TextLine & "Line: " & RawBuffer)
                End Try

                Select Case (IntValue)
                    Case 0
                        NewData.AlertCondition = ALERT_CONDITION_ENUM.NO_ALERT
                    Case 1
                        NewData.AlertCondition = ALERT_CONDITION_ENUM.ALERT
                    Case Else
                        Throw New Exception("Error parse AlertCondition: " & TextLine & "Line: " & RawBuffer)
                End Select
            End If

            ' Assigned only after every field has parsed, so a failed read never leaves a
            ' half-filled record or a raw line that does not match LastData.
            LastRaw = RawBuffer
            LastData = NewData

            ret = True

        Catch ex As Exception
            ' Every failure, including open errors, short lines and bad fields, ends here with a
            ' single prefixed message and a False result.
            LastError = "Error Read Data: " & ex.Message()
            ret = False
        End Try

        Return ret

    End Function


#End Region

End Class
