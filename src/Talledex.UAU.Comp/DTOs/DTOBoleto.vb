' Holds a boleto number as a String and a bank as an Integer, exposed to COM through ComClass.
Namespace DTOs

    <ComClass()>
    Public Class DTOBoleto
        ''' <summary>
        ''' Both arguments are Object and are converted implicitly on assignment, so a bank value
        ''' that cannot become an Integer throws here.
        ''' </summary>
        Public Sub New(numBoleto As Object, banco As Object)
            Me._NumBoleto = numBoleto
            Me._Banco = banco
        End Sub

        Private _NumBoleto As String
        Public Property NumBoleto As String
            Get
                Return _NumBoleto
            End Get
            Set(value As String)
                _NumBoleto = value
            End Set

        End Property

        Private _Banco As Integer
        Public Property Banco As Integer
            Get
                Return _Banco
            End Get
            Set(value As Integer)
                _Banco = value
            End Set
        End Property
    End Class

End Namespace
