' Carries one set of connection and credential settings, including host Ip and Porta, access code,
' password and requester, plus occurrence and blocking fields. Newtonsoft.Json reads and writes
' it, and each JsonProperty name equals its property name, so the JSON keys are exactly these
' names.
Imports Newtonsoft.Json

Public Class DTOSpcBoaVista

    <JsonProperty("Num_intc")>
    Public Property Num_intc As Integer
    <JsonProperty("IdEmpresa")>
    Public Property IdEmpresa As Long
    <JsonProperty("Empresa")>
    Public Property Empresa As String
    <JsonProperty("Ip")>
    Public Property Ip As String
    <JsonProperty("Porta")>
    Public Property Porta As Integer
    <JsonProperty("Solicitante")>
    Public Property Solicitante As String
    <JsonProperty("CodAcesso")>
    Public Property CodAcesso As String
    <JsonProperty("Senha")>
    Public Property Senha As String
    <JsonProperty("Sistema")>
    Public Property Sistema As Integer
    ''' <summary>
    ''' CodOcorrencia is nullable, so a null or absent JSON value stays Nothing instead of becoming
    ''' 0.
    ''' </summary>
    <JsonProperty("CodOcorrencia")>
    Public Property CodOcorrencia As Integer?
    <JsonProperty("BloqueioEm")>
    Public Property BloqueioEm As Integer
    <JsonProperty("TipoDocumento")>
    Public Property TipoDocumento As String
    <JsonProperty("DescricaoOcorrencia")>
    Public Property DescricaoOcorrencia As String

End Class
