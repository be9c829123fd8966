''' <summary>
''' Column names of the tables GerPropostaVenda joins to PropostaItens; each member's name is the
''' column's name, read with ToString.
''' </summary>
Public Enum PlanProdColumn
    ''' <summary>
    ''' Renaming a member changes the column text that ToString yields for it, so each name must
    ''' keep its column's exact spelling.
    ''' </summary>
    Empresa_ppl
    Obra_ppl
    Prod_ppl
    Contrato_ppl
    Controle_ppl
    PorcentComissao_ppl
End Enum

Public Enum PropostaItensColumn
    Empresa_pit
    NumProp_pit
    Prod_pit
    NumPer_pit
    PrecoProd_pit
    Qtde_pit
    Contrato_pit
    Item_pit
    ValComissaoDir_pit
    PorcentComissao_pit
    UnicoItemDimob_pit
End Enum

Public Enum UnidadeDetalheColumn
    Empresa_udt
    Prod_udt
    NumPer_udt
    TipoUnidShop_udt
    NumLojaShop_udt
    FrenteShop_udt
    LarguraShop_udt
    ProfundShop_udt
    AreaUtilConstruida_udt
    ValorM2_udt
    NumFatorLocal_udt
End Enum

Public Enum UnidadePerColumn
    Empresa_unid
    Prod_unid
    NumPer_unid
    Identificador_unid
    Vendido_unid
    ''' <summary>
    ''' ToString returns the declared spelling, so Codigo_Unid and PorcentPr_Unid give a capital U
    ''' where the other members of this enum give a lowercase one.
    ''' </summary>
    Codigo_Unid
    PorcentPr_Unid
    FracaoIdeal_unid
    Qtde_unid
End Enum

Public Enum PrdSrvColumn
    NumProd_psc
    Descricao_psc
End Enum

Public Enum PropostaVendaColumn
    NumProp_pven
End Enum

Public Enum FatorLocalizacaoCrdColumn
    Empresa_flc
    Num_flc
    Desc_flc
End Enum
