' Holds the empresa, obra and sale keys plus ini_lancamento and fim_lancamento dates for an
' earnings query.
Namespace UAUApi.Models.Shopping
Public Class ConsultarRendimentoLojistaRequest

    Public Property cod_empresa As Integer
    Public Property cod_obra As String
    Public Property num_venda As Integer
    Public Property ini_lancamento As Date
    Public Property fim_lancamento As Date

End Class
End Namespace
