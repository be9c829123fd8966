''' <summary>
''' Entry in DTOInadimplencia.Empresas: a Long Id with its UsrCadastro and DtCadastro, bound by
''' Newtonsoft.Json.
''' </summary>
Public Class DTOInadimplenciaEmpresa
    <Newtonsoft.Json.JsonProperty("Id")>
    Public Property Id As Long
    <Newtonsoft.Json.JsonProperty("UsrCadastro")>
    Public Property UsrCadastro As String
    <Newtonsoft.Json.JsonProperty("DtCadastro")>
    Public Property DtCadastro As DateTime
End Class
