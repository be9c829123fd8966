Imports Newtonsoft.Json
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.PedidoCompra

''' <summary>
''' Only numeroItemContrato lacks Required. On produtoPl, contratoPl and quantidadeVinculo, Required
''' never fails, because an omitted number deserializes to 0. mesPl is a String here but a Date in
''' VinculoSi.
''' </summary>
<Validator(GetType(DadosVinculoItemPedidoCompraValidation))>
Public Class DadosVinculoItemPedidoCompra

    ''' <summary>
    ''' produtoPl 
    ''' </summary>
    <Required()>
    Public Property produtoPl As Integer

    ''' <summary>
    ''' contratoPl 
    ''' </summary>
    <Required()>
    Public Property contratoPl As Integer

    ''' <summary>
    ''' itemPl 
    ''' </summary>
    <Required()>
    Public Property itemPl As String

    ''' <summary>
    ''' servicoPl 
    ''' </summary>
    <Required()>
    Public Property servicoPl As String

    ''' <summary>
    ''' mesPl 
    ''' </summary>
    <Required()>
    Public Property mesPl As String

    ''' <summary>
    ''' codigoInsumoPl 
    ''' </summary>
    <Required()>
    Public Property codigoInsumoPl As String

    ''' <summary>
    ''' quantidadeVinculo 
    ''' </summary>
    <Required()>
    Public Property quantidadeVinculo As Double

    ''' <summary>
    ''' numeroItemContrato 
    ''' </summary>
    Public Property numeroItemContrato As Integer

End Class
End Namespace
