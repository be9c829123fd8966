''' <summary>
''' The tables the business components join ItensListaPrecoReferForn with, by the name Joins.Add and the Joins indexer take:
''' each member is the joined table's name (its QuerySource), which is also the join's alias.
''' </summary>
Partial Public MustInherit Class _ItensListaPrecoReferForn

#Region " Tabelas Relacionadas "

    Public ReadOnly Property ItensListaPrecoReferencia() As String
        Get
            Return "ItensListaPrecoReferencia"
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

    Public ReadOnly Property InsumosGeral() As String
        Get
            Return "InsumosGeral"
        End Get
    End Property

    Public ReadOnly Property insumossgq() As String
        Get
            Return "insumossgq"
        End Get
    End Property

    Public ReadOnly Property CategoriasDeInsumo() As String
        Get
            Return "CategoriasDeInsumo"
        End Get
    End Property

    Public ReadOnly Property ItensListaPrecoReferFornFinal() As String
        Get
            Return "ItensListaPrecoReferFornFinal"
        End Get
    End Property

    Public ReadOnly Property ItensListaPrecoReferForn() As String
        Get
            Return "ItensListaPrecoReferForn"
        End Get
    End Property

#End Region

End Class
