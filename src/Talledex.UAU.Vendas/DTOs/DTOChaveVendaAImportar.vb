' Carries the identity of one sale to be imported, as Empresa, Obra and NumVenda, together with a
' second sale number, NovoNumVenda. The empty constructor leaves the numbers at 0 and Obra at
' Nothing, to be filled by property; the four-argument one sets all four at once.
Namespace DTOs
<ComClass()>
Public Class DTOChaveVendaAImportar
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Writes the backing fields directly, so anything placed in the property setters is not run
    ''' here.
    ''' </summary>
    Public Sub New(pEmpresa As Short, pObra As String, pNumVenda As Integer, pNovoNumVenda As Integer)
        _Empresa = pEmpresa
        _Obra = pObra
        _NumVenda = pNumVenda
        _NovoNumVenda = pNovoNumVenda
    End Sub


    Private _Empresa As Short
    Public Property Empresa() As Short
        Get
            Return _Empresa
        End Get
        Set(ByVal value As Short)
            _Empresa = value
        End Set
    End Property

    Private _Obra As String
    Public Property Obra() As String
        Get
            Return _Obra
        End Get
        Set(ByVal value As String)
            _Obra = value
        End Set
    End Property

    Private _NumVenda As Integer
    Public Property NumVenda() As Integer
        Get
            Return _NumVenda
        End Get
        Set(ByVal value As Integer)
            _NumVenda = value
        End Set
    End Property

    Private _NovoNumVenda As Integer
    Public Property NovoNumVenda() As Integer
        Get
            Return _NovoNumVenda
        End Get
        Set(ByVal value As Integer)
            _NovoNumVenda = value
        End Set
    End Property

End Class
End Namespace
