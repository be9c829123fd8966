' Element type of the BoletosGerados array in ParcelasBoletoRetorno, with six settable properties
' and no logic.
Namespace UAUApi.Models.Venda
Public Class BoletoGerado

    Public Property Gerou As Boolean
    Public Property Banco As String
    Public Property SeuNumero As String
    Public Property NossoNumero As String
    Public Property ImprimirBoleto As Boolean
    Public Property StatusCarteira As String

End Class
End Namespace
