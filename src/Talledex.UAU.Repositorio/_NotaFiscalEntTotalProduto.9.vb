' Builds equality join conditions on the columns of NotaFiscalEntTotalProduto and gives access to
' join clauses by alias. Each property of TearOffJoinParameter takes the same steps. It looks up
' its column name in the JoinConditions of the shared _clause and returns the entry it finds. If
' there is none, it creates a JoinCondition with the Equal operand, adds it to _clause and returns
' it. Since every property works on that one _clause, the conditions gathered through them end up
' on the same clause. JoinsProxy wraps the stored entry for a known alias in a new JoinClause and
' returns Nothing for an unknown alias.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


''' <summary>
''' Essa classe é a base para a classe NotaFiscalEntTotalProduto.
''' Você não deve editar esse arquivo. 
''' </summary>	
Partial Public MustInherit Class _NotaFiscalEntTotalProduto
	Inherits SqlClientEntity

			#Region "Class JoinClause / JoinsProxy"
	
	Partial Public Class JoinClause

		Partial Public Class TearOffJoinParameter
		
			#Region "Foreign Key Joins"
			
			#Region ".IncideIPISeguro_nfetp column"	

			''' <summary>
			''' IncideIPISeguro_nfetp column.
			''' </summary>
			Public ReadOnly Property IncideIPISeguro_nfetp() As JoinCondition
				Get
					' Holds either the condition already on the clause or the one built below;
					' both branches assign it before the Return.
					Dim e As JoinCondition
					' For example, the first read of IncideIPISeguro_nfetp finds no key and takes
					' the Else branch. A later read finds the key and returns the existing object,
					' so no second condition is added.
					If _clause.JoinConditions.ContainsKey("IncideIPISeguro_nfetp") Then
						e = _clause.JoinConditions("IncideIPISeguro_nfetp")
					Else
						' The arguments are the column name, the Parameters member of the same
						' name, an empty string, the Equal operand, false, Nothing and the table
						' name. Every property here passes Equal, so these getters produce only
						' equality conditions.
						e = New JoinCondition("IncideIPISeguro_nfetp", Parameters.IncideIPISeguro_nfetp, "", WhereParameter.Operand.Equal, false, Nothing, "NotaFiscalEntTotalProduto")
						' Adding it to _clause is the only step that ties the new condition to the
						' clause, and the key check above depends on it being there on the next
						' read.
						_clause.AddJoinCondition(e)
					End If
					' The caller gets the same condition the clause looked up or just added.
					Return e
				End Get
			End Property

			#End Region	

			#Region ".IncideIPIDespAcess_nfetp column"	

			''' <summary>
			''' IncideIPIDespAcess_nfetp column.
			''' </summary>
			Public ReadOnly Property IncideIPIDespAcess_nfetp() As JoinCondition
				Get
					Dim e As JoinCondition
					' This key and the first constructor argument below name the same column. When
					' copying this block for a new column, change both strings together.
					If _clause.JoinConditions.ContainsKey("IncideIPIDespAcess_nfetp") Then
						e = _clause.JoinConditions("IncideIPIDespAcess_nfetp")
					Else
						' Built only on first access for this column; after the condition is on
						' the clause, the branch above serves it.
						e = New JoinCondition("IncideIPIDespAcess_nfetp", Parameters.IncideIPIDespAcess_nfetp, "", WhereParameter.Operand.Equal, false, Nothing, "NotaFiscalEntTotalProduto")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			#End Region	

			#Region ".IncideIPIDesconto_nfetp column"	

			''' <summary>
			''' IncideIPIDesconto_nfetp column.
			''' </summary>
			Public ReadOnly Property IncideIPIDesconto_nfetp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("IncideIPIDesconto_nfetp") Then
						e = _clause.JoinConditions("IncideIPIDesconto_nfetp")
					Else
						e = New JoinCondition("IncideIPIDesconto_nfetp", Parameters.IncideIPIDesconto_nfetp, "", WhereParameter.Operand.Equal, false, Nothing, "NotaFiscalEntTotalProduto")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			#End Region	

			#Region ".ValBaseCBSIBS_nfetp column"	

			''' <summary>
			''' ValBaseCBSIBS_nfetp column.
			''' </summary>
			Public ReadOnly Property ValBaseCBSIBS_nfetp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValBaseCBSIBS_nfetp") Then
						e = _clause.JoinConditions("ValBaseCBSIBS_nfetp")
					Else
						' Each property pairs its column name with the Parameters member of the
						' same name. A new column needs the key, the name argument and this member
						' changed as one.
						e = New JoinCondition("ValBaseCBSIBS_nfetp", Parameters.ValBaseCBSIBS_nfetp, "", WhereParameter.Operand.Equal, false, Nothing, "NotaFiscalEntTotalProduto")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			#End Region	

			#Region ".ValCBS_nfetp column"	

			''' <summary>
			''' ValCBS_nfetp column.
			''' </summary>
			Public ReadOnly Property ValCBS_nfetp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValCBS_nfetp") Then
						e = _clause.JoinConditions("ValCBS_nfetp")
					Else
						' Apart from the column name and Parameters member, the arguments match
						' every other property, including the table name string.
						e = New JoinCondition("ValCBS_nfetp", Parameters.ValCBS_nfetp, "", WhereParameter.Operand.Equal, false, Nothing, "NotaFiscalEntTotalProduto")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			#End Region	

			#Region ".ValIBSUF_nfetp column"	

			''' <summary>
			''' ValIBSUF_nfetp column.
			''' </summary>
			Public ReadOnly Property ValIBSUF_nfetp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValIBSUF_nfetp") Then
						e = _clause.JoinConditions("ValIBSUF_nfetp")
					Else
						e = New JoinCondition("ValIBSUF_nfetp", Parameters.ValIBSUF_nfetp, "", WhereParameter.Operand.Equal, false, Nothing, "NotaFiscalEntTotalProduto")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			#End Region	

			#Region ".ValIBSMunicipio_nfetp column"	

			''' <summary>
			''' ValIBSMunicipio_nfetp column.
			''' </summary>
			Public ReadOnly Property ValIBSMunicipio_nfetp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValIBSMunicipio_nfetp") Then
						e = _clause.JoinConditions("ValIBSMunicipio_nfetp")
					Else
						e = New JoinCondition("ValIBSMunicipio_nfetp", Parameters.ValIBSMunicipio_nfetp, "", WhereParameter.Operand.Equal, false, Nothing, "NotaFiscalEntTotalProduto")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			#End Region	

			#Region ".NumCimpCBS_nfetp column"	

			''' <summary>
			''' NumCimpCBS_nfetp column.
			''' </summary>
			Public ReadOnly Property NumCimpCBS_nfetp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumCimpCBS_nfetp") Then
						e = _clause.JoinConditions("NumCimpCBS_nfetp")
					Else
						' Same lazy pattern: the condition is created and added only if _clause
						' has none under this column name.
						e = New JoinCondition("NumCimpCBS_nfetp", Parameters.NumCimpCBS_nfetp, "", WhereParameter.Operand.Equal, false, Nothing, "NotaFiscalEntTotalProduto")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			#End Region	

			#Region ".NumCimpIBSUF_nfetp column"	

			''' <summary>
			''' NumCimpIBSUF_nfetp column.
			''' </summary>
			Public ReadOnly Property NumCimpIBSUF_nfetp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumCimpIBSUF_nfetp") Then
						e = _clause.JoinConditions("NumCimpIBSUF_nfetp")
					Else
						e = New JoinCondition("NumCimpIBSUF_nfetp", Parameters.NumCimpIBSUF_nfetp, "", WhereParameter.Operand.Equal, false, Nothing, "NotaFiscalEntTotalProduto")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			#End Region	

			#Region ".NumCimpIBSMun_nfetp column"	

			''' <summary>
			''' NumCimpIBSMun_nfetp column.
			''' </summary>
			Public ReadOnly Property NumCimpIBSMun_nfetp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumCimpIBSMun_nfetp") Then
						e = _clause.JoinConditions("NumCimpIBSMun_nfetp")
					Else
						e = New JoinCondition("NumCimpIBSMun_nfetp", Parameters.NumCimpIBSMun_nfetp, "", WhereParameter.Operand.Equal, false, Nothing, "NotaFiscalEntTotalProduto")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			#End Region	

			#Region ".CodImpostoCBS_nfetp column"	

			''' <summary>
			''' CodImpostoCBS_nfetp column.
			''' </summary>
			Public ReadOnly Property CodImpostoCBS_nfetp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodImpostoCBS_nfetp") Then
						e = _clause.JoinConditions("CodImpostoCBS_nfetp")
					Else
						' The empty string and the false and Nothing arguments are the same in
						' every property, so columns differ only by name and parameter.
						e = New JoinCondition("CodImpostoCBS_nfetp", Parameters.CodImpostoCBS_nfetp, "", WhereParameter.Operand.Equal, false, Nothing, "NotaFiscalEntTotalProduto")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			#End Region	

			#Region ".CodImpostoIBSUF_nfetp column"	

			''' <summary>
			''' CodImpostoIBSUF_nfetp column.
			''' </summary>
			Public ReadOnly Property CodImpostoIBSUF_nfetp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodImpostoIBSUF_nfetp") Then
						e = _clause.JoinConditions("CodImpostoIBSUF_nfetp")
					Else
						e = New JoinCondition("CodImpostoIBSUF_nfetp", Parameters.CodImpostoIBSUF_nfetp, "", WhereParameter.Operand.Equal, false, Nothing, "NotaFiscalEntTotalProduto")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			#End Region	

			#Region ".CodImpostoIBSMun_nfetp column"	

			''' <summary>
			''' CodImpostoIBSMun_nfetp column.
			''' </summary>
			Public ReadOnly Property CodImpostoIBSMun_nfetp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodImpostoIBSMun_nfetp") Then
						e = _clause.JoinConditions("CodImpostoIBSMun_nfetp")
					Else
						' Last column in the set; a read returns the condition on _clause under
						' this name and creates one only when none is present.
						e = New JoinCondition("CodImpostoIBSMun_nfetp", Parameters.CodImpostoIBSMun_nfetp, "", WhereParameter.Operand.Equal, false, Nothing, "NotaFiscalEntTotalProduto")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			#End Region	

			#End Region	

		End Class
		
	End Class

	
	''' <summary>
	''' Keeps the proxy hidden from COM clients.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
		
		''' <summary>
		''' As the Default property, it lets callers write proxy("alias"). Overloads replaces the
		''' base indexer with one that returns a JoinClause.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(JoinedAlias as String) As JoinClause

			Get
				' Checks the alias first, so an unknown alias returns Nothing without the base
				' indexer being asked for a missing key.
				If Contains(JoinedAlias) Then
					' Creates a new wrapper on each call, so two reads of the same alias give two
					' JoinClause objects over the same base entry.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' Callers must test for Nothing before using the result.
					Return Nothing
				End If
			End Get
		
		End Property
	 
	End Class

	#End Region
	
End Class
