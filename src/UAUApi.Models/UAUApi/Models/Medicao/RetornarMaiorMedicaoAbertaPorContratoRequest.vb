' Holds the company and contract codes for finding a contract's highest open measurement, as two
' Integer properties that start at 0 when unset.
Namespace UAUApi.Models.Medicao
    Public Class RetornarMaiorMedicaoAbertaPorContratoRequest
        Dim _codigo_empresa As Integer
        Public Property codigo_empresa As Integer
            Get
                Return _codigo_empresa
            End Get
            Set(value As Integer)
                _codigo_empresa = value
            End Set
        End Property
        Dim _codigo_contrato As Integer
        Public Property codigo_contrato As Integer
            Get
                Return _codigo_contrato
            End Get
            Set(value As Integer)
                _codigo_contrato = value
            End Set
        End Property
    End Class
End Namespace
