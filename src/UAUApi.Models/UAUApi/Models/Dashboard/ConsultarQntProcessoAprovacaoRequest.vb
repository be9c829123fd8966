' Carries three string values, each of which is Nothing when omitted, for one dashboard query.
Namespace UAUApi.Models.Dashboard
Public Class ConsultarQntProcessoAprovacaoRequest
    Public Property loginUsuario() As String
    Public Property codigoDepartamento() As String
    Public Property codigoCargo() As String
End Class
End Namespace
