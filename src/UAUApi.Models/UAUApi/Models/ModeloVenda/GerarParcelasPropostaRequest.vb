Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ModeloVenda
''' <summary>
''' Classe de request para a validação do serviço de Geração de Parcelas atraves do modelo usando parametro
''' </summary>
''' <remarks></remarks>
<Validator(GetType(GerarParcelasPropostaParametrosRequestValidation))>
Public Class GerarParcelasPropostaRequest

    ''' <summary>
    ''' Required only rejects Nothing here; the FluentValidation rules also reject an empty list and
    ''' check each element.
    ''' </summary>
    <Required>
    Public Property parametromodelovenda As List(Of PropostaParamModeloVenda)

    ''' <summary>
    ''' Required never fails on a Short; the validator's NotEmpty is what rejects zero.
    ''' </summary>
    <Required>
    Public Property codigoEmpresa As Short

    <Required>
    Public Property codigoObra As String

    ''' <summary>
    ''' Flag para indicar se deve ser feito a redistribuição do Valor do CAP pelos parametros do modelo
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property redistribuirValor As Boolean

    ''' <summary>
    ''' Se é aplicado o CAP na geração das parcelas
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property utilizarCap As Boolean


    ''' <summary>
    ''' Tipo da venda (null ou 0 - Proposta, 1 - Financiamento Corretora)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property tipoVenda As Byte

End Class

End Namespace
