' Carries three numeric keys as plain pass-through properties over private fields, with empresa
' typed as Int16 rather than the Int32 used for the other two.
Namespace UAUApi.Models.Medicao
    Public Class ConsultarFornecedoresMedicaoRequest
        ''' <summary>
        ''' empresa is Int16 (-32768 to 32767), and contrato and codigo_medicao are Int32. An
        ''' omitted field binds as 0.
        ''' </summary>
        Private _empresa As Int16
        ''' <summary>
        ''' Assigning an Int32 here needs a narrowing conversion, which in VB throws
        ''' OverflowException for values above 32767 unless integer overflow checks are turned off.
        ''' </summary>
        Public Property empresa() As Int16
            Get
                Return _empresa
            End Get
            Set(ByVal Value As Int16)
                _empresa = Value
            End Set
        End Property

        Private _contrato As Int32
        Public Property contrato() As Int32
            Get
                Return _contrato
            End Get
            Set(ByVal Value As Int32)
                _contrato = Value
            End Set
        End Property

        Private _codigo_medicao As Int32
        Public Property codigo_medicao() As Int32
            Get
                Return _codigo_medicao
            End Get
            Set(ByVal Value As Int32)
                _codigo_medicao = Value
            End Set
        End Property
    End Class
End Namespace
