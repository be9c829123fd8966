''' <summary>
''' Defines the Newtonsoft.Json shape of a record that nests DTOEmpreendimentoOperador entries under
''' Empreendimentos and DTOUsuarioOperador entries under Usuarios. Id and Status are JsonIgnore, so
''' they are set only in code.
''' </summary>
Public Class DTOInadimplenciaOperador
    <Newtonsoft.Json.JsonIgnore>
    Public Property Id As Integer
    <Newtonsoft.Json.JsonIgnore>
    Public Property Status As Byte
    <Newtonsoft.Json.JsonProperty("Integradora")>
    Public Property Integradora As Byte
    <Newtonsoft.Json.JsonProperty("CodAcesso")>
    Public Property CodAcesso As String
    <Newtonsoft.Json.JsonProperty("Operador")>
    Public Property Operador As String
    <Newtonsoft.Json.JsonProperty("Senha")>
    Public Property Senha As String

    <Newtonsoft.Json.JsonProperty("UsrCadastro")>
    Public Property UsrCadastro As String
    <Newtonsoft.Json.JsonProperty("DtCadastro")>
    Public Property DtCadastro As DateTime
    <Newtonsoft.Json.JsonProperty("UsrAlteracao")>
    Public Property UsrAlteracao As String
    <Newtonsoft.Json.JsonProperty("DtAlteracao")>
    Public Property DtAlteracao As Nullable(Of DateTime)

    ''' <summary>
    ''' Nullable, so a JSON null or a missing key leaves it Nothing rather than zero.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("CodEmpVinculada")>
    Public Property CodEmpVinculada As Nullable(Of Long)

    ''' <summary>
    ''' Nothing when absent from the JSON, because no empty list is created here.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("Empreendimentos")>
    Public Property Empreendimentos As List(Of DTOEmpreendimentoOperador)

    <Newtonsoft.Json.JsonProperty("Usuarios")>
    Public Property Usuarios As List(Of DTOUsuarioOperador)

End Class
