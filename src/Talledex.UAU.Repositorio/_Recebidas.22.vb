' Gives lazily created, reused join conditions for the NumMdrPreferencial_rec column, and an
' indexer that wraps a named join entry in a JoinClause. Repeated reads of the property return the
' same condition object, because it is stored in the clause's JoinConditions.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _Recebidas
	Inherits SqlClientEntity

	#Region "Where Clause"
		Partial Public Class JoinClause

			Partial Public Class TearOffJoinParameter
		
				Public ReadOnly Property NumMdrPreferencial_rec() As JoinCondition
					Get
						Dim e As JoinCondition
						' The column name is the key, so the condition is created and added only
						' once per clause.
						If _clause.JoinConditions.ContainsKey("NumMdrPreferencial_rec") Then
							e = _clause.JoinConditions("NumMdrPreferencial_rec")
						Else
							' A new condition defaults to an Equal comparison against the
							' Recebidas table.
							e = New JoinCondition("NumMdrPreferencial_rec", Parameters.NumMdrPreferencial_rec, "", WhereParameter.Operand.Equal, False, Nothing, "Recebidas")
							_clause.AddJoinCondition(e)
						End If
						Return e
					End Get
				End Property
				
			End Class

		End Class
	#End Region	
	
	#Region "WhereParameter TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
	
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get	
				Dim e As JoinClause
				' An alias that is not in the list returns Nothing, so callers must check the
				' result before using it.
				If MyBase.Contains(JoinedAlias) Then
					e = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					e = Nothing
				End If
				Return e
			End Get
		End Property
	
	End Class
	#End Region	

End Class
