Namespace Proposta
    ''' <summary>
    ''' TipoLanc_pcs of a proposal commission: 0 is the credit entry, the one whose increase and
    ''' discount are kept (as GerPropostaVenda validates them).
    ''' </summary>
    Public Enum eTipoLancamento As Byte
        Credito = 0
    End Enum

    ''' <summary>
    ''' TipoPgto_pcs of a proposal commission: 0 pays it in full.
    ''' </summary>
    Public Enum eTipoPagamento As Byte
        Cheio = 0
    End Enum

    ''' <summary>
    ''' FormaLiberacao_pcp of a commission installment: 0 releases it without a receipt percentage
    ''' (guaranteed), 1 releases it at the receipt percentage filled in by hand.
    ''' </summary>
    Public Enum eFormaLiberacao As Byte
        Automatico = 0
        Manual = 1
    End Enum
End Namespace
