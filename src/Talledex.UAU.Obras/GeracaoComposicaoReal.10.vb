' Holds private data shapes for GeracaoComposicaoReal: structures and one class carrying process
' totals, per-input flags, linked-process values, discount and surcharge amounts and planned-input
' outflows, with no logic beyond turning a process number into text.
Imports Talledex.UAU.Repositorio

Partial Public Class GeracaoComposicaoReal

    Partial Private Structure AprovacaoRealizada
        ''' <summary>
        ''' Because AprovacaoRealizada is declared Partial, its members may be spread over several
        ''' declarations of the same structure inside this class.
        ''' </summary>
        Property STotal As Double
        Property JaEntregue As Boolean
        Property TipoProcesso As Byte
        Property NumProcesso As Integer
        Property TipoInsumo As Byte
        Property Encargo As Boolean
        Property Desconto As Double
        Property PrecoItsi As Double
        Property ProcessosVinculados As String
        Property TotalItensProcesso As Double
        Property SubTotalItensProcesso As Double
        Property NaoExisteDescontoVinculado As Boolean
    End Structure

    ''' <summary>
    ''' Unlike the other types here, DadosInsumo is a class, so every variable holding an instance
    ''' refers to the same object, and a change made through one is seen through all of them.
    ''' </summary>
    Private Class DadosInsumo
        Public Property Compins As CompInsInfo
        Public Property G1G2 As Byte
        Public Property Encargo As Boolean
        Public Property VinculoReceita As Boolean
    End Class

    ''' <summary>
    ''' As a structure, DadosProcesso is copied on assignment, so setting a property on the copy
    ''' leaves the original value unchanged.
    ''' </summary>
    Private Structure DadosProcesso
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property NumProcesso As Integer
        Public Property TipoProcesso As Byte
        Public Property ValorLiquido As Double
        Public Property ValorBruto As Double
        Public Property TotalDesconto As Double
        Public Property TotalAcrescimo As Double
        ''' <summary>
        ''' NumProcesso as text, the form in which ProcessosVinculados lists process numbers.
        ''' </summary>
        Public ReadOnly Property ProcessoFormatado As String
            Get
                ' Integer.ToString with the default format adds no group separators, so 1234
                ' becomes "1234" and -5 becomes "-5".
                Return NumProcesso.ToString()
            End Get
        End Property
    End Structure

    Private Structure DadosValorVinculoProcessoVinculado
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property NumProcessoPai As Integer
        Public Property Valor As Double
        Public Property InsumoPL As String
        Public Property servicoPL As String
        Public Property ItemPL As String
        Public Property Produto As Integer
        Public Property Contrato As Integer
        Public Property MesPL As Date
    End Structure

    Private Structure DadosAcrescDesconto
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property NumProcesso As Integer
        Public Property ValorDesconto As Double
        Public Property ValorAcrescimo As Double
    End Structure

    Private Structure SaidaParaInsumoPlanejado
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property NumProcesso As Integer
        Public Property MesPL As Date
        Public Property InsumoPL As String
        Public Property ContratoPL As Integer
        Public Property ProdutoPL As Integer
        Public Property ServicoPL As String
        Public Property ItemPL As String
        Public Property QtdeSai As Double
        Public Property TotUnitSai As Double
    End Structure

End Class
