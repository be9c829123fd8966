' Groups a Short Empresa with Obra and Venda strings into one value-type structure.
Namespace Gerenciadores

Partial Public Class GerRecebidasPontuacaoDesconto

    Public Structure ChaveDaVenda
        Public Empresa As Short
        Public Obra As String
        Public Venda As String
    End Structure

End Class

End Namespace
