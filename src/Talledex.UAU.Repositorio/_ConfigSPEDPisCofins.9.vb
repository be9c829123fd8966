' Exposes, for each ConfigSPEDPisCofins column listed here, a join condition that a query's join
' clause builds on first request and then reuses. Each TearOffJoinParameter property looks its own
' name up in the JoinConditions dictionary of _clause. Only when that name is absent does it
' create a DAL.JoinCondition bound to the matching entry of _ConfigSPEDPisCofins.Parameters and
' register it with AddJoinCondition. JoinsProxy extends the DAL list of join parameters and turns
' a joined alias into a JoinClause wrapper, giving Nothing for an unknown alias. Callers therefore
' go from the proxy to the clause and then to a column property.
Partial Public MustInherit Class _ConfigSPEDPisCofins
	Inherits DAL.SqlClientEntity

#Region "JoinClause"
	Partial Public Class JoinClause

		Partial Public Class TearOffJoinParameter

			#Region "EstimativaLucroRealAnual_cspc"
			''' <summary>
			''' Returns the condition keyed EstimativaLucroRealAnual_cspc. The first read creates
			''' and registers it, and later reads return that same object, so settings made on it
			''' stay with the clause.
			''' </summary>
			Public ReadOnly Property EstimativaLucroRealAnual_cspc() As DAL.JoinCondition
				Get
					' The literal key here must match the name given to the JoinCondition
					' constructor below. Otherwise every read would miss this lookup and call
					' AddJoinCondition again with a fresh condition.
					If _clause.JoinConditions.ContainsKey("EstimativaLucroRealAnual_cspc") Then
						Return _clause.JoinConditions("EstimativaLucroRealAnual_cspc")
					Else
						Dim jc As DAL.JoinCondition
						' Links the condition to the column's Parameters entry with the Equal
						' operand. The empty string, False and Nothing are passed the same way by
						' every property in this class, and "ConfigSPEDPisCofins" is always the
						' last argument.
						jc = New DAL.JoinCondition("EstimativaLucroRealAnual_cspc", _ConfigSPEDPisCofins.Parameters.EstimativaLucroRealAnual_cspc, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
						' Registering before returning is what sends the next read of this
						' property into the ContainsKey branch instead of building a second
						' condition.
						_clause.AddJoinCondition(jc)

						Return jc
					End If
				End Get
			End Property
			#End Region	

			#Region "PorcAliqIRPJ_cspc"
			''' <summary>
			''' Same get-or-create pattern as above, keyed PorcAliqIRPJ_cspc. A repeated read yields
			''' the cached instance, not a new one.
			''' </summary>
			Public ReadOnly Property PorcAliqIRPJ_cspc() As DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("PorcAliqIRPJ_cspc") Then
						Return _clause.JoinConditions("PorcAliqIRPJ_cspc")
					Else
						Dim jc As DAL.JoinCondition
						jc = New DAL.JoinCondition("PorcAliqIRPJ_cspc", _ConfigSPEDPisCofins.Parameters.PorcAliqIRPJ_cspc, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
						_clause.AddJoinCondition(jc)

						Return jc
					End If
				End Get
			End Property
			#End Region	

			#Region "PorcAliqCSLL_cspc"
			''' <summary>
			''' Get-or-create keyed PorcAliqCSLL_cspc. Renaming the key in one of its three places
			''' without the others breaks the caching.
			''' </summary>
			Public ReadOnly Property PorcAliqCSLL_cspc() As DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("PorcAliqCSLL_cspc") Then
						Return _clause.JoinConditions("PorcAliqCSLL_cspc")
					Else
						Dim jc As DAL.JoinCondition
						jc = New DAL.JoinCondition("PorcAliqCSLL_cspc", _ConfigSPEDPisCofins.Parameters.PorcAliqCSLL_cspc, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
						_clause.AddJoinCondition(jc)

						Return jc
					End If
				End Get
			End Property
			#End Region	

			#Region "ValLimiteAdicIRPJ_cspc"
			''' <summary>
			''' Get-or-create keyed ValLimiteAdicIRPJ_cspc, bound to the parameter of the same name.
			''' </summary>
			Public ReadOnly Property ValLimiteAdicIRPJ_cspc() As DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValLimiteAdicIRPJ_cspc") Then
						Return _clause.JoinConditions("ValLimiteAdicIRPJ_cspc")
					Else
						Dim jc As DAL.JoinCondition
						jc = New DAL.JoinCondition("ValLimiteAdicIRPJ_cspc", _ConfigSPEDPisCofins.Parameters.ValLimiteAdicIRPJ_cspc, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
						_clause.AddJoinCondition(jc)

						Return jc
					End If
				End Get
			End Property
			#End Region	

			#Region "PorcAliqAdicIRPJ_cspc"
			Public ReadOnly Property PorcAliqAdicIRPJ_cspc() As DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("PorcAliqAdicIRPJ_cspc") Then
						Return _clause.JoinConditions("PorcAliqAdicIRPJ_cspc")
					Else
						Dim jc As DAL.JoinCondition
						jc = New DAL.JoinCondition("PorcAliqAdicIRPJ_cspc", _ConfigSPEDPisCofins.Parameters.PorcAliqAdicIRPJ_cspc, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
						_clause.AddJoinCondition(jc)

						Return jc
					End If
				End Get
			End Property
			#End Region	

			#Region "CodigoCmf_cspc"
			''' <summary>
			''' Get-or-create keyed CodigoCmf_cspc. Like the others, merely reading it adds a
			''' condition to the clause, so touching the property has a side effect.
			''' </summary>
			Public ReadOnly Property CodigoCmf_cspc() As DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodigoCmf_cspc") Then
						Return _clause.JoinConditions("CodigoCmf_cspc")
					Else
						Dim jc As DAL.JoinCondition
						jc = New DAL.JoinCondition("CodigoCmf_cspc", _ConfigSPEDPisCofins.Parameters.CodigoCmf_cspc, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
						_clause.AddJoinCondition(jc)

						Return jc
					End If
				End Get
			End Property
			#End Region	

			#Region "Padrao_cspc"
			''' <summary>
			''' Get-or-create keyed Padrao_cspc, built on the first read only.
			''' </summary>
			Public ReadOnly Property Padrao_cspc() As DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Padrao_cspc") Then
						Return _clause.JoinConditions("Padrao_cspc")
					Else
						Dim jc As DAL.JoinCondition
						jc = New DAL.JoinCondition("Padrao_cspc", _ConfigSPEDPisCofins.Parameters.Padrao_cspc, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
						_clause.AddJoinCondition(jc)

						Return jc
					End If
				End Get
			End Property
			#End Region	

			#Region "CapIRRFRetido_cspc"
			Public ReadOnly Property CapIRRFRetido_cspc() As DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CapIRRFRetido_cspc") Then
						Return _clause.JoinConditions("CapIRRFRetido_cspc")
					Else
						Dim jc As DAL.JoinCondition
						jc = New DAL.JoinCondition("CapIRRFRetido_cspc", _ConfigSPEDPisCofins.Parameters.CapIRRFRetido_cspc, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
						_clause.AddJoinCondition(jc)

						Return jc
					End If
				End Get
			End Property
			#End Region	

			#Region "CapIRPJTotal_cspc"
			''' <summary>
			''' Get-or-create keyed CapIRPJTotal_cspc, bound to the parameter of the same name.
			''' </summary>
			Public ReadOnly Property CapIRPJTotal_cspc() As DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CapIRPJTotal_cspc") Then
						Return _clause.JoinConditions("CapIRPJTotal_cspc")
					Else
						Dim jc As DAL.JoinCondition
						jc = New DAL.JoinCondition("CapIRPJTotal_cspc", _ConfigSPEDPisCofins.Parameters.CapIRPJTotal_cspc, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
						_clause.AddJoinCondition(jc)

						Return jc
					End If
				End Get
			End Property
			#End Region	

			#Region "CapIRPJCredito_cspc"
			Public ReadOnly Property CapIRPJCredito_cspc() As DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CapIRPJCredito_cspc") Then
						Return _clause.JoinConditions("CapIRPJCredito_cspc")
					Else
						Dim jc As DAL.JoinCondition
						jc = New DAL.JoinCondition("CapIRPJCredito_cspc", _ConfigSPEDPisCofins.Parameters.CapIRPJCredito_cspc, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
						_clause.AddJoinCondition(jc)

						Return jc
					End If
				End Get
			End Property
			#End Region	

			#Region "CapCSLLRetida_cspc"
			Public ReadOnly Property CapCSLLRetida_cspc() As DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CapCSLLRetida_cspc") Then
						Return _clause.JoinConditions("CapCSLLRetida_cspc")
					Else
						Dim jc As DAL.JoinCondition
						jc = New DAL.JoinCondition("CapCSLLRetida_cspc", _ConfigSPEDPisCofins.Parameters.CapCSLLRetida_cspc, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
						_clause.AddJoinCondition(jc)

						Return jc
					End If
				End Get
			End Property
			#End Region	

			#Region "CapCSLLTotal_cspc"
			''' <summary>
			''' Get-or-create keyed CapCSLLTotal_cspc, bound to the parameter of the same name.
			''' </summary>
			Public ReadOnly Property CapCSLLTotal_cspc() As DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CapCSLLTotal_cspc") Then
						Return _clause.JoinConditions("CapCSLLTotal_cspc")
					Else
						Dim jc As DAL.JoinCondition
						jc = New DAL.JoinCondition("CapCSLLTotal_cspc", _ConfigSPEDPisCofins.Parameters.CapCSLLTotal_cspc, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
						_clause.AddJoinCondition(jc)

						Return jc
					End If
				End Get
			End Property
			#End Region	

			#Region "CapCSLLCredito_cspc"
			''' <summary>
			''' Last column in this class, keyed CapCSLLCredito_cspc. Any new column needs its own
			''' copy of this block with all three names kept equal.
			''' </summary>
			Public ReadOnly Property CapCSLLCredito_cspc() As DAL.JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CapCSLLCredito_cspc") Then
						Return _clause.JoinConditions("CapCSLLCredito_cspc")
					Else
						Dim jc As DAL.JoinCondition
						jc = New DAL.JoinCondition("CapCSLLCredito_cspc", _ConfigSPEDPisCofins.Parameters.CapCSLLCredito_cspc, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofins")
						_clause.AddJoinCondition(jc)

						Return jc
					End If
				End Get
			End Property
			#End Region	

		End Class

	End Class
#End Region	

#Region "JoinsProxy"
	''' <summary>
	''' Hidden from COM clients; the attribute does not change how .NET callers use the class.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Default property, so a caller can write proxy("alias") to get the join clause for that
		''' joined alias.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As _ConfigSPEDPisCofins.JoinClause
			Get
				' The alias is checked first, so an unknown alias yields Nothing instead of
				' passing a missing key to MyBase.Item.
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause wrapper is built on every read around the entry stored
					' under the alias. Two reads give distinct wrapper objects over the same
					' stored entry.
					Return New _ConfigSPEDPisCofins.JoinClause(MyBase.Item(JoinedAlias))
				Else
					' Callers must test for Nothing before reaching a column property, or they get
					' a NullReferenceException.
					Return Nothing
				End If
			End Get
		End Property

	End Class
#End Region	

End Class
