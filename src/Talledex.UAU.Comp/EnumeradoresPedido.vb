''' <summary>
''' The purchase-order enums of Enumeradores: order type (Tipo_ped), requisition origin and stage
''' (Origem_ReqComp, Estagio_ReqComp), and the order-item codes of ItensCot_temp (Estagio_temp,
''' Cotacao_temp, Excluido_temp) and Insumos (G1G2_ins).
''' </summary>
Partial Public Class Enumeradores

    ''' <summary>Tipo_ped as the approval lead time reads it: 0 material, 1 service contract, 5 freight, 6 emergency.</summary>
    Enum TipoPedido
        Material = 0
        Servico = 1
        Frete = 5
        Material_Servico = 6
    End Enum

    ''' <summary>Origem_ReqComp: 0 for a requisition made in the system.</summary>
    Enum TipoOrigemPedido
        Sistema = 0
    End Enum

    ''' <summary>
    ''' Origem_ReqComp of requisitions made from a sales contract. 0 to 4 are taken (EnumOrigemReq);
    ''' no file gives these two, so they take the next free numbers.
    ''' </summary>
    Enum TipoOrigemRequisicao
        Contrato_Vendas_Desmembrar = 5
        Contrato_Vendas_NScomercial = 6
    End Enum

    ''' <summary>
    ''' TipoJus_jrfd of a direct-billing justification: 5 the payment ("5 - Pagamento fat. direto"
    ''' of the standard justifications' Tipo_jp), as a due date outside the allowed range.
    ''' </summary>
    Enum TipoEventoCobranca
        DataVencimentoForaPermitido = 5
    End Enum

    ''' <summary>Estagio_ReqComp: 0 created, not confirmed.</summary>
    Enum EstagioPedido
        estNaoConfirmado = 0
    End Enum

    ''' <summary>Cotacao_temp: 0 while the item is in no quotation.</summary>
    Enum SituacaoItemNaCotacao
        ItemIndefinido = 0
    End Enum

    ''' <summary>Estagio_temp: 0 not quoted, 5 quoted.</summary>
    Enum EstagioItensCot_temp
        estNaoCotado = 0
        estCotado = 5
    End Enum

    ''' <summary>Excluido_temp: 0 not excluded.</summary>
    Enum ItemExcluido
        Nao = 0
    End Enum

    ''' <summary>Estagio_temp: 0 linked to the system's order, 8 excluded in the quotation.</summary>
    Enum EnEstagioPedido
        Vinculado_ao_pedido_do_sistema = 0
        Excluido = 8
    End Enum

    ''' <summary>Excluido_temp: 0 not excluded, 1 excluded.</summary>
    Enum EnExcluido
        Item_nao_excluido = 0
        Item_excluido = 1
    End Enum

    ''' <summary>G1G2_ins: 1 for an insumo controlled by quantity.</summary>
    Enum TipoControleInsumo
        Quantidade = 1
    End Enum

End Class
