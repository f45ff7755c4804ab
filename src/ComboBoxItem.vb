''' <summary>
''' Pairs display text with a tag string; a ComboBox shows each item's ToString, which returns the
''' text, while Tag holds the value behind it.
''' </summary>
Public Class ComboBoxItem

    Private _Text As String
    Private _Tag As Object

    Public Property Text() As String
        Get
            Return _Text
        End Get
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property

    Public Property Tag() As String
        Get
            ' Reading Tag needs a value that is not Nothing, since ToString is called on it.
            Return _Tag.ToString
        End Get
        Set(ByVal value As String)
            _Tag = value
        End Set
    End Property

    Public Sub New(ByVal text As String, ByVal tag As String)
        _Text = text
        _Tag = tag
    End Sub

    Public Overloads Overrides Function ToString() As String
        Return _Text
    End Function

End Class
