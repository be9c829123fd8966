' One message entry used by the Alertas, Erros and Erro lists, with message, code, description and
' complement text.
Namespace NFSe.Modelos.Nacional.Models
    Class MensagemItem
        Public Property Mensagem As String
        Public Property Codigo As String
        Public Property Descricao As String
        Public Property Complemento As String
    End Class
End Namespace
