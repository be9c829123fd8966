' Builds query pieces for the Provisionamento entity, and compiles only when CLASSIC is not
' defined. The aggregate tear-off adds a new AggregateParameter to the owning entity's Query on
' every column read. The join clause keeps its conditions in the JoinConditions dictionary of one
' shared JoinParameter, keyed by column name. JoinClause creates a single TearOffJoinParameter
' over that same JoinParameter on first use and caches each column's condition in its own field.
' ClearJoinConditions resets both the dictionary and those fields. AddJoinCondition and the
' tear-off use the same bare-name key, so whichever runs first decides which condition object that
' column holds.
#If Not CLASSIC Then
#Region "Using statements"

Imports Talledex.UAU.DAL

#End Region

Partial Public MustInherit Class _Provisionamento
Inherits SqlClientEntity

	#Region "AggregateClause"
	Partial Public Class AggregateClause

		#Region "AggregateParameter TearOff's"
		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Each read builds a new AggregateParameter and passes it to
			''' AddAggregateParameter, so reading the property changes the query. Read it once
			''' per aggregate wanted and keep the returned object. Every property in this class
			''' follows the same pattern.
			''' </summary>
			Public ReadOnly Property ValorMedias_Prov() As AggregateParameter
				Get
					' The string literal and the Parameters property must name the same column. A
					' mismatch would pair one column's name with another column's type and size,
					' here the adDouble parameter with 18 and 6S.
					Dim where As AggregateParameter = New AggregateParameter("ValorMedias_Prov", Parameters.ValorMedias_Prov)
					' Nothing here checks for an aggregate already registered for this column. Two
					' reads of the property add two separate parameters, unlike the join tear-off
					' below, which reuses an existing entry.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorSalario_Prov() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorSalario_Prov", Parameters.ValorSalario_Prov)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Prov() As AggregateParameter
				Get
					' DataCad_Prov goes in as a DateTime parameter of size 0, the same as
					' DataFolha_Prov.
					Dim where As AggregateParameter = New AggregateParameter("DataCad_Prov", Parameters.DataCad_Prov)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Prov() As AggregateParameter
				Get
					' The UsrCad_Prov parameter is VarChar with length 8. It is the only VarChar
					' column in this aggregate group.
					Dim where As AggregateParameter = New AggregateParameter("UsrCad_Prov", Parameters.UsrCad_Prov)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorCalculo_Prov() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorCalculo_Prov", Parameters.ValorCalculo_Prov)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorCalculoTerco_Prov() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorCalculoTerco_Prov", Parameters.ValorCalculoTerco_Prov)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorCalculoDobro_Prov() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorCalculoDobro_Prov", Parameters.ValorCalculoDobro_Prov)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorCalculoDobroTerco_Prov() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorCalculoDobroTerco_Prov", Parameters.ValorCalculoDobroTerco_Prov)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_Prov() As AggregateParameter
				Get
					' Num_Prov is a BigInt parameter, so an aggregate over it is built on a 64-bit
					' integer column.
					Dim where As AggregateParameter = New AggregateParameter("Num_Prov", Parameters.Num_Prov)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaProc_Prov() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EmpresaProc_Prov", Parameters.EmpresaProc_Prov)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_Prov() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObraProc_Prov", Parameters.ObraProc_Prov)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeAvosUmTerco_Prov() As AggregateParameter
				Get
					' QtdeAvosUmTerco_Prov goes in as a SmallInt parameter. It follows the same
					' read-registers pattern as every other property here.
					Dim where As AggregateParameter = New AggregateParameter("QtdeAvosUmTerco_Prov", Parameters.QtdeAvosUmTerco_Prov)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


