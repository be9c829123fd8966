''' <summary>
''' Defines a Newtonsoft.Json shape whose keys match the property names. Ocorrencia and
''' AplicarBloqueio are strings here, unlike the Integer? and Byte members of the same names in
''' DTOInadimplencia, so copying between them needs conversion.
''' </summary>
Public Class DTOSerasa
    <Newtonsoft.Json.JsonProperty("IdEmpresa")>
    Public Property IdEmpresa As Integer
    <Newtonsoft.Json.JsonProperty("DescricaoEmpresa")>
    Public Property DescricaoEmpresa As String
    <Newtonsoft.Json.JsonProperty("TipoComunicado")>
    Public Property TipoComunicado As Nullable(Of Integer)
    <Newtonsoft.Json.JsonProperty("Natureza")>
    Public Property Natureza As Nullable(Of Integer)
    <Newtonsoft.Json.JsonProperty("Ocorrencia")>
    Public Property Ocorrencia As String
    <Newtonsoft.Json.JsonProperty("AplicarBloqueio")>
    Public Property AplicarBloqueio As String
    <Newtonsoft.Json.JsonProperty("MotivoBaixa")>
    Public Property MotivoBaixa As Nullable(Of Integer)
End Class
