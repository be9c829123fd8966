' Holds one cash-box entry for the mobile API. It can be created empty, copied from a
' CaixaObraDTO, or given seventeen explicit values. Its reference month is derived from the
' payment date rather than stored.
Namespace IntegracaoMobileAPI.CaixaDeObra.Model
    <Runtime.InteropServices.ComVisible(False)>
    Public Class CaixaObraModel

        Public Sub New()

        End Sub

        ''' <summary>
        ''' CaixaDTO must not be Nothing, or the first member access inside With throws. Price,
        ''' quantity and total pass through CDec, so a value that cannot become a Decimal raises an
        ''' exception here instead of producing a partly filled object.
        ''' </summary>
        Public Sub New(ByVal CaixaDTO As DTOs.CaixaObraDTO)
            With CaixaDTO
                Codigo = .Num_Cx
                Preco = CDec(.Preco_Cx)
                Quantidade = CDec(.Qtde_Cx)
                Total = CDec(.Total)
                DataPagamento = .DataPgto_Cx
                CodigoInsumo = .CodIns_Cx
                Insumo = .DescricaoInsumo
                CategoriaInsumo = .CategoriaInsumo
                Empresa = .Empresa_Cx
                Obra = .CodObr_Cx
                Observacao = .Obs_Cx
                DataCadastro = .DataCad_Cx
                Tipo = .Tipo_Cx
                CodigoCAP = .Cap_Cx
                CAP = .DescricaoCAP
                CodCategoriaInsumo = .CatIns_Cx
                SolicitacaoReembolso = .SolReembolso_Cx
            End With
        End Sub
        ''' <summary>
        ''' The parameter order differs from the property order: Total comes after CodigoInsumo, and
        ''' DataPagamento comes before it. Callers that pass arguments by position must follow this
        ''' list, or use named arguments, to avoid swapping the Decimal values.
        ''' </summary>
        Public Sub New(ByVal Codigo As Integer,
                       ByVal Preco As Decimal,
                       ByVal Quantidade As Decimal,
                       ByVal DataPagamento As DateTime,
                       ByVal CodigoInsumo As String,
                       ByVal Total As Decimal,
                       ByVal Insumo As String,
                       ByVal CategoriaInsumo As String,
                       ByVal Empresa As Integer,
                       ByVal Obra As String,
                       ByVal Observacao As String,
                       ByVal DataCadastro As DateTime,
                       ByVal Tipo As String,
                       ByVal CodigoCAP As String,
                       ByVal CAP As String,
                       ByVal CodCategoriaInsumo As String,
                       ByVal SolicitacaoReembolso As Integer)

            Me.Codigo = Codigo
            Me.Preco = Preco
            Me.Quantidade = Quantidade
            Me.Total = Total
            Me.DataPagamento = DataPagamento
            Me.CodigoInsumo = CodigoInsumo
            Me.Insumo = Insumo
            Me.CategoriaInsumo = CategoriaInsumo
            Me.Empresa = Empresa
            Me.Obra = Obra
            Me.Observacao = Observacao
            Me.DataCadastro = DataCadastro
            Me.Tipo = Tipo
            Me.CodigoCAP = CodigoCAP
            Me.CAP = CAP
            Me.CodCategoriaInsumo = CodCategoriaInsumo
            Me.SolicitacaoReembolso = SolicitacaoReembolso
        End Sub

        Public Property Codigo As Integer
        Public Property Preco As Decimal
        Public Property Quantidade As Decimal
        Public Property Total As Decimal
        Public Property DataPagamento As DateTime
        Public Property CodigoInsumo As String
        Public Property Insumo As String
        Public Property CategoriaInsumo As String
        Public Property Observacao As String
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property DataCadastro As DateTime
        Public Property Tipo As String
        Public Property CodigoCAP As String
        Public Property CAP As String
        Public Property CodCategoriaInsumo As String
        Public Property SolicitacaoReembolso As Integer
        ''' <summary>
        ''' Computed on every read by asking RetornaInicioFimMes for the InicioMes value of
        ''' DataPagamento, so it follows later changes to DataPagamento. After the parameterless
        ''' constructor with no DataPagamento set, it is computed from DateTime.MinValue.
        ''' </summary>
        Public ReadOnly Property MesReferencia As DateTime
            Get
                Return MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, DataPagamento)
            End Get
        End Property
    End Class
End Namespace
