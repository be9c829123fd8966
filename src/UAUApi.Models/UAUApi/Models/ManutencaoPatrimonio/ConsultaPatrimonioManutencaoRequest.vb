' Holds an Integer company code plus two String values; unset strings stay Nothing.
Namespace UAUApi.Models.ManutencaoPatrimonio
Public Class ConsultaPatrimonioManutencaoRequest

    Public Property codigo_empresa As Integer
    Public Property codigo_obra As String
    Public Property descricao_patrimonio As String

End Class
End Namespace
