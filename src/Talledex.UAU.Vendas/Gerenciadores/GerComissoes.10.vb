Option Strict On

Namespace Gerenciadores
    Partial Public Class GerComissoes
    End Class
End Namespace
