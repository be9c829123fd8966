' Builds the join conditions that link a joined query to the AdiantamentoQuinz columns, one
' JoinCondition per column, all stored in the JoinConditions dictionary of a single JoinParameter.
' JoinClause wraps that JoinParameter and caches each condition in its own field. On first read, a
' column property asks the lazily created TearOffJoinParameter, which looks the column name up in
' the dictionary and creates and adds the condition if it is absent. AddJoinCondition follows the
' same look-up-or-add path for any column, optionally qualified by another clause's alias.
' ClearJoinConditions empties the dictionary and the caches together so the two never disagree.
#Region "Imports"

Imports System
Imports UAUADODB

Imports Talledex.UAU.DAL


#End Region

Partial Public MustInherit Class _AdiantamentoQuinz
	Inherits SqlClientEntity


	#Region "ENTIDADE JOIN CLAUSE"

	<System.Runtime.InteropServices.ComVisible(false)> _
	Partial Public Class JoinClause

		''' <summary>
		''' The JoinParameter passed here holds the conditions and result columns. The members below
		''' and the tear-off read and write through it, so the clause itself keeps only caches.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created on first read and reused for the life of the clause. It is built on the same
		''' JoinParameter, so conditions it adds land in the dictionary that ClearJoinConditions
		''' empties. Clearing does not discard it, which is harmless because the tear-off keeps no
		''' cache of its own.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Passes the name straight to the JoinParameter. This clause does no checking, so whether
		''' repeated or unknown names are accepted is decided by AddResultColumnFromJoinedTable.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As string)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes only result columns and leaves join conditions in place; ClearJoinConditions
		''' handles those.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the JoinParameter's dictionary and sets the cached fields below back to
		''' Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The dictionary and the cached fields must be cleared together. If only the
			' dictionary were emptied, a column property would keep returning its old cached
			' JoinCondition, which would no longer be part of the join.
			_joinparameter.JoinConditions.Clear()
			' Every cached field declared below is reset here. A new column property needs a
			' matching line added, or it will return a stale condition after a clear.
			_NumCapRH_AdQ_J = Nothing
			_Empresa_AdQ_J = Nothing
			_Obra_AdQ_J = Nothing
			_DataFolha_AdQ_J = Nothing
			_ValorAdiant_AdQ_J = Nothing
			_ValorRemuneracao_AdQ_J = Nothing
			_ValorIrrf_AdQ_J = Nothing
			_CodProvDesc_AdQ_J = Nothing
			_ValorProvDesc_AdQ_J = Nothing
			_ValorArredRem_AdQ_J = Nothing
			_ValorTransporte_AdQ_J = Nothing
			_QtdeHoras_AdQ_J = Nothing
			_ValorArred_AdQ_J = Nothing
			_ValorAdicional_AdQ_J = Nothing
			_UsrCad_AdQ_J = Nothing
			_DataCad_AdQ_J = Nothing
			_NumProc_AdQ_J = Nothing
			_ObraProc_AdQ_J = Nothing
			_EmpresaProc_AdQ_J = Nothing
			_ValProventos_AdQ_J = Nothing
			_ValDescontos_AdQ_J = Nothing
			_ValBruto_AdQ_J = Nothing
			_ValTribIrrf_AdQ_J = Nothing
			_PorcAliqIrrf_AdQ_J = Nothing
			_DataPgto_AdQ_J = Nothing
			_CAP_AdQ_J = Nothing
			_DataPrevistaPgto_AdQ_J = Nothing
			_ValSalBase_AdQ_J = Nothing
			_CodCargo_AdQ_J = Nothing
			_NumFunc_AdQ_J = Nothing
			_CodDep_AdQ_J = Nothing
			_BaseBrutaIRRF_AdQ_J = Nothing
			_VlrDedIRRFDependente_AdQ_J = Nothing
			_IndicaCalculoIRRF_AdQ_J = Nothing
		End Sub

		''' <summary>
		''' Looks up or creates a join condition for any column, keyed by the column name built
		''' below. When the key already exists, the stored condition is returned unchanged, so
		''' ColumnParameter and Operand from a repeat call are ignored. For example, calling twice
		''' for the same column, first with Equal and then with another operand, leaves the
		''' condition on Equal.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim columnName As String
			If FromJoinClause Is Nothing Then
				' Without a source clause, the key is the bare parameter name with every '@'
				' removed, so '@Obra_AdQ' becomes 'Obra_AdQ'. The tear-off uses that same key, so
				' a parameter with that name shares the condition a column property registers.
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause, the name is bracketed and qualified by that clause's
				' joined alias: alias 'T1' and '@Obra_AdQ' give '[T1].[Obra_AdQ]'. Conditions
				' against different aliases therefore get distinct keys and do not replace one
				' another.
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim jc As JoinCondition
			' Checking the dictionary first makes a repeat call with the same key return the
			' object already held instead of adding a second one.
			If _joinparameter.JoinConditions.ContainsKey(columnName) then
				jc = _joinparameter.JoinConditions(columnName)

			Else
				' New conditions built here pass an empty string as the third argument and false,
				' Nothing and Nothing for the last three. The tear-off's conditions instead pass
				' the string "AdiantamentoQuinz" last.
				jc = new JoinCondition(columnName, ColumnParameter, "", Operand, false, Nothing, Nothing)
				' Registers the new condition on the JoinParameter, so the object returned below
				' is the instance that was added.
				_joinparameter.AddJoinCondition(jc)
			End If

			' The caller gets the object held by the JoinParameter, whether it was found or just
			' added.
			Return jc
		End Function
		''' <summary>
		''' Each column property reads through the tear-off only once and then returns the
		''' cached object. Reading the property is what registers the condition on the join, so
		''' merely touching it changes the query. ClearJoinConditions resets the cache, so the
		''' next read after it registers a new condition.
		''' </summary>
		Public ReadOnly Property NumCapRH_AdQ As JoinCondition
			Get
				If _NumCapRH_AdQ_J Is Nothing Then
					_NumCapRH_AdQ_J = TearOff.NumCapRH_AdQ
				End If

				Return _NumCapRH_AdQ_J
			End Get
		End Property
		''' <summary>
		''' Same lazy pattern as NumCapRH_AdQ. The first read goes through the tear-off, and the
		''' result stays in _Empresa_AdQ_J until ClearJoinConditions sets it back to Nothing.
		''' </summary>
		Public ReadOnly Property Empresa_AdQ As JoinCondition
			Get
				If _Empresa_AdQ_J Is Nothing Then
					_Empresa_AdQ_J = TearOff.Empresa_AdQ
				End If

				Return _Empresa_AdQ_J
			End Get
		End Property
		Public ReadOnly Property Obra_AdQ As JoinCondition
			Get
				If _Obra_AdQ_J Is Nothing Then
					_Obra_AdQ_J = TearOff.Obra_AdQ
				End If

				Return _Obra_AdQ_J
			End Get
		End Property
		Public ReadOnly Property DataFolha_AdQ As JoinCondition
			Get
				If _DataFolha_AdQ_J Is Nothing Then
					_DataFolha_AdQ_J = TearOff.DataFolha_AdQ
				End If

				Return _DataFolha_AdQ_J
			End Get
		End Property
		Public ReadOnly Property ValorAdiant_AdQ As JoinCondition
			Get
				If _ValorAdiant_AdQ_J Is Nothing Then
					_ValorAdiant_AdQ_J = TearOff.ValorAdiant_AdQ
				End If

				Return _ValorAdiant_AdQ_J
			End Get
		End Property
		Public ReadOnly Property ValorRemuneracao_AdQ As JoinCondition
			Get
				If _ValorRemuneracao_AdQ_J Is Nothing Then
					_ValorRemuneracao_AdQ_J = TearOff.ValorRemuneracao_AdQ
				End If

				Return _ValorRemuneracao_AdQ_J
			End Get
		End Property
		Public ReadOnly Property ValorIrrf_AdQ As JoinCondition
			Get
				If _ValorIrrf_AdQ_J Is Nothing Then
					_ValorIrrf_AdQ_J = TearOff.ValorIrrf_AdQ
				End If

				Return _ValorIrrf_AdQ_J
			End Get
		End Property
		Public ReadOnly Property CodProvDesc_AdQ As JoinCondition
			Get
				If _CodProvDesc_AdQ_J Is Nothing Then
					_CodProvDesc_AdQ_J = TearOff.CodProvDesc_AdQ
				End If

				Return _CodProvDesc_AdQ_J
			End Get
		End Property
		Public ReadOnly Property ValorProvDesc_AdQ As JoinCondition
			Get
				If _ValorProvDesc_AdQ_J Is Nothing Then
					_ValorProvDesc_AdQ_J = TearOff.ValorProvDesc_AdQ
				End If

				Return _ValorProvDesc_AdQ_J
			End Get
		End Property
		Public ReadOnly Property ValorArredRem_AdQ As JoinCondition
			Get
				If _ValorArredRem_AdQ_J Is Nothing Then
					_ValorArredRem_AdQ_J = TearOff.ValorArredRem_AdQ
				End If

				Return _ValorArredRem_AdQ_J
			End Get
		End Property
		Public ReadOnly Property ValorTransporte_AdQ As JoinCondition
			Get
				If _ValorTransporte_AdQ_J Is Nothing Then
					_ValorTransporte_AdQ_J = TearOff.ValorTransporte_AdQ
				End If

				Return _ValorTransporte_AdQ_J
			End Get
		End Property
		Public ReadOnly Property QtdeHoras_AdQ As JoinCondition
			Get
				If _QtdeHoras_AdQ_J Is Nothing Then
					_QtdeHoras_AdQ_J = TearOff.QtdeHoras_AdQ
				End If

				Return _QtdeHoras_AdQ_J
			End Get
		End Property
		Public ReadOnly Property ValorArred_AdQ As JoinCondition
			Get
				If _ValorArred_AdQ_J Is Nothing Then
					_ValorArred_AdQ_J = TearOff.ValorArred_AdQ
				End If

				Return _ValorArred_AdQ_J
			End Get
		End Property
		Public ReadOnly Property ValorAdicional_AdQ As JoinCondition
			Get
				If _ValorAdicional_AdQ_J Is Nothing Then
					_ValorAdicional_AdQ_J = TearOff.ValorAdicional_AdQ
				End If

				Return _ValorAdicional_AdQ_J
			End Get
		End Property
		Public ReadOnly Property UsrCad_AdQ As JoinCondition
			Get
				If _UsrCad_AdQ_J Is Nothing Then
					_UsrCad_AdQ_J = TearOff.UsrCad_AdQ
				End If

				Return _UsrCad_AdQ_J
			End Get
		End Property
		Public ReadOnly Property DataCad_AdQ As JoinCondition
			Get
				If _DataCad_AdQ_J Is Nothing Then
					_DataCad_AdQ_J = TearOff.DataCad_AdQ
				End If

				Return _DataCad_AdQ_J
			End Get
		End Property
		Public ReadOnly Property NumProc_AdQ As JoinCondition
			Get
				If _NumProc_AdQ_J Is Nothing Then
					_NumProc_AdQ_J = TearOff.NumProc_AdQ
				End If

				Return _NumProc_AdQ_J
			End Get
		End Property
		Public ReadOnly Property ObraProc_AdQ As JoinCondition
			Get
				If _ObraProc_AdQ_J Is Nothing Then
					_ObraProc_AdQ_J = TearOff.ObraProc_AdQ
				End If

				Return _ObraProc_AdQ_J
			End Get
		End Property
		Public ReadOnly Property EmpresaProc_AdQ As JoinCondition
			Get
				If _EmpresaProc_AdQ_J Is Nothing Then
					_EmpresaProc_AdQ_J = TearOff.EmpresaProc_AdQ
				End If

				Return _EmpresaProc_AdQ_J
			End Get
		End Property
		Public ReadOnly Property ValProventos_AdQ As JoinCondition
			Get
				If _ValProventos_AdQ_J Is Nothing Then
					_ValProventos_AdQ_J = TearOff.ValProventos_AdQ
				End If

				Return _ValProventos_AdQ_J
			End Get
		End Property
		Public ReadOnly Property ValDescontos_AdQ As JoinCondition
			Get
				If _ValDescontos_AdQ_J Is Nothing Then
					_ValDescontos_AdQ_J = TearOff.ValDescontos_AdQ
				End If

				Return _ValDescontos_AdQ_J
			End Get
		End Property
		Public ReadOnly Property ValBruto_AdQ As JoinCondition
			Get
				If _ValBruto_AdQ_J Is Nothing Then
					_ValBruto_AdQ_J = TearOff.ValBruto_AdQ
				End If

				Return _ValBruto_AdQ_J
			End Get
		End Property
		Public ReadOnly Property ValTribIrrf_AdQ As JoinCondition
			Get
				If _ValTribIrrf_AdQ_J Is Nothing Then
					_ValTribIrrf_AdQ_J = TearOff.ValTribIrrf_AdQ
				End If

				Return _ValTribIrrf_AdQ_J
			End Get
		End Property
		Public ReadOnly Property PorcAliqIrrf_AdQ As JoinCondition
			Get
				If _PorcAliqIrrf_AdQ_J Is Nothing Then
					_PorcAliqIrrf_AdQ_J = TearOff.PorcAliqIrrf_AdQ
				End If

				Return _PorcAliqIrrf_AdQ_J
			End Get
		End Property
		Public ReadOnly Property DataPgto_AdQ As JoinCondition
			Get
				If _DataPgto_AdQ_J Is Nothing Then
					_DataPgto_AdQ_J = TearOff.DataPgto_AdQ
				End If

				Return _DataPgto_AdQ_J
			End Get
		End Property
		Public ReadOnly Property CAP_AdQ As JoinCondition
			Get
				If _CAP_AdQ_J Is Nothing Then
					_CAP_AdQ_J = TearOff.CAP_AdQ
				End If

				Return _CAP_AdQ_J
			End Get
		End Property
		Public ReadOnly Property DataPrevistaPgto_AdQ As JoinCondition
			Get
				If _DataPrevistaPgto_AdQ_J Is Nothing Then
					_DataPrevistaPgto_AdQ_J = TearOff.DataPrevistaPgto_AdQ
				End If

				Return _DataPrevistaPgto_AdQ_J
			End Get
		End Property
		Public ReadOnly Property ValSalBase_AdQ As JoinCondition
			Get
				If _ValSalBase_AdQ_J Is Nothing Then
					_ValSalBase_AdQ_J = TearOff.ValSalBase_AdQ
				End If

				Return _ValSalBase_AdQ_J
			End Get
		End Property
		Public ReadOnly Property CodCargo_AdQ As JoinCondition
			Get
				If _CodCargo_AdQ_J Is Nothing Then
					_CodCargo_AdQ_J = TearOff.CodCargo_AdQ
				End If

				Return _CodCargo_AdQ_J
			End Get
		End Property
		Public ReadOnly Property NumFunc_AdQ As JoinCondition
			Get
				If _NumFunc_AdQ_J Is Nothing Then
					_NumFunc_AdQ_J = TearOff.NumFunc_AdQ
				End If

				Return _NumFunc_AdQ_J
			End Get
		End Property
		Public ReadOnly Property CodDep_AdQ As JoinCondition
			Get
				If _CodDep_AdQ_J Is Nothing Then
					_CodDep_AdQ_J = TearOff.CodDep_AdQ
				End If

				Return _CodDep_AdQ_J
			End Get
		End Property
		Public ReadOnly Property BaseBrutaIRRF_AdQ As JoinCondition
			Get
				If _BaseBrutaIRRF_AdQ_J Is Nothing Then
					_BaseBrutaIRRF_AdQ_J = TearOff.BaseBrutaIRRF_AdQ
				End If

				Return _BaseBrutaIRRF_AdQ_J
			End Get
		End Property
		Public ReadOnly Property VlrDedIRRFDependente_AdQ As JoinCondition
			Get
				If _VlrDedIRRFDependente_AdQ_J Is Nothing Then
					_VlrDedIRRFDependente_AdQ_J = TearOff.VlrDedIRRFDependente_AdQ
				End If

				Return _VlrDedIRRFDependente_AdQ_J
			End Get
		End Property
		''' <summary>
		''' The getters differ only in the field and the tear-off member they use. A new column
		''' needs a field, a getter here, a reset line in ClearJoinConditions and a matching
		''' tear-off member.
		''' </summary>
		Public ReadOnly Property IndicaCalculoIRRF_AdQ As JoinCondition
			Get
				If _IndicaCalculoIRRF_AdQ_J Is Nothing Then
					_IndicaCalculoIRRF_AdQ_J = TearOff.IndicaCalculoIRRF_AdQ
				End If

				Return _IndicaCalculoIRRF_AdQ_J
			End Get
		End Property

		''' <summary>
		''' Cached conditions, one per column property. Nothing means the property has not been read
		''' since construction or since the last ClearJoinConditions.
		''' </summary>
		Private _NumCapRH_AdQ_J As JoinCondition = Nothing
		Private _Empresa_AdQ_J As JoinCondition = Nothing
		Private _Obra_AdQ_J As JoinCondition = Nothing
		Private _DataFolha_AdQ_J As JoinCondition = Nothing
		Private _ValorAdiant_AdQ_J As JoinCondition = Nothing
		Private _ValorRemuneracao_AdQ_J As JoinCondition = Nothing
		Private _ValorIrrf_AdQ_J As JoinCondition = Nothing
		Private _CodProvDesc_AdQ_J As JoinCondition = Nothing
		Private _ValorProvDesc_AdQ_J As JoinCondition = Nothing
		Private _ValorArredRem_AdQ_J As JoinCondition = Nothing
		Private _ValorTransporte_AdQ_J As JoinCondition = Nothing
		Private _QtdeHoras_AdQ_J As JoinCondition = Nothing
		Private _ValorArred_AdQ_J As JoinCondition = Nothing
		Private _ValorAdicional_AdQ_J As JoinCondition = Nothing
		Private _UsrCad_AdQ_J As JoinCondition = Nothing
		Private _DataCad_AdQ_J As JoinCondition = Nothing
		Private _NumProc_AdQ_J As JoinCondition = Nothing
		Private _ObraProc_AdQ_J As JoinCondition = Nothing
		Private _EmpresaProc_AdQ_J As JoinCondition = Nothing
		Private _ValProventos_AdQ_J As JoinCondition = Nothing
		Private _ValDescontos_AdQ_J As JoinCondition = Nothing
		Private _ValBruto_AdQ_J As JoinCondition = Nothing
		Private _ValTribIrrf_AdQ_J As JoinCondition = Nothing
		Private _PorcAliqIrrf_AdQ_J As JoinCondition = Nothing
		Private _DataPgto_AdQ_J As JoinCondition = Nothing
		Private _CAP_AdQ_J As JoinCondition = Nothing
		Private _DataPrevistaPgto_AdQ_J As JoinCondition = Nothing
		Private _ValSalBase_AdQ_J As JoinCondition = Nothing
		Private _CodCargo_AdQ_J As JoinCondition = Nothing
		Private _NumFunc_AdQ_J As JoinCondition = Nothing
		Private _CodDep_AdQ_J As JoinCondition = Nothing
		Private _BaseBrutaIRRF_AdQ_J As JoinCondition = Nothing
		Private _VlrDedIRRFDependente_AdQ_J As JoinCondition = Nothing
		Private _IndicaCalculoIRRF_AdQ_J As JoinCondition = Nothing

		''' <summary>
		''' Set only by the constructor and never replaced, so the clause always works on the same
		''' JoinParameter.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Backing field for the TearOff property. It stays Nothing until that property is first
		''' read.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

		<System.Runtime.InteropServices.ComVisible(false)> _
		Partial Public Class TearOffJoinParameter
			''' <summary>
			''' Shares the JoinParameter of its owning JoinClause and keeps no state of its own, so
			''' two tear-offs on one parameter would see and add the same conditions.
			''' </summary>
			Public Sub New(Byval clause As JoinParameter)
				_clause = clause
			End Sub
			''' <summary>
			''' The key is a literal. Renaming the column means changing the key, the name given to
			''' the JoinCondition and the Parameters member together, or lookups and registrations
			''' would refer to different columns.
			''' </summary>
			Public ReadOnly Property NumCapRH_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					' Once ClearJoinConditions has run, this key is gone, so the next read
					' builds and adds a fresh condition. Reads through the JoinClause
					' properties do too, because ClearJoinConditions also resets their
					' cached objects.
					If _clause.JoinConditions.ContainsKey("NumCapRH_AdQ") then
						where = _clause.JoinConditions("NumCapRH_AdQ")

					Else
						' Conditions created by the tear-off always use the Equal operand; a
						' different comparison has to go through AddJoinCondition. The last
						' argument names the table "AdiantamentoQuinz", whereas AddJoinCondition
						' passes Nothing there.
						where = new JoinCondition("NumCapRH_AdQ", Parameters.NumCapRH_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						' Added to the JoinParameter so that later reads find it through
						' ContainsKey and get this same instance back.
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property Empresa_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					' Same look-up-or-create rule as NumCapRH_AdQ, keyed by the unqualified column
					' name. Unlike AddJoinCondition with a source clause, no alias is added to the
					' key.
					If _clause.JoinConditions.ContainsKey("Empresa_AdQ") then
						where = _clause.JoinConditions("Empresa_AdQ")

					Else
						' Uses the Parameters member that matches the key, as each getter here
						' does, so the condition found and the condition created always describe
						' the same column.
						where = new JoinCondition("Empresa_AdQ", Parameters.Empresa_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property Obra_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("Obra_AdQ") then
						where = _clause.JoinConditions("Obra_AdQ")

					Else
						where = new JoinCondition("Obra_AdQ", Parameters.Obra_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property DataFolha_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataFolha_AdQ") then
						where = _clause.JoinConditions("DataFolha_AdQ")

					Else
						where = new JoinCondition("DataFolha_AdQ", Parameters.DataFolha_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property ValorAdiant_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorAdiant_AdQ") then
						where = _clause.JoinConditions("ValorAdiant_AdQ")

					Else
						where = new JoinCondition("ValorAdiant_AdQ", Parameters.ValorAdiant_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property ValorRemuneracao_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorRemuneracao_AdQ") then
						where = _clause.JoinConditions("ValorRemuneracao_AdQ")

					Else
						where = new JoinCondition("ValorRemuneracao_AdQ", Parameters.ValorRemuneracao_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property ValorIrrf_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorIrrf_AdQ") then
						where = _clause.JoinConditions("ValorIrrf_AdQ")

					Else
						where = new JoinCondition("ValorIrrf_AdQ", Parameters.ValorIrrf_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property CodProvDesc_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodProvDesc_AdQ") then
						where = _clause.JoinConditions("CodProvDesc_AdQ")

					Else
						where = new JoinCondition("CodProvDesc_AdQ", Parameters.CodProvDesc_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property ValorProvDesc_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorProvDesc_AdQ") then
						where = _clause.JoinConditions("ValorProvDesc_AdQ")

					Else
						where = new JoinCondition("ValorProvDesc_AdQ", Parameters.ValorProvDesc_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property ValorArredRem_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorArredRem_AdQ") then
						where = _clause.JoinConditions("ValorArredRem_AdQ")

					Else
						where = new JoinCondition("ValorArredRem_AdQ", Parameters.ValorArredRem_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property ValorTransporte_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorTransporte_AdQ") then
						where = _clause.JoinConditions("ValorTransporte_AdQ")

					Else
						where = new JoinCondition("ValorTransporte_AdQ", Parameters.ValorTransporte_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property QtdeHoras_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("QtdeHoras_AdQ") then
						where = _clause.JoinConditions("QtdeHoras_AdQ")

					Else
						where = new JoinCondition("QtdeHoras_AdQ", Parameters.QtdeHoras_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property ValorArred_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorArred_AdQ") then
						where = _clause.JoinConditions("ValorArred_AdQ")

					Else
						where = new JoinCondition("ValorArred_AdQ", Parameters.ValorArred_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property ValorAdicional_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorAdicional_AdQ") then
						where = _clause.JoinConditions("ValorAdicional_AdQ")

					Else
						where = new JoinCondition("ValorAdicional_AdQ", Parameters.ValorAdicional_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property UsrCad_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("UsrCad_AdQ") then
						where = _clause.JoinConditions("UsrCad_AdQ")

					Else
						where = new JoinCondition("UsrCad_AdQ", Parameters.UsrCad_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property DataCad_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataCad_AdQ") then
						where = _clause.JoinConditions("DataCad_AdQ")

					Else
						where = new JoinCondition("DataCad_AdQ", Parameters.DataCad_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property NumProc_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumProc_AdQ") then
						where = _clause.JoinConditions("NumProc_AdQ")

					Else
						where = new JoinCondition("NumProc_AdQ", Parameters.NumProc_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property ObraProc_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ObraProc_AdQ") then
						where = _clause.JoinConditions("ObraProc_AdQ")

					Else
						where = new JoinCondition("ObraProc_AdQ", Parameters.ObraProc_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property EmpresaProc_AdQ As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("EmpresaProc_AdQ") then
						where = _clause.JoinConditions("EmpresaProc_AdQ")

					Else
						where = new JoinCondition("EmpresaProc_AdQ", Parameters.EmpresaProc_AdQ, "", WhereParameter.Operand.Equal, false, Nothing, "AdiantamentoQuinz")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' The JoinParameter whose dictionary every getter above reads from and adds to; only
			''' the constructor sets it.
			''' </summary>
			Private _clause as JoinParameter
		End Class

	End Class

	#End Region

	
End Class
