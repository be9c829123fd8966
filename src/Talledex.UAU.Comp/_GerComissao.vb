''' <summary>
''' Base of GerComissao (GerComissao.6.vb).
''' </summary>
Public Class _GerComissao

End Class
