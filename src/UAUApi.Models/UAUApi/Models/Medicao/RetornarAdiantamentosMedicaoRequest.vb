' Holds the company, contract and measurement codes for a lookup of a measurement's advances, as
' three Integer properties over backing fields.
Namespace UAUApi.Models.Medicao
    Public Class RetornarAdiantamentosMedicaoRequest
        ''' <summary>
        ''' Dim at class level makes these fields Private. Each one starts at 0, so an omitted code
        ''' reads as 0.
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
