' Body for saving a medição: header data for the company, contract and supplier, plus lists of
' medição discounts, items and advances. Each item carries its own list of advance discounts, so
' the request nests two levels deep. Only company and contract are marked required.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Medicao
<Validator(GetType(ManterMedicaoRequestValidation))>
Public Class ManterMedicaoRequest

    ''' <summary>
    ''' All three lists start empty, so code working with a request built here never meets a null
    ''' list.
    ''' </summary>
    Public Sub New()
        Me.DescontosMedicao = New List(Of DescontoMedicaoRequest)
        Me.Adiantamentos = New List(Of AdiantamentoRequest)
        Me.Itens = New List(Of ItemMedicaoRequest)
    End Sub

    <Required>
    Public Property Empresa() As Short

    <Required>
    Public Property NumeroContrato() As Integer

    ''' <summary>
    ''' Not required; as an Integer it reads 0 when it is absent.
    ''' </summary>
    Public Property NumeroMedicao() As Integer

    Public Property CodigoFornecedor() As Integer

    Public Property CNPJFornecedor() As String

    Public Property NumCidadePrestacaoServ() As Integer

    Public Property Observacao() As String

    Public Property UltimaMedicao() As Byte

    ''' <summary>
    ''' Nullable, so a missing base date stays Nothing instead of taking the default Date value.
    ''' </summary>
    Public Property DataBase() As Date?

    Public Property UsrCadastro() As String

    Public Property DescontosMedicao() As List(Of DescontoMedicaoRequest)

    Public Property Itens() As List(Of ItemMedicaoRequest)

    Public Property Adiantamentos() As List(Of AdiantamentoRequest)

End Class
End Namespace
