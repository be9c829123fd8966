''' <summary>
''' The tables the business components join ItensListaPrecoReferencia with, by the name Joins.Add and the Joins indexer take:
''' each member is the joined table's name (its QuerySource), which is also the join's alias.
''' </summary>
Partial Public MustInherit Class _ItensListaPrecoReferencia

#Region " Tabelas Relacionadas "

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

    Public ReadOnly Property UnidInsumoGeral() As String
        Get
            Return "UnidInsumoGeral"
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

    Public ReadOnly Property ListaPrecoReferencia() As String
        Get
            Return "ListaPrecoReferencia"
        End Get
    End Property

    Public ReadOnly Property PrecoMeta() As String
        Get
            Return "PrecoMeta"
        End Get
    End Property

#End Region

End Class
