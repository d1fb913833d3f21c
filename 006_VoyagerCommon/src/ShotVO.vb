''' <summary>
''' Describes one shot: filter index, count, binning, exposure, camera settings such as gain,
''' offset, speed and readout mode, and a link string RefGuidTarget, along with order, done and
''' enabled flags. ToString writes every field, ToLabel builds a short caption using the filter name
''' looked up in a profile, and Clone makes a field-by-field copy.
''' </summary>
Public Class ShotVO
    Implements ICloneable
    Public Overrides Function ToString() As String
        Dim sb As New Text.StringBuilder
        sb.Append("UID:" + UID)
        sb.Append(",Label:" + Label)
        sb.Append(",RefGuidTarget:" + RefGuidTarget)
        sb.Append(",FilterIndex:" & FilterIndex)
        sb.Append(",Num:" & Num)
        sb.Append(",Bin:" & Bin)
        sb.Append(",ReadoutMode:" & ReadoutMode)
        sb.Append(",Type:" & Type)
        sb.Append(",Speed:" & Speed)
        sb.Append(",Gain:" & Gain)
        sb.Append(",Offset:" & Offset)
        sb.Append(",Exposure:" & Exposure)
        sb.Append(",Order:" & Order)
        sb.Append(",Done:" & Done)
        sb.Append(",Enabled:" & Enabled)
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Example: filter Red, empty Label, Num 10, Exposure 300 and Bin 2 give "Red/10 300s/2". With
    ''' the label "L" the caption becomes "Red/L/10 300s/2". With no filter name and no label it
    ''' becomes "x10 300s/2".
    ''' </summary>
    Public Function ToLabel(ByRef datiprofilo As VoyagerProfiloEXVO) As String
        Dim sb As New System.Text.StringBuilder
        Dim lfiltro As String = GetNomeFiltro(datiprofilo)
        Dim PIF As Boolean = False
        If lfiltro <> String.Empty Then
            PIF = True
            sb.Append(lfiltro)
            If Label.Trim <> String.Empty Then
                sb.Append("/" + Label)
            End If
        Else
            If Label.Trim <> String.Empty Then
                PIF = True
                sb.Append(Label)
            End If
        End If
        sb.Append(IIf(PIF, "/", "x") & Num)
        sb.Append(" " & Exposure & "s")
        sb.Append("/" & Bin)
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Returns the Nome of the first filter whose Indice equals FilterIndex, or "&lt;ND&gt;" when
    ''' none matches. If reading the profile throws, it returns an empty string. As a result,
    ''' ToLabel shows "&lt;ND&gt;" like any other filter name but falls back to the label when the
    ''' lookup throws.
    ''' </summary>
    Private Function GetNomeFiltro(ByRef datiprofilo As VoyagerProfiloEXVO) As String
        Try
            For Each item As VoyagerProfiloEXVO.RTFiltro In datiprofilo.Filtri
                If item.Indice = FilterIndex Then
                    Return item.Nome
                End If
            Next
            Return "<ND>"
        Catch
            Return String.Empty
        End Try
    End Function

    Public UID As String = String.Empty
    Public RefGuidTarget As String = String.Empty
    Public Label As String = String.Empty
    Public FilterIndex As Integer = 0
    Public Num As Integer = 0
    Public Bin As Integer = 1
    Public ReadoutMode As Integer = 0
    Public Type As Integer = 0
    Public Speed As Integer = 0
    Public Gain As Integer = Integer.MinValue
    Public Offset As Integer = Integer.MinValue
    Public Exposure As Double = 0
    Public Order As Integer = 1
    Public Done As Boolean = False
    Public Enabled As Boolean = True

    Public Function Clone() As Object Implements ICloneable.Clone
        Dim cc As New ShotVO
        cc.UID = Me.UID
        cc.RefGuidTarget = Me.RefGuidTarget
        cc.Label = Me.Label
        cc.FilterIndex = Me.FilterIndex
        cc.Num = Me.Num
        cc.Bin = Me.Bin
        cc.ReadoutMode = Me.ReadoutMode
        cc.Type = Me.Type
        cc.Speed = Me.Speed
        cc.Gain = Me.Gain
        cc.Offset = Me.Offset
        cc.Exposure = Me.Exposure
        cc.Order = Me.Order
        cc.Done = Me.Done
        cc.Enabled = Me.Enabled
        Return cc
    End Function
End Class
