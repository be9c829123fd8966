''' <summary>
''' Codes of purchasing columns that the quotation and simulation callers name through the
''' repository: Tipo_cot and Status_cot of Cotacao, Estagio_ReqComp of RequisicaoCompra, and the
''' justification types of approvals.
''' </summary>

Partial Public Class Cotacao
    ''' <summary>
    ''' Tipo_cot: 5 emergency material quotation and 9 emergency service quotation, the two types
    ''' ValidaCotacaoEmergencial handles. Link and ServiçoDiretoERP follow the types the queries
    ''' list (0 to 13).
    ''' </summary>
    Public Enum enumTipoCotacao
        Emergencial = 5
        Emergencial_PrecisaoPedida = 9
        Link = 14
        ServiçoDiretoERP = 15
    End Enum
End Class

''' <summary>Status_cot: 0 quotation created ("0 - Cotação criada").</summary>
Public Enum StatusCotacao
    CotacaoCriada = 0
End Enum

''' <summary>Status_cot: 0 open (created) quotation.</summary>
Public Enum enmStatusCotacao
    ABERTA = 0
End Enum

''' <summary>Estagio_ReqComp: 0 the requisition is created and still in quotation.</summary>
Public Enum EstagioRequisicaoCompra
    Cotacao = 0
End Enum

''' <summary>
''' TipoJus_JusAP of an approval justification: the approval process type, 6 the quotation
''' confirmation (as EnTipoAprovacao.ConfirmacaoCotacao).
''' </summary>
Public Enum enmEventoAprovacao
    PAC_OPER_COT = 6
End Enum

Partial Public Class AprovacaoSimulacaoInfo
    ''' <summary>
    ''' TipoJus_JusAP of the justification for a missing second user of the same department and
    ''' position: the approval process type, 4 the purchase simulation (as EnTipoAprovacao.Simulacao).
    ''' </summary>
    Public Enum OrigemAprov
        SegUsrDepCargo = 4
    End Enum
End Class
