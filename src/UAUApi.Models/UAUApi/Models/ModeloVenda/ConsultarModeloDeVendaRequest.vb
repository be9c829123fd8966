Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ModeloVenda
''' <summary>
''' Classe para validação de informações para serviço de Consulta de Modelo de Venda
''' </summary>
''' <remarks></remarks>
Public Class ConsultarModeloDeVendaRequest
    ''' <summary>
    ''' Required rejects Nothing and, by default, empty or whitespace-only text.
    ''' </summary>
    <Required>
    Public Property obra As String

    ''' <summary>
    ''' A Short is never Nothing, so Required lets zero through.
    ''' </summary>
    <Required>
    Public Property empresa As Short

    <Required>
    Public Property nummodelo_venda As Integer

    ''' <summary>
    ''' Optional; when unset it holds the enum's zero value.
    ''' </summary>
    Public Property eat_inat As EnumStatusAtivoInativoFiltro

    ''' <summary>
    ''' Campo com os nomes dos campos a retornar
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property campos_retornados As String

    ''' <summary>
    ''' Tipo do modelo (0 - Modelo Venda, 1 - Modelo Financiamento)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Required>
    Public Property tipo As Short
End Class
End Namespace
