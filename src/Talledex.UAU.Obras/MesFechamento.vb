''' <summary>
''' Pairs a month held as text with a subsequent month held as a Date; nothing parses the text or
''' keeps the two consistent.
''' </summary>
Public Class MesFechamento

    Private _mes As String
    Public Property Mes As String
        Get
            Return _mes
        End Get
        Set(value As String)
            _mes = value
        End Set
    End Property

    Private _mesSubsequente As Date
    Public Property MesSubsequente As Date
        Get
            Return _mesSubsequente
        End Get
        Set(value As Date)
            _mesSubsequente = value
        End Set
    End Property
End Class
