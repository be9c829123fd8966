' Holds the company, contract and measurement codes for a check on existing approvals, as three
' Integer properties over backing fields.
Namespace UAUApi.Models.Medicao
    Public Class MedicaoPossuiAprovacoesRequest
        ''' <summary>
        ''' Unset codes stay 0, so an omitted code reads the same as an explicit 0.
        ''' </summary>
        Private _codigo_empresa As Integer
        Public Property codigo_empresa As Integer
            Get
                Return _codigo_empresa
            End Get
            Set(value As Integer)
                _codigo_empresa = value
            End Set
        End Property
        Private _codigo_contrato As Integer
        Public Property codigo_contrato As Integer
            Get
                Return _codigo_contrato
            End Get
            Set(value As Integer)
                _codigo_contrato = value
            End Set
        End Property
        Private _codigo_medicao As Integer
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
