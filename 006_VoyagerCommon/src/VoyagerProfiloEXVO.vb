' Holds a Voyager profile: its UID, Name and active flag, camera sensor details, and three lists
' of filter, readout-mode and speed entries, each entry carrying a name, number and index.
Imports System.Text

Public Class VoyagerProfiloEXVO
	Public UID As String = String.Empty
	Public Name As String = String.Empty
	Public IsAttivo As Boolean = False

	Public Filtri As New List(Of RTFiltro)
	Public ReadoutMode As New List(Of RTReadoutMode)
	Public Speed As New List(Of RTSpeed)

	Public IsCMOS As Boolean = False
	Public SensorType As Int32 = 0

	''' <summary>
	''' Only UID, Name and IsAttivo go into the string, each after a value from u.df; the lists and
	''' sensor fields are left out.
	''' </summary>
	Public Overrides Function ToString() As String
		Dim SB As New System.Text.StringBuilder()
		SB.Append(u.df(-164591496) + UID)
		SB.Append(u.df(-164591513) + Name)
		SB.Append(u.df(-164527096) + IsAttivo.ToString())
		Return SB.ToString()
	End Function

	Public  Class RTFiltro
		Public Nome As String
		Public Numero As Integer 
		Public Indice As Integer

		Public Overrides Function ToString() As String
			Return Nome
		End Function
	End Class


	Public  Class RTReadoutMode
		Public Nome As String
		Public Numero As Integer
		Public Indice As Integer

		Public Overrides Function ToString() As String
			Return Nome
		End Function
	End Class


	Public  Class RTSpeed
		Public Nome As String
		Public Numero As Integer
		Public Indice As Integer

		Public Overrides Function ToString() As String
			Return Nome
		End Function
	End Class

End Class
