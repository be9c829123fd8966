' Extends the join-clause tear-off of _ApuracaoIRPJCSLL with one read-only property per parameter,
' each returning an equality JoinCondition, and adds a proxy that looks up join clauses by alias.
' Each getter checks _clause.JoinConditions for its own key. On the first read it builds a
' condition and registers it through AddJoinCondition, and on later reads it returns the stored
' one, so every read shares one object per key. JoinsProxy wraps an entry from its base list in a
' new JoinClause each time it is indexed.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ApuracaoIRPJCSLL
	Inherits SqlClientEntity

	
	#Region "Where Clause"
	    Partial Public Class JoinClause

   		#Region "TearOff's"
		Partial Public class TearOffJoinParameter

			''' <summary>
			''' Reading this property has a side effect: the first read registers an equality
			''' condition on the shared clause, so just touching it adds a join on this value. Later
			''' reads hand back that same instance so callers can go on configuring it.
			''' </summary>
			Public ReadOnly Property ValCreditoPeriodoIRPJ_aic() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					' The key literal here must match the one used in the indexer below. If the
					' two differ, the lookup misses and a fresh condition is built on every read.
					If Not _clause.JoinConditions.ContainsKey("ValCreditoPeriodoIRPJ_aic") Then
						' The condition is built with the Equal operand, the matching Parameters
						' member, False, Nothing and the string ApuracaoIRPJCSLL. Its name equals
						' the dictionary key, so later lookups can find it.
						where = New Talledex.UAU.DAL.JoinCondition("ValCreditoPeriodoIRPJ_aic", Parameters.ValCreditoPeriodoIRPJ_aic, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
						Me._clause.AddJoinCondition(where)
					Else
						' Reuses the condition an earlier read created, so changes made through
						' one read remain visible through the next.
						where = _clause.JoinConditions("ValCreditoPeriodoIRPJ_aic")
					End If

					return where

				End Get
			End Property

			''' <summary>
			''' Same create-or-reuse pattern as above, keyed by ValCreditoPeriodoCSLL_aic. Every
			''' property in this class differs only in this key and its Parameters member.
			''' </summary>
			Public ReadOnly Property ValCreditoPeriodoCSLL_aic() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("ValCreditoPeriodoCSLL_aic") Then
						where = New Talledex.UAU.DAL.JoinCondition("ValCreditoPeriodoCSLL_aic", Parameters.ValCreditoPeriodoCSLL_aic, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
						Me._clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions("ValCreditoPeriodoCSLL_aic")
					End If

					return where

				End Get
			End Property

			''' <summary>
			''' Follows the shared pattern for CapIRRFRetido_aic. A new property must repeat the key
			''' in all three places to behave the same way.
			''' </summary>
			Public ReadOnly Property CapIRRFRetido_aic() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("CapIRRFRetido_aic") Then
						where = New Talledex.UAU.DAL.JoinCondition("CapIRRFRetido_aic", Parameters.CapIRRFRetido_aic, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
						Me._clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions("CapIRRFRetido_aic")
					End If

					return where

				End Get
			End Property

			Public ReadOnly Property CapIRPJTotal_aic() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("CapIRPJTotal_aic") Then
						where = New Talledex.UAU.DAL.JoinCondition("CapIRPJTotal_aic", Parameters.CapIRPJTotal_aic, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
						Me._clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions("CapIRPJTotal_aic")
					End If

					return where

				End Get
			End Property

			Public ReadOnly Property CapIRPJCredito_aic() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("CapIRPJCredito_aic") Then
						where = New Talledex.UAU.DAL.JoinCondition("CapIRPJCredito_aic", Parameters.CapIRPJCredito_aic, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
						Me._clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions("CapIRPJCredito_aic")
					End If

					return where

				End Get
			End Property

			Public ReadOnly Property CapCSLLRetida_aic() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("CapCSLLRetida_aic") Then
						where = New Talledex.UAU.DAL.JoinCondition("CapCSLLRetida_aic", Parameters.CapCSLLRetida_aic, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
						Me._clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions("CapCSLLRetida_aic")
					End If

					return where

				End Get
			End Property

			Public ReadOnly Property CapCSLLTotal_aic() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("CapCSLLTotal_aic") Then
						where = New Talledex.UAU.DAL.JoinCondition("CapCSLLTotal_aic", Parameters.CapCSLLTotal_aic, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
						Me._clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions("CapCSLLTotal_aic")
					End If

					return where

				End Get
			End Property

			''' <summary>
			''' Last property of the tear-off, built on the same lazy pattern for
			''' CapCSLLCredito_aic.
			''' </summary>
			Public ReadOnly Property CapCSLLCredito_aic() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("CapCSLLCredito_aic") Then
						where = New Talledex.UAU.DAL.JoinCondition("CapCSLLCredito_aic", Parameters.CapCSLLCredito_aic, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLL")
						Me._clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions("CapCSLLCredito_aic")
					End If

					return where

				End Get
			End Property


		End Class
		#End Region	

	End Class


	''' <summary>
	''' Keeps this proxy type hidden from COM clients.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy     
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Takes no arguments; the alias entries come from the base list itself.
		''' </summary>
		Public Sub New()
		End Sub

		#Region "Joins Proxy"

		''' <summary>
		''' Gets the specified Join Clause supplied.
		''' </summary>
		''' <value></value>
		''' <param name="JoinedAlias">The Joined Alias to 
		''' apply to the Join Clause.</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Default Public ReadOnly Property Joins(ByVal JoinedAlias As String) As _ApuracaoIRPJCSLL.JoinClause
			Get 
				' Checks for the alias before indexing, so an unknown alias yields Nothing instead
				' of reaching MyBase.Item. Callers must test the result for Nothing.
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause wrapper is built on every read, so two reads of the same
					' alias give distinct wrappers over the same base entry.
					Return New _ApuracaoIRPJCSLL.JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
		#End Region

	End Class

#End Region	

End Class
