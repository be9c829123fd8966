Namespace Gerenciadores

    Partial Public Class GerGestaoFinImob

        ''' <summary>
        ''' CShort throws on a non-numeric company code before any lookup runs.
        ''' </summary>
        Public Function BuscarTodosTiposDeParcelasDeFinanciamentoConfiguradas(empresa As String, obra As String) As String
            Dim venda As New GerVenda
            Return venda.BuscarTodosTiposDeParcelasDeFinanciamentoConfiguradas(CShort(empresa), obra)
        End Function

    End Class

End Namespace
