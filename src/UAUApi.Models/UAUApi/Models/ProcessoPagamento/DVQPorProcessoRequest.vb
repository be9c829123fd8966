' Input for looking up DVQs of several payment processes at once.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ProcessoPagamento
    Public Class DVQPorProcessoRequest
        Public Property login_usuario As String
        Public Property cod_empresa As Integer
        Public Property cod_obra As String
        ''' <summary>
        ''' There is no initializer, so the list is Nothing when the caller omits it.
        ''' </summary>
        Public Property numero_processo As List(Of Integer)
    End Class
End Namespace
