' Lets query code attach equality join conditions on columns of the Contratos table to a join
' clause, with one read-only property per column. Each property looks up its condition by column
' name in the clause's JoinConditions. On a miss, it builds a new JoinCondition with the Equal
' operand and the table name "Contratos", passes it to AddJoinCondition and returns it, so reads
' after it is registered under that name return the same object. JoinsProxy lets callers index the
' list of joins by alias and wraps the found entry in a _Contratos.JoinClause.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _Contratos
	Inherits SqlClientEntity

#Region " Querys Dinamicas "




		Partial Public Class JoinClause
			Partial Public Class TearOffJoinParameter
				
			
				''' <summary>
				''' Reading this property has a side effect: the first read adds a condition to the
				''' clause, so touching it in code changes the join even if the result is ignored.
				''' </summary>
				Public ReadOnly Property CarenciaBloqueioPrazo_cont() As JoinCondition
					Get
						' The string checked here must be the key that AddJoinCondition stores the
						' condition under; if they differed, every read would miss and add another
						' condition.
						If _clause.JoinConditions.ContainsKey("CarenciaBloqueioPrazo_cont") Then
							Return _clause.JoinConditions("CarenciaBloqueioPrazo_cont")
						Else
							' Each condition built in these properties compares with
							' WhereParameter.Operand.Equal against the matching entry of
							' Parameters and carries the table name "Contratos".
							Dim e As new JoinCondition("CarenciaBloqueioPrazo_cont", Parameters.CarenciaBloqueioPrazo_cont, "", WhereParameter.Operand.Equal, False, Nothing, "Contratos" )
							_clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property
				
				Public ReadOnly Property Banco_cont() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("Banco_cont") Then
							Return _clause.JoinConditions("Banco_cont")
						Else
							Dim e As new JoinCondition("Banco_cont", Parameters.Banco_cont, "", WhereParameter.Operand.Equal, False, Nothing, "Contratos" )
							_clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property
				
				Public ReadOnly Property Conta_cont() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("Conta_cont") Then
							Return _clause.JoinConditions("Conta_cont")
						Else
							Dim e As new JoinCondition("Conta_cont", Parameters.Conta_cont, "", WhereParameter.Operand.Equal, False, Nothing, "Contratos" )
							_clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property
				
				Public ReadOnly Property CategMovFin_cont() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("CategMovFin_cont") Then
							Return _clause.JoinConditions("CategMovFin_cont")
						Else
							Dim e As new JoinCondition("CategMovFin_cont", Parameters.CategMovFin_cont, "", WhereParameter.Operand.Equal, False, Nothing, "Contratos" )
							_clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property
				
				''' <summary>
				''' Follows the same lookup-or-create steps as the properties above, so its
				''' condition is created at most once while its name stays in JoinConditions.
				''' </summary>
				Public ReadOnly Property ContratoAtual_cont() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("ContratoAtual_cont") Then
							Return _clause.JoinConditions("ContratoAtual_cont")
						Else
							Dim e As new JoinCondition("ContratoAtual_cont", Parameters.ContratoAtual_cont, "", WhereParameter.Operand.Equal, False, Nothing, "Contratos" )
							_clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property
				
				Public ReadOnly Property AdiantParcial_cont() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("AdiantParcial_cont") Then
							Return _clause.JoinConditions("AdiantParcial_cont")
						Else
							Dim e As new JoinCondition("AdiantParcial_cont", Parameters.AdiantParcial_cont, "", WhereParameter.Operand.Equal, False, Nothing, "Contratos" )
							_clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property
				
				Public ReadOnly Property NaoControlarEstAdiant_cont() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("NaoControlarEstAdiant_cont") Then
							Return _clause.JoinConditions("NaoControlarEstAdiant_cont")
						Else
							Dim e As new JoinCondition("NaoControlarEstAdiant_cont", Parameters.NaoControlarEstAdiant_cont, "", WhereParameter.Operand.Equal, False, Nothing, "Contratos" )
							_clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property
				
				Public ReadOnly Property TipoValorLimiteAdiant_cont() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("TipoValorLimiteAdiant_cont") Then
							Return _clause.JoinConditions("TipoValorLimiteAdiant_cont")
						Else
							Dim e As new JoinCondition("TipoValorLimiteAdiant_cont", Parameters.TipoValorLimiteAdiant_cont, "", WhereParameter.Operand.Equal, False, Nothing, "Contratos" )
							_clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property
				
				''' <summary>
				''' A new column needs a property built the same way, with one name string used
				''' identically in the ContainsKey check, the dictionary fetch and the constructor.
				''' </summary>
				Public ReadOnly Property ValorLimiteAdiant_cont() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("ValorLimiteAdiant_cont") Then
							Return _clause.JoinConditions("ValorLimiteAdiant_cont")
						Else
							Dim e As new JoinCondition("ValorLimiteAdiant_cont", Parameters.ValorLimiteAdiant_cont, "", WhereParameter.Operand.Equal, False, Nothing, "Contratos" )
							_clause.AddJoinCondition(e)
							Return e
						End If
					End Get
				End Property
				
			End Class

		End Class
	#End Region

		''' <summary>
		''' ComVisible(False) keeps this proxy type out of COM type libraries.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class JoinsProxy
			Inherits ListJoinsParameter

			''' <summary>
			''' Builds a new JoinClause wrapper around the base list's entry on every call, so two
			''' reads of the same alias return different wrapper objects.
			''' </summary>
			Default Public Overloads ReadOnly Property Item( ByVal JoinedAlias as String ) As _Contratos.JoinClause
				Get
					' Checking Contains first avoids passing an unknown alias to the base indexer.
					If Me.Contains(JoinedAlias) Then
						Return New _Contratos.JoinClause(MyBase.Item(JoinedAlias))

					Else
						' An unknown alias yields Nothing rather than an exception, so callers
						' must check the result before using it.
						Return Nothing
					End If
				End Get
			End Property


		End Class
	
End Class
