' Bundles one prospect's data into one object: the Prospect record, a ProspectFis, three addresses
' held in separate properties and five lists of related records. Nothing is computed here.
Imports System.ComponentModel.DataAnnotations
Imports Newtonsoft.Json
Imports UAUApi.Models.Prospect

Namespace UAUApi.Models.Prospect
Public Class ConsultarDadosProspect
    Public Property prospect As Prospect
    Public Property prospectFis As ProspectFis
    ''' <summary>
    ''' No constructor creates these lists, so each starts as Nothing rather than empty. Check for
    ''' Nothing before iterating.
    ''' </summary>
    Public Property prospectInteresses As List(Of ProspectInteresse)
    Public Property prospectTelefones As List(Of ProspectTelefone)
    Public Property prospectInteressesProdutos As List(Of ProspectInteresseProduto)
    Public Property prospectEnderecoPrincipal As ProspectEndereco
    Public Property prospectEnderecoCobranca As ProspectEndereco
    Public Property prospectEnderecoComercial As ProspectEndereco
    Public Property prospectInteressesBairros As List(Of ProspectInteresseBairro)
    Public Property prospectDependente As List(Of ProspectDependente)
    Public Property prospectDocumento As List(Of ProspectDoc)
End Class
End Namespace
