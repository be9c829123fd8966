Partial Public Class BoletimMedicao


    ''' <summary>
    ''' Pairs an item number with a follow-up code. It is a Structure, so lists hold copies.
    ''' </summary>
    Private Structure ItensAcompanhados
        Dim item As Integer
        Dim acomp As Integer
    End Structure

    ''' <summary>
    ''' Define se tipo do item do contrato será serviço ou material
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum TipoItemContrato
        Servico = 0
        ''' <summary>
        ''' The same number the queries use in TipoServMat_Itens = 1 for material items.
        ''' </summary>
        Material = 1
    End Enum

    ''' <summary>
    ''' Define se o tipo do vinculo é cotação ou pedido
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum TipoVinculoContrato
        Cotacao = 0
        Pedido = 1
    End Enum

End Class
