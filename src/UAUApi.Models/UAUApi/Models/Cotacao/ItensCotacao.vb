' Declares property-only models with no methods, so any logic lives in the code that fills and
' reads them. ItensCotacao, ItensEntrega and Parcela_cot repeat the same company, number,
' payment-condition and supplier fields, which lets their rows be matched to one another.
' ItensEntrega adds the input code and entry number, and Parcela_cot adds the entry number. Only
' ItensCotacaoFornecedor and EspecificaoItem carry DataAnnotations attributes, so model validation
' checks only those two.
Imports System.ComponentModel.DataAnnotations
Namespace UAUApi.Models.Cotacao

    Public Class ItensCotacao

        Public Property empresa_item As Short
        Public Property numcot_item As Integer
        Public Property codins_item As String
        Public Property condpag_item As Byte
        Public Property codforn_item As Integer
        ''' <summary>
        ''' The nullable numbers here let a row report a missing value as Nothing rather than 0.
        ''' </summary>
        Public Property preco_item As Double?
        Public Property status_item As Byte?
        Public Property qtdesolicit_item As Double?
        Public Property qtdecot_item As Double?
        Public Property unid_item As String
        Public Property marca_item As String
        Public Property ipi_item As Double?
        Public Property nforn_item As Byte?
        Public Property qtdeent_cfc As Byte?
        Public Property intervent_cfc As Byte?
        Public Property codmarca_item As String
        ''' <summary>
        ''' These three are not nullable, so an unset value reads as 0 and cannot be told apart from
        ''' a real zero.
        ''' </summary>
        Public Property porcipi_item As Double
        Public Property porcicms_item As Double
        Public Property valoricms_item As Double

    End Class


    ''' <summary>
    ''' A flat row with no validation. Total and TotalSemIPI are independent properties, so nothing
    ''' here keeps them consistent with Quantidade, Preco or PrecoSemIPI.
    ''' </summary>
    Public Class ItensCotacaoPorObra
        Public Property Empresa As Short
        Public Property DescrEmpresa As String
        Public Property Obra As String
        Public Property DescrObra As String
        Public Property Cotacao As Integer
        Public Property DescrCotacao As String
        Public Property Item As String
        Public Property DescrItem As String
        Public Property Quantidade As Double
        Public Property Preco As Double
        Public Property PrecoSemIPI As Double
        Public Property Total As Double
        Public Property Marca As String
        Public Property Fornecedor As Integer
        Public Property NomeFornecedor As String
        Public Property CNPJ As String
        Public Property CidadeObra As String
        Public Property CidadeFornecedor As String
        Public Property IPI As Double
        Public Property ICMS As Double
        Public Property ValorDiferencaAliquota As Double
        Public Property TotalSemIPI As Double
        Public Property unidadeItem As String
        Public Property precoOrcado As Double

    End Class

    ''' <summary>
    ''' Required on a non-nullable number such as cotacao or preco never fails, because an absent
    ''' value is bound as 0. Only the String properties can be rejected, and those are rejected when
    ''' Nothing or, by default, empty or whitespace.
    ''' </summary>
    Public Class ItensCotacaoFornecedor

        <Required>
        Public Property insumo As String
        <Required>
        Public Property descricaoInsumo As String
        <Required>
        Public Property unidadeInsumo As String
        <Required>
        Public Property cotacao As Integer
        <Required>
        Public Property fornecedor As Integer
        <Required>
        Public Property quantidade As Double
        <Required>
        Public Property preco As Double
        <Required>
        Public Property porcentagemIpi As Double
        <Required>
        Public Property valorIpi As Double
        <Required>
        Public Property marca As String
        <Required>
        Public Property porcentagemIcms As Double
        <Required>
        Public Property valorIcms As Double
        ''' <summary>
        ''' These two have no Required attribute and default to 0 when absent.
        ''' </summary>
        Public Property empresaCotacaoEspecifica As Integer
        Public Property cotacaoEspecifica As Integer
        ''' <summary>
        ''' The list starts as an empty instance, so Required fails only if a caller sets it to
        ''' Nothing. An empty list passes.
        ''' </summary>
        <Required>
        Public Property EspecificacaoItem As New List(Of EspecificaoItem)

    End Class

    Public Class EspecificaoItem
        <Required>
        Public Property Pedido As Integer
        <Required>
        Public Property Descricao As String
    End Class

    Public Class ItensEntrega

        Public Property Empresa_ItensEnt As Short
        Public Property NumCot_ItensEnt As Integer
        Public Property CondPag_ItensEnt As Byte
        Public Property CodIns_ItensEnt As String
        Public Property CodForn_ItensEnt As Integer
        Public Property NumEnt_ItensEnt As Integer
        ''' <summary>
        ''' Only the quantity is nullable, so a missing quantity stays Nothing.
        ''' </summary>
        Public Property Qtde_ItensEnt As Double?
        Public Property CodServ_ItensEnt As String

    End Class

    Public Class Parcela_cot

        Public Property Empresa_parc As Short
        Public Property NumCot_parc As Integer
        Public Property CondPag_parc As Byte
        Public Property CodForn_parc As Integer
        Public Property Parcela_parc As Short
        ''' <summary>
        ''' A nullable due date lets an instalment have no date, while Valorvenc_parc defaults to 0.
        ''' </summary>
        Public Property Dtvenc_parc As Date?
        Public Property Valorvenc_parc As Double
        Public Property NumEnt_parc As Integer

    End Class
End Namespace
