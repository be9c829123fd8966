' Defines a plain data holder made only of auto-implemented string properties, with no methods or
' logic beyond storing and returning what is assigned.
Namespace ObjetosDeNegocio.Configuracao
    ''' <summary>
    ''' Holds one account code per component of a categorised instalment. Every code starts as
    ''' Nothing, and nothing here checks them.
    ''' </summary>
    Public Class CapsParcelaCategorizada

        ''' <summary>
        ''' The explicit parameterless constructor sets nothing and does no work.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Each property is independent, so setting one never changes another, and an empty string
        ''' is kept as given rather than treated as missing.
        ''' </summary>
        Public Property Principal As String
        Public Property JurosContratual As String
        Public Property Correcao As String
        Public Property MultaPorAtraso As String
        Public Property JurosPorAtraso As String
        Public Property Acrescimo As String
        Public Property Desconto As String
        Public Property CorrecaoPorAtraso As String
        Public Property DescontoPorAntecipacao As String
        Public Property TaxaDeBoleto As String
        Public Property AlmoxarifadoCentral As String
        Public Property CustasAdministracao As String
        Public Property DescontoCustas As String
        Public Property ProvisaoCurtoPrazo As String
        Public Property ProvisaoLongoPrazo As String
        Public Property Repasse As String
        Public Property BaixaProvisaoCurtoPrazo As String
        Public Property BaixaProvisaoLongoPrazo As String
        Public Property DescontoCondicional As String
    End Class
End Namespace
