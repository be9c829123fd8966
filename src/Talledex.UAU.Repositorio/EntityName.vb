''' <summary>
''' The name the business components join these entities by (X.EntityName): the table the entity
''' reads and writes.
''' </summary>
Partial Public MustInherit Class _ItensCot_temp
    Public ReadOnly Property EntityName() As String
        Get
            Return Me.QuerySource
        End Get
    End Property
End Class

Partial Public MustInherit Class _ItensCotServ_temp
    Public ReadOnly Property EntityName() As String
        Get
            Return Me.QuerySource
        End Get
    End Property
End Class
