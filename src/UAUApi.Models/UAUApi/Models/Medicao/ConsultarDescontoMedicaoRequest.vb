' Holds three Integer keys for one request; each property only reads or writes its own backing
' field, with no checks, conversion or links between the keys.
Namespace UAUApi.Models.Medicao
    ''' <summary>
    ''' codigo_empresa, codigo_contrato and codigo_medicao default to 0 when absent, and nothing
    ''' here rejects 0 or negatives.
    ''' </summary>
    Public Class ConsultarDescontoMedicaoRequest
        ''' <summary>
        ''' Dim at class level makes this field Private, so the property below is the only way to
        ''' reach it from outside the class.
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
        ''' Follows the same pass-through pattern as the two keys above.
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
