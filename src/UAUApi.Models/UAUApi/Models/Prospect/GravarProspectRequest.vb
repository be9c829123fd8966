' Request body for saving a prospect, bundling the main record, personal data, interests, phones,
' three addresses, dependents and documents in one object, with flags and a login carried
' alongside.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Prospect
''' <summary>
''' The Validator attribute ties this type to GravarProspectRequestValidation, so FluentValidation's
''' attribute-based factory resolves that validator for it.
''' </summary>
<Validator(GetType(GravarProspectRequestValidation))>
Public Class GravarProspectRequest
    Public Property permitirResponsavelSemEstrutura As Boolean
    Public Property login As String
    Public Property prospect As Models.Prospect.Prospect
    Public Property prospectFis As Models.Prospect.ProspectFis
    Public Property prospectInteresse As Models.Prospect.ProspectInteresse
    Public Property prospectInteresseProdutos As List(Of Models.Prospect.ProspectInteresseProduto)
    Public Property prospectInteresseBairros As List(Of Models.Prospect.ProspectInteresseBairro)
    Public Property prospectTelefones As List(Of Models.Prospect.ProspectTelefone)
    ''' <summary>
    ''' All three addresses share one type; only the property holding an address sets its role.
    ''' </summary>
    Public Property prospectEnderecoPrincipal As Models.Prospect.ProspectEndereco
    Public Property prospectEnderecoCobranca As Models.Prospect.ProspectEndereco
    Public Property prospectEnderecoComercial As Models.Prospect.ProspectEndereco
    ''' <summary>
    ''' The list starts as Nothing, like the other lists, so code reading any of them must handle
    ''' absence as well as an empty list.
    ''' </summary>
    Public Property prospectDependente As List(Of Models.Prospect.ProspectDependente) = Nothing
    Public Property responsavel As String
    Public Property buscouDePessoas As Boolean
    Public Property atualizarPessoas As Boolean
    Public Property mensagemRetorno As String
    Public Property prospectDoc As List(Of Models.Prospect.ProspectDoc)
End Class
End Namespace
