''' <summary>
''' The tables the business components join OfertaTerreno with, by the name Joins.Add and the Joins indexer take:
''' each member is the joined table's name (its QuerySource), which is also the join's alias.
''' </summary>
Partial Public MustInherit Class _OfertaTerreno

#Region " Tabelas Relacionadas "

    Public ReadOnly Property Terreno() As String
        Get
            Return "Terreno"
        End Get
    End Property

    Public ReadOnly Property Pessoas() As String
        Get
            Return "Pessoas"
        End Get
    End Property

#End Region

End Class
