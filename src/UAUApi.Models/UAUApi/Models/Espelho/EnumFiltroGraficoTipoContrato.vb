Namespace UAUApi.Models.Espelho
    ''' <summary>
    ''' Lista de enumerações para o filtro de Contratos (Vendas ou Alugueis) nos Espelhos de Unidades
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum EnumFiltroGraficoTipoContrato
        ''' <summary>
        ''' Sem filtro de contrato / todos os contratos
        ''' </summary>
        ''' <remarks></remarks>
        SemFiltro
        ''' <summary>
        ''' Contrato de venda
        ''' </summary>
        ''' <remarks></remarks>
        Venda
        ''' <summary>
        ''' Contrato de aluguel
        ''' </summary>
        ''' <remarks></remarks>
        Aluguel
    End Enum
End Namespace
