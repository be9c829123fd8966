Imports UAU.Helpers
Imports DbType = System.Data.DbType
Imports Numeric = System.Double
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Interfaces.Infra.Seguranca
Imports Talledex.UAU.Repositorio.Acessorios
Imports Talledex.UAU.Comp.Acessorios

Partial Public Class GerCotacao

#Region "Enums..."

    ''' <summary>
    ''' No values are given, so members are numbered from 0 in declaration order; inserting or
    ''' reordering one changes the number of every later member.
    ''' </summary>
    Public Enum TipoCotacao
        Material
        Adiantamento_Contrato
        Servico
        Patrimonio
        Contrato_Material
        Material_Emergencial
        Manutencao_Patrimonio
        Material_Regularizacao
        Material_Complemento
        Servico_Emergencial
        Servico_Regularizacao
        Servico_Complemento
        Servico_Adiant_Contrato
        servico_Contrato
    End Enum
    Private Enum TipoConsultaNumForn
        codigoMaximo = 0
        qtdeDeFornecedores = 1
    End Enum
    ''' <summary>
    ''' Supplier slot (NForn_Item) given to the items when the first supplier takes the place of
    ''' COD_FORN_FIXO: 1, the highest slot (0 with no supplier) plus one.
    ''' </summary>
    Public Enum TipoItemCotMat
        Material = 1
    End Enum
    ''' <summary>
    ''' Supplier slot (NForn_ItemServ) of the first supplier on a service quotation, as in
    ''' TipoItemCotMat.
    ''' </summary>
    Public Enum TipoItemCotServ
        Servico = 1
    End Enum

    ''' <summary>
    ''' Values are explicit, so members can be reordered safely; changing a value changes which
    ''' member an existing integer maps to.
    ''' </summary>
    Public Enum EnumEfetuarPagamentoSobreMapaCot
        Vencimento1aParcela = 0
        Entrega = 1
        Cotacao = 2
        EmissaoNF = 3
        eSobreRecebimento = Entrega
    End Enum

    ' novas constantes de carência de pagamento
    Public Enum EnumTipoCarenciaMapaCot
        Depois_Entrega = 0
        Antes_Entrega = 1
        Depois_Emissao = 2
        Antes_Emissao = 3
        eDataEntrega = Depois_Entrega
    End Enum


    Public Enum TipoValicacaoCotacao
        Atualizacao = 0
        VinculoDeFornecedor = 1

    End Enum

#End Region

End Class
