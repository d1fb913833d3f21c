Public Class RoboClipVO

    Public UID As String = String.Empty
    Public Target As String = String.Empty
    ''' <summary>
    ''' Unlike the other strings, Gruppo has no initializer and starts as Nothing.
    ''' </summary>
    Public Gruppo As String
    Public RAJ2000 As Double = 0
    Public DECJ2000 As Double = 0
    Public PA As Double = 0
    Public Note As String = String.Empty
    ''' <summary>
    ''' Now is evaluated for each instance, when it is constructed.
    ''' </summary>
    Public DCRE As Date = Now
    Public IsMosaic As Boolean = False 'indica se è una mosaic
    Public FROW As Integer = 1 'numero di righe di una mosaic
    Public FCOL As Integer = 1 'numero di colonne di una mosaic
    Public TILES As String = String.Empty 'future use
    Public angleAdj As Boolean = False 'future use
    Public overlap As Integer = 0 'future use
    Public DX As Integer = 0 'offset X
    Public DY As Integer = 0 'offset  Y
    Public PixelSize As Double = 0
    Public Focallen As Integer = 0

End Class
