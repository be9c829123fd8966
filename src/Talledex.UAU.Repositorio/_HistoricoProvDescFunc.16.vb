' Gives each column of the HistoricoProvDescFunc entity a join condition that is built the first
' time it is requested and then kept in the enclosing join clause, and adds a proxy that returns
' join clauses by alias. Each TearOffJoinParameter property looks up its column name in the
' clause's JoinConditions dictionary. Only on a miss does it create an Equal-operand JoinCondition
' tied to the matching Parameters entry and the "HistoricoProvDescFunc" table name, register it
' with AddJoinCondition, and return it. Because registration happens inside the getter, simply
' reading a property adds a condition to the clause.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

Partial Public MustInherit Class _HistoricoProvDescFunc
	Inherits SqlClientEntity

	Partial Public Class JoinClause
	
		''' <summary>
		''' Proporciona acceso de tipo tear-off para JoinParameters 
		''' </summary>
		Partial Public Class TearOffJoinParameter
	
			''' <summary>
			''' The dictionary key, the constructor's first argument and the Parameters member all
			''' use the same name. If they ever differ, later reads will not find the stored
			''' condition and will build another one for the same column.
			''' </summary>
			Public ReadOnly Property CapEstorno_PDFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					' On a hit, the object added by an earlier read is returned, so any settings a
					' caller applied to it then are still in place.
					If _clause.JoinConditions.ContainsKey("CapEstorno_PDFunc") Then
						Return _clause.JoinConditions("CapEstorno_PDFunc")
					Else
						Dim jc = New Talledex.UAU.DAL.JoinCondition("CapEstorno_PDFunc", _HistoricoProvDescFunc.Parameters.CapEstorno_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
						' Storing the new condition before returning it is what makes every later
						' read of this property take the cached branch above.
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property Observacao_PDFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Observacao_PDFunc") Then
						Return _clause.JoinConditions("Observacao_PDFunc")
					Else
						Dim jc = New Talledex.UAU.DAL.JoinCondition("Observacao_PDFunc", _HistoricoProvDescFunc.Parameters.Observacao_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property DataInicio_PDFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DataInicio_PDFunc") Then
						Return _clause.JoinConditions("DataInicio_PDFunc")
					Else
						Dim jc = New Talledex.UAU.DAL.JoinCondition("DataInicio_PDFunc", _HistoricoProvDescFunc.Parameters.DataInicio_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property DataTermino_PDFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DataTermino_PDFunc") Then
						Return _clause.JoinConditions("DataTermino_PDFunc")
					Else
						Dim jc = New Talledex.UAU.DAL.JoinCondition("DataTermino_PDFunc", _HistoricoProvDescFunc.Parameters.DataTermino_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			''' <summary>
			''' This uses the same lookup-or-create pattern. Reading Acao_PDFunc twice registers one
			''' condition, not two.
			''' </summary>
			Public ReadOnly Property Acao_PDFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Acao_PDFunc") Then
						Return _clause.JoinConditions("Acao_PDFunc")
					Else
						Dim jc = New Talledex.UAU.DAL.JoinCondition("Acao_PDFunc", _HistoricoProvDescFunc.Parameters.Acao_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property CodEvento_PDFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodEvento_PDFunc") Then
						Return _clause.JoinConditions("CodEvento_PDFunc")
					Else
						Dim jc = New Talledex.UAU.DAL.JoinCondition("CodEvento_PDFunc", _HistoricoProvDescFunc.Parameters.CodEvento_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property Alocacao_PDFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Alocacao_PDFunc") Then
						Return _clause.JoinConditions("Alocacao_PDFunc")
					Else
						Dim jc = New Talledex.UAU.DAL.JoinCondition("Alocacao_PDFunc", _HistoricoProvDescFunc.Parameters.Alocacao_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property AlocacaoDiasTrabDesc_PDFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("AlocacaoDiasTrabDesc_PDFunc") Then
						Return _clause.JoinConditions("AlocacaoDiasTrabDesc_PDFunc")
					Else
						Dim jc = New Talledex.UAU.DAL.JoinCondition("AlocacaoDiasTrabDesc_PDFunc", _HistoricoProvDescFunc.Parameters.AlocacaoDiasTrabDesc_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			Public ReadOnly Property TipoHistorico_PDFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("TipoHistorico_PDFunc") Then
						Return _clause.JoinConditions("TipoHistorico_PDFunc")
					Else
						Dim jc = New Talledex.UAU.DAL.JoinCondition("TipoHistorico_PDFunc", _HistoricoProvDescFunc.Parameters.TipoHistorico_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

			''' <summary>
			''' This is the last column accessor. A new column needs its own property written in the
			''' same form, with the key, name and Parameters member kept identical.
			''' </summary>
			Public ReadOnly Property IncImp_PDFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("IncImp_PDFunc") Then
						Return _clause.JoinConditions("IncImp_PDFunc")
					Else
						Dim jc = New Talledex.UAU.DAL.JoinCondition("IncImp_PDFunc", _HistoricoProvDescFunc.Parameters.IncImp_PDFunc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistoricoProvDescFunc")
						_clause.AddJoinCondition(jc)
						Return jc
					End If
				End Get
			End Property

		End Class	

	End Class

	''' <summary>
	''' This exposes the joins held by the base list through an alias-keyed indexer that returns
	''' JoinClause wrappers.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Public Sub New()
		End Sub

		''' <summary>
		''' Each access builds a new JoinClause around the base list's entry for JoinedAlias. An
		''' unknown alias returns Nothing instead of throwing, so callers must test the result
		''' before using it.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' The Contains check comes first so that the base indexer is only reached for
				' aliases the list already holds.
				If MyBase.Contains(JoinedAlias) Then
					' Two reads of the same alias give two distinct JoinClause objects. Comparing
					' them by reference tells nothing about whether they wrap the same join.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
    
	End Class

End Class
