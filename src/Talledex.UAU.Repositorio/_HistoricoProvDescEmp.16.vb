' Adds join-building helpers to the partial class. Each property of the nested
' TearOffJoinParameter returns one JoinCondition per column and keeps it in the JoinConditions
' collection of the enclosing clause, creating it on first access. JoinsProxy looks up a joined
' alias in its base list and wraps the match in a new JoinClause, or returns Nothing when the
' alias is absent.
Partial Public MustInherit Class _HistoricoProvDescEmp
	Inherits Talledex.UAU.DAL.SqlClientEntity

		#Region "Where Clause"
    Partial Public Class JoinClause

        Partial Public Class TearOffJoinParameter

			#Region "JoinParameter Members"

			''' <summary>
			''' Get-or-create: the first read builds the condition and registers it through
			''' AddJoinCondition. Later reads return that same instance from JoinConditions, so
			''' settings made on it carry over between reads.
			''' </summary>
			Public ReadOnly Property DataTermino_PDEmp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					' The lookup key is the same string passed as the condition's first
					' constructor argument; every property below keeps the two identical.
					If Me._clause.JoinConditions.ContainsKey("DataTermino_PDEmp") Then
						condition = Me._clause.JoinConditions("DataTermino_PDEmp")
					Else
						' A new condition uses the matching entry of
						' _HistoricoProvDescEmp.Parameters, the Equal operand and the table name
						' "HistoricoProvDescEmp". Callers change its comparison through the
						' returned object rather than here.
						condition = New Talledex.UAU.DAL.JoinCondition("DataTermino_PDEmp", _HistoricoProvDescEmp.Parameters.DataTermino_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			''' <summary>
			''' Same get-or-create pattern as DataTermino_PDEmp, keyed "Acao_PDEmp".
			''' </summary>
			Public ReadOnly Property Acao_PDEmp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Acao_PDEmp") Then
						condition = Me._clause.JoinConditions("Acao_PDEmp")
					Else
						condition = New Talledex.UAU.DAL.JoinCondition("Acao_PDEmp", _HistoricoProvDescEmp.Parameters.Acao_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			''' <summary>
			''' Same pattern, keyed "CodEvento_PDEmp". Reading it twice adds only one condition to
			''' the clause.
			''' </summary>
			Public ReadOnly Property CodEvento_PDEmp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodEvento_PDEmp") Then
						condition = Me._clause.JoinConditions("CodEvento_PDEmp")
					Else
						condition = New Talledex.UAU.DAL.JoinCondition("CodEvento_PDEmp", _HistoricoProvDescEmp.Parameters.CodEvento_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			''' <summary>
			''' Same pattern, keyed "Alocacao_PDEmp".
			''' </summary>
			Public ReadOnly Property Alocacao_PDEmp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Alocacao_PDEmp") Then
						condition = Me._clause.JoinConditions("Alocacao_PDEmp")
					Else
						condition = New Talledex.UAU.DAL.JoinCondition("Alocacao_PDEmp", _HistoricoProvDescEmp.Parameters.Alocacao_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			''' <summary>
			''' Same pattern, keyed "AlocacaoDiasTrabDesc_PDEmp".
			''' </summary>
			Public ReadOnly Property AlocacaoDiasTrabDesc_PDEmp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("AlocacaoDiasTrabDesc_PDEmp") Then
						condition = Me._clause.JoinConditions("AlocacaoDiasTrabDesc_PDEmp")
					Else
						condition = New Talledex.UAU.DAL.JoinCondition("AlocacaoDiasTrabDesc_PDEmp", _HistoricoProvDescEmp.Parameters.AlocacaoDiasTrabDesc_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			''' <summary>
			''' Same pattern, keyed "TipoHistorico_PDEmp".
			''' </summary>
			Public ReadOnly Property TipoHistorico_PDEmp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("TipoHistorico_PDEmp") Then
						condition = Me._clause.JoinConditions("TipoHistorico_PDEmp")
					Else
						condition = New Talledex.UAU.DAL.JoinCondition("TipoHistorico_PDEmp", _HistoricoProvDescEmp.Parameters.TipoHistorico_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			''' <summary>
			''' Same pattern, keyed "IncImp_PDEmp".
			''' </summary>
			Public ReadOnly Property IncImp_PDEmp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condition As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("IncImp_PDEmp") Then
						condition = Me._clause.JoinConditions("IncImp_PDEmp")
					Else
						condition = New Talledex.UAU.DAL.JoinCondition("IncImp_PDEmp", _HistoricoProvDescEmp.Parameters.IncImp_PDEmp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescEmp")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property


			#End Region

		End Class

	End Class

	''' <summary>
	''' Keeps this proxy type out of COM type libraries.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

			''' <summary>
			''' As the Default property, it lets callers write proxy("alias") to reach a join by the
			''' alias it was registered under.
			''' </summary>
			Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As _HistoricoProvDescEmp.JoinClause

				Get
					Dim clause As _HistoricoProvDescEmp.JoinClause
					' Returning Nothing for an unknown alias means callers must test the result
					' before using it.
					If MyBase.Contains(JoinedAlias) Then
						' Each successful read builds a fresh JoinClause wrapper around the stored
						' base entry. Two reads of one alias therefore give distinct wrapper
						' objects over the same entry.
						clause = New _HistoricoProvDescEmp.JoinClause(MyBase.Item(JoinedAlias))
					else
						clause = Nothing
					End If
					Return clause
				End Get
			End Property

	End Class

		#End Region

End Class
