''' <summary>
''' Holds one custom field name and its value as two strings, exposed to COM; either constructor or
''' the read-write properties can set them.
''' </summary>
<Microsoft.VisualBasic.ComClass()> Public Class ListValoresUnid

    Private _campoCustom As String
    Private _campoCustomValor As String

    ''' <summary>
    ''' COM clients create objects only through this parameterless constructor, leaving both fields
    ''' Nothing until set.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal campoCustom As String, ByVal campoCustomValor As String)
        _campoCustom = campoCustom
        _campoCustomValor = campoCustomValor
    End Sub

    Public Property CampoCustom() As String
        Get
            Return _campoCustom
        End Get
        Set(ByVal value As String)
            _campoCustom = value
        End Set
    End Property

    Public Property CampoCustomValor() As String
        Get
            Return _campoCustomValor
        End Get

        Set(ByVal value As String)
            _campoCustomValor = value
        End Set
    End Property

End Class
