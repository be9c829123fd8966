' Carries an empresa and a contrato as pass-through properties over private fields, without the
' codigo_medicao key that the other requests here include.
Namespace UAUApi.Models.Medicao
    Public Class VerificarSeContratoAprovadoRequest
        ''' <summary>
        ''' Int16 holds only -32768 to 32767, while contrato is a full Int32.
        ''' </summary>
        Private _empresa As Int16
        ''' <summary>
        ''' Assigning from an Int32 needs a narrowing conversion, which throws OverflowException
        ''' when the value is outside the Int16 range.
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
    End Class
End Namespace
