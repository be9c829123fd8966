' Declares, inside GerPersonalizacoes, nested enumerations with fixed integer codes for unit
' contract types, unit statuses and a contract-type chart filter.
Partial Public Class GerPersonalizacoes

#Region "CheckList"
    Public Enum EnumTipoContratoUnidade
        Venda = 0
        Aluguel = 1
        PropostaVenda = 2
        MedicaoContratoVenda = 3
        Revenda = 4
        Todos = 5
        CoOwner = 6
    End Enum

    Public Enum EnumStatusUnidade
        Disponivel = 0
        Vendido = 1
        Reservado = 2
        Proposta = 3
        Quitado = 4
        Escriturado = 5
        EmVenda = 6
        Suspenso = 7
        ForadeVenda = 8
        EmAcerto = 9
        Dacao = 10
    End Enum

#End Region

    ''' <summary>
    ''' Values here are implicit: SemFiltro 0, Venda 1, Aluguel 2. In EnumTipoContratoUnidade, Venda
    ''' is 0 and Aluguel is 1, so casting a number between the two enums changes its meaning.
    ''' </summary>
    Public Enum EnumFiltroGraficoTipoContrato
        SemFiltro
        Venda
        Aluguel
    End Enum

End Class
