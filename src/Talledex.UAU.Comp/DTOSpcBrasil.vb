' Carries one set of settings as JSON through Newtonsoft.Json, with keys equal to the property
' names. The settings include a URL, operator and password, a numeric TipoDocumento and a
' MotivoBaixa, plus the occurrence and blocking fields.
Imports Newtonsoft.Json


Public Class DTOSpcBrasil
    <JsonProperty("Num_intc")>
    Public Property Num_intc As Integer
    <JsonProperty("IdEmpresa")>
    Public Property IdEmpresa As Integer
    <JsonProperty("URL")>
    Public Property URL As String
    <JsonProperty("Operador")>
    Public Property Operador As String
    <JsonProperty("Senha")>
    Public Property Senha As String
    <JsonProperty("TipoDocumento")>
    Public Property TipoDocumento As Integer
    <JsonProperty("MotivoBaixa")>
    Public Property MotivoBaixa As String
    ''' <summary>
    ''' A null or absent value stays Nothing rather than 0.
    ''' </summary>
    <JsonProperty("CodOcorrencia")>
    Public Property CodOcorrencia As Integer?
    <JsonProperty("DescricaoOcorrencia")>
    Public Property DescricaoOcorrencia As String

    <JsonProperty("BloqueioEm")>
    Public Property BloqueioEm As Integer
End Class
