''' <summary>
''' Group box whose caption is a check box: Checked says whether what the group holds is active.
''' </summary>
Public Class GroupBoxSelezionabile
    Inherits GroupBox

    Private ReadOnly mSpunta As New CheckBox With {.Location = New Point(6, 0), .AutoSize = True}

    Public Sub New()
        Controls.Add(mSpunta)
    End Sub

    Public Property Checked As Boolean
        Get
            Return mSpunta.Checked
        End Get
        Set(value As Boolean)
            mSpunta.Checked = value
        End Set
    End Property

    Public Overrides Property Text As String
        Get
            Return If(IsNothing(mSpunta), MyBase.Text, mSpunta.Text)
        End Get
        Set(value As String)
            If IsNothing(mSpunta) Then MyBase.Text = value Else mSpunta.Text = value
        End Set
    End Property
End Class
