''' <summary>
''' Walks a copy of the given DescontoMes list as a forward-only cursor: index starts at 0, Valor
''' and Evento read the current item, MoveNext advances, and EOF turns True once index passes the
''' last item, so read only while EOF is False.
''' </summary>
Public Class ItensDescontoPlanoSaude

    Private _itens() As CalculoPlanoSaude.DescontoMes
    Private index As Integer

    Sub New(itens As List(Of CalculoPlanoSaude.DescontoMes))
        _itens = itens.ToArray
        Me.index = 0
    End Sub

    Public ReadOnly Property Valor As Decimal
        Get
            Return _itens(index).Valor
        End Get
    End Property

    Public ReadOnly Property Evento As Integer
        Get
            Return _itens(index).Evento
        End Get
    End Property
    
    Public ReadOnly Property EOF As Boolean
        Get
            Return IsNothing(_itens) OrElse _itens.Count < index + 1
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return _itens.Count
        End Get
    End Property

    Public Sub MoveNext()
        index += 1
    End Sub

End Class
