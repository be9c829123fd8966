''' <summary>
''' The name the business components join these entities by: the table the entity reads and
''' writes.
''' </summary>
Partial Public MustInherit Class _Insumos
    Public ReadOnly Property InfoEntityName() As String
        Get
            Return Me.QuerySource
        End Get
    End Property
End Class

Partial Public MustInherit Class _Pedidos
    Public ReadOnly Property InfoEntityName() As String
        Get
            Return Me.QuerySource
        End Get
    End Property
End Class
