' Builds and caches join conditions for the HistFuncionario columns, one read-only property per
' column, on top of the clause held in Me._clause. The first read of a property creates a
' JoinCondition using the column name, the matching entry in _HistFuncionario.Parameters,
' Operand.Equal and the table alias "HistFuncionario". It then registers the condition with
' AddJoinCondition, so later reads return that same object from JoinConditions. JoinsProxy indexes
' the inherited join list by alias and wraps a found entry in a JoinClause, which gives callers
' these typed properties.
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _HistFuncionario
	Inherits Talledex.UAU.DAL.SqlClientEntity

		#Region "Where Clause"
    Partial Public Class JoinClause

        #Region " TearOff's "
		Partial Public class TearOffJoinParameter

			''' <summary>
			''' Reading this property adds a join condition to the clause as a side effect, so even
			''' an unused read changes the join. For example, the first call finds no
			''' "Endereco_HistFunc" key, builds a condition and registers it; a second call finds
			''' the key and returns that same instance.
			''' </summary>
			Public ReadOnly Property Endereco_HistFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					' The lookup string must stay identical to the first constructor argument, or
					' the cache check would never match the registered condition.
					If Me._clause.JoinConditions.ContainsKey("Endereco_HistFunc") Then
						where = Me._clause.JoinConditions("Endereco_HistFunc")
					Else
						' Every condition built here starts with the Equal operand, an empty
						' string in the third argument, and the alias "HistFuncionario".
						where = New Talledex.UAU.DAL.JoinCondition("Endereco_HistFunc", _HistFuncionario.Parameters.Endereco_HistFunc, String.Empty, Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
						' Registration is what lets later reads reuse this object; without it each
						' read would hand out a fresh condition that the clause never sees.
						Me._clause.AddJoinCondition(where)
					End If
					' The caller gets the live instance held by the clause, so anything it sets on
					' the condition is what the clause holds.
					Return where
				End Get
			End Property
			''' <summary>
			''' Same get-or-create pattern as Endereco_HistFunc, keyed by "NumEnd_HistFunc".
			''' </summary>
			Public ReadOnly Property NumEnd_HistFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumEnd_HistFunc") Then
						where = Me._clause.JoinConditions("NumEnd_HistFunc")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("NumEnd_HistFunc", _HistFuncionario.Parameters.NumEnd_HistFunc, String.Empty, Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property ComplementoEnd_HistFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ComplementoEnd_HistFunc") Then
						where = Me._clause.JoinConditions("ComplementoEnd_HistFunc")
					Else
						' Only the key string, the parameter from _HistFuncionario.Parameters and
						' the property name differ from the other properties; the remaining
						' arguments are shared by all of them.
						where = New Talledex.UAU.DAL.JoinCondition("ComplementoEnd_HistFunc", _HistFuncionario.Parameters.ComplementoEnd_HistFunc, String.Empty, Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property SetorEnd_HistFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("SetorEnd_HistFunc") Then
						where = Me._clause.JoinConditions("SetorEnd_HistFunc")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("SetorEnd_HistFunc", _HistFuncionario.Parameters.SetorEnd_HistFunc, String.Empty, Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property CidadeEnd_HistFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CidadeEnd_HistFunc") Then
						where = Me._clause.JoinConditions("CidadeEnd_HistFunc")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("CidadeEnd_HistFunc", _HistFuncionario.Parameters.CidadeEnd_HistFunc, String.Empty, Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property NacaoEnd_HistFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NacaoEnd_HistFunc") Then
						where = Me._clause.JoinConditions("NacaoEnd_HistFunc")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("NacaoEnd_HistFunc", _HistFuncionario.Parameters.NacaoEnd_HistFunc, String.Empty, Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property UFEnd_HistFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UFEnd_HistFunc") Then
						where = Me._clause.JoinConditions("UFEnd_HistFunc")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("UFEnd_HistFunc", _HistFuncionario.Parameters.UFEnd_HistFunc, String.Empty, Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			''' <summary>
			''' Copying this block for a new column means changing the key in three places and the
			''' parameter reference; a mismatch between them creates a duplicate condition on every
			''' read.
			''' </summary>
			Public ReadOnly Property CepEnd_HistFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CepEnd_HistFunc") Then
						where = Me._clause.JoinConditions("CepEnd_HistFunc")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("CepEnd_HistFunc", _HistFuncionario.Parameters.CepEnd_HistFunc, String.Empty, Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property FoneResidencial_HistFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("FoneResidencial_HistFunc") Then
						where = Me._clause.JoinConditions("FoneResidencial_HistFunc")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("FoneResidencial_HistFunc", _HistFuncionario.Parameters.FoneResidencial_HistFunc, String.Empty, Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property FoneCelular_HistFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("FoneCelular_HistFunc") Then
						where = Me._clause.JoinConditions("FoneCelular_HistFunc")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("FoneCelular_HistFunc", _HistFuncionario.Parameters.FoneCelular_HistFunc, String.Empty, Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property EstadoCivil_HistFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("EstadoCivil_HistFunc") Then
						where = Me._clause.JoinConditions("EstadoCivil_HistFunc")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("EstadoCivil_HistFunc", _HistFuncionario.Parameters.EstadoCivil_HistFunc, String.Empty, Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			''' <summary>
			''' The operand is fixed at Equal on creation for this date column as for all the
			''' others.
			''' </summary>
			Public ReadOnly Property DataAlt_HistFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataAlt_HistFunc") Then
						where = Me._clause.JoinConditions("DataAlt_HistFunc")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("DataAlt_HistFunc", _HistFuncionario.Parameters.DataAlt_HistFunc, String.Empty, Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			''' <summary>
			''' UsrAlt_HistFunc follows the same get-or-create rule, so reading it twice yields one
			''' registered condition, not two.
			''' </summary>
			Public ReadOnly Property UsrAlt_HistFunc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrAlt_HistFunc") Then
						where = Me._clause.JoinConditions("UsrAlt_HistFunc")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("UsrAlt_HistFunc", _HistFuncionario.Parameters.UsrAlt_HistFunc, String.Empty, Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "HistFuncionario")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

    End Class

		#End Region	

    End Class

		''' <summary>
		''' Adds an alias-based indexer to the inherited join list. It returns typed JoinClause
		''' wrappers instead of the base list's items.
		''' </summary>
		<ComVisible(False)> Public Class JoinsProxy
			Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

			Public Sub New()
			End Sub

    	''' <summary>
    	''' Overloads hides the base Item for string aliases, so callers indexing a JoinsProxy get a
    	''' JoinClause rather than the base element type.
    	''' </summary>
    	Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
    		Get
					' Checking Contains first makes an unknown alias yield Nothing rather than
					' reaching MyBase.Item with a missing key.
					If MyBase.Contains(JoinedAlias) Then
						' A new wrapper is built on every read, so two reads of the same alias
						' give distinct JoinClause objects over the same base item.
						Return New JoinClause(MyBase.Item(JoinedAlias))
					End If
					' Callers must test for Nothing before using the result, since an alias not
					' yet in the list is not added here.
					Return Nothing
    		End Get
    	End Property

  	End Class

#End Region 'Where Clause	

End Class
