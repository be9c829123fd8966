Namespace Gerenciadores
    Partial Public Class GerRecebidasPontuacaoDesconto
        Implements IDisposable

    End Class
End Namespace
