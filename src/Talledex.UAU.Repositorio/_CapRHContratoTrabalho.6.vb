' Builds and caches the per-column aggregate parameters and join conditions used when querying
' through this _CapRHContratoTrabalho entity. For aggregates, a cached property on AggregateClause
' calls a tear-off, which constructs an AggregateParameter, registers it with the entity's Query
' and returns it; AggregateClauseReset clears every cached field and flushes the query's aggregate
' list together so the two stay in step. Join conditions follow the same cache-then-tear-off path
' but are stored in the wrapped JoinParameter's JoinConditions dictionary. That dictionary is
' keyed either by a plain column name or by a bracketed alias-and-column string, so a repeated
' request for a key returns the stored condition instead of adding another. ClearJoinConditions
' empties the dictionary and the cached fields in one step, because clearing only one of them
' would leave cached properties returning conditions the join no longer holds.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _CapRHContratoTrabalho
	Inherits SqlClientEntity

#Region "Aggregate Clause"
		
	Partial Public Class AggregateClause

		''' <summary>
		''' Returns this column's aggregate parameter, creating it through TearOff only on the first
		''' read after construction or a reset. Later reads return the same object, so the column is
		''' registered with the query once instead of once per read.
		''' </summary>
		Public ReadOnly Property CodPesEntQualificadora_CapRhCT As AggregateParameter
			Get
				' The Nothing check is what keeps registration single, because the tear-off getter
				' adds a fresh AggregateParameter to the query every time it runs.
				If Me._CodPesEntQualificadora_CapRhCT_W Is Nothing Then
					Me._CodPesEntQualificadora_CapRhCT_W = TearOff.CodPesEntQualificadora_CapRhCT
				End If
				Return Me._CodPesEntQualificadora_CapRhCT_W
			End Get
		End Property

		''' <summary>
		''' Same lazy, register-once pattern as the property above, applied to the
		''' CodPesEstAtivPratica_CapRhCT column.
		''' </summary>
		Public ReadOnly Property CodPesEstAtivPratica_CapRhCT As AggregateParameter
			Get
				If Me._CodPesEstAtivPratica_CapRhCT_W Is Nothing Then
					Me._CodPesEstAtivPratica_CapRhCT_W = TearOff.CodPesEstAtivPratica_CapRhCT
				End If
				Return Me._CodPesEstAtivPratica_CapRhCT_W
			End Get
		End Property


		''' <summary>
		''' Returns the clause to an empty state so a new aggregate query can be built. Both halves
		''' are needed: clearing only the fields would leave the old parameters in the query, and
		''' the next read would add a second copy. Flushing only the query would leave the cached
		''' properties returning parameters the query no longer holds.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Every column's cached parameter is set to Nothing, so the next read of any of them goes
		' back through TearOff and registers anew.
		Me._NumCapRH_CapRhCT_W = Nothing
		Me._TpAdmissao_CapRhCT_W = Nothing
		Me._IndAdmissao_CapRhCT_W = Nothing
		Me._NatAtividade_CapRhCT_W = Nothing
		Me._DtTerminoContrato_CapRhCT_W = Nothing
		Me._TrabTemporario_CapRhCT_W = Nothing
		Me._MotivoContratacao_CapRhCT_W = Nothing
		Me._CpfSubstituido_CapRhCT_W = Nothing
		Me._UsrAlt_CapRhCT_W = Nothing
		Me._DataAlt_CapRhCT_W = Nothing
		Me._TipoRegPrev_CapRhCT_W = Nothing
		Me._TipoRegTrab_CapRhCT_W = Nothing
		Me._CotaDeficiencia_CapRhCT_W = Nothing
		Me._JustificativaContratacao_CapRhCT_W = Nothing
		Me._DescSalarioVariavel_CapRhCT_W = Nothing
		Me._EmpEduc_CapRhCT_W = Nothing
		Me._NumEntEduc_CapRhCT_W = Nothing
		Me._MtvDesligTSV_CapRhCT_W = Nothing
		Me._ClauAsseg_CapRhCT_W = Nothing
		Me._TmpParc_CapRhCT_W = Nothing
		Me._JustificativaProrrogacao_CapRhCT_W = Nothing
		Me._ObjetoDeterminante_CapRhCT_W = Nothing
		Me._NrProcTrab_CapRhCT_W = Nothing
		Me._MatriculaTSVE_CapRhCT_W = Nothing
		' These last two fields back the properties declared in this part of the class, and
		' leaving either out here would let it survive a reset.
		Me._CodPesEntQualificadora_CapRhCT_W = Nothing
		Me._CodPesEstAtivPratica_CapRhCT_W = Nothing
			' Removes the aggregate parameters already registered with the entity's query,
			' matching the now-empty cache.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' Constructs aggregate parameters on demand but keeps no cache of its own: each property
		''' read builds a new AggregateParameter and appends it to the query. Callers wanting one
		''' entry per column go through the cached AggregateClause properties instead.
		''' ComVisible(False) hides the type from COM clients.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			''' <summary>
			''' Holds the owning clause so each getter can reach the entity's Query through
			''' _clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' The first constructor argument is the literal column name and the second is that
			''' column's entry in Parameters. Every getter below pairs the two the same way.
			''' </summary>
			Public ReadOnly Property NumCapRH_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCapRH_CapRhCT", Parameters.NumCapRH_CapRhCT)
					' Registration happens inside the getter, so merely reading this property
					' changes the query, and reading it twice registers two parameters.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' AggregateParameter is a reference type, so the caller gets the very instance
					' the query holds, and any settings made on it are seen by the query.
					Return where
				End Get
			End Property

			Public ReadOnly Property TpAdmissao_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TpAdmissao_CapRhCT", Parameters.TpAdmissao_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndAdmissao_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("IndAdmissao_CapRhCT", Parameters.IndAdmissao_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NatAtividade_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NatAtividade_CapRhCT", Parameters.NatAtividade_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same construct, register and return steps; only the column name and the Parameters
			''' entry differ from the getters above.
			''' </summary>
			Public ReadOnly Property DtTerminoContrato_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtTerminoContrato_CapRhCT", Parameters.DtTerminoContrato_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TrabTemporario_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TrabTemporario_CapRhCT", Parameters.TrabTemporario_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MotivoContratacao_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("MotivoContratacao_CapRhCT", Parameters.MotivoContratacao_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CpfSubstituido_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CpfSubstituido_CapRhCT", Parameters.CpfSubstituido_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrAlt_CapRhCT", Parameters.UsrAlt_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataAlt_CapRhCT", Parameters.DataAlt_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoRegPrev_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoRegPrev_CapRhCT", Parameters.TipoRegPrev_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoRegTrab_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoRegTrab_CapRhCT", Parameters.TipoRegTrab_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CotaDeficiencia_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CotaDeficiencia_CapRhCT", Parameters.CotaDeficiencia_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JustificativaContratacao_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("JustificativaContratacao_CapRhCT", Parameters.JustificativaContratacao_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescSalarioVariavel_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DescSalarioVariavel_CapRhCT", Parameters.DescSalarioVariavel_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpEduc_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EmpEduc_CapRhCT", Parameters.EmpEduc_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEntEduc_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumEntEduc_CapRhCT", Parameters.NumEntEduc_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MtvDesligTSV_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("MtvDesligTSV_CapRhCT", Parameters.MtvDesligTSV_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ClauAsseg_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ClauAsseg_CapRhCT", Parameters.ClauAsseg_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TmpParc_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TmpParc_CapRhCT", Parameters.TmpParc_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JustificativaProrrogacao_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("JustificativaProrrogacao_CapRhCT", Parameters.JustificativaProrrogacao_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObjetoDeterminante_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObjetoDeterminante_CapRhCT", Parameters.ObjetoDeterminante_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NrProcTrab_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NrProcTrab_CapRhCT", Parameters.NrProcTrab_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MatriculaTSVE_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("MatriculaTSVE_CapRhCT", Parameters.MatriculaTSVE_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This getter and the next are the targets of the two cached AggregateClause
			''' properties at the top of this part, which is why each is normally reached only once
			''' per reset.
			''' </summary>
			Public ReadOnly Property CodPesEntQualificadora_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodPesEntQualificadora_CapRhCT", Parameters.CodPesEntQualificadora_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesEstAtivPratica_CapRhCT() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodPesEstAtivPratica_CapRhCT", Parameters.CodPesEstAtivPratica_CapRhCT)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once by the constructor and never reassigned. If the constructor received
			''' Nothing, the first getter read throws a NullReferenceException.
			''' </summary>
			Private _clause as AggregateClause
		End Class

		End Class

#End Region	

#Region "JoinClause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class JoinClause

		''' <summary>
		''' Wraps one JoinParameter. Every condition, result column and tear-off created through
		''' this clause reads or writes that same object.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Creates the tear-off on first use and reuses it afterwards. Because both wrap the same
		''' JoinParameter, conditions the tear-off adds land in this clause's own JoinConditions
		''' dictionary.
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
		''' Passes the column name straight to the join parameter as a column to return from the
		''' joined table. No check or de-duplication is done at this level.
		''' </summary>
		public Sub AddResultColumn(ColumnName as String)
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes the result columns added through AddResultColumn. Join conditions and the cached
		''' condition fields are left untouched.
		''' </summary>
		public Sub ClearResultColumn()
				_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and every cached condition field together. The cached properties
		''' skip the tear-off once set, so clearing only the dictionary would leave them returning
		''' conditions the join no longer contains.
		''' </summary>
		protected Sub ClearJoinConditions()
			' With the dictionary empty, the next tear-off read finds no key, then creates and
			' registers a fresh condition.
			_joinparameter.JoinConditions.Clear()
			_NumCapRH_CapRhCT_J = Nothing
			_TpAdmissao_CapRhCT_J = Nothing
			_IndAdmissao_CapRhCT_J = Nothing
			_NatAtividade_CapRhCT_J = Nothing
			_DtTerminoContrato_CapRhCT_J = Nothing
			_TrabTemporario_CapRhCT_J = Nothing
			_MotivoContratacao_CapRhCT_J = Nothing
			_CpfSubstituido_CapRhCT_J = Nothing
			_UsrAlt_CapRhCT_J = Nothing
			_DataAlt_CapRhCT_J = Nothing
			_TipoRegPrev_CapRhCT_J = Nothing
			_TipoRegTrab_CapRhCT_J = Nothing
			_CotaDeficiencia_CapRhCT_J = Nothing
			_JustificativaContratacao_CapRhCT_J = Nothing
			_DescSalarioVariavel_CapRhCT_J = Nothing
			_EmpEduc_CapRhCT_J = Nothing
			_NumEntEduc_CapRhCT_J = Nothing
			_MtvDesligTSV_CapRhCT_J = Nothing
			_ClauAsseg_CapRhCT_J = Nothing
			_TmpParc_CapRhCT_J = Nothing
			_JustificativaProrrogacao_CapRhCT_J = Nothing
			_ObjetoDeterminante_CapRhCT_J = Nothing
			_NrProcTrab_CapRhCT_J = Nothing
			_MatriculaTSVE_CapRhCT_J = Nothing
			_CodPesEntQualificadora_CapRhCT_J = Nothing
			_CodPesEstAtivPratica_CapRhCT_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				Dim join As JoinCondition 
				Dim currentParameter as String
				If FromJoinClause Is Nothing Then
					' Replace strips every @ in the name, not just a leading one. A Nothing
					' ColumnParameter throws here, before anything is added.
					currentParameter = ColumnParameter.Name.Replace("@", "")
				Else
					' The alias is read from the other clause's JoinParameter, so it has to be set
					' there before this call for the key to name the right table.
					currentParameter = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
				End If

				' When the key already exists, the stored condition is returned unchanged and the
				' Operand argument is ignored. A second call with a different operand therefore
				' does not alter the existing condition.
				If _joinparameter.JoinConditions.ContainsKey (currentParameter) Then
					join = _joinparameter.JoinConditions.Item(currentParameter)
				Else
					' Unlike the tear-off properties, the table-name argument is Nothing here, and
					' the operand is the one passed in.
					join = New JoinCondition(currentParameter, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(join)
				End If

				' JoinCondition is a reference type, so the caller receives the object held by the
				' join, and later changes to it apply to the registered condition.
				Return join
		End Function
		''' <summary>
		''' Cached per clause: the first read takes the condition from TearOff, which finds or
		''' creates it under the plain column-name key. Later reads return the field until
		''' ClearJoinConditions resets it.
		''' </summary>
		Public ReadOnly Property NumCapRH_CapRhCT() As JoinCondition
			Get
				If Me._NumCapRH_CapRhCT_J Is Nothing Then
					Me._NumCapRH_CapRhCT_J = TearOff.NumCapRH_CapRhCT
				End If
				Return Me._NumCapRH_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property TpAdmissao_CapRhCT() As JoinCondition
			Get
				If Me._TpAdmissao_CapRhCT_J Is Nothing Then
					Me._TpAdmissao_CapRhCT_J = TearOff.TpAdmissao_CapRhCT
				End If
				Return Me._TpAdmissao_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property IndAdmissao_CapRhCT() As JoinCondition
			Get
				If Me._IndAdmissao_CapRhCT_J Is Nothing Then
					Me._IndAdmissao_CapRhCT_J = TearOff.IndAdmissao_CapRhCT
				End If
				Return Me._IndAdmissao_CapRhCT_J
			End Get
		End Property

		''' <summary>
		''' Same cache-then-tear-off pattern; only the field and the tear-off member differ.
		''' </summary>
		Public ReadOnly Property NatAtividade_CapRhCT() As JoinCondition
			Get
				If Me._NatAtividade_CapRhCT_J Is Nothing Then
					Me._NatAtividade_CapRhCT_J = TearOff.NatAtividade_CapRhCT
				End If
				Return Me._NatAtividade_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property DtTerminoContrato_CapRhCT() As JoinCondition
			Get
				If Me._DtTerminoContrato_CapRhCT_J Is Nothing Then
					Me._DtTerminoContrato_CapRhCT_J = TearOff.DtTerminoContrato_CapRhCT
				End If
				Return Me._DtTerminoContrato_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property TrabTemporario_CapRhCT() As JoinCondition
			Get
				If Me._TrabTemporario_CapRhCT_J Is Nothing Then
					Me._TrabTemporario_CapRhCT_J = TearOff.TrabTemporario_CapRhCT
				End If
				Return Me._TrabTemporario_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property MotivoContratacao_CapRhCT() As JoinCondition
			Get
				If Me._MotivoContratacao_CapRhCT_J Is Nothing Then
					Me._MotivoContratacao_CapRhCT_J = TearOff.MotivoContratacao_CapRhCT
				End If
				Return Me._MotivoContratacao_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property CpfSubstituido_CapRhCT() As JoinCondition
			Get
				If Me._CpfSubstituido_CapRhCT_J Is Nothing Then
					Me._CpfSubstituido_CapRhCT_J = TearOff.CpfSubstituido_CapRhCT
				End If
				Return Me._CpfSubstituido_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_CapRhCT() As JoinCondition
			Get
				If Me._UsrAlt_CapRhCT_J Is Nothing Then
					Me._UsrAlt_CapRhCT_J = TearOff.UsrAlt_CapRhCT
				End If
				Return Me._UsrAlt_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_CapRhCT() As JoinCondition
			Get
				If Me._DataAlt_CapRhCT_J Is Nothing Then
					Me._DataAlt_CapRhCT_J = TearOff.DataAlt_CapRhCT
				End If
				Return Me._DataAlt_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property TipoRegPrev_CapRhCT() As JoinCondition
			Get
				If Me._TipoRegPrev_CapRhCT_J Is Nothing Then
					Me._TipoRegPrev_CapRhCT_J = TearOff.TipoRegPrev_CapRhCT
				End If
				Return Me._TipoRegPrev_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property TipoRegTrab_CapRhCT() As JoinCondition
			Get
				If Me._TipoRegTrab_CapRhCT_J Is Nothing Then
					Me._TipoRegTrab_CapRhCT_J = TearOff.TipoRegTrab_CapRhCT
				End If
				Return Me._TipoRegTrab_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property CotaDeficiencia_CapRhCT() As JoinCondition
			Get
				If Me._CotaDeficiencia_CapRhCT_J Is Nothing Then
					Me._CotaDeficiencia_CapRhCT_J = TearOff.CotaDeficiencia_CapRhCT
				End If
				Return Me._CotaDeficiencia_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property JustificativaContratacao_CapRhCT() As JoinCondition
			Get
				If Me._JustificativaContratacao_CapRhCT_J Is Nothing Then
					Me._JustificativaContratacao_CapRhCT_J = TearOff.JustificativaContratacao_CapRhCT
				End If
				Return Me._JustificativaContratacao_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property DescSalarioVariavel_CapRhCT() As JoinCondition
			Get
				If Me._DescSalarioVariavel_CapRhCT_J Is Nothing Then
					Me._DescSalarioVariavel_CapRhCT_J = TearOff.DescSalarioVariavel_CapRhCT
				End If
				Return Me._DescSalarioVariavel_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property EmpEduc_CapRhCT() As JoinCondition
			Get
				If Me._EmpEduc_CapRhCT_J Is Nothing Then
					Me._EmpEduc_CapRhCT_J = TearOff.EmpEduc_CapRhCT
				End If
				Return Me._EmpEduc_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property NumEntEduc_CapRhCT() As JoinCondition
			Get
				If Me._NumEntEduc_CapRhCT_J Is Nothing Then
					Me._NumEntEduc_CapRhCT_J = TearOff.NumEntEduc_CapRhCT
				End If
				Return Me._NumEntEduc_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property MtvDesligTSV_CapRhCT() As JoinCondition
			Get
				If Me._MtvDesligTSV_CapRhCT_J Is Nothing Then
					Me._MtvDesligTSV_CapRhCT_J = TearOff.MtvDesligTSV_CapRhCT
				End If
				Return Me._MtvDesligTSV_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property ClauAsseg_CapRhCT() As JoinCondition
			Get
				If Me._ClauAsseg_CapRhCT_J Is Nothing Then
					Me._ClauAsseg_CapRhCT_J = TearOff.ClauAsseg_CapRhCT
				End If
				Return Me._ClauAsseg_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property TmpParc_CapRhCT() As JoinCondition
			Get
				If Me._TmpParc_CapRhCT_J Is Nothing Then
					Me._TmpParc_CapRhCT_J = TearOff.TmpParc_CapRhCT
				End If
				Return Me._TmpParc_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property JustificativaProrrogacao_CapRhCT() As JoinCondition
			Get
				If Me._JustificativaProrrogacao_CapRhCT_J Is Nothing Then
					Me._JustificativaProrrogacao_CapRhCT_J = TearOff.JustificativaProrrogacao_CapRhCT
				End If
				Return Me._JustificativaProrrogacao_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property ObjetoDeterminante_CapRhCT() As JoinCondition
			Get
				If Me._ObjetoDeterminante_CapRhCT_J Is Nothing Then
					Me._ObjetoDeterminante_CapRhCT_J = TearOff.ObjetoDeterminante_CapRhCT
				End If
				Return Me._ObjetoDeterminante_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property NrProcTrab_CapRhCT() As JoinCondition
			Get
				If Me._NrProcTrab_CapRhCT_J Is Nothing Then
					Me._NrProcTrab_CapRhCT_J = TearOff.NrProcTrab_CapRhCT
				End If
				Return Me._NrProcTrab_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property MatriculaTSVE_CapRhCT() As JoinCondition
			Get
				If Me._MatriculaTSVE_CapRhCT_J Is Nothing Then
					Me._MatriculaTSVE_CapRhCT_J = TearOff.MatriculaTSVE_CapRhCT
				End If
				Return Me._MatriculaTSVE_CapRhCT_J
			End Get
		End Property

		''' <summary>
		''' Once cached, this condition is returned even if it is later removed from JoinConditions
		''' by some route other than ClearJoinConditions, since that method is the only place the
		''' field is reset.
		''' </summary>
		Public ReadOnly Property CodPesEntQualificadora_CapRhCT() As JoinCondition
			Get
				If Me._CodPesEntQualificadora_CapRhCT_J Is Nothing Then
					Me._CodPesEntQualificadora_CapRhCT_J = TearOff.CodPesEntQualificadora_CapRhCT
				End If
				Return Me._CodPesEntQualificadora_CapRhCT_J
			End Get
		End Property

		Public ReadOnly Property CodPesEstAtivPratica_CapRhCT() As JoinCondition
			Get
				If Me._CodPesEstAtivPratica_CapRhCT_J Is Nothing Then
					Me._CodPesEstAtivPratica_CapRhCT_J = TearOff.CodPesEstAtivPratica_CapRhCT
				End If
				Return Me._CodPesEstAtivPratica_CapRhCT_J
			End Get
		End Property


		''' <summary>
		''' Per-column caches for the properties above. Each starts as Nothing, is filled on first
		''' read and is set back to Nothing by ClearJoinConditions.
		''' </summary>
		Private _NumCapRH_CapRhCT_J As JoinCondition = Nothing
		Private _TpAdmissao_CapRhCT_J As JoinCondition = Nothing
		Private _IndAdmissao_CapRhCT_J As JoinCondition = Nothing
		Private _NatAtividade_CapRhCT_J As JoinCondition = Nothing
		Private _DtTerminoContrato_CapRhCT_J As JoinCondition = Nothing
		Private _TrabTemporario_CapRhCT_J As JoinCondition = Nothing
		Private _MotivoContratacao_CapRhCT_J As JoinCondition = Nothing
		Private _CpfSubstituido_CapRhCT_J As JoinCondition = Nothing
		Private _UsrAlt_CapRhCT_J As JoinCondition = Nothing
		Private _DataAlt_CapRhCT_J As JoinCondition = Nothing
		Private _TipoRegPrev_CapRhCT_J As JoinCondition = Nothing
		Private _TipoRegTrab_CapRhCT_J As JoinCondition = Nothing
		Private _CotaDeficiencia_CapRhCT_J As JoinCondition = Nothing
		Private _JustificativaContratacao_CapRhCT_J As JoinCondition = Nothing
		Private _DescSalarioVariavel_CapRhCT_J As JoinCondition = Nothing
		Private _EmpEduc_CapRhCT_J As JoinCondition = Nothing
		Private _NumEntEduc_CapRhCT_J As JoinCondition = Nothing
		Private _MtvDesligTSV_CapRhCT_J As JoinCondition = Nothing
		Private _ClauAsseg_CapRhCT_J As JoinCondition = Nothing
		Private _TmpParc_CapRhCT_J As JoinCondition = Nothing
		Private _JustificativaProrrogacao_CapRhCT_J As JoinCondition = Nothing
		Private _ObjetoDeterminante_CapRhCT_J As JoinCondition = Nothing
		Private _NrProcTrab_CapRhCT_J As JoinCondition = Nothing
		Private _MatriculaTSVE_CapRhCT_J As JoinCondition = Nothing
		Private _CodPesEntQualificadora_CapRhCT_J As JoinCondition = Nothing
		Private _CodPesEstAtivPratica_CapRhCT_J As JoinCondition = Nothing

		''' <summary>
		''' The join this clause describes. It is shared with the tear-off and is read by other
		''' JoinClause instances, through AddJoinCondition, for its JoinedAlias.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Created lazily by the TearOff property and kept for the clause's lifetime.
		''' ClearJoinConditions does not reset it, since it holds no conditions of its own.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public class TearOffJoinParameter

			''' <summary>
			''' Takes the JoinParameter directly rather than the JoinClause, so it works on the
			''' dictionary without touching the clause's cached fields.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		

		''' <summary>
		''' Finds or creates the condition for this column under the key NumCapRH_CapRhCT. A new
		''' condition always uses Equal as its operand and CapRHContratoTrabalho as its last
		''' constructor argument.
		''' </summary>
		Public ReadOnly Property NumCapRH_CapRhCT() As JoinCondition
			Get
				Dim where As JoinCondition

				' AddJoinCondition builds this same key when FromJoinClause is Nothing and the
				' parameter is named @NumCapRH_CapRhCT. In that case both paths return one shared
				' condition.
				If _clause.JoinConditions.ContainsKey("NumCapRH_CapRhCT") Then
					where = _clause.JoinConditions.Item("NumCapRH_CapRhCT")
				Else
					' The empty string, False and Nothing arguments are the same for each tear-off
					' condition here. Only the key and the Parameters entry change from column to
					' column.
					where = New JoinCondition("NumCapRH_CapRhCT", Parameters.NumCapRH_CapRhCT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
					' The condition is added only on this path, so repeated reads never place a
					' second condition under the same key.
					_clause.AddJoinCondition(where)
				End If

				' Both branches return the dictionary's own instance, so callers always work on
				' the registered condition.
				Return where
			End Get
		End Property

		''' <summary>
		''' Same find-or-create steps as the property above, keyed by TpAdmissao_CapRhCT.
		''' </summary>
		Public ReadOnly Property TpAdmissao_CapRhCT() As JoinCondition
			Get
				Dim where As JoinCondition

				If _clause.JoinConditions.ContainsKey("TpAdmissao_CapRhCT") Then
					where = _clause.JoinConditions.Item("TpAdmissao_CapRhCT")
				Else
					where = New JoinCondition("TpAdmissao_CapRhCT", Parameters.TpAdmissao_CapRhCT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRHContratoTrabalho")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


			''' <summary>
			''' The JoinParameter shared with the owning JoinClause; both read and write its single
			''' JoinConditions dictionary.
			''' </summary>
			Private _clause as JoinParameter
		End Class

		End Class
#End Region	

End Class
