' Exposes, for each listed column of the VendasRecebidas table, a join condition that a dynamic
' query can build on, plus an alias-indexed proxy that wraps joined entries in JoinClause objects.
' Each TearOffJoinParameter property looks in _clause.JoinConditions under its own column name. On
' a miss it builds a JoinCondition with the Equal operand and the "VendasRecebidas" table name,
' then registers it through AddJoinCondition. Because reading a property can add to _clause, the
' first read changes the clause and later reads hand back the stored condition. JoinsProxy
' resolves an alias through the inherited list and yields Nothing when the alias is absent.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery



Partial Public MustInherit Class _VendasRecebidas
       Inherits SqlClientEntity

	#Region "Where Clause"

	#Region "JoinClause"
	
	Partial Public Class JoinClause

		#Region "TearOff's"
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Get-or-create: merely reading this property, even just to inspect it, adds a join
			''' condition to _clause the first time. Each later read returns the instance found
			''' under the key, so settings made on it carry over between reads.
			''' </summary>
			Public ReadOnly Property CorrecaoAtrasoPerson_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					' The key checked here and the name given to the constructor below are the
					' same literal, so renaming one means renaming the other as well.
					If _clause.JoinConditions.ContainsKey("CorrecaoAtrasoPerson_vrec") Then
						e = _clause.JoinConditions("CorrecaoAtrasoPerson_vrec")
					Else
						' Arguments in order are the column name, the matching Parameters entry,
						' an empty string, the Equal operand, False, Nothing and the table name
						' "VendasRecebidas". Across every property in this class, only the name
						' and the Parameters entry differ.
						e = New JoinCondition("CorrecaoAtrasoPerson_vrec", Parameters.CorrecaoAtrasoPerson_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						' The new condition is attached to _clause before it is returned, so the
						' caller never receives a condition that is outside the clause.
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' Same get-or-create steps, keyed by "ContratoCEF_vrec"; a first read here adds a
			''' second, independent condition to _clause beside any already present.
			''' </summary>
			Public ReadOnly Property ContratoCEF_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("ContratoCEF_vrec") Then
						e = _clause.JoinConditions("ContratoCEF_vrec")
					Else
						e = New JoinCondition("ContratoCEF_vrec", Parameters.ContratoCEF_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' The order in which properties are first read is the order in which their conditions
			''' are passed to AddJoinCondition.
			''' </summary>
			Public ReadOnly Property Atividade_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("Atividade_vrec") Then
						e = _clause.JoinConditions("Atividade_vrec")
					Else
						e = New JoinCondition("Atividade_vrec", Parameters.Atividade_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' The four ValProvisao and two CapProvisao properties that follow each use their own
			''' key, so reading one never returns or replaces another's condition.
			''' </summary>
			Public ReadOnly Property ValProvisaoCurtoBaixa_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValProvisaoCurtoBaixa_vrec") Then
						e = _clause.JoinConditions("ValProvisaoCurtoBaixa_vrec")
					Else
						e = New JoinCondition("ValProvisaoCurtoBaixa_vrec", Parameters.ValProvisaoCurtoBaixa_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property ValProvisaoLongoBaixa_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValProvisaoLongoBaixa_vrec") Then
						e = _clause.JoinConditions("ValProvisaoLongoBaixa_vrec")
					Else
						e = New JoinCondition("ValProvisaoLongoBaixa_vrec", Parameters.ValProvisaoLongoBaixa_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property ValProvisaoCurtoCessao_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValProvisaoCurtoCessao_vrec") Then
						e = _clause.JoinConditions("ValProvisaoCurtoCessao_vrec")
					Else
						e = New JoinCondition("ValProvisaoCurtoCessao_vrec", Parameters.ValProvisaoCurtoCessao_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property ValProvisaoLongoCessao_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValProvisaoLongoCessao_vrec") Then
						e = _clause.JoinConditions("ValProvisaoLongoCessao_vrec")
					Else
						e = New JoinCondition("ValProvisaoLongoCessao_vrec", Parameters.ValProvisaoLongoCessao_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' Same pattern for the CapProvisao columns. Note that the key and the Parameters
			''' member must name the same column, or the condition would be stored under one column
			''' and built from another.
			''' </summary>
			Public ReadOnly Property CapProvisaoCurtoBaixa_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapProvisaoCurtoBaixa_vrec") Then
						e = _clause.JoinConditions("CapProvisaoCurtoBaixa_vrec")
					Else
						e = New JoinCondition("CapProvisaoCurtoBaixa_vrec", Parameters.CapProvisaoCurtoBaixa_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property CapProvisaoLongoBaixa_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapProvisaoLongoBaixa_vrec") Then
						e = _clause.JoinConditions("CapProvisaoLongoBaixa_vrec")
					Else
						e = New JoinCondition("CapProvisaoLongoBaixa_vrec", Parameters.CapProvisaoLongoBaixa_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' Reading this twice in one query still yields a single condition, because the second
			''' read finds the key added by the first.
			''' </summary>
			Public ReadOnly Property HistLancBaixaProvisao_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("HistLancBaixaProvisao_vrec") Then
						e = _clause.JoinConditions("HistLancBaixaProvisao_vrec")
					Else
						e = New JoinCondition("HistLancBaixaProvisao_vrec", Parameters.HistLancBaixaProvisao_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' Like the others, the operand is fixed to Equal at creation. Any other comparison has
			''' to be set on the returned condition, not through this property.
			''' </summary>
			Public ReadOnly Property Validador_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("Validador_vrec") Then
						e = _clause.JoinConditions("Validador_vrec")
					Else
						e = New JoinCondition("Validador_vrec", Parameters.Validador_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' JurosAnual_vrec and PeriodoMesJuros_vrec below are separate keys, so each gets its
			''' own condition.
			''' </summary>
			Public ReadOnly Property JurosAnual_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("JurosAnual_vrec") Then
						e = _clause.JoinConditions("JurosAnual_vrec")
					Else
						e = New JoinCondition("JurosAnual_vrec", Parameters.JurosAnual_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property PeriodoMesJuros_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("PeriodoMesJuros_vrec") Then
						e = _clause.JoinConditions("PeriodoMesJuros_vrec")
					Else
						e = New JoinCondition("PeriodoMesJuros_vrec", Parameters.PeriodoMesJuros_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' If _clause already holds this key from an earlier read, the constructor is skipped
			''' and nothing new is added.
			''' </summary>
			Public ReadOnly Property ValPrestServico_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValPrestServico_vrec") Then
						e = _clause.JoinConditions("ValPrestServico_vrec")
					Else
						e = New JoinCondition("ValPrestServico_vrec", Parameters.ValPrestServico_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property AnteciparCorrecaoProxPer_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("AnteciparCorrecaoProxPer_vrec") Then
						e = _clause.JoinConditions("AnteciparCorrecaoProxPer_vrec")
					Else
						e = New JoinCondition("AnteciparCorrecaoProxPer_vrec", Parameters.AnteciparCorrecaoProxPer_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' RET_vrec and NumRet_vrec are distinct keys despite the shared text, so each has its
			''' own condition.
			''' </summary>
			Public ReadOnly Property RET_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("RET_vrec") Then
						e = _clause.JoinConditions("RET_vrec")
					Else
						e = New JoinCondition("RET_vrec", Parameters.RET_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property NumRet_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumRet_vrec") Then
						e = _clause.JoinConditions("NumRet_vrec")
					Else
						e = New JoinCondition("NumRet_vrec", Parameters.NumRet_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property NumCsf_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumCsf_vrec") Then
						e = _clause.JoinConditions("NumCsf_vrec")
					Else
						e = New JoinCondition("NumCsf_vrec", Parameters.NumCsf_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' To add a column, copy this block and change the key, the constructor name and the
			''' Parameters member together.
			''' </summary>
			Public ReadOnly Property UtilizarDescUltimaParc_vrec() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("UtilizarDescUltimaParc_vrec") Then
						e = _clause.JoinConditions("UtilizarDescUltimaParc_vrec")
					Else
						e = New JoinCondition("UtilizarDescUltimaParc_vrec", Parameters.UtilizarDescUltimaParc_vrec, "", WhereParameter.Operand.Equal, False, Nothing, "VendasRecebidas")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

		End Class
		#End Region	

	End Class
	
	''' <summary>
	''' ComVisible(False) keeps this proxy out of COM exposure. Within this class, JoinsProxy takes
	''' its list behaviour from ListJoinsParameter and declares only the indexer.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
	
		''' <summary>
		''' As the default property, it is reached as joins("alias"). Each call wraps what
		''' MyBase.Item returns in a new JoinClause, so two lookups of one alias give two different
		''' wrapper objects.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				Dim e As JoinClause
				' An unknown alias yields Nothing instead of an exception, so callers must check
				' the result before using it.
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

	#End Region	
	
End Class
