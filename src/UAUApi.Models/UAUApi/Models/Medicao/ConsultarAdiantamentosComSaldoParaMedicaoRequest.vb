' Holds the company, contract and measurement codes for an advance query, as three Integer
' properties over backing fields with no checks.
Namespace UAUApi.Models.Medicao
    Public Class ConsultarAdiantamentosComSaldoParaMedicaoRequest
        ''' <summary>
        ''' Dim at class level declares these backing fields Private, the same as the Private fields
        ''' in the sibling request classes.
        ''' </summary>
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
        ''' <summary>
        ''' An unset code stays 0, so a request that omits codigo_medicao can't be told apart from
        ''' one that asks for measurement 0.
        ''' </summary>
        Dim _codigo_medicao As Integer
        Public Property codigo_medicao As Integer
            Get
                Return _codigo_medicao
            End Get
            Set(value As Integer)
                _codigo_medicao = value
            End Set
        End Property
    End Class
End Namespace
