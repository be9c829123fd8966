' Carries one payment form built by ConsultarFormasPagamento. It holds the bank, the electronic
' form code, the description, a type byte and the HabilitarRiscoSacado flag.
Namespace IntegracaoMobileAPI.Financeiro.Model
Public Class FormaPagamentoDTO

    ''' <summary>
    ''' The empty constructor leaves Banco and Tipo at 0, the strings at Nothing and the flag at
    ''' False.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Arguments come in the order ConsultarFormasPagamento passes them. riscoSacado receives
    ''' HabilitarTipoRiscoSacado from FormasPagamento.
    ''' </summary>
    Public Sub New(ByVal banco As Int32, ByVal formaPgtoEletronico As String, ByVal descricao As String, ByVal tipo As Byte, ByVal riscoSacado As Boolean)
        Me.Banco = banco
        Me.FormaPgtoEletronico = formaPgtoEletronico
        Me.Descricao = descricao
        Me.Tipo = tipo
        Me.HabilitarRiscoSacado = riscoSacado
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

    Private _FormaPgtoEletronico As String
    Public Property FormaPgtoEletronico() As String
        Get
            Return _FormaPgtoEletronico
        End Get
        Set(ByVal value As String)
            _FormaPgtoEletronico = value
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
    ''' Holds the same type value that ConsultarFormasPagamento filters on when its tipo is not 0.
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

    ''' <summary>
    ''' True when the source form has HabilitarTipoRiscoSacado set.
    ''' </summary>
    Private _HabilitarRiscoSacado As Boolean
    Public Property HabilitarRiscoSacado() As Boolean
        Get
            Return _HabilitarRiscoSacado
        End Get
        Set(ByVal value As Boolean)
            _HabilitarRiscoSacado = value
        End Set
    End Property


End Class
End Namespace
