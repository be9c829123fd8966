' Adds join helpers to the generated query entity for the ApuracaoIRPJCSLLReal table.
' TearOffJoinParameter has one read-only property per column, and each property follows a
' get-or-create pattern against the JoinConditions dictionary of the wrapped JoinParameter. On the
' first read, a property builds an equality JoinCondition for its column, registers it on the
' clause and returns it. Later reads return that same stored instance. JoinsProxy lets callers
' fetch a JoinClause by its joined alias, and it returns Nothing when the alias is not in the
' list.
#Region "Imports Talledex.UAU.DAL"
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
#End Region

#Region "_ApuracaoIRPJCSLLReal"
''' <summary>
''' Summary description for _ApuracaoIRPJCSLLReal.
''' </summary>
Partial Public MustInherit Class _ApuracaoIRPJCSLLReal
	Inherits SqlClientEntity

#Region " Inner Class - JoinClause "
	''' <summary>
	''' Enables the ability to join multiple fields in With block.
	''' </summary>
	Partial Public Class JoinClause
		Partial Public Class TearOffJoinParameter
			''' <summary>
			''' This is the join parameter whose JoinConditions dictionary acts as the cache for
			''' every property below. Each getter dereferences it, so it must refer to a
			''' JoinParameter before any property is read.
			''' </summary>
			Private _clause as JoinParameter

			''' <summary>
			''' The key string appears three times: in ContainsKey, in the indexer, and as the
			''' JoinCondition's first argument. Keep all three identical when editing. For example,
			''' on the first read ContainsKey is False, so a condition is created, added and
			''' returned; on the second read ContainsKey is True, so the stored condition comes
			''' back. A mismatched key would make every read build and add another condition.
			''' </summary>
			Public ReadOnly Property ValTotPrejuizoFiscalCSLL_aicr() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValTotPrejuizoFiscalCSLL_aicr") Then
						Return _clause.JoinConditions("ValTotPrejuizoFiscalCSLL_aicr")
					Else
						' Every condition in this class is built the same way: Operand.Equal, the
						' flag False, Nothing, and the table name ApuracaoIRPJCSLLReal. Only the
						' key and the Parameters member differ from property to property.
						Dim e As JoinCondition = New JoinCondition("ValTotPrejuizoFiscalCSLL_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValTotPrejuizoFiscalCSLL_aicr, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						' The condition is registered before it is returned, so later reads find
						' it in JoinConditions. Without this step, each read would hand back a new
						' condition that is not attached to the clause.
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' Same get-or-create pattern as above, for the ValTotBaseIRPJ_aicr column.
			''' </summary>
			Public ReadOnly Property ValTotBaseIRPJ_aicr() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValTotBaseIRPJ_aicr") Then
						Return _clause.JoinConditions("ValTotBaseIRPJ_aicr")
					Else
						Dim e As JoinCondition = New JoinCondition("ValTotBaseIRPJ_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValTotBaseIRPJ_aicr, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property ValIRPJ_aicr() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValIRPJ_aicr") Then
						Return _clause.JoinConditions("ValIRPJ_aicr")
					Else
						Dim e As JoinCondition = New JoinCondition("ValIRPJ_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValIRPJ_aicr, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' Follows the shared pattern. The key and the Parameters member must both read
			''' ValAdicIRPJ_aicr for caching to work.
			''' </summary>
			Public ReadOnly Property ValAdicIRPJ_aicr() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValAdicIRPJ_aicr") Then
						Return _clause.JoinConditions("ValAdicIRPJ_aicr")
					Else
						Dim e As JoinCondition = New JoinCondition("ValAdicIRPJ_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValAdicIRPJ_aicr, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property ValTotCreditoIRRF_aicr() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValTotCreditoIRRF_aicr") Then
						Return _clause.JoinConditions("ValTotCreditoIRRF_aicr")
					Else
						Dim e As JoinCondition = New JoinCondition("ValTotCreditoIRRF_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValTotCreditoIRRF_aicr, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' Follows the shared pattern for ValIRPJpagar_aicr. The lowercase "pagar" in the key
			''' must match the Parameters member exactly.
			''' </summary>
			Public ReadOnly Property ValIRPJpagar_aicr() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValIRPJpagar_aicr") Then
						Return _clause.JoinConditions("ValIRPJpagar_aicr")
					Else
						Dim e As JoinCondition = New JoinCondition("ValIRPJpagar_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValIRPJpagar_aicr, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property ValTotBaseCSLL_aicr() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValTotBaseCSLL_aicr") Then
						Return _clause.JoinConditions("ValTotBaseCSLL_aicr")
					Else
						Dim e As JoinCondition = New JoinCondition("ValTotBaseCSLL_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValTotBaseCSLL_aicr, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property ValCSLL_aicr() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValCSLL_aicr") Then
						Return _clause.JoinConditions("ValCSLL_aicr")
					Else
						Dim e As JoinCondition = New JoinCondition("ValCSLL_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValCSLL_aicr, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property ValTotCreditoCSLL_aicr() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValTotCreditoCSLL_aicr") Then
						Return _clause.JoinConditions("ValTotCreditoCSLL_aicr")
					Else
						Dim e As JoinCondition = New JoinCondition("ValTotCreditoCSLL_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValTotCreditoCSLL_aicr, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' Follows the shared pattern for ValCSLLpagar_aicr. As with the IRPJ counterpart, the
			''' key spelling includes the lowercase suffix.
			''' </summary>
			Public ReadOnly Property ValCSLLpagar_aicr() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValCSLLpagar_aicr") Then
						Return _clause.JoinConditions("ValCSLLpagar_aicr")
					Else
						Dim e As JoinCondition = New JoinCondition("ValCSLLpagar_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValCSLLpagar_aicr, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property ValIRPJliquido_aicr() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValIRPJliquido_aicr") Then
						Return _clause.JoinConditions("ValIRPJliquido_aicr")
					Else
						Dim e As JoinCondition = New JoinCondition("ValIRPJliquido_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValIRPJliquido_aicr, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property ValCSLLliquido_aicr() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValCSLLliquido_aicr") Then
						Return _clause.JoinConditions("ValCSLLliquido_aicr")
					Else
						Dim e As JoinCondition = New JoinCondition("ValCSLLliquido_aicr", _ApuracaoIRPJCSLLReal.Parameters.ValCSLLliquido_aicr, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' Follows the shared pattern for NumCimpIRPJ_aicr. NumCimpCSLL_aicr below mirrors it
			''' with its own key.
			''' </summary>
			Public ReadOnly Property NumCimpIRPJ_aicr() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("NumCimpIRPJ_aicr") Then
						Return _clause.JoinConditions("NumCimpIRPJ_aicr")
					Else
						Dim e As JoinCondition = New JoinCondition("NumCimpIRPJ_aicr", _ApuracaoIRPJCSLLReal.Parameters.NumCimpIRPJ_aicr, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			Public ReadOnly Property NumCimpCSLL_aicr() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("NumCimpCSLL_aicr") Then
						Return _clause.JoinConditions("NumCimpCSLL_aicr")
					Else
						Dim e As JoinCondition = New JoinCondition("NumCimpCSLL_aicr", _ApuracaoIRPJCSLLReal.Parameters.NumCimpCSLL_aicr, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' This key ends in _aicrv rather than _aicr, like the property after it. The string
			''' must stay identical to the Parameters member name used in the New call.
			''' </summary>
			Public ReadOnly Property ValCreditoIRRFProxExercicio_aicrv() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValCreditoIRRFProxExercicio_aicrv") Then
						Return _clause.JoinConditions("ValCreditoIRRFProxExercicio_aicrv")
					Else
						Dim e As JoinCondition = New JoinCondition("ValCreditoIRRFProxExercicio_aicrv", _ApuracaoIRPJCSLLReal.Parameters.ValCreditoIRRFProxExercicio_aicrv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' Follows the shared pattern for ValCreditoCSLLProxExercicio_aicrv, with the same
			''' _aicrv suffix that the key and the Parameters member must share.
			''' </summary>
			Public ReadOnly Property ValCreditoCSLLProxExercicio_aicrv() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValCreditoCSLLProxExercicio_aicrv") Then
						Return _clause.JoinConditions("ValCreditoCSLLProxExercicio_aicrv")
					Else
						Dim e As JoinCondition = New JoinCondition("ValCreditoCSLLProxExercicio_aicrv", _ApuracaoIRPJCSLLReal.Parameters.ValCreditoCSLLProxExercicio_aicrv, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' Follows the shared pattern for UsrCad_aicr. DataCad_aicr below is the last column
			''' handled in this file.
			''' </summary>
			Public ReadOnly Property UsrCad_aicr() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("UsrCad_aicr") Then
						Return _clause.JoinConditions("UsrCad_aicr")
					Else
						Dim e As JoinCondition = New JoinCondition("UsrCad_aicr", _ApuracaoIRPJCSLLReal.Parameters.UsrCad_aicr, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property

			''' <summary>
			''' This is the final column property. Its condition is created and cached under
			''' "DataCad_aicr" on first access, like all the others.
			''' </summary>
			Public ReadOnly Property DataCad_aicr() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DataCad_aicr") Then
						Return _clause.JoinConditions("DataCad_aicr")
					Else
						Dim e As JoinCondition = New JoinCondition("DataCad_aicr", _ApuracaoIRPJCSLLReal.Parameters.DataCad_aicr, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLReal")
						_clause.AddJoinCondition(e)
						Return e
					End If
				End Get
			End Property


		End Class

	End Class

#End Region

#Region " Inner Class - JoinsProxy "
	''' <summary>
	''' ComVisible(False) keeps this proxy type hidden from COM interop even if the assembly is
	''' exposed to COM.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Because this is the Default property, callers can write proxy(alias). Overloads hides
		''' the base Item that has this signature and returns a JoinClause instead of the raw
		''' parameter. Callers must handle Nothing for aliases that are not in the list.
		''' </summary>
		Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					' A new JoinClause is constructed around the stored item on every access. Two
					' reads of the same alias therefore give different JoinClause objects built
					' from the same underlying entry, so compare what they wrap rather than the
					' JoinClause references.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

#End Region

End Class
#End Region
