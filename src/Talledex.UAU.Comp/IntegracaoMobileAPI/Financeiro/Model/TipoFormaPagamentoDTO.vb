' Carries one payment type built by ConsultarTiposPagamento. It holds the bank, the electronic
' type code, the description and a type byte, with no risk flag.
Namespace IntegracaoMobileAPI.Financeiro.Model
Public Class TipoFormaPagamentoDTO

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Arguments come in the order ConsultarTiposPagamento passes them, taken from TiposPagamento.
    ''' </summary>
    Public Sub New(ByVal banco As Int32, ByVal tipoPgtoEletronico As String, ByVal descricao As String, ByVal tipo As Byte)
        Me.Banco = banco
        Me.TipoPgtoEletronico = tipoPgtoEletronico
        Me.Descricao = descricao
        Me.Tipo = tipo
    End Sub


    Private _Banco As Int32
    Public Property Banco() As Int32
        Get
            Return _Banco
        End Get
        Set(ByVal value As Int32)
            _Banco = value
        End Set
    End Property

    ''' <summary>
    ''' Text code taken from TipoPgtoEletronico of the source item.
    ''' </summary>
    Private _TipoPgtoEletronico As String
    Public Property TipoPgtoEletronico() As String
        Get
            Return _TipoPgtoEletronico
        End Get
        Set(ByVal value As String)
            _TipoPgtoEletronico = value
        End Set
    End Property

    Private _Descricao As String
    Public Property Descricao() As String
        Get
            Return _Descricao
        End Get
        Set(ByVal value As String)
            _Descricao = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the same type value that ConsultarTiposPagamento filters on when its tipo is not 0.
    ''' </summary>
    Private _Tipo As Byte
    Public Property Tipo() As Byte
        Get
            Return _Tipo
        End Get
        Set(ByVal value As Byte)
            _Tipo = value
        End Set
    End Property

End Class
End Namespace
