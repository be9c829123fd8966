' Wraps a query's join list so that looking up a joined alias returns a JoinClause built around
' the stored entry; the entity's Joins property registers one such list with its query.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ConfigCadObrigatorio
    Inherits Talledex.UAU.DAL.SqlClientEntity
    <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class JoinsProxy
        Inherits ListJoinsParameter
        
        Public Sub New()
        End Sub

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An alias that is not in the list yields Nothing instead of reaching the base
                ' indexer.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else    
                    Return Nothing
                End If
            End Get
        End Property

 End Class
End Class
