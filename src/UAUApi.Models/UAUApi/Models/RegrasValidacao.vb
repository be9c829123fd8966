Namespace UAUApi.Models
    ''' <summary>
    ''' Validation messages and patterns shared by the request validators, grouped by field kind.
    ''' </summary>
    Public Class RegrasValidacao
        Public Class Campos
            Public Class Codigo
                Public Const PREENCHIMENTO_EMPRESA As String = "O código da empresa deve ser informado."
                Public Const VALOR_EMPRESA As String = "O código da empresa deve ser numérico e maior que zero."
            End Class
        End Class

        Public Class Padroes
            ''' <summary>Digits only, with at least one digit other than 0, e.g. a CNPJ or CPF.</summary>
            Public Const NUMERICO_MAIOR_QUE_ZERO As String = "^[0-9]*[1-9][0-9]*$"
        End Class
    End Class
End Namespace
