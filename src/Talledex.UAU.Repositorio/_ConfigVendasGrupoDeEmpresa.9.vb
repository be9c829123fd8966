' Builds and caches join conditions on the columns of the ConfigVendasGrupoDeEmpresa table for a
' join clause, and lets callers look up join clauses by alias. Each TearOffJoinParameter property
' looks up its column name in _clause.JoinConditions and returns the condition already stored
' there. On a miss it builds a new Equal condition from the matching
' _ConfigVendasGrupoDeEmpresa.Parameters entry, registers it with AddJoinCondition and returns it.
' JoinsProxy wraps a stored join parameter in a new JoinClause when its alias is present and
' returns Nothing otherwise.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports System.Runtime.InteropServices


Partial Public MustInherit Class _ConfigVendasGrupoDeEmpresa
	Inherits SqlClientEntity
#Region "Join Clauses"
	Partial Public Class JoinClause
		#Region "ConfigVendasGrupoDeEmpresa - "
		Partial Public Class TearOffJoinParameter

			#Region "NaoUtilizarAprovacaoMntVendas_cvge"
			''' <summary>
			''' The first read creates and registers the condition, and later reads on the same
			''' clause return that same object. For example, two reads of this property yield one
			''' JoinCondition, so settings made through either reference apply to the single entry
			''' in _clause.JoinConditions.
			''' </summary>
			Public ReadOnly Property NaoUtilizarAprovacaoMntVendas_cvge() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' The key string here matches the first constructor argument below. Keep the
					' two identical, or the cache check may miss on every read.
					If _clause.JoinConditions.ContainsKey("NaoUtilizarAprovacaoMntVendas_cvge") Then
						where = _clause.JoinConditions("NaoUtilizarAprovacaoMntVendas_cvge")
					Else
						' The condition compares with WhereParameter.Operand.Equal and carries the
						' table name string used by every property in this class.
						where = New JoinCondition("NaoUtilizarAprovacaoMntVendas_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.NaoUtilizarAprovacaoMntVendas_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
						' Registering the condition before returning it means the clause holds it
						' after a plain read, even if the caller never changes it.
						_clause.AddJoinCondition(where)
					End If
					' The result is never Nothing, whether it came from the dictionary or was just
					' built.
					Return where
				End Get
			End Property
			#End Region

			#Region "PermitirBoletoRenegociadoWeb_cvge"
			''' <summary>
			''' This property follows the same lookup-or-create steps, keyed by its own column name.
			''' </summary>
			Public ReadOnly Property PermitirBoletoRenegociadoWeb_cvge() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("PermitirBoletoRenegociadoWeb_cvge") Then
						where = _clause.JoinConditions("PermitirBoletoRenegociadoWeb_cvge")
					Else
						where = New JoinCondition("PermitirBoletoRenegociadoWeb_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.PermitirBoletoRenegociadoWeb_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "DescMoraAlteracaoVencBol_cvge"
			Public ReadOnly Property DescMoraAlteracaoVencBol_cvge() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("DescMoraAlteracaoVencBol_cvge") Then
						where = _clause.JoinConditions("DescMoraAlteracaoVencBol_cvge")
					Else
						where = New JoinCondition("DescMoraAlteracaoVencBol_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.DescMoraAlteracaoVencBol_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "PorcentDescMulta_cvge"
			''' <summary>
			''' The key, the Parameters member and the constructor name must all name the same
			''' column. If one is copied from another property without a change, two properties can
			''' share one cache entry.
			''' </summary>
			Public ReadOnly Property PorcentDescMulta_cvge() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("PorcentDescMulta_cvge") Then
						where = _clause.JoinConditions("PorcentDescMulta_cvge")
					Else
						where = New JoinCondition("PorcentDescMulta_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.PorcentDescMulta_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "PorcentDescJuros_cvge"
			Public ReadOnly Property PorcentDescJuros_cvge() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("PorcentDescJuros_cvge") Then
						where = _clause.JoinConditions("PorcentDescJuros_cvge")
					Else
						where = New JoinCondition("PorcentDescJuros_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.PorcentDescJuros_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "DiasParaDescAposVencimento_cvge"
			''' <summary>
			''' Each property adds at most one dictionary entry per clause, so reading all nine
			''' properties leaves at most nine entries from this class.
			''' </summary>
			Public ReadOnly Property DiasParaDescAposVencimento_cvge() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("DiasParaDescAposVencimento_cvge") Then
						where = _clause.JoinConditions("DiasParaDescAposVencimento_cvge")
					Else
						where = New JoinCondition("DiasParaDescAposVencimento_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.DiasParaDescAposVencimento_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "DiasCarenciaDescBoletoAvulso_cvge"
			Public ReadOnly Property DiasCarenciaDescBoletoAvulso_cvge() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("DiasCarenciaDescBoletoAvulso_cvge") Then
						where = _clause.JoinConditions("DiasCarenciaDescBoletoAvulso_cvge")
					Else
						where = New JoinCondition("DiasCarenciaDescBoletoAvulso_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.DiasCarenciaDescBoletoAvulso_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "ControlarDiasCarenciaDesconto_cvge"
			Public ReadOnly Property ControlarDiasCarenciaDesconto_cvge() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("ControlarDiasCarenciaDesconto_cvge") Then
						where = _clause.JoinConditions("ControlarDiasCarenciaDesconto_cvge")
					Else
						where = New JoinCondition("ControlarDiasCarenciaDesconto_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.ControlarDiasCarenciaDesconto_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

			#Region "NumCampanhaDesconto_cvge"
			''' <summary>
			''' This is the last property of the class and uses the same pattern as the others, with
			''' no special case.
			''' </summary>
			Public ReadOnly Property NumCampanhaDesconto_cvge() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("NumCampanhaDesconto_cvge") Then
						where = _clause.JoinConditions("NumCampanhaDesconto_cvge")
					Else
						where = New JoinCondition("NumCampanhaDesconto_cvge", _ConfigVendasGrupoDeEmpresa.Parameters.NumCampanhaDesconto_cvge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigVendasGrupoDeEmpresa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			#End Region

		End Class
		#End Region

	End Class
#End Region

#Region "Default to Parameters"
	''' <summary>
	''' The default indexer makes proxy(alias) return a typed JoinClause instead of the base list
	''' item.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Overloads hides the inherited Item by signature, so code that calls through a
		''' ListJoinsParameter reference still reaches the base property.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				' Checking Contains first avoids calling the base indexer with an absent alias.
				' Callers must handle a Nothing result.
				If MyBase.Contains(JoinedAlias) Then
					' Each call wraps the base item in a fresh JoinClause, so two reads of one
					' alias give different wrapper objects around the same stored entry.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
#End Region


End Class
