' Builds the aggregate and join pieces of queries against the _DecimoTerceiro entity, one member
' per column. Each aggregate tear-off property creates a new AggregateParameter and registers it
' on the entity's Query whenever it is read. JoinClause wraps one JoinParameter, whose
' JoinConditions dictionary is the shared state. Its column properties cache a JoinCondition in a
' private field, and on first read they fetch it through a lazily built TearOffJoinParameter that
' gets or creates the entry keyed by the bare column name. AddJoinCondition adds entries under
' caller-chosen keys, and ClearJoinConditions must empty the dictionary and the cached fields
' together.
Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _DecimoTerceiro
	Inherits SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

#Region "AggregateParameter TearOff's"
		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Each read builds a fresh AggregateParameter named for the column and bound to
			''' Parameters.BaseBrutaIRRF_Dter, then registers it on the owning entity's Query. There
			''' is no cache, so reading the property twice registers two aggregates on the query.
			''' Keep the returned object and configure that instead of reading the property again.
			''' </summary>
			Public ReadOnly Property BaseBrutaIRRF_Dter() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("BaseBrutaIRRF_Dter", Parameters.BaseBrutaIRRF_Dter)
				' Registration happens before the return, so the caller gets back the very
				' instance that was passed to AddAggregateParameter.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
			End Property

			''' <summary>
			''' Same build-register-return sequence as the other aggregate properties, so each read
			''' of this one also adds another VlrDedIRRFPensao_Dter aggregate to the query.
			''' </summary>
			Public ReadOnly Property VlrDedIRRFPensao_Dter() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("VlrDedIRRFPensao_Dter", Parameters.VlrDedIRRFPensao_Dter)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
			End Property

			''' <summary>
			''' Registers a new IndicaCalculoIRRF_Dter aggregate on every read, using the same path
			''' through _clause._entity.Query as the other properties.
			''' </summary>
			Public ReadOnly Property IndicaCalculoIRRF_Dter() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("IndicaCalculoIRRF_Dter", Parameters.IndicaCalculoIRRF_Dter)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
			End Property


		End Class
#End Region
	End Class
#End Region

