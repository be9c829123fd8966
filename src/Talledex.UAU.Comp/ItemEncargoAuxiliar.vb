''' <summary>
''' Plain in-assembly holder for one item, with an integer Num_TEObra and three Double values:
''' ValorOrinignal, ValorNovo and Percentual. The setters store values exactly as given. Any
''' relation between the original value, the new value and the percentage is therefore up to the
''' code that fills the object.
''' </summary>
Friend Class ItemEncargoAuxiliar

#Region " Membros Privados "
    Private _Num_TEObra As Integer
    Private _ValorOrinignal As Double
    Private _ValorNovo As Double
    Private _Percentual As Double
#End Region

#Region " Propriedades Publicas "
    Public Property Num_TEObra() As Integer
        Get
            Return _Num_TEObra
        End Get
        Set(ByVal value As Integer)
            _Num_TEObra = value
        End Set
    End Property

    Public Property ValorOrinignal() As Double
        Get
            Return _ValorOrinignal
        End Get
        Set(ByVal value As Double)
            _ValorOrinignal = value
        End Set
    End Property

    Public Property ValorNovo() As Double
        Get
            Return _ValorNovo
        End Get
        Set(ByVal value As Double)
            _ValorNovo = value
        End Set
    End Property

    Public Property Percentual() As Double
        Get
            Return _Percentual
        End Get
        Set(ByVal value As Double)
            _Percentual = value
        End Set
    End Property

#End Region

End Class
