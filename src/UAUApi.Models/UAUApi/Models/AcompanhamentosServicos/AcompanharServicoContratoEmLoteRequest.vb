Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes
Imports UAUApi.Models.AcompanhamentosServicos

Namespace UAUApi.Models.AcompanhamentosServicos
''' <summary>
''' Only the Required attributes below are declared here; any other rules come from the attached
''' validator.
''' </summary>
<ValidatorAttribute(GetType(AcompanharServicoContratoEmLoteRequestValidation))>
Public Class AcompanharServicoContratoEmLoteRequest

    ''' <summary>
    ''' Integer cannot be Nothing, so Required passes even when empresa is omitted; it then binds as
    ''' 0.
    ''' </summary>
    <Required>
    Public Property empresa As Integer

    <Required>
    Public Property obra As String

    <Required>
    Public Property contrato_servico As Integer

    <Required>
    Public Property usuario_logado As String

    ''' <summary>
    ''' Required fails only when the list is missing; an empty list still passes it.
    ''' </summary>
    <Required>
    Public Property servicos As List(Of ListaServicos)

End Class

Public Class ListaServicos

    <Required>
    Public Property item_contrato As Integer

    Public Property servico As String

    ''' <summary>
    ''' Dates arrive as text, and this class enforces no format on them.
    ''' </summary>
    Public Property data_inicio As String

    Public Property data_fim As String

    Public Property mes_pl As String

    Public Property quantidade As Double

    Public Property porcentagem_acomp As Double

    Public Property observacoes As String

    Public Property etapa As String

    Public Property cod_estrutura As String

    Public Property sequencia As String

    Public Property cod_acomp As Double

    Public Property orcamento As Integer

    Public Property itemOrcamento As String

    Public Property aplicacaoMaterial As List(Of QtdAplicadaPorMaterial)

    ''' <summary>
    ''' Serve como uma var de controle, para acumular a qtd do item ao iterar na lista de forma a verificar  se
    ''' aplicacao por material extrapolou a qtd do item solicitado para acompanhamento.
    ''' Essa var é oculta pois não foi criado view model para os  request e é apenas aproveitado a model da service,
    ''' para transitar os dados. Entao para nao "sujar" a interface do serviço, expondo algo inutil, esta var está oculta.
    ''' </summary>
    <Newtonsoft.Json.JsonIgnore>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    Public Property qtdDoItemNoContrato As Double

    ''' <summary>
    ''' Serve como uma var de controle, para acumular a qtd do item já acompanhada ao iterar na lista de forma a verificar  se
    ''' aplicacao por material extrapolou a qtd do item solicitado para acompanhamento, considerando avanços já acompanhados.
    ''' Essa var é oculta pois não foi criado view model para os  request e é apenas aproveitado a model da service,
    ''' para transitar os dados. Entao para nao "sujar" a interface do serviço, expondo algo inutil, esta var está oculta.
    ''' </summary>
    <Newtonsoft.Json.JsonIgnore>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    Public Property qtdJaAcompanhada As Double

End Class
End Namespace
