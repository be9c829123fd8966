' Nests two enumerations, enmTipoCotacao and enmTipoAcao, whose members carry explicit integer
' values.
Partial Public Class GerSimulacao

    Public Enum enmTipoCotacao
        material = 0
        adiantamentoContrato = 1
        servico = 2
        patrimonio = 3
        contratoMaterial = 4
        emergencial = 5
        manutencaoPatrimonio = 6
        ''' <summary>
        ''' Numbering jumps from 6 to 13, so the values are not contiguous.
        ''' </summary>
        servicoContrato = 13
    End Enum

    ''' <summary>
    ''' Values start at 1, so zero matches no named member.
    ''' </summary>
    Public Enum enmTipoAcao
        Aprovar = 1
        Desaprovar = 2
        Reprovar = 3
    End Enum

End Class