#Region "Join Clause"
		<ComVisible(False)>
		Partial Public Class JoinClause

			''' <summary>
			''' Stores the JoinParameter that every other member of this class delegates to. Nothing
			''' is checked here, so a Nothing argument only fails later, when a member dereferences
			''' _joinparameter.
			''' </summary>
			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub

			''' <summary>
			''' Built lazily and kept for the lifetime of this JoinClause. It wraps the same
			''' JoinParameter, so conditions it creates go into the same JoinConditions dictionary
			''' that AddJoinCondition and ClearJoinConditions work on.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					' Only the first read constructs the tear-off. Every later read returns that
					' same instance.
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(_joinparameter)
					End If

					return _tearOff
				End Get
			End Property

			''' <summary>
			''' Adds a Selected column to the IQueryable object.
			''' </summary>
            ''' <param name="ColumnName">ColumnName should always come from _DecimoTerceiro.ColumnNames</param>
			Public Sub AddResultColumn(ByVal ColumnName As String)
				' Pure delegation: the JoinParameter records the column to select from the joined
				' table, and this class keeps no copy of the list.
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			''' <summary>
			''' Clears the Selected columns in the IQueryable object.
			''' </summary>
			Public Sub ClearResultColumn()
				' Clears only the selected result columns. Join conditions and the cached column
				' properties are left as they are.
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub

			''' <summary>
            ''' Remove all left expression joined table in the IQueryable object.
			''' </summary>
			Protected Sub ClearJoinConditions()
					' Empties the JoinParameter's dictionary and sets the per-column fields cached
					' in this class back to Nothing.
					_joinparameter.JoinConditions.Clear()
					' Resetting the caches matters. If a field kept its old value, its property
					' would keep returning a JoinCondition that is no longer in the dictionary,
					' and edits to it would no longer reach the join. Once a field is Nothing, the
					' next read goes back through TearOff and, because the dictionary is now
					' empty, creates a fresh condition.
					_NumCapRH_DTer_J = Nothing
					_DataFolha_DTer_J = Nothing
					_Empresa_DTer_J = Nothing
					_Obra_DTer_J = Nothing
					_ValBruto_DTer_J = Nothing
					_ValProvento_DTer_J = Nothing
					_ValDesconto_DTer_J = Nothing
					_ValLiquido_DTer_J = Nothing
					_ValFgts_DTer_J = Nothing
					_ValTribFgts_Dter_J = Nothing
					_ValTribInss_Dter_J = Nothing
					_ValTribIrrf_Dter_J = Nothing
					_PorcAliqIrrf_Dter_J = Nothing
					_PorcAliqInss_Dter_J = Nothing
					_ValDepIrrf_Dter_J = Nothing
					_QtdeHExtra_Dter_J = Nothing
					_ValRemuneracao_Dter_J = Nothing
					_QtdeRemuneracao_Dter_J = Nothing
					_UsrCad_Dter_J = Nothing
					_DataCad_Dter_J = Nothing
					_NumProc_Dter_J = Nothing
					_LancManual_DTer_J = Nothing
					_EmpresaProc_Dter_J = Nothing
					_ObraProc_Dter_J = Nothing
					_DataPgto_Dter_J = Nothing
					_CAP_Dter_J = Nothing
					_DataPrevistaPgto_Dter_J = Nothing
					_ValSalBase_DTer_J = Nothing
					_DescontaFaltas_DTer_J = Nothing
					_CodCargo_DTer_J = Nothing
					_NumFunc_DTer_J = Nothing
					_CodDep_DTer_J = Nothing
					_Reintegrado_DTer_J = Nothing
					' Every cached column field must appear in this list. A column property whose
					' field were left out would keep handing back a stale condition after a clear.
					_BaseBrutaIRRF_Dter_J = Nothing
					_VlrDedIRRFPensao_Dter_J = Nothing
					_IndicaCalculoIRRF_Dter_J = Nothing
			End Sub

			''' <summary>
			''' Adds a condition to the JoinClause class 
			''' </summary>
            ''' <param name="FromJoinClause">Parameter that will be used to join Right expression table. If null then left expression must be a parent column</param>
            ''' <param name="ColumnParameter">Parameter containing a value to be compared with left expression. If JoinClause informed then Parameter should always come from _DecimoTerceiro.Parameters </param>
            ''' <param name="Operand">Comparative operand to be used on join.</param>
            ''' <returns>The JoinCondition created if successfully added. Otherwise the existing condition JoinCondition</returns>
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				Dim parameter As JoinCondition
				Dim whereParameterName As String

				' Without a source clause the key is just the parameter name with every "@"
				' removed, for example "@Obra_DTer" becomes "Obra_DTer". Passing Nothing as
				' ColumnParameter fails here with a null dereference.
				If (FromJoinClause Is Nothing) Then
					whereParameterName = ColumnParameter.Name.Replace("@", "")
				Else
					' With a source clause the key is qualified by that clause's joined alias. For
					' example, alias "T2" and parameter "@Empresa_DTer" give
					' "[T2].[Empresa_DTer]". The same column joined from two different aliases
					' therefore yields two separate conditions.
					whereParameterName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
				End If

				' Keys are unique. When the key already exists, the stored condition is returned
				' unchanged, and the Operand argument is ignored, so a second call with a
				' different operand does not alter the first.
				If (_joinparameter.JoinConditions.ContainsKey(whereParameterName)) Then
					parameter = _joinparameter.JoinConditions(whereParameterName)
				Else
					' The new condition stores the computed key, the caller's parameter and
					' operand, and Nothing as its last argument, where the tear-off properties
					' pass "DecimoTerceiro" in that position.
					parameter = New JoinCondition(whereParameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(parameter)
				End If

				' The caller gets either the condition just added or the one already registered
				' under the key, so it can adjust that object directly.
				Return parameter
			End Function


			''' <summary>
			''' Maps to DecimoTerceiro.NumCapRH_DTer
			''' </summary>
			Public ReadOnly Property NumCapRH_DTer() As JoinCondition
				Get
					' Read-through cache: once the field holds a condition, later reads skip the
					' dictionary entirely. The field keeps that object until ClearJoinConditions
					' sets it back to Nothing.
					If (Not _NumCapRH_DTer_J Is Nothing) Then
						Return _NumCapRH_DTer_J
					End If
					' The first read delegates to the tear-off, which returns the entry under the
					' key "NumCapRH_DTer" or creates it, and stores the result so later reads
					' return the same object.
					_NumCapRH_DTer_J = TearOff.NumCapRH_DTer
						
					Return _NumCapRH_DTer_J
				End Get
			End Property
			''' <summary>
			''' Nothing means "not fetched yet". ClearJoinConditions relies on that meaning when it
			''' resets the field.
			''' </summary>
			Private _NumCapRH_DTer_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.DataFolha_DTer
			''' </summary>
			Public ReadOnly Property DataFolha_DTer() As JoinCondition
				Get
					If (Not _DataFolha_DTer_J Is Nothing) Then
						Return _DataFolha_DTer_J
					End If
					' Reading this property registers a DataFolha_DTer condition as a side effect,
					' even if the caller only wanted to inspect it.
					_DataFolha_DTer_J = TearOff.DataFolha_DTer
						
					Return _DataFolha_DTer_J
				End Get
			End Property
			Private _DataFolha_DTer_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.Empresa_DTer
			''' </summary>
			Public ReadOnly Property Empresa_DTer() As JoinCondition
				Get
					If (Not _Empresa_DTer_J Is Nothing) Then
						Return _Empresa_DTer_J
					End If
					' Also populated through TearOff. If AddJoinCondition was earlier called
					' without a source clause for a parameter whose name without "@" is
					' "Empresa_DTer", the tear-off finds that entry and returns it, operand
					' included.
					_Empresa_DTer_J = TearOff.Empresa_DTer
						
					Return _Empresa_DTer_J
				End Get
			End Property
			Private _Empresa_DTer_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.Obra_DTer
			''' </summary>
			Public ReadOnly Property Obra_DTer() As JoinCondition
				Get
					If (Not _Obra_DTer_J Is Nothing) Then
						Return _Obra_DTer_J
					End If
					_Obra_DTer_J = TearOff.Obra_DTer
						
					Return _Obra_DTer_J
				End Get
			End Property
			Private _Obra_DTer_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.ValBruto_DTer
			''' </summary>
			Public ReadOnly Property ValBruto_DTer() As JoinCondition
				Get
					If (Not _ValBruto_DTer_J Is Nothing) Then
						Return _ValBruto_DTer_J
					End If
					' The cached object is the dictionary entry itself, so setting a value or
					' operand on it changes the join condition that the JoinParameter holds.
					_ValBruto_DTer_J = TearOff.ValBruto_DTer
						
					Return _ValBruto_DTer_J
				End Get
			End Property
			Private _ValBruto_DTer_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.ValProvento_DTer
			''' </summary>
			Public ReadOnly Property ValProvento_DTer() As JoinCondition
				Get
					If (Not _ValProvento_DTer_J Is Nothing) Then
						Return _ValProvento_DTer_J
					End If
					_ValProvento_DTer_J = TearOff.ValProvento_DTer
						
					Return _ValProvento_DTer_J
				End Get
			End Property
			Private _ValProvento_DTer_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.ValDesconto_DTer
			''' </summary>
			Public ReadOnly Property ValDesconto_DTer() As JoinCondition
				Get
					If (Not _ValDesconto_DTer_J Is Nothing) Then
						Return _ValDesconto_DTer_J
					End If
					_ValDesconto_DTer_J = TearOff.ValDesconto_DTer
						
					Return _ValDesconto_DTer_J
				End Get
			End Property
			Private _ValDesconto_DTer_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.ValLiquido_DTer
			''' </summary>
			Public ReadOnly Property ValLiquido_DTer() As JoinCondition
				Get
					If (Not _ValLiquido_DTer_J Is Nothing) Then
						Return _ValLiquido_DTer_J
					End If
					_ValLiquido_DTer_J = TearOff.ValLiquido_DTer
						
					Return _ValLiquido_DTer_J
				End Get
			End Property
			Private _ValLiquido_DTer_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.ValFgts_DTer
			''' </summary>
			Public ReadOnly Property ValFgts_DTer() As JoinCondition
				Get
					If (Not _ValFgts_DTer_J Is Nothing) Then
						Return _ValFgts_DTer_J
					End If
					' A single tear-off serves every column property, so reading many properties
					' creates only one TearOffJoinParameter.
					_ValFgts_DTer_J = TearOff.ValFgts_DTer
						
					Return _ValFgts_DTer_J
				End Get
			End Property
			Private _ValFgts_DTer_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.ValTribFgts_Dter
			''' </summary>
			Public ReadOnly Property ValTribFgts_Dter() As JoinCondition
				Get
					If (Not _ValTribFgts_Dter_J Is Nothing) Then
						Return _ValTribFgts_Dter_J
					End If
					_ValTribFgts_Dter_J = TearOff.ValTribFgts_Dter
						
					Return _ValTribFgts_Dter_J
				End Get
			End Property
			Private _ValTribFgts_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.ValTribInss_Dter
			''' </summary>
			Public ReadOnly Property ValTribInss_Dter() As JoinCondition
				Get
					If (Not _ValTribInss_Dter_J Is Nothing) Then
						Return _ValTribInss_Dter_J
					End If
					_ValTribInss_Dter_J = TearOff.ValTribInss_Dter
						
					Return _ValTribInss_Dter_J
				End Get
			End Property
			Private _ValTribInss_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.ValTribIrrf_Dter
			''' </summary>
			Public ReadOnly Property ValTribIrrf_Dter() As JoinCondition
				Get
					If (Not _ValTribIrrf_Dter_J Is Nothing) Then
						Return _ValTribIrrf_Dter_J
					End If
					_ValTribIrrf_Dter_J = TearOff.ValTribIrrf_Dter
						
					Return _ValTribIrrf_Dter_J
				End Get
			End Property
			Private _ValTribIrrf_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.PorcAliqIrrf_Dter
			''' </summary>
			Public ReadOnly Property PorcAliqIrrf_Dter() As JoinCondition
				Get
					If (Not _PorcAliqIrrf_Dter_J Is Nothing) Then
						Return _PorcAliqIrrf_Dter_J
					End If
					' Any qualified "[alias].[...]" key added by AddJoinCondition never matches
					' the bare key used here, so such an entry and this property's condition stay
					' independent.
					_PorcAliqIrrf_Dter_J = TearOff.PorcAliqIrrf_Dter
						
					Return _PorcAliqIrrf_Dter_J
				End Get
			End Property
			Private _PorcAliqIrrf_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.PorcAliqInss_Dter
			''' </summary>
			Public ReadOnly Property PorcAliqInss_Dter() As JoinCondition
				Get
					If (Not _PorcAliqInss_Dter_J Is Nothing) Then
						Return _PorcAliqInss_Dter_J
					End If
					_PorcAliqInss_Dter_J = TearOff.PorcAliqInss_Dter
						
					Return _PorcAliqInss_Dter_J
				End Get
			End Property
			Private _PorcAliqInss_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.ValDepIrrf_Dter
			''' </summary>
			Public ReadOnly Property ValDepIrrf_Dter() As JoinCondition
				Get
					If (Not _ValDepIrrf_Dter_J Is Nothing) Then
						Return _ValDepIrrf_Dter_J
					End If
					_ValDepIrrf_Dter_J = TearOff.ValDepIrrf_Dter
						
					Return _ValDepIrrf_Dter_J
				End Get
			End Property
			Private _ValDepIrrf_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.QtdeHExtra_Dter
			''' </summary>
			Public ReadOnly Property QtdeHExtra_Dter() As JoinCondition
				Get
					If (Not _QtdeHExtra_Dter_J Is Nothing) Then
						Return _QtdeHExtra_Dter_J
					End If
					_QtdeHExtra_Dter_J = TearOff.QtdeHExtra_Dter
						
					Return _QtdeHExtra_Dter_J
				End Get
			End Property
			Private _QtdeHExtra_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.ValRemuneracao_Dter
			''' </summary>
			Public ReadOnly Property ValRemuneracao_Dter() As JoinCondition
				Get
					If (Not _ValRemuneracao_Dter_J Is Nothing) Then
						Return _ValRemuneracao_Dter_J
					End If
					_ValRemuneracao_Dter_J = TearOff.ValRemuneracao_Dter
						
					Return _ValRemuneracao_Dter_J
				End Get
			End Property
			Private _ValRemuneracao_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.QtdeRemuneracao_Dter
			''' </summary>
			Public ReadOnly Property QtdeRemuneracao_Dter() As JoinCondition
				Get
					If (Not _QtdeRemuneracao_Dter_J Is Nothing) Then
						Return _QtdeRemuneracao_Dter_J
					End If
					_QtdeRemuneracao_Dter_J = TearOff.QtdeRemuneracao_Dter
						
					Return _QtdeRemuneracao_Dter_J
				End Get
			End Property
			Private _QtdeRemuneracao_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.UsrCad_Dter
			''' </summary>
			Public ReadOnly Property UsrCad_Dter() As JoinCondition
				Get
					If (Not _UsrCad_Dter_J Is Nothing) Then
						Return _UsrCad_Dter_J
					End If
					_UsrCad_Dter_J = TearOff.UsrCad_Dter
						
					Return _UsrCad_Dter_J
				End Get
			End Property
			Private _UsrCad_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.DataCad_Dter
			''' </summary>
			Public ReadOnly Property DataCad_Dter() As JoinCondition
				Get
					If (Not _DataCad_Dter_J Is Nothing) Then
						Return _DataCad_Dter_J
					End If
					_DataCad_Dter_J = TearOff.DataCad_Dter
						
					Return _DataCad_Dter_J
				End Get
			End Property
			Private _DataCad_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.NumProc_Dter
			''' </summary>
			Public ReadOnly Property NumProc_Dter() As JoinCondition
				Get
					If (Not _NumProc_Dter_J Is Nothing) Then
						Return _NumProc_Dter_J
					End If
					' Follows the shared cache pattern: a Nothing field means fetch through
					' TearOff, otherwise the cached object is returned.
					_NumProc_Dter_J = TearOff.NumProc_Dter
						
					Return _NumProc_Dter_J
				End Get
			End Property
			Private _NumProc_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.LancManual_DTer
			''' </summary>
			Public ReadOnly Property LancManual_DTer() As JoinCondition
				Get
					If (Not _LancManual_DTer_J Is Nothing) Then
						Return _LancManual_DTer_J
					End If
					_LancManual_DTer_J = TearOff.LancManual_DTer
						
					Return _LancManual_DTer_J
				End Get
			End Property
			Private _LancManual_DTer_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.EmpresaProc_Dter
			''' </summary>
			Public ReadOnly Property EmpresaProc_Dter() As JoinCondition
				Get
					If (Not _EmpresaProc_Dter_J Is Nothing) Then
						Return _EmpresaProc_Dter_J
					End If
					_EmpresaProc_Dter_J = TearOff.EmpresaProc_Dter
						
					Return _EmpresaProc_Dter_J
				End Get
			End Property
			Private _EmpresaProc_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.ObraProc_Dter
			''' </summary>
			Public ReadOnly Property ObraProc_Dter() As JoinCondition
				Get
					If (Not _ObraProc_Dter_J Is Nothing) Then
						Return _ObraProc_Dter_J
					End If
					_ObraProc_Dter_J = TearOff.ObraProc_Dter
						
					Return _ObraProc_Dter_J
				End Get
			End Property
			Private _ObraProc_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.DataPgto_Dter
			''' </summary>
			Public ReadOnly Property DataPgto_Dter() As JoinCondition
				Get
					If (Not _DataPgto_Dter_J Is Nothing) Then
						Return _DataPgto_Dter_J
					End If
					_DataPgto_Dter_J = TearOff.DataPgto_Dter
						
					Return _DataPgto_Dter_J
				End Get
			End Property
			Private _DataPgto_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.CAP_Dter
			''' </summary>
			Public ReadOnly Property CAP_Dter() As JoinCondition
				Get
					If (Not _CAP_Dter_J Is Nothing) Then
						Return _CAP_Dter_J
					End If
					' After ClearJoinConditions this read returns a different JoinCondition
					' instance than before the clear. References kept from earlier reads are
					' detached from the join.
					_CAP_Dter_J = TearOff.CAP_Dter
						
					Return _CAP_Dter_J
				End Get
			End Property
			Private _CAP_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.DataPrevistaPgto_Dter
			''' </summary>
			Public ReadOnly Property DataPrevistaPgto_Dter() As JoinCondition
				Get
					If (Not _DataPrevistaPgto_Dter_J Is Nothing) Then
						Return _DataPrevistaPgto_Dter_J
					End If
					_DataPrevistaPgto_Dter_J = TearOff.DataPrevistaPgto_Dter
						
					Return _DataPrevistaPgto_Dter_J
				End Get
			End Property
			Private _DataPrevistaPgto_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.ValSalBase_DTer
			''' </summary>
			Public ReadOnly Property ValSalBase_DTer() As JoinCondition
				Get
					If (Not _ValSalBase_DTer_J Is Nothing) Then
						Return _ValSalBase_DTer_J
					End If
					_ValSalBase_DTer_J = TearOff.ValSalBase_DTer
						
					Return _ValSalBase_DTer_J
				End Get
			End Property
			Private _ValSalBase_DTer_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.DescontaFaltas_DTer
			''' </summary>
			Public ReadOnly Property DescontaFaltas_DTer() As JoinCondition
				Get
					If (Not _DescontaFaltas_DTer_J Is Nothing) Then
						Return _DescontaFaltas_DTer_J
					End If
					_DescontaFaltas_DTer_J = TearOff.DescontaFaltas_DTer
						
					Return _DescontaFaltas_DTer_J
				End Get
			End Property
			Private _DescontaFaltas_DTer_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.CodCargo_DTer
			''' </summary>
			Public ReadOnly Property CodCargo_DTer() As JoinCondition
				Get
					If (Not _CodCargo_DTer_J Is Nothing) Then
						Return _CodCargo_DTer_J
					End If
					_CodCargo_DTer_J = TearOff.CodCargo_DTer
						
					Return _CodCargo_DTer_J
				End Get
			End Property
			Private _CodCargo_DTer_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.NumFunc_DTer
			''' </summary>
			Public ReadOnly Property NumFunc_DTer() As JoinCondition
				Get
					If (Not _NumFunc_DTer_J Is Nothing) Then
						Return _NumFunc_DTer_J
					End If
					' The cache is not synchronized, so two threads reading for the first time can
					' both reach TearOff. The tear-off's own key check decides whether they share
					' one entry.
					_NumFunc_DTer_J = TearOff.NumFunc_DTer
						
					Return _NumFunc_DTer_J
				End Get
			End Property
			Private _NumFunc_DTer_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.CodDep_DTer
			''' </summary>
			Public ReadOnly Property CodDep_DTer() As JoinCondition
				Get
					If (Not _CodDep_DTer_J Is Nothing) Then
						Return _CodDep_DTer_J
					End If
					_CodDep_DTer_J = TearOff.CodDep_DTer
						
					Return _CodDep_DTer_J
				End Get
			End Property
			Private _CodDep_DTer_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.Reintegrado_DTer
			''' </summary>
			Public ReadOnly Property Reintegrado_DTer() As JoinCondition
				Get
					If (Not _Reintegrado_DTer_J Is Nothing) Then
						Return _Reintegrado_DTer_J
					End If
					_Reintegrado_DTer_J = TearOff.Reintegrado_DTer
						
					Return _Reintegrado_DTer_J
				End Get
			End Property
			Private _Reintegrado_DTer_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.BaseBrutaIRRF_Dter
			''' </summary>
			Public ReadOnly Property BaseBrutaIRRF_Dter() As JoinCondition
				Get
					If (Not _BaseBrutaIRRF_Dter_J Is Nothing) Then
						Return _BaseBrutaIRRF_Dter_J
					End If
					' Filled through TearOff.BaseBrutaIRRF_Dter, which follows the same
					' get-or-create path on the shared JoinParameter as the other columns.
					_BaseBrutaIRRF_Dter_J = TearOff.BaseBrutaIRRF_Dter
						
					Return _BaseBrutaIRRF_Dter_J
				End Get
			End Property
			Private _BaseBrutaIRRF_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.VlrDedIRRFPensao_Dter
			''' </summary>
			Public ReadOnly Property VlrDedIRRFPensao_Dter() As JoinCondition
				Get
					If (Not _VlrDedIRRFPensao_Dter_J Is Nothing) Then
						Return _VlrDedIRRFPensao_Dter_J
					End If
					_VlrDedIRRFPensao_Dter_J = TearOff.VlrDedIRRFPensao_Dter
						
					Return _VlrDedIRRFPensao_Dter_J
				End Get
			End Property
			Private _VlrDedIRRFPensao_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' Maps to DecimoTerceiro.IndicaCalculoIRRF_Dter
			''' </summary>
			Public ReadOnly Property IndicaCalculoIRRF_Dter() As JoinCondition
				Get
					If (Not _IndicaCalculoIRRF_Dter_J Is Nothing) Then
						Return _IndicaCalculoIRRF_Dter_J
					End If
					' Last of the cached column properties. Its field is reset together with the
					' others in ClearJoinConditions.
					_IndicaCalculoIRRF_Dter_J = TearOff.IndicaCalculoIRRF_Dter
						
					Return _IndicaCalculoIRRF_Dter_J
				End Get
			End Property
			Private _IndicaCalculoIRRF_Dter_J As JoinCondition = Nothing

			''' <summary>
			''' The only shared state of the class. Its JoinConditions dictionary is read and
			''' written by AddJoinCondition, by ClearJoinConditions and, through the tear-off, by
			''' every column property.
			''' </summary>
			Private _joinparameter As JoinParameter
			''' <summary>
			''' Not reset by ClearJoinConditions. The tear-off keeps no per-column state of its own
			''' and reads the dictionary on every call, so reusing it after a clear still gives
			''' current results.
			''' </summary>
			Private _tearOff As TearOffJoinParameter

			<ComVisible(False)>
			Partial Public Class TearOffJoinParameter

				''' <summary>
				''' Keeps the same JoinParameter as the owning JoinClause, so conditions created
				''' here land in that clause's dictionary.
				''' </summary>
				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub

			''' <summary>
			''' Get-or-create by column name: if no entry named "NumCapRH_DTer" exists, one is
			''' built, added and returned. Otherwise the existing entry is returned, whoever created
			''' it.
			''' </summary>
			Public ReadOnly Property NumCapRH_DTer() As JoinCondition
			Get
				Dim parameterName As string = "NumCapRH_DTer"

				' The check comes before the add, so repeated reads never add the same key twice.
				If (Not _clause.JoinConditions.ContainsKey(parameterName)) Then
                    ' New conditions default to the Equal operand, take their value slot from
                    ' _DecimoTerceiro.Parameters, and carry "DecimoTerceiro" as their last
                    ' argument.
                    Dim parameter As JoinCondition = New JoinCondition(parameterName, _DecimoTerceiro.Parameters.NumCapRH_DTer, "", WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
					_clause.AddJoinCondition(parameter)
					' The new object is returned directly instead of being looked up again, so the
					' caller receives exactly the instance passed to AddJoinCondition.
					Return parameter				
				End If

				' An existing entry may have been added earlier by JoinClause.AddJoinCondition
				' under the same bare key, in which case it keeps whatever operand that call set
				' rather than Equal.
				return _clause.JoinConditions(parameterName)
			End Get
			End Property

			Public ReadOnly Property DataFolha_DTer() As JoinCondition
			Get
				' Same get-or-create logic, with the key and the bound parameter both taken from
				' the DataFolha_DTer column.
				Dim parameterName As string = "DataFolha_DTer"

				If (Not _clause.JoinConditions.ContainsKey(parameterName)) Then
                    Dim parameter As JoinCondition = New JoinCondition(parameterName, _DecimoTerceiro.Parameters.DataFolha_DTer, "", WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
					_clause.AddJoinCondition(parameter)
					Return parameter				
				End If

				return _clause.JoinConditions(parameterName)
			End Get
			End Property

			Public ReadOnly Property Empresa_DTer() As JoinCondition
			Get
				Dim parameterName As string = "Empresa_DTer"

				If (Not _clause.JoinConditions.ContainsKey(parameterName)) Then
                    Dim parameter As JoinCondition = New JoinCondition(parameterName, _DecimoTerceiro.Parameters.Empresa_DTer, "", WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
					_clause.AddJoinCondition(parameter)
					Return parameter				
				End If

				return _clause.JoinConditions(parameterName)
			End Get
			End Property

			Public ReadOnly Property Obra_DTer() As JoinCondition
			Get
				Dim parameterName As string = "Obra_DTer"

				If (Not _clause.JoinConditions.ContainsKey(parameterName)) Then
                    Dim parameter As JoinCondition = New JoinCondition(parameterName, _DecimoTerceiro.Parameters.Obra_DTer, "", WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
					_clause.AddJoinCondition(parameter)
					Return parameter				
				End If

				return _clause.JoinConditions(parameterName)
			End Get
			End Property

			Public ReadOnly Property ValBruto_DTer() As JoinCondition
			Get
				' The key string must match the property name exactly. A mismatch would make this
				' read miss the entry created by an earlier read and add a second one.
				Dim parameterName As string = "ValBruto_DTer"

				If (Not _clause.JoinConditions.ContainsKey(parameterName)) Then
                    Dim parameter As JoinCondition = New JoinCondition(parameterName, _DecimoTerceiro.Parameters.ValBruto_DTer, "", WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
					_clause.AddJoinCondition(parameter)
					Return parameter				
				End If

				return _clause.JoinConditions(parameterName)
			End Get
			End Property

			Public ReadOnly Property ValProvento_DTer() As JoinCondition
			Get
				Dim parameterName As string = "ValProvento_DTer"

				If (Not _clause.JoinConditions.ContainsKey(parameterName)) Then
                    Dim parameter As JoinCondition = New JoinCondition(parameterName, _DecimoTerceiro.Parameters.ValProvento_DTer, "", WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
					_clause.AddJoinCondition(parameter)
					Return parameter				
				End If

				return _clause.JoinConditions(parameterName)
			End Get
			End Property

			Public ReadOnly Property ValDesconto_DTer() As JoinCondition
			Get
				Dim parameterName As string = "ValDesconto_DTer"

				If (Not _clause.JoinConditions.ContainsKey(parameterName)) Then
                    Dim parameter As JoinCondition = New JoinCondition(parameterName, _DecimoTerceiro.Parameters.ValDesconto_DTer, "", WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
					_clause.AddJoinCondition(parameter)
					Return parameter				
				End If

				return _clause.JoinConditions(parameterName)
			End Get
			End Property

			Public ReadOnly Property ValLiquido_DTer() As JoinCondition
			Get
				Dim parameterName As string = "ValLiquido_DTer"

				If (Not _clause.JoinConditions.ContainsKey(parameterName)) Then
                    Dim parameter As JoinCondition = New JoinCondition(parameterName, _DecimoTerceiro.Parameters.ValLiquido_DTer, "", WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
					_clause.AddJoinCondition(parameter)
					Return parameter				
				End If

				return _clause.JoinConditions(parameterName)
			End Get
			End Property

			Public ReadOnly Property ValFgts_DTer() As JoinCondition
			Get
				Dim parameterName As string = "ValFgts_DTer"

				If (Not _clause.JoinConditions.ContainsKey(parameterName)) Then
                    Dim parameter As JoinCondition = New JoinCondition(parameterName, _DecimoTerceiro.Parameters.ValFgts_DTer, "", WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
					_clause.AddJoinCondition(parameter)
					Return parameter				
				End If

				return _clause.JoinConditions(parameterName)
			End Get
			End Property

			Public ReadOnly Property ValTribFgts_Dter() As JoinCondition
			Get
				Dim parameterName As string = "ValTribFgts_Dter"

				If (Not _clause.JoinConditions.ContainsKey(parameterName)) Then
                    Dim parameter As JoinCondition = New JoinCondition(parameterName, _DecimoTerceiro.Parameters.ValTribFgts_Dter, "", WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
					_clause.AddJoinCondition(parameter)
					Return parameter				
				End If

				return _clause.JoinConditions(parameterName)
			End Get
			End Property

			Public ReadOnly Property ValTribInss_Dter() As JoinCondition
			Get
				Dim parameterName As string = "ValTribInss_Dter"

				' The condition built here is shared with JoinClause.ValTribInss_Dter, which
				' caches whatever this getter returns.
				If (Not _clause.JoinConditions.ContainsKey(parameterName)) Then
                    Dim parameter As JoinCondition = New JoinCondition(parameterName, _DecimoTerceiro.Parameters.ValTribInss_Dter, "", WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
					_clause.AddJoinCondition(parameter)
					Return parameter				
				End If

				return _clause.JoinConditions(parameterName)
			End Get
			End Property

			Public ReadOnly Property ValTribIrrf_Dter() As JoinCondition
			Get
				Dim parameterName As string = "ValTribIrrf_Dter"

				If (Not _clause.JoinConditions.ContainsKey(parameterName)) Then
                    Dim parameter As JoinCondition = New JoinCondition(parameterName, _DecimoTerceiro.Parameters.ValTribIrrf_Dter, "", WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
					_clause.AddJoinCondition(parameter)
					Return parameter				
				End If

				return _clause.JoinConditions(parameterName)
			End Get
			End Property

			Public ReadOnly Property PorcAliqIrrf_Dter() As JoinCondition
			Get
				Dim parameterName As string = "PorcAliqIrrf_Dter"

				If (Not _clause.JoinConditions.ContainsKey(parameterName)) Then
                    Dim parameter As JoinCondition = New JoinCondition(parameterName, _DecimoTerceiro.Parameters.PorcAliqIrrf_Dter, "", WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
					_clause.AddJoinCondition(parameter)
					Return parameter				
				End If

				return _clause.JoinConditions(parameterName)
			End Get
			End Property

			Public ReadOnly Property PorcAliqInss_Dter() As JoinCondition
			Get
				Dim parameterName As string = "PorcAliqInss_Dter"

				If (Not _clause.JoinConditions.ContainsKey(parameterName)) Then
                    Dim parameter As JoinCondition = New JoinCondition(parameterName, _DecimoTerceiro.Parameters.PorcAliqInss_Dter, "", WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
					_clause.AddJoinCondition(parameter)
					Return parameter				
				End If

				return _clause.JoinConditions(parameterName)
			End Get
			End Property

			Public ReadOnly Property ValDepIrrf_Dter() As JoinCondition
			Get
				Dim parameterName As string = "ValDepIrrf_Dter"

				' Only the dictionary lookup stops duplicates. Nothing here caches, so every read
				' repeats the ContainsKey check.
				If (Not _clause.JoinConditions.ContainsKey(parameterName)) Then
                    Dim parameter As JoinCondition = New JoinCondition(parameterName, _DecimoTerceiro.Parameters.ValDepIrrf_Dter, "", WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
					_clause.AddJoinCondition(parameter)
					Return parameter				
				End If

				return _clause.JoinConditions(parameterName)
			End Get
			End Property

			Public ReadOnly Property QtdeHExtra_Dter() As JoinCondition
			Get
				Dim parameterName As string = "QtdeHExtra_Dter"

				If (Not _clause.JoinConditions.ContainsKey(parameterName)) Then
                    Dim parameter As JoinCondition = New JoinCondition(parameterName, _DecimoTerceiro.Parameters.QtdeHExtra_Dter, "", WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
					_clause.AddJoinCondition(parameter)
					Return parameter				
				End If

				return _clause.JoinConditions(parameterName)
			End Get
			End Property

			Public ReadOnly Property ValRemuneracao_Dter() As JoinCondition
			Get
				Dim parameterName As string = "ValRemuneracao_Dter"

				' Like the other tear-off properties, this only creates the condition. Its value
				' and operand are set by the caller on the returned object.
				If (Not _clause.JoinConditions.ContainsKey(parameterName)) Then
                    Dim parameter As JoinCondition = New JoinCondition(parameterName, _DecimoTerceiro.Parameters.ValRemuneracao_Dter, "", WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
					_clause.AddJoinCondition(parameter)
					Return parameter				
				End If

				return _clause.JoinConditions(parameterName)
			End Get
			End Property

				''' <summary>
				''' The JoinParameter received by the constructor. Every tear-off property reads and
				''' writes its JoinConditions.
				''' </summary>
				Private _clause as JoinParameter
			End Class
		End Class
#End Region	

End Class
