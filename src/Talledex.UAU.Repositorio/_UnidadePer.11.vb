' Builds query pieces for the unit entity: aggregate parameters for several columns, and join
' conditions for joins against the "UnidadePer" table. Each aggregate property hands a new
' AggregateParameter to the owning entity's Query. JoinClause wraps one JoinParameter, whose
' JoinConditions dictionary is the shared state. Each column property asks the lazily created
' TearOffJoinParameter for its condition once and caches it in a private _J field. The tear-off
' finds or adds the condition in that dictionary by column name. AddJoinCondition keys conditions
' by alias-qualified names for repeated joins, and ClearJoinConditions empties the dictionary and
' the caches together so the two stay in step.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _UnidadePer
	Inherits SqlClientEntity


#Region "Aggregate Clause"
	Partial Public Class AggregateClause

		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Each read builds a new AggregateParameter from the column name and its Parameters
			''' entry, passes it to the owning entity's Query through AddAggregateParameter, and
			''' returns it. Reading the property therefore has a side effect, and two reads hand two
			''' separate objects to the query.
			''' </summary>
			Public ReadOnly Property PorcentComissao_unid() As AggregateParameter
				Get
					' The column name appears here as a string literal beside the matching
					' Parameters member, so renaming the column means changing both.
					Dim where As AggregateParameter = New AggregateParameter("PorcentComissao_unid", Parameters.PorcentComissao_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build, register and return sequence as PorcentComissao_unid above; every read
			''' adds another parameter to the query.
			''' </summary>
			Public ReadOnly Property CodTipProd_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodTipProd_unid", Parameters.CodTipProd_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCategStatus_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCategStatus_unid", Parameters.NumCategStatus_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FracaoIdealDecimal_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FracaoIdealDecimal_unid", Parameters.FracaoIdealDecimal_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' As with the other aggregate properties, the caller gets back the same object that
			''' was registered, so settings applied to it afterwards act on the registered
			''' parameter.
			''' </summary>
			Public ReadOnly Property DataEntregaChaves_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataEntregaChaves_unid", Parameters.DataEntregaChaves_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataReconhecimentoReceitaMapa_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataReconhecimentoReceitaMapa_unid", Parameters.DataReconhecimentoReceitaMapa_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last aggregate property; a new column needs one more property of this shape, with
			''' its own literal name and Parameters member.
			''' </summary>
			Public ReadOnly Property UnidadeVendidaDacao_unid() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UnidadeVendidaDacao_unid", Parameters.UnidadeVendidaDacao_unid)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


		End Class
	End Class
#End Region


#Region "Fields Join Clause"
	<System.Runtime.InteropServices.ComVisible(False)> Partial Public Class JoinClause

		''' <summary>
		''' The JoinParameter received here holds the clause's shared state. Conditions created by
		''' AddJoinCondition, and by the tear-off's Empresa_unid, are stored in its JoinConditions
		''' dictionary, and the tear-off is built over the same object.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created on the first read and reused afterwards. ClearJoinConditions does not reset it,
		''' because it keeps only the JoinParameter reference and, as Empresa_unid shows, looks the
		''' dictionary up on each read.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adiciona uma coluna extra (não mapeada na entidade) ao retorno da query
		''' </summary>
		''' <param name="ColumnName">Nome da coluna que retornara na query</param>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' The extra column is recorded on the JoinParameter, not in this clause, so it is not
			' affected by ClearJoinConditions.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Remove as colunas extras (não mapeadas na entidade) do retorno da query
		''' </summary>
		Public Sub ClearResultColumn()
			' Only the extra result columns are removed here; join conditions and the cached _J
			' fields stay as they are.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Remove as condições da clausula join na pesquisa
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The dictionary inside the JoinParameter is emptied and the _J fields of this clause
			' are set back to Nothing, so a column property read afterwards puts a new object
			' into the dictionary.
			Me._joinparameter.JoinConditions.Clear()
			' The fields reset below must be exactly the _J fields declared further down. A field
			' left out would keep returning a JoinCondition that is no longer in the cleared
			' dictionary.
			Me._Empresa_unid_J = Nothing
			Me._Prod_unid_J = Nothing
			Me._NumPer_unid_J = Nothing
			Me._Obra_unid_J = Nothing
			Me._Qtde_unid_J = Nothing
			Me._Vendido_unid_J = Nothing
			Me._Codigo_Unid_J = Nothing
			Me._PorcentPr_Unid_J = Nothing
			Me._C1_unid_J = Nothing
			Me._C2_unid_J = Nothing
			Me._C3_unid_J = Nothing
			Me._C4_unid_J = Nothing
			Me._C5_unid_J = Nothing
			Me._C6_unid_J = Nothing
			Me._C7_unid_J = Nothing
			Me._C8_unid_J = Nothing
			Me._C9_unid_J = Nothing
			Me._C10_unid_J = Nothing
			Me._C11_unid_J = Nothing
			Me._C12_unid_J = Nothing
			Me._C13_unid_J = Nothing
			Me._C14_unid_J = Nothing
			Me._C15_unid_J = Nothing
			Me._C16_unid_J = Nothing
			Me._C17_unid_J = Nothing
			Me._C18_unid_J = Nothing
			Me._C19_unid_J = Nothing
			Me._C20_unid_J = Nothing
			Me._C21_unid_J = Nothing
			Me._C22_unid_J = Nothing
			Me._C23_unid_J = Nothing
			Me._C24_unid_J = Nothing
			Me._C25_unid_J = Nothing
			Me._C26_unid_J = Nothing
			Me._C27_unid_J = Nothing
			Me._C28_unid_J = Nothing
			Me._C29_unid_J = Nothing
			Me._C30_unid_J = Nothing
			Me._C31_unid_J = Nothing
			Me._C32_unid_J = Nothing
			Me._C33_unid_J = Nothing
			Me._C34_unid_J = Nothing
			Me._C35_unid_J = Nothing
			Me._C36_unid_J = Nothing
			Me._C37_unid_J = Nothing
			Me._C38_unid_J = Nothing
			Me._C39_unid_J = Nothing
			Me._C40_unid_J = Nothing
			Me._C41_unid_J = Nothing
			Me._C42_unid_J = Nothing
			Me._C43_unid_J = Nothing
			Me._C44_unid_J = Nothing
			Me._C45_unid_J = Nothing
			Me._Anexos_unid_J = Nothing
			Me._Identificador_unid_J = Nothing
			Me._UsrCad_unid_J = Nothing
			Me._DataCad_unid_J = Nothing
			Me._ValPreco_unid_J = Nothing
			Me._FracaoIdeal_unid_J = Nothing
			Me._NumObe_unid_J = Nothing
			Me._ObjEspelhoTop_unid_J = Nothing
			Me._ObjEspelhoLeft_unid_J = Nothing
			Me._PorcentComissao_unid_J = Nothing
			Me._CodTipProd_unid_J = Nothing
			Me._NumCategStatus_unid_J = Nothing
			Me._FracaoIdealDecimal_unid_J = Nothing
			Me._DataEntregaChaves_unid_J = Nothing
			Me._DataReconhecimentoReceitaMapa_unid_J = Nothing
			' After this last reset, every column property will go back through the tear-off on
			' its next read.
			Me._UnidadeVendidaDacao_unid_J = Nothing
		End Sub


		''' <summary>
		''' Adiciona uma condição Join (deve ser utilizado caso o utilizar quando ocorrer join multiplos com a mesma tabela e diferentes condições 
		''' </summary>
		''' <param name="FromJoinClause">JoinClause da tabela de origem</param>
		''' <param name="ColumnParameter">Parameter da coluna que fara a condição com a tabela do JoinClause</param>
		''' <param name="Operand">Tipo do operador</param>
		''' <returns>Retorna um objeto DAL.JoinCondition que representa a condição adicionada</returns>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' Whether a condition is new is decided by its dictionary key. Without a
			' FromJoinClause the key is the bare parameter name; with one it is the source alias
			' and column in brackets. So the same column joined from two different aliases yields
			' two distinct conditions.
			Dim _ColumnCondition As JoinCondition

			' Computed before the lookup so that the existence check and the insertion use the
			' same string.
			Dim _ColumnName As String
			If FromJoinClause Is Nothing Then
				' Every "@" in the parameter name is removed, so "@Obra_unid" becomes "Obra_unid".
				' This bare form matches the literal keys the tear-off uses, such as
				' "Empresa_unid", when the parameter name is that column prefixed with "@". A call
				' made that way finds a condition the column property already created.
				_ColumnName = CType(ColumnParameter, UAUADODB.Parameter).Name.Replace("@", "")
			Else
				' The alias is read from the other clause's JoinParameter. For alias "P" and
				' parameter "@Obra_unid" the key is "[P].[Obra_unid]", which can never collide
				' with a bare-name key.
				_ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & CType(ColumnParameter, UAUADODB.Parameter).Name.Replace("@", "") & "]"
			End If

			' Duplicate keys are not added twice. When the key exists, the stored condition is
			' returned unchanged and the Operand argument is ignored, so a second call with a
			' different operator keeps the first one.
			If Me._joinparameter.JoinConditions.ContainsKey(_ColumnName) Then
				_ColumnCondition = Me._joinparameter.JoinConditions(_ColumnName)
			Else
				' This form passes Nothing as the third argument. The tear-off instead passes an
				' empty string, further flags and the table name, so conditions made here and
				' there are not built alike.
				_ColumnCondition = New JoinCondition(_ColumnName, ColumnParameter, Nothing, Operand)
				Me._joinparameter.AddJoinCondition(_ColumnCondition)
			End If

			' JoinCondition is a reference type (it is tested with Is Nothing), so the caller gets
			' the very object stored in the dictionary and any change made to it reaches the join.
			Return _ColumnCondition
		End Function


		''' <summary>
		''' Each column property caches the tear-off's condition in its own _J field. Later reads
		''' return that object without touching the dictionary, until ClearJoinConditions sets the
		''' field back to Nothing.
		''' </summary>
		Public ReadOnly Property Empresa_unid() As JoinCondition
			Get
				' The Nothing check is the only thing that decides whether the tear-off is
				' consulted. A condition removed from the dictionary by any other means stays
				' cached here.
				If Me._Empresa_unid_J Is Nothing Then
					Me._Empresa_unid_J = TearOff.Empresa_unid
				End If

				Return Me._Empresa_unid_J
			End Get
		End Property

		Public ReadOnly Property Prod_unid() As JoinCondition
			Get
				If Me._Prod_unid_J Is Nothing Then
					Me._Prod_unid_J = TearOff.Prod_unid
				End If

				Return Me._Prod_unid_J
			End Get
		End Property

		Public ReadOnly Property NumPer_unid() As JoinCondition
			Get
				If Me._NumPer_unid_J Is Nothing Then
					Me._NumPer_unid_J = TearOff.NumPer_unid
				End If

				Return Me._NumPer_unid_J
			End Get
		End Property

		Public ReadOnly Property Obra_unid() As JoinCondition
			Get
				If Me._Obra_unid_J Is Nothing Then
					Me._Obra_unid_J = TearOff.Obra_unid
				End If

				Return Me._Obra_unid_J
			End Get
		End Property

		Public ReadOnly Property Qtde_unid() As JoinCondition
			Get
				If Me._Qtde_unid_J Is Nothing Then
					Me._Qtde_unid_J = TearOff.Qtde_unid
				End If

				Return Me._Qtde_unid_J
			End Get
		End Property

		Public ReadOnly Property Vendido_unid() As JoinCondition
			Get
				If Me._Vendido_unid_J Is Nothing Then
					Me._Vendido_unid_J = TearOff.Vendido_unid
				End If

				Return Me._Vendido_unid_J
			End Get
		End Property

		Public ReadOnly Property Codigo_Unid() As JoinCondition
			Get
				If Me._Codigo_Unid_J Is Nothing Then
					Me._Codigo_Unid_J = TearOff.Codigo_Unid
				End If

				Return Me._Codigo_Unid_J
			End Get
		End Property

		Public ReadOnly Property PorcentPr_Unid() As JoinCondition
			Get
				If Me._PorcentPr_Unid_J Is Nothing Then
					Me._PorcentPr_Unid_J = TearOff.PorcentPr_Unid
				End If

				Return Me._PorcentPr_Unid_J
			End Get
		End Property

		''' <summary>
		''' C1_unid through C45_unid follow the same cache-then-tear-off pattern; each one depends
		''' on a matching _J field, a tear-off member and a reset line in ClearJoinConditions.
		''' </summary>
		Public ReadOnly Property C1_unid() As JoinCondition
			Get
				If Me._C1_unid_J Is Nothing Then
					Me._C1_unid_J = TearOff.C1_unid
				End If

				Return Me._C1_unid_J
			End Get
		End Property

		Public ReadOnly Property C2_unid() As JoinCondition
			Get
				If Me._C2_unid_J Is Nothing Then
					Me._C2_unid_J = TearOff.C2_unid
				End If

				Return Me._C2_unid_J
			End Get
		End Property

		Public ReadOnly Property C3_unid() As JoinCondition
			Get
				If Me._C3_unid_J Is Nothing Then
					Me._C3_unid_J = TearOff.C3_unid
				End If

				Return Me._C3_unid_J
			End Get
		End Property

		Public ReadOnly Property C4_unid() As JoinCondition
			Get
				If Me._C4_unid_J Is Nothing Then
					Me._C4_unid_J = TearOff.C4_unid
				End If

				Return Me._C4_unid_J
			End Get
		End Property

		Public ReadOnly Property C5_unid() As JoinCondition
			Get
				If Me._C5_unid_J Is Nothing Then
					Me._C5_unid_J = TearOff.C5_unid
				End If

				Return Me._C5_unid_J
			End Get
		End Property

		Public ReadOnly Property C6_unid() As JoinCondition
			Get
				If Me._C6_unid_J Is Nothing Then
					Me._C6_unid_J = TearOff.C6_unid
				End If

				Return Me._C6_unid_J
			End Get
		End Property

		Public ReadOnly Property C7_unid() As JoinCondition
			Get
				If Me._C7_unid_J Is Nothing Then
					Me._C7_unid_J = TearOff.C7_unid
				End If

				Return Me._C7_unid_J
			End Get
		End Property

		Public ReadOnly Property C8_unid() As JoinCondition
			Get
				If Me._C8_unid_J Is Nothing Then
					Me._C8_unid_J = TearOff.C8_unid
				End If

				Return Me._C8_unid_J
			End Get
		End Property

		Public ReadOnly Property C9_unid() As JoinCondition
			Get
				If Me._C9_unid_J Is Nothing Then
					Me._C9_unid_J = TearOff.C9_unid
				End If

				Return Me._C9_unid_J
			End Get
		End Property

		Public ReadOnly Property C10_unid() As JoinCondition
			Get
				If Me._C10_unid_J Is Nothing Then
					Me._C10_unid_J = TearOff.C10_unid
				End If

				Return Me._C10_unid_J
			End Get
		End Property

		Public ReadOnly Property C11_unid() As JoinCondition
			Get
				If Me._C11_unid_J Is Nothing Then
					Me._C11_unid_J = TearOff.C11_unid
				End If

				Return Me._C11_unid_J
			End Get
		End Property

		Public ReadOnly Property C12_unid() As JoinCondition
			Get
				If Me._C12_unid_J Is Nothing Then
					Me._C12_unid_J = TearOff.C12_unid
				End If

				Return Me._C12_unid_J
			End Get
		End Property

		Public ReadOnly Property C13_unid() As JoinCondition
			Get
				If Me._C13_unid_J Is Nothing Then
					Me._C13_unid_J = TearOff.C13_unid
				End If

				Return Me._C13_unid_J
			End Get
		End Property

		Public ReadOnly Property C14_unid() As JoinCondition
			Get
				If Me._C14_unid_J Is Nothing Then
					Me._C14_unid_J = TearOff.C14_unid
				End If

				Return Me._C14_unid_J
			End Get
		End Property

		Public ReadOnly Property C15_unid() As JoinCondition
			Get
				If Me._C15_unid_J Is Nothing Then
					Me._C15_unid_J = TearOff.C15_unid
				End If

				Return Me._C15_unid_J
			End Get
		End Property

		Public ReadOnly Property C16_unid() As JoinCondition
			Get
				If Me._C16_unid_J Is Nothing Then
					Me._C16_unid_J = TearOff.C16_unid
				End If

				Return Me._C16_unid_J
			End Get
		End Property

		Public ReadOnly Property C17_unid() As JoinCondition
			Get
				If Me._C17_unid_J Is Nothing Then
					Me._C17_unid_J = TearOff.C17_unid
				End If

				Return Me._C17_unid_J
			End Get
		End Property

		Public ReadOnly Property C18_unid() As JoinCondition
			Get
				If Me._C18_unid_J Is Nothing Then
					Me._C18_unid_J = TearOff.C18_unid
				End If

				Return Me._C18_unid_J
			End Get
		End Property

		Public ReadOnly Property C19_unid() As JoinCondition
			Get
				If Me._C19_unid_J Is Nothing Then
					Me._C19_unid_J = TearOff.C19_unid
				End If

				Return Me._C19_unid_J
			End Get
		End Property

		Public ReadOnly Property C20_unid() As JoinCondition
			Get
				If Me._C20_unid_J Is Nothing Then
					Me._C20_unid_J = TearOff.C20_unid
				End If

				Return Me._C20_unid_J
			End Get
		End Property

		Public ReadOnly Property C21_unid() As JoinCondition
			Get
				If Me._C21_unid_J Is Nothing Then
					Me._C21_unid_J = TearOff.C21_unid
				End If

				Return Me._C21_unid_J
			End Get
		End Property

		Public ReadOnly Property C22_unid() As JoinCondition
			Get
				If Me._C22_unid_J Is Nothing Then
					Me._C22_unid_J = TearOff.C22_unid
				End If

				Return Me._C22_unid_J
			End Get
		End Property

		Public ReadOnly Property C23_unid() As JoinCondition
			Get
				If Me._C23_unid_J Is Nothing Then
					Me._C23_unid_J = TearOff.C23_unid
				End If

				Return Me._C23_unid_J
			End Get
		End Property

		Public ReadOnly Property C24_unid() As JoinCondition
			Get
				If Me._C24_unid_J Is Nothing Then
					Me._C24_unid_J = TearOff.C24_unid
				End If

				Return Me._C24_unid_J
			End Get
		End Property

		''' <summary>
		''' Reading any of these properties for the first time adds the condition to the
		''' JoinParameter when the tear-off finds none under that name.
		''' </summary>
		Public ReadOnly Property C25_unid() As JoinCondition
			Get
				If Me._C25_unid_J Is Nothing Then
					Me._C25_unid_J = TearOff.C25_unid
				End If

				Return Me._C25_unid_J
			End Get
		End Property

		Public ReadOnly Property C26_unid() As JoinCondition
			Get
				If Me._C26_unid_J Is Nothing Then
					Me._C26_unid_J = TearOff.C26_unid
				End If

				Return Me._C26_unid_J
			End Get
		End Property

		Public ReadOnly Property C27_unid() As JoinCondition
			Get
				If Me._C27_unid_J Is Nothing Then
					Me._C27_unid_J = TearOff.C27_unid
				End If

				Return Me._C27_unid_J
			End Get
		End Property

		Public ReadOnly Property C28_unid() As JoinCondition
			Get
				If Me._C28_unid_J Is Nothing Then
					Me._C28_unid_J = TearOff.C28_unid
				End If

				Return Me._C28_unid_J
			End Get
		End Property

		Public ReadOnly Property C29_unid() As JoinCondition
			Get
				If Me._C29_unid_J Is Nothing Then
					Me._C29_unid_J = TearOff.C29_unid
				End If

				Return Me._C29_unid_J
			End Get
		End Property

		Public ReadOnly Property C30_unid() As JoinCondition
			Get
				If Me._C30_unid_J Is Nothing Then
					Me._C30_unid_J = TearOff.C30_unid
				End If

				Return Me._C30_unid_J
			End Get
		End Property

		Public ReadOnly Property C31_unid() As JoinCondition
			Get
				If Me._C31_unid_J Is Nothing Then
					Me._C31_unid_J = TearOff.C31_unid
				End If

				Return Me._C31_unid_J
			End Get
		End Property

		Public ReadOnly Property C32_unid() As JoinCondition
			Get
				If Me._C32_unid_J Is Nothing Then
					Me._C32_unid_J = TearOff.C32_unid
				End If

				Return Me._C32_unid_J
			End Get
		End Property

		Public ReadOnly Property C33_unid() As JoinCondition
			Get
				If Me._C33_unid_J Is Nothing Then
					Me._C33_unid_J = TearOff.C33_unid
				End If

				Return Me._C33_unid_J
			End Get
		End Property

		Public ReadOnly Property C34_unid() As JoinCondition
			Get
				If Me._C34_unid_J Is Nothing Then
					Me._C34_unid_J = TearOff.C34_unid
				End If

				Return Me._C34_unid_J
			End Get
		End Property

		Public ReadOnly Property C35_unid() As JoinCondition
			Get
				If Me._C35_unid_J Is Nothing Then
					Me._C35_unid_J = TearOff.C35_unid
				End If

				Return Me._C35_unid_J
			End Get
		End Property

		Public ReadOnly Property C36_unid() As JoinCondition
			Get
				If Me._C36_unid_J Is Nothing Then
					Me._C36_unid_J = TearOff.C36_unid
				End If

				Return Me._C36_unid_J
			End Get
		End Property

		Public ReadOnly Property C37_unid() As JoinCondition
			Get
				If Me._C37_unid_J Is Nothing Then
					Me._C37_unid_J = TearOff.C37_unid
				End If

				Return Me._C37_unid_J
			End Get
		End Property

		Public ReadOnly Property C38_unid() As JoinCondition
			Get
				If Me._C38_unid_J Is Nothing Then
					Me._C38_unid_J = TearOff.C38_unid
				End If

				Return Me._C38_unid_J
			End Get
		End Property

		Public ReadOnly Property C39_unid() As JoinCondition
			Get
				If Me._C39_unid_J Is Nothing Then
					Me._C39_unid_J = TearOff.C39_unid
				End If

				Return Me._C39_unid_J
			End Get
		End Property

		Public ReadOnly Property C40_unid() As JoinCondition
			Get
				If Me._C40_unid_J Is Nothing Then
					Me._C40_unid_J = TearOff.C40_unid
				End If

				Return Me._C40_unid_J
			End Get
		End Property

		Public ReadOnly Property C41_unid() As JoinCondition
			Get
				If Me._C41_unid_J Is Nothing Then
					Me._C41_unid_J = TearOff.C41_unid
				End If

				Return Me._C41_unid_J
			End Get
		End Property

		Public ReadOnly Property C42_unid() As JoinCondition
			Get
				If Me._C42_unid_J Is Nothing Then
					Me._C42_unid_J = TearOff.C42_unid
				End If

				Return Me._C42_unid_J
			End Get
		End Property

		Public ReadOnly Property C43_unid() As JoinCondition
			Get
				If Me._C43_unid_J Is Nothing Then
					Me._C43_unid_J = TearOff.C43_unid
				End If

				Return Me._C43_unid_J
			End Get
		End Property

		Public ReadOnly Property C44_unid() As JoinCondition
			Get
				If Me._C44_unid_J Is Nothing Then
					Me._C44_unid_J = TearOff.C44_unid
				End If

				Return Me._C44_unid_J
			End Get
		End Property

		Public ReadOnly Property C45_unid() As JoinCondition
			Get
				If Me._C45_unid_J Is Nothing Then
					Me._C45_unid_J = TearOff.C45_unid
				End If

				Return Me._C45_unid_J
			End Get
		End Property

		''' <summary>
		''' Same pattern as the numbered columns; the cached object is shared by every later read on
		''' this clause.
		''' </summary>
		Public ReadOnly Property Anexos_unid() As JoinCondition
			Get
				If Me._Anexos_unid_J Is Nothing Then
					Me._Anexos_unid_J = TearOff.Anexos_unid
				End If

				Return Me._Anexos_unid_J
			End Get
		End Property

		Public ReadOnly Property Identificador_unid() As JoinCondition
			Get
				If Me._Identificador_unid_J Is Nothing Then
					Me._Identificador_unid_J = TearOff.Identificador_unid
				End If

				Return Me._Identificador_unid_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_unid() As JoinCondition
			Get
				If Me._UsrCad_unid_J Is Nothing Then
					Me._UsrCad_unid_J = TearOff.UsrCad_unid
				End If

				Return Me._UsrCad_unid_J
			End Get
		End Property

		Public ReadOnly Property DataCad_unid() As JoinCondition
			Get
				If Me._DataCad_unid_J Is Nothing Then
					Me._DataCad_unid_J = TearOff.DataCad_unid
				End If

				Return Me._DataCad_unid_J
			End Get
		End Property

		Public ReadOnly Property ValPreco_unid() As JoinCondition
			Get
				If Me._ValPreco_unid_J Is Nothing Then
					Me._ValPreco_unid_J = TearOff.ValPreco_unid
				End If

				Return Me._ValPreco_unid_J
			End Get
		End Property

		Public ReadOnly Property FracaoIdeal_unid() As JoinCondition
			Get
				If Me._FracaoIdeal_unid_J Is Nothing Then
					Me._FracaoIdeal_unid_J = TearOff.FracaoIdeal_unid
				End If

				Return Me._FracaoIdeal_unid_J
			End Get
		End Property

		Public ReadOnly Property NumObe_unid() As JoinCondition
			Get
				If Me._NumObe_unid_J Is Nothing Then
					Me._NumObe_unid_J = TearOff.NumObe_unid
				End If

				Return Me._NumObe_unid_J
			End Get
		End Property

		Public ReadOnly Property ObjEspelhoTop_unid() As JoinCondition
			Get
				If Me._ObjEspelhoTop_unid_J Is Nothing Then
					Me._ObjEspelhoTop_unid_J = TearOff.ObjEspelhoTop_unid
				End If

				Return Me._ObjEspelhoTop_unid_J
			End Get
		End Property

		Public ReadOnly Property ObjEspelhoLeft_unid() As JoinCondition
			Get
				If Me._ObjEspelhoLeft_unid_J Is Nothing Then
					Me._ObjEspelhoLeft_unid_J = TearOff.ObjEspelhoLeft_unid
				End If

				Return Me._ObjEspelhoLeft_unid_J
			End Get
		End Property

		''' <summary>
		''' PorcentComissao_unid exists both as an aggregate property and as a join property; the
		''' two are independent and share no state.
		''' </summary>
		Public ReadOnly Property PorcentComissao_unid() As JoinCondition
			Get
				If Me._PorcentComissao_unid_J Is Nothing Then
					Me._PorcentComissao_unid_J = TearOff.PorcentComissao_unid
				End If

				Return Me._PorcentComissao_unid_J
			End Get
		End Property

		Public ReadOnly Property CodTipProd_unid() As JoinCondition
			Get
				If Me._CodTipProd_unid_J Is Nothing Then
					Me._CodTipProd_unid_J = TearOff.CodTipProd_unid
				End If

				Return Me._CodTipProd_unid_J
			End Get
		End Property

		Public ReadOnly Property NumCategStatus_unid() As JoinCondition
			Get
				If Me._NumCategStatus_unid_J Is Nothing Then
					Me._NumCategStatus_unid_J = TearOff.NumCategStatus_unid
				End If

				Return Me._NumCategStatus_unid_J
			End Get
		End Property

		Public ReadOnly Property FracaoIdealDecimal_unid() As JoinCondition
			Get
				If Me._FracaoIdealDecimal_unid_J Is Nothing Then
					Me._FracaoIdealDecimal_unid_J = TearOff.FracaoIdealDecimal_unid
				End If

				Return Me._FracaoIdealDecimal_unid_J
			End Get
		End Property

		Public ReadOnly Property DataEntregaChaves_unid() As JoinCondition
			Get
				If Me._DataEntregaChaves_unid_J Is Nothing Then
					Me._DataEntregaChaves_unid_J = TearOff.DataEntregaChaves_unid
				End If

				Return Me._DataEntregaChaves_unid_J
			End Get
		End Property

		Public ReadOnly Property DataReconhecimentoReceitaMapa_unid() As JoinCondition
			Get
				If Me._DataReconhecimentoReceitaMapa_unid_J Is Nothing Then
					Me._DataReconhecimentoReceitaMapa_unid_J = TearOff.DataReconhecimentoReceitaMapa_unid
				End If

				Return Me._DataReconhecimentoReceitaMapa_unid_J
			End Get
		End Property

		''' <summary>
		''' Last column property. Adding a column means a property here, a _J field below, a reset
		''' line in ClearJoinConditions and a member on the tear-off.
		''' </summary>
		Public ReadOnly Property UnidadeVendidaDacao_unid() As JoinCondition
			Get
				If Me._UnidadeVendidaDacao_unid_J Is Nothing Then
					Me._UnidadeVendidaDacao_unid_J = TearOff.UnidadeVendidaDacao_unid
				End If

				Return Me._UnidadeVendidaDacao_unid_J
			End Get
		End Property

		''' <summary>
		''' Nothing means the condition has not been requested since construction or since the last
		''' ClearJoinConditions.
		''' </summary>
		Private _Empresa_unid_J As JoinCondition = Nothing
		Private _Prod_unid_J As JoinCondition = Nothing
		Private _NumPer_unid_J As JoinCondition = Nothing
		Private _Obra_unid_J As JoinCondition = Nothing
		Private _Qtde_unid_J As JoinCondition = Nothing
		Private _Vendido_unid_J As JoinCondition = Nothing
		Private _Codigo_Unid_J As JoinCondition = Nothing
		Private _PorcentPr_Unid_J As JoinCondition = Nothing
		Private _C1_unid_J As JoinCondition = Nothing
		Private _C2_unid_J As JoinCondition = Nothing
		Private _C3_unid_J As JoinCondition = Nothing
		Private _C4_unid_J As JoinCondition = Nothing
		Private _C5_unid_J As JoinCondition = Nothing
		Private _C6_unid_J As JoinCondition = Nothing
		Private _C7_unid_J As JoinCondition = Nothing
		Private _C8_unid_J As JoinCondition = Nothing
		Private _C9_unid_J As JoinCondition = Nothing
		Private _C10_unid_J As JoinCondition = Nothing
		Private _C11_unid_J As JoinCondition = Nothing
		Private _C12_unid_J As JoinCondition = Nothing
		Private _C13_unid_J As JoinCondition = Nothing
		Private _C14_unid_J As JoinCondition = Nothing
		Private _C15_unid_J As JoinCondition = Nothing
		Private _C16_unid_J As JoinCondition = Nothing
		Private _C17_unid_J As JoinCondition = Nothing
		Private _C18_unid_J As JoinCondition = Nothing
		Private _C19_unid_J As JoinCondition = Nothing
		Private _C20_unid_J As JoinCondition = Nothing
		Private _C21_unid_J As JoinCondition = Nothing
		Private _C22_unid_J As JoinCondition = Nothing
		Private _C23_unid_J As JoinCondition = Nothing
		Private _C24_unid_J As JoinCondition = Nothing
		Private _C25_unid_J As JoinCondition = Nothing
		Private _C26_unid_J As JoinCondition = Nothing
		Private _C27_unid_J As JoinCondition = Nothing
		Private _C28_unid_J As JoinCondition = Nothing
		Private _C29_unid_J As JoinCondition = Nothing
		Private _C30_unid_J As JoinCondition = Nothing
		Private _C31_unid_J As JoinCondition = Nothing
		Private _C32_unid_J As JoinCondition = Nothing
		Private _C33_unid_J As JoinCondition = Nothing
		Private _C34_unid_J As JoinCondition = Nothing
		Private _C35_unid_J As JoinCondition = Nothing
		Private _C36_unid_J As JoinCondition = Nothing
		Private _C37_unid_J As JoinCondition = Nothing
		Private _C38_unid_J As JoinCondition = Nothing
		Private _C39_unid_J As JoinCondition = Nothing
		Private _C40_unid_J As JoinCondition = Nothing
		Private _C41_unid_J As JoinCondition = Nothing
		Private _C42_unid_J As JoinCondition = Nothing
		Private _C43_unid_J As JoinCondition = Nothing
		Private _C44_unid_J As JoinCondition = Nothing
		Private _C45_unid_J As JoinCondition = Nothing
		Private _Anexos_unid_J As JoinCondition = Nothing
		Private _Identificador_unid_J As JoinCondition = Nothing
		Private _UsrCad_unid_J As JoinCondition = Nothing
		Private _DataCad_unid_J As JoinCondition = Nothing
		Private _ValPreco_unid_J As JoinCondition = Nothing
		Private _FracaoIdeal_unid_J As JoinCondition = Nothing
		Private _NumObe_unid_J As JoinCondition = Nothing
		Private _ObjEspelhoTop_unid_J As JoinCondition = Nothing
		Private _ObjEspelhoLeft_unid_J As JoinCondition = Nothing
		Private _PorcentComissao_unid_J As JoinCondition = Nothing
		Private _CodTipProd_unid_J As JoinCondition = Nothing
		Private _NumCategStatus_unid_J As JoinCondition = Nothing
		Private _FracaoIdealDecimal_unid_J As JoinCondition = Nothing
		Private _DataEntregaChaves_unid_J As JoinCondition = Nothing
		Private _DataReconhecimentoReceitaMapa_unid_J As JoinCondition = Nothing
		Private _UnidadeVendidaDacao_unid_J As JoinCondition = Nothing
		''' <summary>
		''' Assigned in the constructor and used by every member of the clause; AddJoinCondition
		''' also reads it on another clause to get that clause's JoinedAlias.
		''' </summary>
		Private _joinparameter As JoinParameter

		''' <summary>
		''' Stays Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

		<System.Runtime.InteropServices.ComVisible(False)> Partial Public Class TearOffJoinParameter

			''' <summary>
			''' The tear-off keeps no cache of its own, only the JoinParameter, so each property
			''' read consults the dictionary again.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_unid() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Empresa_unid") Then
						where = Me._clause.JoinConditions("Empresa_unid")
					Else
						' A new condition gets an empty string, the Equal operand, False, Nothing
						' and the table name "UnidadePer". It is stored before being returned, so
						' the next lookup under the same key finds it.
						where = New JoinCondition("Empresa_unid", Parameters.Empresa_unid, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadePer")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			''' <summary>
			''' The same JoinParameter object the owning JoinClause holds, so conditions added here
			''' are visible through that clause and are removed by its ClearJoinConditions.
			''' </summary>
			Private _clause As JoinParameter
		End Class

	End Class
#End Region

End Class
