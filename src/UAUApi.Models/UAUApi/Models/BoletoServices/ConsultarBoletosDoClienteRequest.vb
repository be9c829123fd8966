' Two request shapes for querying a client's boletos. The first marks codPessoa as required. The
' mobile variant uses snake_case names and adds a limit and a where_clausule string. Both carry
' usuario and tipo_usuario.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.BoletoServices
Public Class ConsultarBoletosDoClienteRequest
    <Required()>
    Public Property codPessoa As Integer
    Public Property naoMostraBoletoVencido As Boolean
    Public Property usuario As String
    Public Property tipo_usuario As Integer
End Class

Public Class ConsultarBoletosDoClienteMobRequest
    Public Property cod_pessoa As Integer
    Public Property naomostraboleto_vencido As Boolean
    Public Property usuario As String
    Public Property tipo_usuario As Integer
    Public Property limit As Integer
    Public Property where_clausule As String
End Class
End Namespace
