' Carries three Integer keys in the same shape as the discount query request, each property
' storing and returning its own private field unchanged.
Namespace UAUApi.Models.Medicao
    ''' <summary>
    ''' The Integer keys accept 0 and negatives at binding, and nothing in this class limits them.
    ''' </summary>
    Public Class RetornarIdProximoDescMedicaoRequest
        ''' <summary>
        ''' Nothing else in the class touches these Private fields, so each getter returns exactly
        ''' the value last set, or 0 if it was never set.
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
