' Describes cash-box requests tied to a supplier. DetalheSolicitacaoCXO carries one request's
' company, site, input item, amount, due date and status. DadosSolicitacaoFornecedor pairs a list
' of those requests with the supplier's balance. Every DetalheSolicitacaoCXO property is a plain
' get and set over its own private field with no checks, so any value is stored as given,
' including Nothing for strings.
Namespace IntegracaoMobileAPI.CaixaDeObra.Model

    <Runtime.InteropServices.ComVisible(False)>
    Public Class DetalheSolicitacaoCXO

#Region " Propriedades "

        Private _NumeroSolicitacao As Integer
        Public Property NumeroSolicitacao() As Integer
            Get
                Return _NumeroSolicitacao
            End Get
            Set(value As Integer)
                _NumeroSolicitacao = value
            End Set
        End Property

        ''' <summary>
        ''' This text value and the integer CodigoEmpresa below are assigned separately, and nothing
        ''' here keeps them consistent.
        ''' </summary>
        Private _Empresa As String
        Public Property Empresa() As String
            Get
                Return _Empresa
            End Get
            Set(value As String)
                _Empresa = value
            End Set
        End Property

        Private _CodigoEmpresa As Integer
        Public Property CodigoEmpresa() As Integer
            Get
                Return _CodigoEmpresa
            End Get
            Set(value As Integer)
                _CodigoEmpresa = value
            End Set
        End Property

        ''' <summary>
        ''' This text value and CodigoObra below are likewise independent, so a caller must fill
        ''' both.
        ''' </summary>
        Private _Obra As String
        Public Property Obra() As String
            Get
                Return _Obra
            End Get
            Set(value As String)
                _Obra = value
            End Set
        End Property

        Private _CodigoObra As String
        Public Property CodigoObra() As String
            Get
                Return _CodigoObra
            End Get
            Set(value As String)
                _CodigoObra = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as Double, unlike the Decimal amounts in CaixaObraModel, so converting between
        ''' the two can introduce rounding.
        ''' </summary>
        Private _Valor As Double
        Public Property Valor() As Double
            Get
                Return _Valor
            End Get
            Set(value As Double)
                _Valor = value
            End Set
        End Property

        Private _DataVencimento As DateTime
        Public Property DataVencimento() As DateTime
            Get
                Return _DataVencimento
            End Get
            Set(value As DateTime)
                _DataVencimento = value
            End Set
        End Property

        ''' <summary>
        ''' Any integer is accepted, because no range or set of allowed states is enforced here.
        ''' </summary>
        Private _Situacao As Integer
        Public Property Situacao() As Integer
            Get
                Return _Situacao
            End Get
            Set(value As Integer)
                _Situacao = value
            End Set
        End Property

        Private _CodigoInsumo As String
        Public Property CodigoInsumo() As String
            Get
                Return _CodigoInsumo
            End Get
            Set(value As String)
                _CodigoInsumo = value
            End Set
        End Property

        Private _Insumo As String
        Public Property Insumo() As String
            Get
                Return _Insumo
            End Get
            Set(value As String)
                _Insumo = value
            End Set
        End Property

        Private _DataCadastro As DateTime
        Public Property DataCadastro() As DateTime
            Get
                Return _DataCadastro
            End Get
            Set(value As DateTime)
                _DataCadastro = value
            End Set
        End Property

        Private _Observacao As String
        Public Property Observacao() As String
            Get
                Return _Observacao
            End Get
            Set(value As String)
                _Observacao = value
            End Set
        End Property

#End Region

    End Class

    Public Class DadosSolicitacaoFornecedor

        ''' <summary>
        ''' A separate Double that no code here derives from, or checks against, the Valor of the
        ''' listed requests.
        ''' </summary>
        Public Property SaldoFornecedor() As Double
        ''' <summary>
        ''' This stays Nothing until a caller assigns a list, so readers must check it before
        ''' iterating.
        ''' </summary>
        Public Property Solicitacoes() As List(Of DetalheSolicitacaoCXO)

    End Class

End Namespace
