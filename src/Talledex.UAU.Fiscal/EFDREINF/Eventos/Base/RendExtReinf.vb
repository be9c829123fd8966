' Holds one integer, given to the only constructor and read or replaced through NumeroRendimento;
' the type has no other state.
Namespace EFDREINF.Eventos.Base
    Public Class RendExtReinf
        Private _numRend As Integer
        Public Sub New(ByVal numRend As Integer)
            _numRend = numRend
        End Sub
        Public Property NumeroRendimento As Integer
            Get
                Return _numRend
            End Get
            Set(ByVal value As Integer)
                _numRend = value
            End Set
        End Property

    End Class
End Namespace
