Namespace ImportaDados

    ''' <summary>
    ''' Result of validating or recording a payment process integration document: when it ran,
    ''' whether it succeeded and the messages gathered, one per line.
    ''' </summary>
    Public Class LogProcPagamentoXSD

        Public Property data_importacao As Date
        Public Property sucesso As Boolean
        Public Property mensagem As String = ""

        Public Sub AddMensagem(texto As String)
            mensagem &= If(String.IsNullOrEmpty(mensagem), "", vbNewLine) & texto
        End Sub

    End Class

End Namespace
