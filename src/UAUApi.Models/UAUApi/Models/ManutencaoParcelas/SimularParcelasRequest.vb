' Holds six inputs with no arithmetic of its own: three Double amounts, a base date kept as a
' String, and two Integer values.
Namespace UAUApi.Models.ManutencaoParcelas
Public Class SimularParcelasRequest

    Public Property valor_processo As Double
    Public Property valor_acrescimos As Double
    Public Property valor_descontos As Double
    ''' <summary>
    ''' This date is text, so its format is whatever the caller sends.
    ''' </summary>
    Public Property data_base As String
    Public Property qtde_parcelas As Integer
    Public Property ervalo As Integer

End Class
End Namespace
