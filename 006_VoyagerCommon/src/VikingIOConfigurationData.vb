''' <summary>
''' Holds counts and per-channel settings for six channel groups: outputs, digital inputs, analog
''' inputs, PWM, DAC and automa. Each group has an integer total defaulting to 0 and a List of
''' ConfigObject that the constructor creates empty, so serialisers can iterate at once; totals are
''' not tied to list lengths. Analog inputs and DAC also carry a max value defaulting to 1024.
''' ConfigObject's constructor sets PHY False, an empty label, scale 1 and null value 0, and leaves
''' Description as Nothing.
''' </summary>
Public Class VikingIOConfigurationData
    Public Out As Integer = 0
    Public DigIn As Integer = 0
    Public AnaIn As Integer = 0
    Public AnaInMaxValue As Integer = 1024
    Public PWM As Integer = 0
    Public DAC As Integer = 0
    Public DACMaxValue As Integer = 1024
    Public Automa As Integer = 0

    Public OutConf As List(Of ConfigObject)
    Public DigInConf As List(Of ConfigObject)
    Public AnaInConf As List(Of ConfigObject)
    Public PWMConf As List(Of ConfigObject)
    Public DACConf As List(Of ConfigObject)
    Public AutomaConf As List(Of ConfigObject)

    Public Class ConfigObject
        Public Index As Integer
        Public Description As String
        Public Hide As Boolean
        Public PHY As Boolean
        Public PHYLabel As String
        Public PHYFactorScale As Double
        Public PHYNullValue As Double
        '
        ' Dati fisici riferiti a questa variabile, comprende il nome e il fattore di scala
        '
        Public Sub New()

            Me.PHY = False
            Me.PHYLabel = String.Empty
            Me.PHYFactorScale = 1
            Me.PHYNullValue = 0

        End Sub
        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder

            sb.Append("{IDX:" & Me.Index)
            sb.Append(".DES:" & Me.Description)
            sb.Append(".HIDE:" & Me.Hide)
            sb.Append(".PHY:" & Me.PHY)
            sb.Append(".PHYL:" & Me.PHYLabel)
            sb.Append(".PHYF:" & Me.PHYFactorScale)
            sb.Append(".PHYN:" & Me.PHYNullValue)
            sb.Append("}")
            Return sb.ToString
        End Function
    End Class

    Sub New()
        OutConf = New List(Of ConfigObject)
        DigInConf = New List(Of ConfigObject)
        AnaInConf = New List(Of ConfigObject)
        PWMConf = New List(Of ConfigObject)
        DACConf = New List(Of ConfigObject)
        AutomaConf = New List(Of ConfigObject)
    End Sub
End Class
