''' <summary>
''' Stores a set of constraint flags as a string of letters, one letter per kind. Each enum member's
''' value is the character code of its letter, so Chr turns a member straight into that letter.
''' SetConstraint adds a letter only when it is absent, so each letter appears at most once.
''' ResetConstraint removes every occurrence, and Clear empties the set.
''' </summary>
Public Class ConstraintsFacility

    Public Stringa As String

    Public Enum CONST_ENUM
        POSITION_ANGLE = Asc("A")
        ALTITUDE_MIN = Asc("B")
        SQM_MIN = Asc("C")
        HA_START = Asc("D")
        HA_END = Asc("E")
        DATE_START = Asc("F")
        DATE_END = Asc("G")
        TIME_START = Asc("H")
        TIME_END = Asc("J")
        MOON_DOWN = Asc("K")
        MOON_PHASE_MIN = Asc("L")
        MOON_PHASE_MAX = Asc("M")
        MOON_DISTANCE = Asc("N")
        HFD_MEAN_MAX = Asc("O")
        MAX_SHOT_TIME_FORDAY = Asc("P")
        AIRMASS_MIN = Asc("Q")
        AIRMASS_MAX = Asc("R")

    End Enum


    Public Sub New(ByVal _stringa As String)
        Me.Stringa = _stringa
    End Sub

    Public Function IsConstraint(ByVal tipo As CONST_ENUM) As Boolean
        Return (Me.Stringa.Contains(Chr(tipo)))
    End Function


    Public Sub SetConstraint(ByVal tipo As CONST_ENUM)
        If Not Me.IsConstraint(tipo) Then
            Me.Stringa &= Chr(tipo)
        End If
    End Sub

    Public Sub ResetConstraint(ByVal tipo As CONST_ENUM)
        ' Replace removes every copy of the letter, so a string edited from outside that holds it
        ' twice is still fully cleared.
        Me.Stringa = Me.Stringa.Replace(Chr(tipo), String.Empty)
    End Sub

    Public Sub Clear()
        Me.Stringa = String.Empty
    End Sub
End Class
