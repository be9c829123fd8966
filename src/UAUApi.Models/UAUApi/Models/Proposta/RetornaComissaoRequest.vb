' Carries the company, obra, seller, hierarchy and commission codes, with the amounts, products
' and generated installments needed to return a commission.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes
Imports Newtonsoft.Json
Imports UAUApi.Models.Proposta.Validation
Imports UAU.ChavePix.AppServices.ViewModels.Validation
Imports UAUApi.Services.ModeloVenda
Imports UAU.ContratosVendas.AppServices.Models.Validation
Imports UAU.Cobranca.Services

Namespace UAUApi.Models.Proposta

''' <summary>
''' RetornaComissaoRequestValidation is the FluentValidation validator tied to this type.
''' </summary>
<Validator(GetType(RetornaComissaoRequestValidation))>
Public Class RetornaComissaoRequest
    <Required>
    Public Property codigoEmpresa As Integer
    <Required>
    Public Property codigoObra As String
    <Required>
    Public Property codigoVendedor As Integer
    <Required>
    Public Property codigoHierarquia As Integer
    <Required>
    Public Property codigoComissao As Integer
    ''' <summary>
    ''' The two Double amounts default to 0 when omitted, while the nullable short- and long-term
    ''' values stay Nothing.
    ''' </summary>
    Public Property valorTotalComissao As Double
    Public Property valorComissaoDireta As Double
    Public Property valorCurtoPrazoProposta As Double?
    Public Property valorLongoPrazoProposta As Double?
    Public Property produtos As List(Of itensProposta)
    <Required>
    Public Property parcelas As List(Of ParcelaGeradasDeducao)

End Class
End Namespace
