''' <summary>
''' The tables the business components join LegislacaoTerreno with, by the name Joins.Add and the Joins indexer take:
''' each member is the joined table's name (its QuerySource), which is also the join's alias.
''' </summary>
Partial Public MustInherit Class _LegislacaoTerreno

#Region " Tabelas Relacionadas "

    Public ReadOnly Property Legislacao() As String
        Get
            Return "Legislacao"
        End Get
    End Property

#End Region

End Class
