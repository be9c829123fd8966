''' <summary>
''' Entry in DTOInadimplenciaOperador.Usuarios: a Login with UsrCadastro and DtCadastro, bound by
''' Newtonsoft.Json.
''' </summary>
Public Class DTOUsuarioOperador
    <Newtonsoft.Json.JsonProperty("Login")>
    Public Property Login As String
    <Newtonsoft.Json.JsonProperty("UsrCadastro")>
    Public Property UsrCadastro As String
    <Newtonsoft.Json.JsonProperty("DtCadastro")>
    Public Property DtCadastro As DateTime

End Class
