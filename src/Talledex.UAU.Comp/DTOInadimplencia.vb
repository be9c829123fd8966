''' <summary>
''' Defines the Newtonsoft.Json shape of one record, with nested DTOInadimplenciaEmpresa entries
''' under Empresas and a list of integers under Operadores. Id, Status and DescOcorrencia carry
''' JsonIgnore, so they never reach or come from JSON and must be set in code. Nullable members
''' accept a JSON null. Non-nullable members such as Porta or AplicarBloqueio keep zero when their
''' key is absent, and a JSON null for them raises a serialization error.
''' </summary>
Public Class DTOInadimplencia
    <Newtonsoft.Json.JsonIgnore>
    Public Property Id As Integer
    <Newtonsoft.Json.JsonIgnore>
    Public Property Status As Byte
    <Newtonsoft.Json.JsonProperty("Descricao")>
    Public Property Descricao As String
    <Newtonsoft.Json.JsonProperty("Integradora")>
    Public Property Integradora As Byte
    <Newtonsoft.Json.JsonProperty("Endereco")>
    Public Property Endereco As String
    <Newtonsoft.Json.JsonProperty("Porta")>
    Public Property Porta As Integer
    <Newtonsoft.Json.JsonProperty("Sistema")>
    Public Property Sistema As Nullable(Of Byte)
    <Newtonsoft.Json.JsonProperty("Empresas")>
    Public Property Empresas As List(Of DTOInadimplenciaEmpresa)
    <Newtonsoft.Json.JsonProperty("Operadores")>
    Public Property Operadores As List(Of Integer)

    <Newtonsoft.Json.JsonProperty("TipoComunicado")>
    Public Property TipoComunicado As Nullable(Of Byte)
    <Newtonsoft.Json.JsonProperty("TipoDocumento")>
    Public Property TipoDocumento As Nullable(Of Integer)
    <Newtonsoft.Json.JsonProperty("MotivoBaixa")>
    Public Property MotivoBaixa As Nullable(Of Integer)
    ''' <summary>
    ''' The JSON key is IdOcorrencia, not the property name, so payloads must use IdOcorrencia for
    ''' this value to bind.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty("IdOcorrencia")>
    Public Property Ocorrencia As Nullable(Of Integer)
    <Newtonsoft.Json.JsonProperty("AplicarBloqueio")>
    Public Property AplicarBloqueio As Byte
    <Newtonsoft.Json.JsonProperty("LimiteEnvioRegistro")>
    Public Property LimiteEnvioRegistro As Integer
    <Newtonsoft.Json.JsonProperty("DtInicioContagem")>
    Public Property DtInicioContagem As Date
    <Newtonsoft.Json.JsonProperty("QtdDiasReinicioContagem")>
    Public Property QtdDiasReinicioContagem As Integer

    <Newtonsoft.Json.JsonProperty("UsrCadastro")>
    Public Property UsrCadastro As String
    <Newtonsoft.Json.JsonProperty("DtCadastro")>
    Public Property DtCadastro As DateTime
    <Newtonsoft.Json.JsonProperty("UsrAlteracao")>
    Public Property UsrAlteracao As String
    <Newtonsoft.Json.JsonProperty("DtAlteracao")>
    Public Property DtAlteracao As Nullable(Of DateTime)

    <Newtonsoft.Json.JsonIgnore>
    Public Property DescOcorrencia As String

End Class
