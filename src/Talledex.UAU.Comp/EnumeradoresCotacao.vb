''' <summary>
''' Codes of purchasing columns that the quotation and simulation classes name: Confirmada_ReqComp and
''' Origem_ReqComp of RequisicaoCompra, Confirmado_ServTemp of the order items, Tipo_jp of
''' JustificativasPadrao and Aprovada_Smlc of SimulacoesConf.
''' </summary>
Public Enum Requisicao
    ''' <summary>Confirmada_ReqComp 0: not confirmed (1 is confirmed).</summary>
    NaoConfirmada = 0
    ''' <summary>Origem_ReqComp 1: generated from a corporate agreement (TipoOrigemRequisicaoCompra.AcordoCorporativo).</summary>
    Geracao = 1
End Enum

''' <summary>Confirmado_ServTemp / Confirmado_temp: 1 the order item is confirmed.</summary>
Public Enum WorkflowItemPedidos
    PedidoConfirmado = 1
End Enum

Public Class Misc
    ''' <summary>Flags stored as numbers: 0 false.</summary>
    Public Enum [Boolean]
        Falso = 0
    End Enum
End Class

''' <summary>Tipo_jp: 2 out-of-sequence approval ("2 - Aprovação fora da sequência").</summary>
Public Enum JustificativaPadraoTipoProcesso
    aprovacao_forasequencia = 2
End Enum

''' <summary>Aprovada_Smlc: 1 the simulation is confirmed.</summary>
Public Enum EnumSituacaoSimulacao
    simulacao_confirmada = 1
End Enum

''' <summary>Estagio_temp / Estagio_ServTemp of the quotation items: 0 the item goes to quotation.</summary>
Public Enum enmEstagioItens
    GerarCotacao = 0
End Enum
