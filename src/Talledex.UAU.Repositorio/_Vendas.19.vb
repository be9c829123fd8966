' Adds join support to the Vendas entity for the Pessoas table. JoinsProxy turns an alias into a
' JoinClause, or Nothing if the alias is unknown. Each TearOffJoinParameter property gets or
' creates the join condition for one Vendas column. It first looks the condition up by column name
' in the clause's JoinConditions, and only builds an Equal condition and registers it when none is
' found.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _Vendas
	Inherits SqlClientEntity

	#Region "Where Clause"
       #Region "JoinsProxy"
       ''' <summary>
       ''' Tables joined to Vendas, by the name Joins.Add and Joins(alias) take: their QuerySource.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)> _
       Public Class JoinClasses
           Public Const Pessoas As String = "Pessoas"
       End Class


       <System.Runtime.InteropServices.ComVisible(False)> _
       Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter


		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
                   ' Testing Contains first makes an unknown alias return Nothing instead of
                   ' reaching the base lookup, so callers must check for Nothing.
                   If MyBase.Contains(JoinedAlias) Then
                       ' Each read builds a new JoinClause wrapper around the stored join.
                       Return New JoinClause(MyBase.Item(JoinedAlias))
                   Else
                       Return Nothing
                   End If
			End Get
		End Property

	End Class

	#End Region	'JoinsProxy
	
	#Region "JoinClause"

       Partial Public Class JoinClause

		Partial Public Class TearOffJoinParameter

			Public ReadOnly Property [NumCsf_ven]() As JoinCondition
				Get	  
                       Dim where As JoinCondition = Nothing
                       ' This key must be the same string as the name given to the JoinCondition
                       ' constructor below, or the lookup misses.
                       If Me._clause.JoinConditions.ContainsKey("NumCsf_ven") Then
                           where = Me._clause.JoinConditions("NumCsf_ven")
                       Else
                           where = New JoinCondition("NumCsf_ven", Parameters.NumCsf_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
                           Me._clause.AddJoinCondition(where)
                       End If

                       Return where
				End Get
			End Property

			''' <summary>
			''' Same get-or-create steps as NumCsf_ven, keyed by UtilizarDescUltimaParc_ven.
			''' </summary>
			Public ReadOnly Property [UtilizarDescUltimaParc_ven]() As JoinCondition
				Get	  
                       Dim where As JoinCondition = Nothing
                       If Me._clause.JoinConditions.ContainsKey("UtilizarDescUltimaParc_ven") Then
                           where = Me._clause.JoinConditions("UtilizarDescUltimaParc_ven")
                       Else
                           where = New JoinCondition("UtilizarDescUltimaParc_ven", Parameters.UtilizarDescUltimaParc_ven, "", WhereParameter.Operand.Equal, False, Nothing, "Vendas")
                           Me._clause.AddJoinCondition(where)
                       End If

                       Return where
				End Get
			End Property

		End Class

	End Class

	#End Region	'JoinClause
	#End Region	' Where Clause
	
End Class
