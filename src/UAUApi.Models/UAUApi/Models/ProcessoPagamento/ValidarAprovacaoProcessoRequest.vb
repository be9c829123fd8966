' Mirrors AprovarProcessoRequest's identifying fields and approval status, but types tipo_processo
' as a plain Integer and omits departamento, cargo and justification.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class ValidarAprovacaoProcessoRequest

        Public Property cod_empresa As Integer
        Public Property cod_obra As String
        Public Property numero_processo As String
        Public Property numero_parcela As String
        Public Property tipo_processo As Integer

        Public Property login_usuario As String
        Public Property aprovar_processo As StatusAprovacaoProcesso

    End Class
End Namespace
