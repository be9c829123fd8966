' Builds aggregate and join settings for the entity's SQL queries through nested helper classes.
' In AggregateClause, the tear-off class pairs each column name with its Parameters entry in a new
' AggregateParameter and registers it on the owning entity's Query. The clause's own properties
' cache that object, so a column is registered once, and AggregateClauseReset flushes the query
' and clears the cache in one call. JoinClause wraps a single JoinParameter: AddJoinCondition
' creates or reuses a condition keyed by column name, result-column calls pass straight through,
' and per-column properties cache conditions read from a TearOffJoinParameter bound to that same
' JoinParameter. Both caches stay correct only because each clear empties the underlying list and
' the cached fields together.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _TransfBco
	Inherits UAU.DAL.SqlClientEntity

#Region "AggregateClause"
		
	Partial Public Class AggregateClause
		
#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Every getter of this class builds a new AggregateParameter and registers it on the
		''' entity's query. Reading the same property twice therefore adds that column twice.
		''' Callers go through the caching properties of AggregateClause, which read each one at
		''' most once until AggregateClauseReset.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			''' <summary>
			''' The clause is kept only to reach its entity's Query. It is not checked for Nothing,
			''' so a missing clause or entity fails on the first property read, not here.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)

				' Only the reference is kept. _clause._entity.Query is looked up again on every
				' property read, so the tear-off targets whatever query the entity holds at the
				' moment of the read.
				Me._clause = clause

			End Sub
		
	
			''' <summary>
			''' Each getter pairs a column-name string with the matching Parameters member by hand.
			''' The string and the member must name the same column, or the query gets one column's
			''' parameter under another column's name.
			''' </summary>
			Public ReadOnly Property Empresa_tb() As AggregateParameter
				Get
					' Registration happens inside the getter, so the column is added to the query
					' even when the caller ignores the returned value.
					Dim where As AggregateParameter = New AggregateParameter("Empresa_tb", Parameters.Empresa_tb)
					' The query, not this tear-off, holds the registered parameter. The only
					' removal in this code is FlushAggregateParameters in AggregateClauseReset,
					' which drops all of them at once, never a single column.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' Nothing here checks whether the query already holds this column. Avoiding
					' duplicates is left entirely to the caching properties of AggregateClause.
					Return where
				End Get
			End Property

			Public ReadOnly Property NumDoc_tb() As AggregateParameter
				Get
					' A debugger watch or any other evaluation of this getter also registers the
					' column, because the registration is the getter's side effect.
					Dim where As AggregateParameter = New AggregateParameter("NumDoc_tb", Parameters.NumDoc_tb)
					' If _clause, its _entity or the Query is Nothing, this line throws after the
					' parameter object is built. In that case nothing is registered and the caller
					' gets no object back.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Data_tb", Parameters.Data_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BcoDeb_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BcoDeb_tb", Parameters.BcoDeb_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaDeb_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ContaDeb_tb", Parameters.ContaDeb_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BcoCred_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BcoCred_tb", Parameters.BcoCred_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaCred_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ContaCred_tb", Parameters.ContaCred_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Valor_tb", Parameters.Valor_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrAlt_tb", Parameters.UsrAlt_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obs_tb", Parameters.Obs_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Tipo_tb", Parameters.Tipo_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Status_tb", Parameters.Status_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLanc_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("HistLanc_tb", Parameters.HistLanc_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategMovFin_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CategMovFin_tb", Parameters.CategMovFin_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Tb() As AggregateParameter
				Get
					' Anexos_Tb keeps its capital T in the string, the Parameters member and the
					' cache fields alike. A column copied from this one must keep its own spelling
					' the same across all three places.
					Dim where As AggregateParameter = New AggregateParameter("Anexos_Tb", Parameters.Anexos_Tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrCad_tb", Parameters.UsrCad_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCad_tb", Parameters.DataCad_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataAlt_tb", Parameters.DataAlt_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NossoNumero_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NossoNumero_tb", Parameters.NossoNumero_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FormaPgto_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FormaPgto_tb", Parameters.FormaPgto_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPgto_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoPgto_tb", Parameters.TipoPgto_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDebito_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapDebito_tb", Parameters.CapDebito_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCredito_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapCredito_tb", Parameters.CapCredito_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaCred_tb() As AggregateParameter
				Get
					' EmpresaCred_tb is its own column with its own Parameters entry, separate
					' from Empresa_tb. Aggregating one of them does not register the other.
					Dim where As AggregateParameter = New AggregateParameter("EmpresaCred_tb", Parameters.EmpresaCred_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancCred_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("HistLancCred_tb", Parameters.HistLancCred_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoTransf_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoTransf_tb", Parameters.TipoTransf_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Externa_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Externa_tb", Parameters.Externa_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraDeb_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObraDeb_tb", Parameters.ObraDeb_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraCred_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObraCred_tb", Parameters.ObraCred_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConvenioConta_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ConvenioConta_tb", Parameters.ConvenioConta_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategMovFinDebito_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CategMovFinDebito_tb", Parameters.CategMovFinDebito_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataExtratoAud_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataExtratoAud_tb", Parameters.DataExtratoAud_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnviarSPEDReinf_tb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EnviarSPEDReinf_tb", Parameters.EnviarSPEDReinf_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoTnrr_tb() As AggregateParameter
				Get
					' Adding a column takes a getter here, a caching property and field in
					' AggregateClause, and a line in AggregateClauseReset. Nothing flags a field
					' that is left out of the reset list.
					Dim where As AggregateParameter = New AggregateParameter("CodigoTnrr_tb", Parameters.CodigoTnrr_tb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once by the constructor and shared by every property of this class.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Lazy cache: the first read registers the column's aggregate parameter through TearOff,
		''' and later reads return that same object, so the column is added to the query once. The
		''' cache and the query's list stay in step only because AggregateClauseReset clears them
		''' together.
		''' </summary>
		Public ReadOnly Property DataCad_tb() As AggregateParameter 
			Get
				' Nothing means the property was never read or was reset. Either way the next read
				' registers a fresh parameter on the query.
				If _DataCad_tb_W Is Nothing Then
					' The Nothing check and the assignment are not locked. Registering each column
					' only once therefore holds only while one thread at a time reads the clause.
					_DataCad_tb_W = TearOff.DataCad_tb
				End If
				' The object returned is the same one that TearOff registered on the query, not a
				' copy made here.
				Return _DataCad_tb_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_tb() As AggregateParameter 
			Get
				If _DataAlt_tb_W Is Nothing Then
					' Reading TearOff.DataAlt_tb directly, instead of this property, bypasses the
					' cache: the column is registered again while this field keeps the first
					' object.
					_DataAlt_tb_W = TearOff.DataAlt_tb
				End If
				' Example: read DataAlt_tb, call AggregateClauseReset, then read it again. The
				' first read registers parameter A. The reset flushes A and nulls the field. The
				' second read registers a new parameter B, so the query ends up holding only B.
				Return _DataAlt_tb_W
			End Get
		End Property

		Public ReadOnly Property NossoNumero_tb() As AggregateParameter 
			Get
				If _NossoNumero_tb_W Is Nothing Then
					_NossoNumero_tb_W = TearOff.NossoNumero_tb
				End If
				Return _NossoNumero_tb_W
			End Get
		End Property

		Public ReadOnly Property FormaPgto_tb() As AggregateParameter 
			Get
				If _FormaPgto_tb_W Is Nothing Then
					_FormaPgto_tb_W = TearOff.FormaPgto_tb
				End If
				Return _FormaPgto_tb_W
			End Get
		End Property

		Public ReadOnly Property TipoPgto_tb() As AggregateParameter 
			Get
				If _TipoPgto_tb_W Is Nothing Then
					_TipoPgto_tb_W = TearOff.TipoPgto_tb
				End If
				Return _TipoPgto_tb_W
			End Get
		End Property

		Public ReadOnly Property CapDebito_tb() As AggregateParameter 
			Get
				If _CapDebito_tb_W Is Nothing Then
					_CapDebito_tb_W = TearOff.CapDebito_tb
				End If
				Return _CapDebito_tb_W
			End Get
		End Property

		Public ReadOnly Property CapCredito_tb() As AggregateParameter 
			Get
				If _CapCredito_tb_W Is Nothing Then
					_CapCredito_tb_W = TearOff.CapCredito_tb
				End If
				Return _CapCredito_tb_W
			End Get
		End Property

		Public ReadOnly Property EmpresaCred_tb() As AggregateParameter 
			Get
				If _EmpresaCred_tb_W Is Nothing Then
					_EmpresaCred_tb_W = TearOff.EmpresaCred_tb
				End If
				Return _EmpresaCred_tb_W
			End Get
		End Property

		Public ReadOnly Property HistLancCred_tb() As AggregateParameter 
			Get
				If _HistLancCred_tb_W Is Nothing Then
					_HistLancCred_tb_W = TearOff.HistLancCred_tb
				End If
				Return _HistLancCred_tb_W
			End Get
		End Property

		Public ReadOnly Property TipoTransf_tb() As AggregateParameter 
			Get
				If _TipoTransf_tb_W Is Nothing Then
					_TipoTransf_tb_W = TearOff.TipoTransf_tb
				End If
				Return _TipoTransf_tb_W
			End Get
		End Property

		Public ReadOnly Property Externa_tb() As AggregateParameter 
			Get
				If _Externa_tb_W Is Nothing Then
					_Externa_tb_W = TearOff.Externa_tb
				End If
				Return _Externa_tb_W
			End Get
		End Property

		Public ReadOnly Property ObraDeb_tb() As AggregateParameter 
			Get
				If _ObraDeb_tb_W Is Nothing Then
					_ObraDeb_tb_W = TearOff.ObraDeb_tb
				End If
				Return _ObraDeb_tb_W
			End Get
		End Property

		Public ReadOnly Property ObraCred_tb() As AggregateParameter 
			Get
				If _ObraCred_tb_W Is Nothing Then
					_ObraCred_tb_W = TearOff.ObraCred_tb
				End If
				Return _ObraCred_tb_W
			End Get
		End Property

		Public ReadOnly Property ConvenioConta_tb() As AggregateParameter 
			Get
				If _ConvenioConta_tb_W Is Nothing Then
					_ConvenioConta_tb_W = TearOff.ConvenioConta_tb
				End If
				Return _ConvenioConta_tb_W
			End Get
		End Property

		Public ReadOnly Property CategMovFinDebito_tb() As AggregateParameter 
			Get
				If _CategMovFinDebito_tb_W Is Nothing Then
					_CategMovFinDebito_tb_W = TearOff.CategMovFinDebito_tb
				End If
				Return _CategMovFinDebito_tb_W
			End Get
		End Property

		Public ReadOnly Property DataExtratoAud_tb() As AggregateParameter 
			Get
				If _DataExtratoAud_tb_W Is Nothing Then
					_DataExtratoAud_tb_W = TearOff.DataExtratoAud_tb
				End If
				Return _DataExtratoAud_tb_W
			End Get
		End Property

		Public ReadOnly Property EnviarSPEDReinf_tb() As AggregateParameter 
			Get
				If _EnviarSPEDReinf_tb_W Is Nothing Then
					_EnviarSPEDReinf_tb_W = TearOff.EnviarSPEDReinf_tb
				End If
				Return _EnviarSPEDReinf_tb_W
			End Get
		End Property

		Public ReadOnly Property CodigoTnrr_tb() As AggregateParameter 
			Get
				If _CodigoTnrr_tb_W Is Nothing Then
					' CodigoTnrr_tb is the last cached column in this clause, and its field is
					' also the last one cleared in AggregateClauseReset. Keeping both lists in the
					' same order makes them easy to check against each other.
					_CodigoTnrr_tb_W = TearOff.CodigoTnrr_tb
				End If
				Return _CodigoTnrr_tb_W
			End Get
		End Property

		''' <summary>
		''' Clears both sides of the cache. Nulling the fields without the flush would leave the old
		''' parameters in the query, and the next reads would add duplicates. Flushing without
		''' nulling would let the properties hand back parameters the query no longer holds.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Every cached column must be cleared here. A column left out of this list would keep
		' handing back a parameter that the flush below has removed from the query.
		_Empresa_tb_W = Nothing
		_NumDoc_tb_W = Nothing
		_Data_tb_W = Nothing
		_BcoDeb_tb_W = Nothing
		_ContaDeb_tb_W = Nothing
		_BcoCred_tb_W = Nothing
		_ContaCred_tb_W = Nothing
		_Valor_tb_W = Nothing
		_UsrAlt_tb_W = Nothing
		_Obs_tb_W = Nothing
		_Tipo_tb_W = Nothing
		_Status_tb_W = Nothing
		_HistLanc_tb_W = Nothing
		_CategMovFin_tb_W = Nothing
		_Anexos_Tb_W = Nothing
		_UsrCad_tb_W = Nothing
		' From here to the end, the fields match the caching properties above one for one and in
		' the same order, so a missing entry is easy to spot.
		_DataCad_tb_W = Nothing
		_DataAlt_tb_W = Nothing
		_NossoNumero_tb_W = Nothing
		_FormaPgto_tb_W = Nothing
		_TipoPgto_tb_W = Nothing
		_CapDebito_tb_W = Nothing
		_CapCredito_tb_W = Nothing
		_EmpresaCred_tb_W = Nothing
		_HistLancCred_tb_W = Nothing
		_TipoTransf_tb_W = Nothing
		_Externa_tb_W = Nothing
		_ObraDeb_tb_W = Nothing
		_ObraCred_tb_W = Nothing
		_ConvenioConta_tb_W = Nothing
		_CategMovFinDebito_tb_W = Nothing
		_DataExtratoAud_tb_W = Nothing
		_EnviarSPEDReinf_tb_W = Nothing
		_CodigoTnrr_tb_W = Nothing
			' This runs after the fields are cleared. If _entity is Nothing it throws with the
			' fields already emptied.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	End Class
#End Region	

#Region "JoinClause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class JoinClause
		''' <summary>
		''' Every member of this class delegates to this JoinParameter, and it is not checked for
		''' Nothing.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			' TearOff, the result-column methods and AddJoinCondition all reach the join only
			' through this field.
			Me._joinparameter = JParameter

		End Sub	

		''' <summary>
		''' Built once per JoinClause and bound to this clause's JoinParameter, so conditions
		''' created through it land on this join.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' Created on first use and kept in _tearOff. ClearJoinConditions does not
					' reset it, so the same tear-off serves the join both before and after its
					' conditions are cleared.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				' Each read returns the one cached tear-off, so repeated TearOff reads cost a
				' single construction.
				Return _tearOff
			End Get
		End Property

	''' <summary>
	''' The column name is passed through as given, with no alias or brackets added, unlike the key
	''' built in AddJoinCondition.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)

		' Result columns are kept apart from join conditions. This call leaves JoinConditions and
		' the cached condition fields as they are.
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)

	End Sub

	Public Sub ClearResultColumn()

		' Removes only the result columns. Conditions stay until ClearJoinConditions runs, and
		' that method is Protected, so only this class or a class derived from it can call it.
		_joinparameter.ClearResultColumnFromJoinedTable()

	End Sub

	Protected Sub ClearJoinConditions()

		' The dictionary is emptied first and then every cached field is nulled. Clearing only the
		' dictionary would let a property hand back a condition the join no longer holds. Nulling
		' only the fields would leave the old conditions in the join.
		_joinparameter.JoinConditions.Clear()
		_Empresa_tb_J = Nothing
		_NumDoc_tb_J = Nothing
		_Data_tb_J = Nothing
		_BcoDeb_tb_J = Nothing
		_ContaDeb_tb_J = Nothing
		_BcoCred_tb_J = Nothing
		_ContaCred_tb_J = Nothing
		_Valor_tb_J = Nothing
		_UsrAlt_tb_J = Nothing
		_Obs_tb_J = Nothing
		_Tipo_tb_J = Nothing
		_Status_tb_J = Nothing
		_HistLanc_tb_J = Nothing
		_CategMovFin_tb_J = Nothing
		_Anexos_Tb_J = Nothing
		_UsrCad_tb_J = Nothing
		_DataCad_tb_J = Nothing
		_DataAlt_tb_J = Nothing
		_NossoNumero_tb_J = Nothing
		_FormaPgto_tb_J = Nothing
		_TipoPgto_tb_J = Nothing
		_CapDebito_tb_J = Nothing
		_CapCredito_tb_J = Nothing
		_EmpresaCred_tb_J = Nothing
		_HistLancCred_tb_J = Nothing
		_TipoTransf_tb_J = Nothing
		_Externa_tb_J = Nothing
		_ObraDeb_tb_J = Nothing
		_ObraCred_tb_J = Nothing
		_ConvenioConta_tb_J = Nothing
		_CategMovFinDebito_tb_J = Nothing
		_DataExtratoAud_tb_J = Nothing
		_EnviarSPEDReinf_tb_J = Nothing
		' Like AggregateClauseReset, this list must name every _J field below. A field left out
		' would keep returning its condition after the clear.
		_CodigoTnrr_tb_J = Nothing

	End Sub

	''' <summary>
	''' Conditions are keyed by column name. Calling this twice for the same column returns the
	''' first JoinCondition and adds nothing to the JoinParameter.
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
      ByVal ColumnParameter As Parameter, _
      Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

		' Key format: without FromJoinClause, "@Empresa_tb" becomes "Empresa_tb". With a clause
		' whose JoinedAlias is "T1", it becomes "[T1].[Empresa_tb]". The same column reached
		' through two aliases therefore gets two separate conditions.
		Dim ColumnName As String
	
		' ColumnParameter must not be Nothing, because its Name is read in both branches before
		' any lookup happens.
		If FromJoinClause Is Nothing Then 
			' Replace removes every "@" in the name, not only a leading one.
			ColumnName = ColumnParameter.Name.Replace("@", "")
		Else
			' The alias is read from FromJoinClause's JoinParameter at call time, so the key
			' reflects that alias as it stands when this line runs.
			ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
		End If

		
		' Declared without a value. Each branch below assigns it before the return.
		Dim p As JoinCondition

		' On a hit the stored condition is returned as it is, and the ColumnParameter passed in
		' this call is not applied to it.
		If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
			' Example: the first call for Valor_tb with Operand.Equal stores a condition. A later
			' call for Valor_tb with a different Operand lands here and gets back the Equal
			' condition, unchanged.
			p = _joinparameter.JoinConditions.Item(ColumnName)
		Else
			' The third constructor argument is passed as Nothing. Only the key, the parameter and
			' the Operand come from this call.
			p = New JoinCondition(ColumnName, ColumnParameter, Nothing, Operand)
		  ' The hit branch above depends on AddJoinCondition storing the condition under the same
		  ' ColumnName computed here. Under any other key, a repeat call would miss and add a
		  ' second condition.
		  _joinparameter.AddJoinCondition(p)
		End If


	  Return p

	End Function

		''' <summary>
		''' Lazy cache per column: TearOff creates the condition on the first read, and later reads
		''' reuse that same JoinCondition.
		''' </summary>
		Public ReadOnly Property Empresa_tb() As JoinCondition
			Get
				' This cache is separate from AddJoinCondition's keyed lookup. The property checks
				' only its own field before asking TearOff.
				If _Empresa_tb_J Is Nothing Then
					_Empresa_tb_J = TearOff.Empresa_tb
				End If
				Return _Empresa_tb_J
			End Get
		End Property

		Public ReadOnly Property NumDoc_tb() As JoinCondition
			Get
				If _NumDoc_tb_J Is Nothing Then
					_NumDoc_tb_J = TearOff.NumDoc_tb
				End If
				Return _NumDoc_tb_J
			End Get
		End Property

		Public ReadOnly Property Data_tb() As JoinCondition
			Get
				If _Data_tb_J Is Nothing Then
					_Data_tb_J = TearOff.Data_tb
				End If
				Return _Data_tb_J
			End Get
		End Property

		Public ReadOnly Property BcoDeb_tb() As JoinCondition
			Get
				If _BcoDeb_tb_J Is Nothing Then
					_BcoDeb_tb_J = TearOff.BcoDeb_tb
				End If
				Return _BcoDeb_tb_J
			End Get
		End Property

		Public ReadOnly Property ContaDeb_tb() As JoinCondition
			Get
				If _ContaDeb_tb_J Is Nothing Then
					_ContaDeb_tb_J = TearOff.ContaDeb_tb
				End If
				Return _ContaDeb_tb_J
			End Get
		End Property

		Public ReadOnly Property BcoCred_tb() As JoinCondition
			Get
				If _BcoCred_tb_J Is Nothing Then
					_BcoCred_tb_J = TearOff.BcoCred_tb
				End If
				Return _BcoCred_tb_J
			End Get
		End Property

		Public ReadOnly Property ContaCred_tb() As JoinCondition
			Get
				If _ContaCred_tb_J Is Nothing Then
					_ContaCred_tb_J = TearOff.ContaCred_tb
				End If
				Return _ContaCred_tb_J
			End Get
		End Property

		Public ReadOnly Property Valor_tb() As JoinCondition
			Get
				If _Valor_tb_J Is Nothing Then
					' Example: read Valor_tb twice. The first read stores TearOff.Valor_tb in
					' _Valor_tb_J, and the second returns that object without touching TearOff.
					' After ClearJoinConditions the field is Nothing again, so the next read asks
					' TearOff anew.
					_Valor_tb_J = TearOff.Valor_tb
				End If
				Return _Valor_tb_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_tb() As JoinCondition
			Get
				If _UsrAlt_tb_J Is Nothing Then
					_UsrAlt_tb_J = TearOff.UsrAlt_tb
				End If
				Return _UsrAlt_tb_J
			End Get
		End Property

		Public ReadOnly Property Obs_tb() As JoinCondition
			Get
				If _Obs_tb_J Is Nothing Then
					_Obs_tb_J = TearOff.Obs_tb
				End If
				Return _Obs_tb_J
			End Get
		End Property

		Public ReadOnly Property Tipo_tb() As JoinCondition
			Get
				If _Tipo_tb_J Is Nothing Then
					_Tipo_tb_J = TearOff.Tipo_tb
				End If
				Return _Tipo_tb_J
			End Get
		End Property

		Public ReadOnly Property Status_tb() As JoinCondition
			Get
				' As in the aggregate cache, this Nothing check is not locked. If two threads make
				' the first read at the same moment, each asks TearOff and the later assignment is
				' the one kept.
				If _Status_tb_J Is Nothing Then
					_Status_tb_J = TearOff.Status_tb
				End If
				Return _Status_tb_J
			End Get
		End Property

		Public ReadOnly Property HistLanc_tb() As JoinCondition
			Get
				If _HistLanc_tb_J Is Nothing Then
					_HistLanc_tb_J = TearOff.HistLanc_tb
				End If
				Return _HistLanc_tb_J
			End Get
		End Property

		Public ReadOnly Property CategMovFin_tb() As JoinCondition
			Get
				If _CategMovFin_tb_J Is Nothing Then
					_CategMovFin_tb_J = TearOff.CategMovFin_tb
				End If
				Return _CategMovFin_tb_J
			End Get
		End Property

		Public ReadOnly Property Anexos_Tb() As JoinCondition
			Get
				If _Anexos_Tb_J Is Nothing Then
					_Anexos_Tb_J = TearOff.Anexos_Tb
				End If
				Return _Anexos_Tb_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_tb() As JoinCondition
			Get
				If _UsrCad_tb_J Is Nothing Then
					_UsrCad_tb_J = TearOff.UsrCad_tb
				End If
				Return _UsrCad_tb_J
			End Get
		End Property

		Public ReadOnly Property DataCad_tb() As JoinCondition
			Get
				If _DataCad_tb_J Is Nothing Then
					_DataCad_tb_J = TearOff.DataCad_tb
				End If
				Return _DataCad_tb_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_tb() As JoinCondition
			Get
				If _DataAlt_tb_J Is Nothing Then
					_DataAlt_tb_J = TearOff.DataAlt_tb
				End If
				Return _DataAlt_tb_J
			End Get
		End Property

		Public ReadOnly Property NossoNumero_tb() As JoinCondition
			Get
				If _NossoNumero_tb_J Is Nothing Then
					_NossoNumero_tb_J = TearOff.NossoNumero_tb
				End If
				Return _NossoNumero_tb_J
			End Get
		End Property

		Public ReadOnly Property FormaPgto_tb() As JoinCondition
			Get
				If _FormaPgto_tb_J Is Nothing Then
					_FormaPgto_tb_J = TearOff.FormaPgto_tb
				End If
				Return _FormaPgto_tb_J
			End Get
		End Property

		Public ReadOnly Property TipoPgto_tb() As JoinCondition
			Get
				If _TipoPgto_tb_J Is Nothing Then
					_TipoPgto_tb_J = TearOff.TipoPgto_tb
				End If
				Return _TipoPgto_tb_J
			End Get
		End Property


		''' <summary>
		''' One slot per column of the table, each Nothing until its matching property is first
		''' read.
		''' </summary>
		Private _Empresa_tb_J As JoinCondition = Nothing
		Private _NumDoc_tb_J As JoinCondition = Nothing
		Private _Data_tb_J As JoinCondition = Nothing
		Private _BcoDeb_tb_J As JoinCondition = Nothing
		Private _ContaDeb_tb_J As JoinCondition = Nothing
		Private _BcoCred_tb_J As JoinCondition = Nothing
		Private _ContaCred_tb_J As JoinCondition = Nothing
		Private _Valor_tb_J As JoinCondition = Nothing
		Private _UsrAlt_tb_J As JoinCondition = Nothing
		Private _Obs_tb_J As JoinCondition = Nothing
		Private _Tipo_tb_J As JoinCondition = Nothing
		Private _Status_tb_J As JoinCondition = Nothing
		Private _HistLanc_tb_J As JoinCondition = Nothing
		Private _CategMovFin_tb_J As JoinCondition = Nothing
		Private _Anexos_Tb_J As JoinCondition = Nothing
		Private _UsrCad_tb_J As JoinCondition = Nothing
		Private _DataCad_tb_J As JoinCondition = Nothing
		Private _DataAlt_tb_J As JoinCondition = Nothing
		Private _NossoNumero_tb_J As JoinCondition = Nothing
		Private _FormaPgto_tb_J As JoinCondition = Nothing
		Private _TipoPgto_tb_J As JoinCondition = Nothing
		Private _CapDebito_tb_J As JoinCondition = Nothing
		Private _CapCredito_tb_J As JoinCondition = Nothing
		Private _EmpresaCred_tb_J As JoinCondition = Nothing
		Private _HistLancCred_tb_J As JoinCondition = Nothing
		Private _TipoTransf_tb_J As JoinCondition = Nothing
		Private _Externa_tb_J As JoinCondition = Nothing
		Private _ObraDeb_tb_J As JoinCondition = Nothing
		Private _ObraCred_tb_J As JoinCondition = Nothing
		Private _ConvenioConta_tb_J As JoinCondition = Nothing
		Private _CategMovFinDebito_tb_J As JoinCondition = Nothing
		Private _DataExtratoAud_tb_J As JoinCondition = Nothing
		Private _EnviarSPEDReinf_tb_J As JoinCondition = Nothing
		Private _CodigoTnrr_tb_J As JoinCondition = Nothing
	''' <summary>
	''' Set in the constructor and never replaced, so all conditions and result columns of this
	''' clause go to one JoinParameter.
	''' </summary>
	Private _joinparameter As JoinParameter
	''' <summary>
	''' Nothing until TearOff is first read. After that it lives as long as the clause does.
	''' </summary>
	Private _tearOff As TearOffJoinParameter
	End Class	
#End Region	

End Class
