''' <summary>
''' The tables the business components join ListaPrecoReferencia with, by the name Joins.Add and the Joins indexer take:
''' each member is the joined table's name (its QuerySource), which is also the join's alias.
''' </summary>
Partial Public MustInherit Class _ListaPrecoReferencia

#Region " Tabelas Relacionadas "

    Public ReadOnly Property Composicoes() As String
        Get
            Return "Composicoes"
        End Get
    End Property

    Public ReadOnly Property ListaPrecoReferForn() As String
        Get
            Return "ListaPrecoReferForn"
        End Get
    End Property

    Public ReadOnly Property Pessoas() As String
        Get
            Return "Pessoas"
        End Get
    End Property

#End Region

End Class
