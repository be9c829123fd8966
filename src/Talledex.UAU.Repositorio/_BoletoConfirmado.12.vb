' Extends the partial _BoletoConfirmado entity with a join-condition accessor for
' IdUnicoCancelamento_bol and a joins collection indexed by alias. The accessor reuses any
' condition the shared clause already holds under that name before building one.
Imports Talledex.UAU.DAL

Imports System
Imports System.Data.SqlClient

Partial Public MustInherit Class _BoletoConfirmado
    Inherits Talledex.UAU.DAL.SqlClientEntity

    #Region "Where Clause"
        Partial Public Class JoinClause

            Partial Public Class TearOffJoinParameter

Public ReadOnly Property IdUnicoCancelamento_bol() As Talledex.UAU.DAL.JoinCondition
Get
If _clause.JoinConditions.ContainsKey("IdUnicoCancelamento_bol") Then
	Return _clause.JoinConditions("IdUnicoCancelamento_bol")
Else
	' On first access, builds an equality condition against the BoletoConfirmado parameter and
	' registers it on the clause, so later reads return that same condition.
	Dim where As JoinCondition = New JoinCondition("IdUnicoCancelamento_bol", _BoletoConfirmado.Parameters.IdUnicoCancelamento_bol, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "BoletoConfirmado")
	_clause.AddJoinCondition(where)
	Return where
End If
End Get
End Property

            End Class

        End Class

    #End Region	

    #Region "String Properties"

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class JoinsProxy
            Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

            Public Sub New()
            End Sub

            Public Shadows Default ReadOnly Property Item(ByVal JoinedAlias As String) As _BoletoConfirmado.JoinClause
                Get
                ' An unknown alias yields Nothing rather than an error, and each successful lookup
                ' wraps the found join in a new JoinClause.
                If MyBase.Contains(JoinedAlias) Then
                    Return New _BoletoConfirmado.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If	
                End Get
            End Property

        End Class
    #End Region	

End Class
