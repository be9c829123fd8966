''' <summary>
''' Holds a company number and a text code; the text is read and written through the property gil,
''' which wraps the _obra field.
''' </summary>
Public Class Obra

    Private _empresa As Integer
    Public Property Empresa As Integer
        Get
            Return _empresa
        End Get
        Set(value As Integer)
            _empresa = value
        End Set
    End Property

    Private _obra As String
    Public Property gil As String
        Get
            Return _obra
        End Get
        Set(value As String)
            _obra = value
        End Set
    End Property

End Class
