' Builds equality join conditions on columns of the ProvDesc source and gives access to joined
' sources by their alias. Each TearOffJoinParameter property looks up its column name in the
' JoinConditions of the shared _clause. If a condition is stored under that name, the property
' returns it. Otherwise it creates one with the Equal operand, adds it to the clause and returns
' it, so reading a property also registers a condition. JoinsProxy turns a joined alias into a
' JoinClause wrapper around the base list's entry for that alias, and returns Nothing when the
' alias is absent.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _ProvDesc
       Inherits SqlClientEntity

	#Region "ctl_ProvDesc"
	Partial Public Class JoinClause
		#Region "ctl_ProvDesc"
		''' <summary>
		''' <para>A tearoff clause that provides access to all the fields in a JOIN clause.</para>
		''' </summary>			
		Partial Public Class TearOffJoinParameter

		
			''' <summary>
			''' Every getter in this class follows one pattern. The first read adds a condition to
			''' _clause, and a later read returns the entry found under the same key. Touching a
			''' property is therefore not side-effect free: it can change the join that gets built.
			''' </summary>
			Public ReadOnly Property ExtensaoDecisao_PD() As JoinCondition
			Get
				' The key checked here is the same string passed below as the new condition's name
				' and matches the Parameters member used. Keep all three identical when editing or
				' copying a getter.
				If _clause.JoinConditions.ContainsKey("ExtensaoDecisao_PD") Then
					Return _clause.JoinConditions("ExtensaoDecisao_PD")
				Else
					' A new condition always starts with the Equal operand, an empty string and
					' False, Nothing and "ProvDesc" in its remaining arguments. No value given by
					' the caller takes part.
					Dim where As JoinCondition = New JoinCondition("ExtensaoDecisao_PD", Parameters.ExtensaoDecisao_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
					' The condition is registered on the clause before it is returned, so a single
					' read both creates and adds it.
					_clause.AddJoinCondition( where )
					Return where
				End If
			End Get
			End Property
		
		
			Public ReadOnly Property InicioValidade_PD() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("InicioValidade_PD") Then
					Return _clause.JoinConditions("InicioValidade_PD")
				Else
					Dim where As JoinCondition = New JoinCondition("InicioValidade_PD", Parameters.InicioValidade_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
					_clause.AddJoinCondition( where )
					Return where
				End If
			End Get
			End Property
		
		
			Public ReadOnly Property TerminoValidade_PD() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("TerminoValidade_PD") Then
					Return _clause.JoinConditions("TerminoValidade_PD")
				Else
					Dim where As JoinCondition = New JoinCondition("TerminoValidade_PD", Parameters.TerminoValidade_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
					_clause.AddJoinCondition( where )
					Return where
				End If
			End Get
			End Property
		
		
			''' <summary>
			''' Only the key, the name and the Parameters member differ among the getters.
			''' DiasTrabDescFolha_PD, DiasTrabDescAdiant_PD and DiasTrabDescRescisao_PD are separate
			''' keys, so each gets its own condition.
			''' </summary>
			Public ReadOnly Property DiasTrabDescFolha_PD() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("DiasTrabDescFolha_PD") Then
					Return _clause.JoinConditions("DiasTrabDescFolha_PD")
				Else
					Dim where As JoinCondition = New JoinCondition("DiasTrabDescFolha_PD", Parameters.DiasTrabDescFolha_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
					_clause.AddJoinCondition( where )
					Return where
				End If
			End Get
			End Property
		
		
			Public ReadOnly Property DiasTrabDescAdiant_PD() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("DiasTrabDescAdiant_PD") Then
					Return _clause.JoinConditions("DiasTrabDescAdiant_PD")
				Else
					Dim where As JoinCondition = New JoinCondition("DiasTrabDescAdiant_PD", Parameters.DiasTrabDescAdiant_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
					_clause.AddJoinCondition( where )
					Return where
				End If
			End Get
			End Property
		
		
			Public ReadOnly Property DiasTrabDescRescisao_PD() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("DiasTrabDescRescisao_PD") Then
					Return _clause.JoinConditions("DiasTrabDescRescisao_PD")
				Else
					Dim where As JoinCondition = New JoinCondition("DiasTrabDescRescisao_PD", Parameters.DiasTrabDescRescisao_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
					_clause.AddJoinCondition( where )
					Return where
				End If
			End Get
			End Property
		
		
			Public ReadOnly Property CapEstorno_PD() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("CapEstorno_PD") Then
					Return _clause.JoinConditions("CapEstorno_PD")
				Else
					Dim where As JoinCondition = New JoinCondition("CapEstorno_PD", Parameters.CapEstorno_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
					_clause.AddJoinCondition( where )
					Return where
				End If
			End Get
			End Property
		
		
			Public ReadOnly Property Observacao_PD() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("Observacao_PD") Then
					Return _clause.JoinConditions("Observacao_PD")
				Else
					Dim where As JoinCondition = New JoinCondition("Observacao_PD", Parameters.Observacao_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
					_clause.AddJoinCondition( where )
					Return where
				End If
			End Get
			End Property
		
		
			Public ReadOnly Property Alocacao_PD() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("Alocacao_PD") Then
					Return _clause.JoinConditions("Alocacao_PD")
				Else
					Dim where As JoinCondition = New JoinCondition("Alocacao_PD", Parameters.Alocacao_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
					_clause.AddJoinCondition( where )
					Return where
				End If
			End Get
			End Property
		
		
			Public ReadOnly Property AlocacaoDiasTrabDesc_PD() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("AlocacaoDiasTrabDesc_PD") Then
					Return _clause.JoinConditions("AlocacaoDiasTrabDesc_PD")
				Else
					Dim where As JoinCondition = New JoinCondition("AlocacaoDiasTrabDesc_PD", Parameters.AlocacaoDiasTrabDesc_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
					_clause.AddJoinCondition( where )
					Return where
				End If
			End Get
			End Property
		
		
			''' <summary>
			''' This is the last column getter. A new column needs a property of the same shape,
			''' with its name spelled the same in the key check, the constructor and the Parameters
			''' reference.
			''' </summary>
			Public ReadOnly Property IncImp_PD() As JoinCondition
			Get
				If _clause.JoinConditions.ContainsKey("IncImp_PD") Then
					Return _clause.JoinConditions("IncImp_PD")
				Else
					Dim where As JoinCondition = New JoinCondition("IncImp_PD", Parameters.IncImp_PD, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDesc")
					_clause.AddJoinCondition( where )
					Return where
				End If
			End Get
			End Property
		
		End Class		
		#End Region

	End Class		
	#End Region	

	''' <summary>
	''' <para>Provides access to the strongly typed JoinParameter objects for any of the JoinedSources accessible by this entity.</para>
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class JoinsProxy 
		Inherits ListJoinsParameter
		#Region "ctl_ProvDesc"
				
		''' <summary>
		''' <para>Provides strongly typed access to the JoinParameter object for the specified joinedSource's JoinedAlias</para>
		''' </summary>
		''' <returns>JoinClause, if a JoinParameter with that JoinAlias exists. Otherwise, Nothing.</returns>
		Default Public ReadOnly Property Item( ByVal JoinedAlias as String ) as JoinClause
		Get
			' Contains is checked first, so an alias that is not in the list returns Nothing and
			' is never passed to MyBase.item.
			If Me.Contains( JoinedAlias ) Then
				' Each access builds a new JoinClause around what MyBase.item returns for the
				' alias. Two reads of the same alias therefore give two distinct wrapper objects.
				Return new JoinClause(Mybase.item(JoinedAlias))
			End If
			' Callers must test the result for Nothing before using it, because an unknown alias
			' is not reported any other way.
			Return Nothing
		End Get
		End Property	
		
		''' <summary>
		''' The constructor does no setup of its own. The list starts in whatever state the
		''' parameterless ListJoinsParameter constructor leaves it.
		''' </summary>
		Public sub New()
		End Sub
		#End Region
	End Class				

End Class
