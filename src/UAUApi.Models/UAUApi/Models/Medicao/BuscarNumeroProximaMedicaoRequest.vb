' Holds the company and contract codes for a next-number lookup, as two Integer properties over
' backing fields with no checks.
Namespace UAUApi.Models.Medicao
    Public Class BuscarNumeroProximaMedicaoRequest
        ''' <summary>
        ''' An unset code stays 0, so a request that never sets codigo_contrato can't be told apart
        ''' from one that asks for contract 0.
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
    End Class
End Namespace
