' Builds, caches and returns equality join conditions on four ControleComissaoHist columns, and
' looks up joins by alias. Each tear-off property checks the JoinConditions dictionary of _clause
' for its column name and returns the stored condition if one is there. Otherwise it creates an
' Equal condition, registers it with AddJoinCondition and returns it, so later reads get the same
' object. JoinsProxy looks up its inherited list by alias.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.WhereParameter


Partial Public MustInherit Class _ControleComissaoHist
	Inherits UAU.DAL.SqlClientEntity


#Region "JoinClauses"
    Partial Public Class JoinClause


		#Region "TearOff's"
		Partial Public Class TearOffJoinParameter

			#Region "JoinParameter Clause"
			''' <summary>
			''' Reading this property adds the condition to the clause. The key looked up must match
			''' the name given to the constructor, or the cached entry is never found.
			''' </summary>
			Public ReadOnly Property NumParc_ctrc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("NumParc_ctrc") Then
						Return _clause.JoinConditions("NumParc_ctrc")
					Else
						Dim where As JoinCondition = New JoinCondition("NumParc_ctrc", Parameters.NumParc_ctrc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property NumParcGer_ctc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("NumParcGer_ctc") Then
						Return _clause.JoinConditions("NumParcGer_ctc")
					Else
						Dim where As JoinCondition = New JoinCondition("NumParcGer_ctc", Parameters.NumParcGer_ctc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property TipoPar_ctc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("TipoPar_ctc") Then
						Return _clause.JoinConditions("TipoPar_ctc")
					Else
						Dim where As JoinCondition = New JoinCondition("TipoPar_ctc", Parameters.TipoPar_ctc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property StatusEscritura_ctc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("StatusEscritura_ctc") Then
						Return _clause.JoinConditions("StatusEscritura_ctc")
					Else
						Dim where As JoinCondition = New JoinCondition("StatusEscritura_ctc", Parameters.StatusEscritura_ctc, "", WhereParameter.Operand.Equal, False, Nothing, "ControleComissaoHist")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property
			#End Region

		End Class
		#End Region

	End Class

	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					' A new JoinClause wrapper is built around the stored entry on every read, so
					' two reads of the same alias return different wrapper objects.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' An unknown alias returns Nothing instead of throwing, so callers must check
					' the result.
					Return Nothing
				End If
			End Get
		End Property

	End Class
#End Region

End Class
