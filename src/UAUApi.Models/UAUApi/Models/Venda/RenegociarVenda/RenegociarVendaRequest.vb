' Top-level request for renegotiating a sale. It identifies the sale by company, work and sale
' number, and lists the installments chosen for renegotiation and the new installments to
' generate. It also carries optional discount, surcharge, index-plan and calculation-date data.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Venda.RenegociarVenda
    <Validator(GetType(RenegociarVendaRequestValidation))>
    Public Class RenegociarVendaRequest

        ''' <summary>
        ''' In these messages, DataAnnotations replaces {0} with the property's name.
        ''' </summary>
        <Required(ErrorMessage:="O código da {0} é obrigatório.")>
        Public Property Empresa As Short

        <Required(ErrorMessage:="O código da {0} é obrigatório.")>
        Public Property Obra As String

        <Required(ErrorMessage:="O número da {0} é obrigatório.")>
        Public Property Venda As Integer

        <Required(ErrorMessage:="A lista de parcelas a serem geradas para renegociação deve ser preenchida.")>
        Public Property Parc_Geradas As List(Of ParcelaRenegociacaoRequest)

        <Required(ErrorMessage:="A lista de parcelas escolhidas para renegociação deve ser preenchida.")>
        Public Property ParcSel_Reneg As List(Of ParcelaSelRenegociacaoRequest)

        Public Property ValDesc_reneg As Decimal

        Public Property ValAcresc_reneg As Decimal

        Public Property Valor_Reajustado As Byte

        ''' <summary>
        ''' Nullable, so leaving out the billing pattern number can be told apart from sending zero.
        ''' </summary>
        Public Property NumeroPadraoCobranca As Integer?

        ''' <summary>
        ''' Each entry's own rules require a positive plan number, an index code of up to five
        ''' characters and a non-default date.
        ''' </summary>
        Public Property Tabelaplano_idx As List(Of PlanoIndexadorRenegociacaoRequest)

        Public Property DataCalculo As String

    End Class
End Namespace
