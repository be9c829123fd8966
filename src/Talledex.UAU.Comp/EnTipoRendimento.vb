''' <summary>
''' Lists income types as code-and-description pairs for COM callers, each read-only property
''' building a new EnumeradorBase on every read. The codes 11 to 14, 18 and 79 are not contiguous.
''' </summary>
<ComClass()>
Public Class EnTipoRendimento
    Public ReadOnly Property RemuneracaoMensal As EnumeradorBase
        Get
            Return New EnumeradorBase(11, "Remuneração mensal")
        End Get
    End Property

    Public ReadOnly Property DecimoTerceiro As EnumeradorBase
        Get
            ' This label starts with a space, so callers that match or display it get that space
            ' unless they trim it.
            Return New EnumeradorBase(12, " 13º salário")
        End Get
    End Property

    Public ReadOnly Property Ferias As EnumeradorBase
        Get
            Return New EnumeradorBase(13, "Férias")
        End Get
    End Property

    Public ReadOnly Property PLR As EnumeradorBase
        Get
            Return New EnumeradorBase(14, "PLR")
        End Get
    End Property

    Public ReadOnly Property RRA As EnumeradorBase
        Get
            Return New EnumeradorBase(18, "RRA")
        End Get
    End Property

    Public ReadOnly Property IsentoOuNaoTributavel As EnumeradorBase
        Get
            Return New EnumeradorBase(79, "Rendimento isento ou não tributável")
        End Get
    End Property
End Class
