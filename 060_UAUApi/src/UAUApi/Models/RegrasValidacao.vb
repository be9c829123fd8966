Namespace UAUApi.Models
    ''' <summary>
    ''' Validation messages shared by the request validators, grouped by field kind.
    ''' </summary>
    Public Class RegrasValidacao
        Public Class Campos
            Public Class Codigo
                Public Const PREENCHIMENTO_EMPRESA As String = "O código da empresa deve ser informado."
                Public Const VALOR_EMPRESA As String = "O código da empresa deve ser numérico e maior que zero."
            End Class
        End Class
    End Class
End Namespace
