' Single-field request holding usuario_logado as text; when omitted it stays Nothing.
Namespace UAUApi.Models.Espelho
    Public Class ConsultarEspelhosVendaRequest
        Public Property usuario_logado As String
    End Class
End Namespace