#If False Then
			''' <summary>
			''' The properties reach the owning entity's Query through this field.
			''' </summary>
			Private _clause as AggregateClause
#End If
		End Class
		#End Region	

	End Class
	#End Region	

	#Region "JoinClause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class JoinClause

		''' <summary>
		''' Every operation of this clause reads or changes this JoinParameter. Apart from the
		''' cached conditions below, the clause holds no join state of its own.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			' The reference is stored without a check. If JParameter is Nothing, the constructor
			' succeeds and the first member that reads _joinparameter throws a
			' NullReferenceException.
			Me._joinparameter = JParameter
		End Sub
	
		''' <summary>
		''' The tear-off is created on first use and then reused. All cached column properties
		''' below therefore work through one tear-off over the same JoinParameter as this
		''' clause.
		''' </summary>
		Public ReadOnly Property TearOff As JoinClause.TearOffJoinParameter
			Get
				' While _tearOff is set, no new tear-off is built. ClearJoinConditions does not
				' reset this field, and it has no need to, because the tear-off holds only the
				' JoinParameter reference and no conditions of its own.
				If _tearOff Is Nothing Then
					_tearOff = new JoinClause.TearOffJoinParameter(Me._joinparameter)
				End If
				' Every cached column property reads through this one instance, so the conditions
				' they create land in this clause's JoinConditions.
				Return _tearOff
			End Get
		End Property
	
		''' <summary>
		''' The result column is recorded on the shared JoinParameter, so it applies wherever
		''' that JoinParameter is used, including through the tear-off.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' The column name is passed on as given. No alias, brackets or "@" stripping are
			' applied here, unlike the keys built in AddJoinCondition.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Only the result columns are cleared. Join conditions and the cached column fields
			' stay as they are; ClearJoinConditions resets those.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the dictionary that AddJoinCondition and the TearOff properties search. The
		''' next request through either of them builds and registers a new condition for that
		''' column.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The dictionary and the cache fields must be reset together. If only the dictionary
			' were cleared, the column properties would keep returning conditions that are no
			' longer registered. If only the fields were cleared, the tear-off would find the old
			' conditions again.
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_Prov_J = Nothing
			Me._Obra_Prov_J = Nothing
			Me._NumCapRH_Prov_J = Nothing
			Me._DataFolha_Prov_J = Nothing
			Me._Tipo_Prov_J = Nothing
			Me._QtdeAvos_Prov_J = Nothing
			Me._ValorRemuneracao_Prov_J = Nothing
			Me._ProvisaoRemuneracaoMes_Prov_J = Nothing
			Me._ProvisaoRemuneracaoAcum_Prov_J = Nothing
			Me._CAPRemuneracao_Prov_J = Nothing
			Me._CAPFGTS_Prov_J = Nothing
			Me._CAPINSS_Prov_J = Nothing
			Me._ValorFGTSAcum_Prov_J = Nothing
			Me._ValorInssAcum_Prov_J = Nothing
			Me._ValorFGTSMes_Prov_J = Nothing
			Me._ValorInssMes_Prov_J = Nothing
			Me._ValorBaixaMes_Prov_J = Nothing
			Me._BaseRemuneracao_Prov_J = Nothing
			Me._ValorVerbasFixas_Prov_J = Nothing
			Me._ValorMedias_Prov_J = Nothing
			Me._ValorSalario_Prov_J = Nothing
			Me._DataCad_Prov_J = Nothing
			Me._UsrCad_Prov_J = Nothing
			Me._ValorCalculo_Prov_J = Nothing
			Me._ValorCalculoTerco_Prov_J = Nothing
			Me._ValorCalculoDobro_Prov_J = Nothing
			Me._ValorCalculoDobroTerco_Prov_J = Nothing
			Me._Num_Prov_J = Nothing
			Me._EmpresaProc_Prov_J = Nothing
			Me._ObraProc_Prov_J = Nothing
			' QtdeAvosUmTerco_Prov_J is the last of the cache fields. Each one declared below
			' needs a matching reset line in this method.
			Me._QtdeAvosUmTerco_Prov_J = Nothing
		End Sub

		''' <summary>
		''' Returns the join condition for a column, creating it and registering it on this
		''' clause's JoinParameter the first time that column is asked for. FromJoinClause
		''' decides whether the column name is qualified by another clause's alias.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim Condition As JoinCondition

			Dim ColumnName As String

			' A Nothing FromJoinClause is the only case that gives a bare key. Any non-Nothing
			' clause, even this same clause, gives a bracketed alias-qualified key, so the two
			' never collide in the dictionary.
			If FromJoinClause Is Nothing Then
				' Without a source clause, the key is the bare column name, so "@Obra_Prov"
				' becomes "Obra_Prov". That is the same key the TearOff properties use, so
				' both paths share one condition for that column.
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause, the key is qualified by that clause's joined alias.
				' For example, alias "P" and parameter "@Empresa_Prov" give
				' "[P].[Empresa_Prov]". Every "@" in the name is removed, not only a leading
				' one.
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' Conditions are keyed by column name, so asking again for the same column returns
			' the condition already registered instead of adding a second entry under that
			' key.
			If (Me._joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
				' For an existing key, the stored condition is returned as is and the Operand
				' argument is ignored. For example, a first call with Equal and a later call with
				' a different operand both return the Equal condition.
				Condition = Me._joinparameter.JoinConditions(ColumnName)
			Else
				' A condition created here carries Nothing as its table name, unlike the ones
				' the TearOff properties create, which pass "Provisionamento".
				Condition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				' The condition is registered through the JoinParameter's own AddJoinCondition, so
				' it lands in the same JoinConditions dictionary that ContainsKey just searched.
				Me._joinparameter.AddJoinCondition(Condition)
			End If
			' The same object is returned on both paths, so a caller that changes the returned
			' condition changes the registered one.
			Return Condition
		End Function

		''' <summary>
		''' This is the only link to the join state. The tear-off receives the same reference, so
		''' both read and write one set of conditions.
		''' </summary>
		Private _joinparameter As JoinParameter

		''' <summary>
		''' Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff As JoinClause.TearOffJoinParameter

		''' <summary>
		''' The condition is fetched through the tear-off on the first read and kept in a field,
		''' so later reads skip the dictionary lookup and return the same object. The remaining
		''' column properties of this class follow this pattern.
		''' </summary>
		Public ReadOnly Property Empresa_Prov() As JoinCondition
			Get
				' A field that is still Nothing triggers a fetch through the tear-off. That
				' happens on the first read and again after ClearJoinConditions. If
				' AddJoinCondition with a Nothing source already registered "Empresa_Prov", the
				' tear-off returns that condition, whose table name is Nothing, and this field
				' caches it.
				If _Empresa_Prov_J Is Nothing Then
					_Empresa_Prov_J = TearOff.Empresa_Prov
				End If
				' Later reads return the cached object directly and do not check the dictionary
				' again, so a condition replaced in the dictionary by other code is not seen here.
				Return _Empresa_Prov_J
			End Get
		End Property

		Public ReadOnly Property Obra_Prov() As JoinCondition
			Get
				If _Obra_Prov_J Is Nothing Then
					' Obra_Prov uses the key "Obra_Prov". AddJoinCondition with a Nothing source
					' produces the same key from "@Obra_Prov", so both paths reach one entry.
					_Obra_Prov_J = TearOff.Obra_Prov
				End If
				Return _Obra_Prov_J
			End Get
		End Property

		Public ReadOnly Property NumCapRH_Prov() As JoinCondition
			Get
				If _NumCapRH_Prov_J Is Nothing Then
					_NumCapRH_Prov_J = TearOff.NumCapRH_Prov
				End If
				Return _NumCapRH_Prov_J
			End Get
		End Property

		Public ReadOnly Property DataFolha_Prov() As JoinCondition
			Get
				If _DataFolha_Prov_J Is Nothing Then
					_DataFolha_Prov_J = TearOff.DataFolha_Prov
				End If
				Return _DataFolha_Prov_J
			End Get
		End Property

		Public ReadOnly Property Tipo_Prov() As JoinCondition
			Get
				If _Tipo_Prov_J Is Nothing Then
					_Tipo_Prov_J = TearOff.Tipo_Prov
				End If
				Return _Tipo_Prov_J
			End Get
		End Property

		Public ReadOnly Property QtdeAvos_Prov() As JoinCondition
			Get
				If _QtdeAvos_Prov_J Is Nothing Then
					_QtdeAvos_Prov_J = TearOff.QtdeAvos_Prov
				End If
				Return _QtdeAvos_Prov_J
			End Get
		End Property

		Public ReadOnly Property ValorRemuneracao_Prov() As JoinCondition
			Get
				If _ValorRemuneracao_Prov_J Is Nothing Then
					_ValorRemuneracao_Prov_J = TearOff.ValorRemuneracao_Prov
				End If
				Return _ValorRemuneracao_Prov_J
			End Get
		End Property

		Public ReadOnly Property ProvisaoRemuneracaoMes_Prov() As JoinCondition
			Get
				If _ProvisaoRemuneracaoMes_Prov_J Is Nothing Then
					_ProvisaoRemuneracaoMes_Prov_J = TearOff.ProvisaoRemuneracaoMes_Prov
				End If
				Return _ProvisaoRemuneracaoMes_Prov_J
			End Get
		End Property

		Public ReadOnly Property ProvisaoRemuneracaoAcum_Prov() As JoinCondition
			Get
				If _ProvisaoRemuneracaoAcum_Prov_J Is Nothing Then
					_ProvisaoRemuneracaoAcum_Prov_J = TearOff.ProvisaoRemuneracaoAcum_Prov
				End If
				Return _ProvisaoRemuneracaoAcum_Prov_J
			End Get
		End Property

		Public ReadOnly Property CAPRemuneracao_Prov() As JoinCondition
			Get
				If _CAPRemuneracao_Prov_J Is Nothing Then
					_CAPRemuneracao_Prov_J = TearOff.CAPRemuneracao_Prov
				End If
				Return _CAPRemuneracao_Prov_J
			End Get
		End Property

		Public ReadOnly Property CAPFGTS_Prov() As JoinCondition
			Get
				If _CAPFGTS_Prov_J Is Nothing Then
					_CAPFGTS_Prov_J = TearOff.CAPFGTS_Prov
				End If
				Return _CAPFGTS_Prov_J
			End Get
		End Property

		Public ReadOnly Property CAPINSS_Prov() As JoinCondition
			Get
				If _CAPINSS_Prov_J Is Nothing Then
					_CAPINSS_Prov_J = TearOff.CAPINSS_Prov
				End If
				Return _CAPINSS_Prov_J
			End Get
		End Property

		Public ReadOnly Property ValorFGTSAcum_Prov() As JoinCondition
			Get
				If _ValorFGTSAcum_Prov_J Is Nothing Then
					_ValorFGTSAcum_Prov_J = TearOff.ValorFGTSAcum_Prov
				End If
				Return _ValorFGTSAcum_Prov_J
			End Get
		End Property

		Public ReadOnly Property ValorInssAcum_Prov() As JoinCondition
			Get
				If _ValorInssAcum_Prov_J Is Nothing Then
					_ValorInssAcum_Prov_J = TearOff.ValorInssAcum_Prov
				End If
				Return _ValorInssAcum_Prov_J
			End Get
		End Property

		Public ReadOnly Property ValorFGTSMes_Prov() As JoinCondition
			Get
				If _ValorFGTSMes_Prov_J Is Nothing Then
					_ValorFGTSMes_Prov_J = TearOff.ValorFGTSMes_Prov
				End If
				Return _ValorFGTSMes_Prov_J
			End Get
		End Property

		Public ReadOnly Property ValorInssMes_Prov() As JoinCondition
			Get
				If _ValorInssMes_Prov_J Is Nothing Then
					_ValorInssMes_Prov_J = TearOff.ValorInssMes_Prov
				End If
				Return _ValorInssMes_Prov_J
			End Get
		End Property

		Public ReadOnly Property ValorBaixaMes_Prov() As JoinCondition
			Get
				If _ValorBaixaMes_Prov_J Is Nothing Then
					_ValorBaixaMes_Prov_J = TearOff.ValorBaixaMes_Prov
				End If
				Return _ValorBaixaMes_Prov_J
			End Get
		End Property

		Public ReadOnly Property BaseRemuneracao_Prov() As JoinCondition
			Get
				If _BaseRemuneracao_Prov_J Is Nothing Then
					_BaseRemuneracao_Prov_J = TearOff.BaseRemuneracao_Prov
				End If
				Return _BaseRemuneracao_Prov_J
			End Get
		End Property

		Public ReadOnly Property ValorVerbasFixas_Prov() As JoinCondition
			Get
				If _ValorVerbasFixas_Prov_J Is Nothing Then
					_ValorVerbasFixas_Prov_J = TearOff.ValorVerbasFixas_Prov
				End If
				Return _ValorVerbasFixas_Prov_J
			End Get
		End Property

		Public ReadOnly Property ValorMedias_Prov() As JoinCondition
			Get
				If _ValorMedias_Prov_J Is Nothing Then
					_ValorMedias_Prov_J = TearOff.ValorMedias_Prov
				End If
				Return _ValorMedias_Prov_J
			End Get
		End Property

		Public ReadOnly Property ValorSalario_Prov() As JoinCondition
			Get
				If _ValorSalario_Prov_J Is Nothing Then
					_ValorSalario_Prov_J = TearOff.ValorSalario_Prov
				End If
				Return _ValorSalario_Prov_J
			End Get
		End Property

		Public ReadOnly Property DataCad_Prov() As JoinCondition
			Get
				If _DataCad_Prov_J Is Nothing Then
					_DataCad_Prov_J = TearOff.DataCad_Prov
				End If
				Return _DataCad_Prov_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_Prov() As JoinCondition
			Get
				If _UsrCad_Prov_J Is Nothing Then
					_UsrCad_Prov_J = TearOff.UsrCad_Prov
				End If
				Return _UsrCad_Prov_J
			End Get
		End Property

		Public ReadOnly Property ValorCalculo_Prov() As JoinCondition
			Get
				If _ValorCalculo_Prov_J Is Nothing Then
					_ValorCalculo_Prov_J = TearOff.ValorCalculo_Prov
				End If
				Return _ValorCalculo_Prov_J
			End Get
		End Property

		Public ReadOnly Property ValorCalculoTerco_Prov() As JoinCondition
			Get
				If _ValorCalculoTerco_Prov_J Is Nothing Then
					_ValorCalculoTerco_Prov_J = TearOff.ValorCalculoTerco_Prov
				End If
				Return _ValorCalculoTerco_Prov_J
			End Get
		End Property

		Public ReadOnly Property ValorCalculoDobro_Prov() As JoinCondition
			Get
				If _ValorCalculoDobro_Prov_J Is Nothing Then
					_ValorCalculoDobro_Prov_J = TearOff.ValorCalculoDobro_Prov
				End If
				Return _ValorCalculoDobro_Prov_J
			End Get
		End Property

		Public ReadOnly Property ValorCalculoDobroTerco_Prov() As JoinCondition
			Get
				If _ValorCalculoDobroTerco_Prov_J Is Nothing Then
					_ValorCalculoDobroTerco_Prov_J = TearOff.ValorCalculoDobroTerco_Prov
				End If
				Return _ValorCalculoDobroTerco_Prov_J
			End Get
		End Property

		Public ReadOnly Property Num_Prov() As JoinCondition
			Get
				If _Num_Prov_J Is Nothing Then
					' The Num_Prov condition is cached the same way as the others. Its parameter
					' is the BigInt one from Parameters.Num_Prov.
					_Num_Prov_J = TearOff.Num_Prov
				End If
				Return _Num_Prov_J
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_Prov() As JoinCondition
			Get
				If _EmpresaProc_Prov_J Is Nothing Then
					_EmpresaProc_Prov_J = TearOff.EmpresaProc_Prov
				End If
				Return _EmpresaProc_Prov_J
			End Get
		End Property

		Public ReadOnly Property ObraProc_Prov() As JoinCondition
			Get
				If _ObraProc_Prov_J Is Nothing Then
					_ObraProc_Prov_J = TearOff.ObraProc_Prov
				End If
				Return _ObraProc_Prov_J
			End Get
		End Property

		Public ReadOnly Property QtdeAvosUmTerco_Prov() As JoinCondition
			Get
				' QtdeAvosUmTerco_Prov is the last cached column property. Adding a column means
				' adding a property like this, a cache field and a reset line in
				' ClearJoinConditions.
				If _QtdeAvosUmTerco_Prov_J Is Nothing Then
					_QtdeAvosUmTerco_Prov_J = TearOff.QtdeAvosUmTerco_Prov
				End If
				Return _QtdeAvosUmTerco_Prov_J
			End Get
		End Property

		''' <summary>
		''' There is one cache field per column property. Nothing means the property has not
		''' been read yet.
		''' </summary>
		Private _Empresa_Prov_J As JoinCondition = Nothing
		''' <summary>
		''' Each field starts as Nothing. Only its own column property sets it, and only
		''' ClearJoinConditions clears it.
		''' </summary>
		Private _Obra_Prov_J As JoinCondition = Nothing
		Private _NumCapRH_Prov_J As JoinCondition = Nothing
		Private _DataFolha_Prov_J As JoinCondition = Nothing
		Private _Tipo_Prov_J As JoinCondition = Nothing
		Private _QtdeAvos_Prov_J As JoinCondition = Nothing
		Private _ValorRemuneracao_Prov_J As JoinCondition = Nothing
		Private _ProvisaoRemuneracaoMes_Prov_J As JoinCondition = Nothing
		Private _ProvisaoRemuneracaoAcum_Prov_J As JoinCondition = Nothing
		Private _CAPRemuneracao_Prov_J As JoinCondition = Nothing
		Private _CAPFGTS_Prov_J As JoinCondition = Nothing
		Private _CAPINSS_Prov_J As JoinCondition = Nothing
		Private _ValorFGTSAcum_Prov_J As JoinCondition = Nothing
		Private _ValorInssAcum_Prov_J As JoinCondition = Nothing
		Private _ValorFGTSMes_Prov_J As JoinCondition = Nothing
		Private _ValorInssMes_Prov_J As JoinCondition = Nothing
		Private _ValorBaixaMes_Prov_J As JoinCondition = Nothing
		Private _BaseRemuneracao_Prov_J As JoinCondition = Nothing
		Private _ValorVerbasFixas_Prov_J As JoinCondition = Nothing
		Private _ValorMedias_Prov_J As JoinCondition = Nothing
		Private _ValorSalario_Prov_J As JoinCondition = Nothing
		Private _DataCad_Prov_J As JoinCondition = Nothing
		Private _UsrCad_Prov_J As JoinCondition = Nothing
		Private _ValorCalculo_Prov_J As JoinCondition = Nothing
		Private _ValorCalculoTerco_Prov_J As JoinCondition = Nothing
		Private _ValorCalculoDobro_Prov_J As JoinCondition = Nothing
		Private _ValorCalculoDobroTerco_Prov_J As JoinCondition = Nothing
		Private _Num_Prov_J As JoinCondition = Nothing
		Private _EmpresaProc_Prov_J As JoinCondition = Nothing
		Private _ObraProc_Prov_J As JoinCondition = Nothing
		''' <summary>
		''' This field completes the set of cache fields, one per column property above.
		''' </summary>
		Private _QtdeAvosUmTerco_Prov_J As JoinCondition = Nothing

		#Region "JoinParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' The tear-off shares the caller's JoinParameter rather than holding its own, so
			''' conditions it adds are visible through the owning JoinClause.
			''' </summary>
			Public Sub New(Byval clause As JoinParameter)
				' The reference is shared, not copied, so every condition added here is visible
				' through the owning JoinClause's JoinConditions.
				Me._clause = clause
			End Sub
	
			''' <summary>
			''' Looks the column up by its bare name. If it is absent, a new equality condition
			''' bound to the "Provisionamento" table is registered, so repeated reads return the
			''' same condition. Every property in this class follows this pattern.
			''' </summary>
			Public ReadOnly Property Empresa_Prov() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' The key is the bare column name, with no alias and no brackets. This matches
					' AddJoinCondition only when that method is called with a Nothing source
					' clause.
					If _clause.JoinConditions.ContainsKey("Empresa_Prov") Then
						where = _clause.JoinConditions("Empresa_Prov")
					Else
						' A new condition uses the Equal operand, the string "Provisionamento" as
						' its last argument, and a fresh parameter from Parameters. Here that is
						' SmallInt with size 0.
						where = New JoinCondition("Empresa_Prov", Parameters.Empresa_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
						' Registering before returning is what makes the next read take the
						' ContainsKey branch and return this same object.
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Prov() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("Obra_Prov") Then
						where = _clause.JoinConditions("Obra_Prov")
					Else
						' The Obra_Prov condition carries the VarChar(5) parameter, so a compared
						' value longer than 5 characters does not fit the declared size.
						where = New JoinCondition("Obra_Prov", Parameters.Obra_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_Prov() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("NumCapRH_Prov") Then
						where = _clause.JoinConditions("NumCapRH_Prov")
					Else
						where = New JoinCondition("NumCapRH_Prov", Parameters.NumCapRH_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataFolha_Prov() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("DataFolha_Prov") Then
						where = _clause.JoinConditions("DataFolha_Prov")
					Else
						where = New JoinCondition("DataFolha_Prov", Parameters.DataFolha_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_Prov() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("Tipo_Prov") Then
						where = _clause.JoinConditions("Tipo_Prov")
					Else
						' Tipo_Prov binds the TinyInt parameter, so values outside 0 to 255 do not
						' fit it.
						where = New JoinCondition("Tipo_Prov", Parameters.Tipo_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeAvos_Prov() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("QtdeAvos_Prov") Then
						where = _clause.JoinConditions("QtdeAvos_Prov")
					Else
						where = New JoinCondition("QtdeAvos_Prov", Parameters.QtdeAvos_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValorRemuneracao_Prov() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("ValorRemuneracao_Prov") Then
						where = _clause.JoinConditions("ValorRemuneracao_Prov")
					Else
						' The value columns such as this one bind the adDouble parameter with 18
						' and 6S.
						where = New JoinCondition("ValorRemuneracao_Prov", Parameters.ValorRemuneracao_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ProvisaoRemuneracaoMes_Prov() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("ProvisaoRemuneracaoMes_Prov") Then
						where = _clause.JoinConditions("ProvisaoRemuneracaoMes_Prov")
					Else
						where = New JoinCondition("ProvisaoRemuneracaoMes_Prov", Parameters.ProvisaoRemuneracaoMes_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ProvisaoRemuneracaoAcum_Prov() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("ProvisaoRemuneracaoAcum_Prov") Then
						where = _clause.JoinConditions("ProvisaoRemuneracaoAcum_Prov")
					Else
						where = New JoinCondition("ProvisaoRemuneracaoAcum_Prov", Parameters.ProvisaoRemuneracaoAcum_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CAPRemuneracao_Prov() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("CAPRemuneracao_Prov") Then
						where = _clause.JoinConditions("CAPRemuneracao_Prov")
					Else
						' The CAPRemuneracao_Prov condition binds the VarChar(30) parameter, the
						' same type and length as CAPFGTS_Prov and CAPINSS_Prov.
						where = New JoinCondition("CAPRemuneracao_Prov", Parameters.CAPRemuneracao_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CAPFGTS_Prov() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("CAPFGTS_Prov") Then
						where = _clause.JoinConditions("CAPFGTS_Prov")
					Else
						where = New JoinCondition("CAPFGTS_Prov", Parameters.CAPFGTS_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CAPINSS_Prov() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("CAPINSS_Prov") Then
						where = _clause.JoinConditions("CAPINSS_Prov")
					Else
						where = New JoinCondition("CAPINSS_Prov", Parameters.CAPINSS_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValorFGTSAcum_Prov() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("ValorFGTSAcum_Prov") Then
						where = _clause.JoinConditions("ValorFGTSAcum_Prov")
					Else
						where = New JoinCondition("ValorFGTSAcum_Prov", Parameters.ValorFGTSAcum_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ValorInssAcum_Prov() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("ValorInssAcum_Prov") Then
						where = _clause.JoinConditions("ValorInssAcum_Prov")
					Else
						' The same lookup-or-register pattern as every property above, keyed by
						' "ValorInssAcum_Prov".
						where = New JoinCondition("ValorInssAcum_Prov", Parameters.ValorInssAcum_Prov, "", WhereParameter.Operand.Equal, False, Nothing, "Provisionamento")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


#If False Then
			''' <summary>
			''' This is the JoinParameter supplied at construction. Every property reads and
			''' adds to its JoinConditions.
			''' </summary>
			Private _clause as JoinParameter
#End If
		End Class
		#End Region	

	End Class
	#End Region	

End Class
#End If
