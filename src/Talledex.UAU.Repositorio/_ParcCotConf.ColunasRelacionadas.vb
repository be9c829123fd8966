''' <summary>
''' Columns the business components read in ParcCotConf's queries under the name they have in a joined
''' table or in the query's own alias.
''' </summary>
Partial Public MustInherit Class _ParcCotConf

    Partial Public Class ColumnNames
        Public Const ObsPgto_cfc As String = _ComentFornCot.ColumnNames.ObsPgto_cfc
        Public Const ObsEntrega_cfc As String = _ComentFornCot.ColumnNames.ObsEntrega_cfc
    End Class

End Class
