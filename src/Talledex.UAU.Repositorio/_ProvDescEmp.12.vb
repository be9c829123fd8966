' Provides two query-building helpers for the _ProvDescEmp entity. In the aggregate clause, each
' tear-off property creates an AggregateParameter for one column, registers it on the owning
' entity's Query, and returns it so the caller can configure it further. The JoinClause wraps one
' JoinParameter. AddJoinCondition keys conditions by column text and reuses any existing condition
' with the same key. The per-column properties fetch a JoinCondition from a TearOffJoinParameter
' built over that same JoinParameter and cache it in a private field. ClearJoinConditions empties
' the JoinParameter's conditions and resets every cache field in the same call, so the two stay in
' step.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices


Partial Public MustInherit Class _ProvDescEmp
	Inherits SqlClientEntity

	#Region "Aggregate Clause"
	Partial Public Class AggregateClause

		#Region "TearOff's"
		Partial Public class TearOffAggregateParameter

			''' <summary>
			''' Every read builds a new AggregateParameter and registers it. Reading this property
			''' twice therefore adds two parameters to the query, so keep the returned object in a
			''' variable when one parameter needs several settings.
			''' </summary>
			Public ReadOnly Property CapEstorno_PDEmp() As AggregateParameter
				Get
					' The first argument is the column name as text and the second is the matching
					' member of Parameters. Renaming the column in one place but not the other
					' makes them disagree.
					Dim where As AggregateParameter = New AggregateParameter("CapEstorno_PDEmp", Parameters.CapEstorno_PDEmp)
					' Registration goes through _clause._entity.Query, so the parameter is
					' attached to the query of the entity that owns this clause, not to the clause
					' object.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' Returns the instance just handed to AddAggregateParameter, so the caller can
					' set its further options.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern as CapEstorno_PDEmp: one new parameter per read, registered before it
			''' is returned.
			''' </summary>
			Public ReadOnly Property Observacao_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Observacao_PDEmp", Parameters.Observacao_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build-register-return sequence. The text "Natureza_PDEmp" and
			''' Parameters.Natureza_PDEmp must keep naming one column.
			''' </summary>
			Public ReadOnly Property Natureza_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Natureza_PDEmp", Parameters.Natureza_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern. Each read adds another aggregate parameter for this column to the
			''' entity's query.
			''' </summary>
			Public ReadOnly Property Alocacao_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Alocacao_PDEmp", Parameters.Alocacao_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same pattern. When a column is renamed, update both the string literal and the
			''' Parameters member.
			''' </summary>
			Public ReadOnly Property AlocacaoDiasTrabDesc_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AlocacaoDiasTrabDesc_PDEmp", Parameters.AlocacaoDiasTrabDesc_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last tear-off in this group, built the same way. A new column needs its own property
			''' following this three-step body.
			''' </summary>
			Public ReadOnly Property IncImp_PDEmp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("IncImp_PDEmp", Parameters.IncImp_PDEmp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		End Class
		#End Region	

	End Class
	#End Region	

	#Region "JoinClause"
	<ComVisible(False)> _
	Partial Public Class JoinClause


		''' <summary>
		''' Stores the JoinParameter that every later call reads or changes. Nothing here checks it
		''' for Nothing, so a Nothing argument fails as soon as AddResultColumn, ClearResultColumn,
		''' ClearJoinConditions or AddJoinCondition dereferences it.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub	

		''' <summary>
		''' Builds the TearOffJoinParameter on first read and returns that same object afterwards.
		''' It is constructed over the JoinParameter this clause holds, and ClearJoinConditions does
		''' not reset it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
						' Passes the clause's own JoinParameter, so the tear-off and this clause
						' work on one shared object rather than on two.
						_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AddResultColumn"
		''' <summary>
		''' Delegates straight to the JoinParameter and adds a column taken from the joined table to
		''' the result. This class keeps no list of its own.
		''' </summary>
		Public Sub AddResultColumn(Byval ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		#End Region				

		#Region "ClearResultColumn"
		''' <summary>
		''' Clears the joined-table result columns that AddResultColumn added. The join conditions
		''' and the cached properties are left untouched.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		#End Region	
		
		#Region "ClearJoinConditions"
		''' <summary>
		''' Protected, so only this class and derived classes can reset the join. The dictionary and
		''' the cache fields must be cleared together. Clearing only the dictionary would leave the
		''' properties returning conditions the JoinParameter no longer holds. Clearing only the
		''' fields would leave the old conditions in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Empties the dictionary that AddJoinCondition checks, so the next call for a given
			' column creates a new JoinCondition instead of returning the old one.
			Me._joinparameter.JoinConditions.Clear()
			' Setting each cache field to Nothing makes the matching property go back to TearOff
			' on its next read.
			Me._CodProvDesc_PDEmp_J = Nothing
			Me._CodEmp_PDEmp_J = Nothing
			Me._Descricao_PDEmp_J = Nothing
			Me._Tipo_PDEmp_J = Nothing
			Me._TipoCalculo_PDEmp_J = Nothing
			Me._QtdeValor_PDEmp_J = Nothing
			Me._Porcentual_PDEmp_J = Nothing
			Me._BaseCalculo_PDEmp_J = Nothing
			Me._HoraExtraDSR_PDEmp_J = Nothing
			Me._PorcDSR_PDEmp_J = Nothing
			Me._RAIS_PDEmp_J = Nothing
			Me._CategDirf_PDEmp_J = Nothing
			Me._Rescisao_PDEmp_J = Nothing
			Me._Irrf_PDEmp_J = Nothing
			Me._Inss_PDEmp_J = Nothing
			Me._Fgts_PDEmp_J = Nothing
			Me._DecTerceiro_PDEmp_J = Nothing
			Me._Ferias_PDEmp_J = Nothing
			Me._PensaoAl_PDEmp_J = Nothing
			Me._ContSindical_PDEmp_J = Nothing
			Me._BaseAdtoQuinz_PDEmp_J = Nothing
			Me._AtInat_PDEmp_J = Nothing
			Me._VerbaIrrf_PDEmp_J = Nothing
			Me._VerbaDec_PDEmp_J = Nothing
			Me._VerbaInss_PDEmp_J = Nothing
			Me._Fixo_PDEmp_J = Nothing
			Me._ValorLimite_PDEmp_J = Nothing
			Me._ValorExterno_PDEmp_J = Nothing
			Me._Instituto_PDEmp_J = Nothing
			Me._UsrCad_PDEmp_J = Nothing
			Me._DataCad_PDEmp_J = Nothing
			Me._CodEntidade_PDEmp_J = Nothing
			Me._Cap_PDEmp_J = Nothing
			Me._UsrAlt_PDEmp_J = Nothing
			Me._DataAlt_PDEmp_J = Nothing
			Me._Retencao_PDEmp_J = Nothing
			Me._CodTv_PDEmp_J = Nothing
			Me._CodPesFav_PDEmp_J = Nothing
			Me._ChequeNominal_PDEmp_J = Nothing
			Me._DiasTrab_PDEmp_J = Nothing
			Me._CodEventoRes_PDEmp_J = Nothing
			Me._CodEventoPonto_PDEmp_J = Nothing
			Me._Salario_PDEmp_J = Nothing
			Me._Anexos_PDEmp_J = Nothing
			Me._NumProcINSS_PDEmp_J = Nothing
			Me._NumProcIRRF_PDEmp_J = Nothing
			Me._NumProcFGTS_PDEmp_J = Nothing
			Me._VerbaIrrfPlr_PDEmp_J = Nothing
			Me._DiasHoras_PDEmp_J = Nothing
			Me._CodIncINSS_PDEmp_J = Nothing
			Me._CodIncIRRF_PDEmp_J = Nothing
			Me._CodIncFGTS_PDEmp_J = Nothing
			Me._ExtensaoDecisao_PDEmp_J = Nothing
			Me._InicioValidade_PDEmp_J = Nothing
			Me._TerminoValidade_PDEmp_J = Nothing
			Me._DiasTrabDescFolha_PDEmp_J = Nothing
			Me._DiasTrabDescAdiant_PDEmp_J = Nothing
			Me._DiasTrabDescRescisao_PDEmp_J = Nothing
			' Every private cache field declared below is reset in this list. A new cache field
			' needs a line here too, or its value will survive a reset.
			Me._CapEstorno_PDEmp_J = Nothing
			Me._Observacao_PDEmp_J = Nothing
			Me._Natureza_PDEmp_J = Nothing
			Me._Alocacao_PDEmp_J = Nothing
			Me._AlocacaoDiasTrabDesc_PDEmp_J = Nothing
			Me._IncImp_PDEmp_J = Nothing
		End Sub
		#End Region	
		
		#Region "AddJoinCondition"
		''' <summary>
		''' Returns the JoinCondition for a column and creates it only when none exists under the
		''' same key. FromJoinClause chooses the form of the key: Nothing gives the bare column
		''' name, otherwise the name is qualified with that clause's joined alias. Operand defaults
		''' to Equal and is used only when a new condition is created.
		''' </summary>
		Public Function AddJoinCondition(Byval FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			' Holds the text that keys the condition in JoinConditions and is also passed to the
			' new JoinCondition.
			Dim ColumnFromName As String

			' ColumnParameter is not checked, so passing Nothing fails when its Name is read on
			' either branch.
			If FromJoinClause Is Nothing Then 
				' Every "@" in the parameter name is removed, so "@CodEmp_PDEmp" becomes
				' "CodEmp_PDEmp".
				ColumnFromName = ColumnParameter.Name.Replace("@", "")
			Else
				' Both the alias and the column are wrapped in brackets. An alias "PD2" with
				' parameter "@CodEmp_PDEmp" gives "[PD2].[CodEmp_PDEmp]". The bare and qualified
				' forms are different keys, so one column added both ways produces two separate
				' conditions.
				ColumnFromName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "")  & "]"
			End If

			Dim JC As JoinCondition

			' Checking ContainsKey first means this path never adds a second entry for a key.
			' Repeated calls for one column return one shared JoinCondition.
			IF Not Me._joinparameter.JoinConditions.ContainsKey(ColumnFromName) Then 
				' Only on this branch do ColumnParameter and Operand reach a condition. The third
				' constructor argument is passed as Nothing.
				JC = New JoinCondition(ColumnFromName, ColumnParameter, Nothing, Operand)
				Me._joinparameter.AddJoinCondition(JC)
			Else
				' Returns the stored condition as it is. The ColumnParameter and Operand of this
				' call are ignored, so asking again with a different operand does not change an
				' existing condition.
				JC = Me._joinparameter.JoinConditions.Item(ColumnFromName)
			End If

			Return JC
		End Function					
		#End Region					
		
		#Region "Properties"
		''' <summary>
		''' Each property in this region caches the JoinCondition from the TearOff property of the
		''' same name on its first read. Later reads return that instance until ClearJoinConditions
		''' sets the field back to Nothing.
		''' </summary>
		Public ReadOnly Property CodProvDesc_PDEmp() as JoinCondition
			Get
				' The field is refilled only while it is Nothing. If the TearOff property itself
				' returned Nothing, TearOff would be asked again on every read.
				IF Me._CodProvDesc_PDEmp_J Is Nothing Then
				Me._CodProvDesc_PDEmp_J = TearOff.CodProvDesc_PDEmp
				End If
				Return Me._CodProvDesc_PDEmp_J
			End Get
		End Property

		''' <summary>
		''' Same caching as CodProvDesc_PDEmp. The field tested, the field assigned and the field
		''' returned must all match this property, or two properties would share one cache.
		''' </summary>
		Public ReadOnly Property CodEmp_PDEmp() as JoinCondition
			Get
				IF Me._CodEmp_PDEmp_J Is Nothing Then
				Me._CodEmp_PDEmp_J = TearOff.CodEmp_PDEmp
				End If
				Return Me._CodEmp_PDEmp_J
			End Get
		End Property

		''' <summary>
		''' Same lazy cache. The first read also creates TearOff if no other property has done so
		''' yet.
		''' </summary>
		Public ReadOnly Property Descricao_PDEmp() as JoinCondition
			Get
				IF Me._Descricao_PDEmp_J Is Nothing Then
				Me._Descricao_PDEmp_J = TearOff.Descricao_PDEmp
				End If
				Return Me._Descricao_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property Tipo_PDEmp() as JoinCondition
			Get
				IF Me._Tipo_PDEmp_J Is Nothing Then
				Me._Tipo_PDEmp_J = TearOff.Tipo_PDEmp
				End If
				Return Me._Tipo_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property TipoCalculo_PDEmp() as JoinCondition
			Get
				IF Me._TipoCalculo_PDEmp_J Is Nothing Then
				Me._TipoCalculo_PDEmp_J = TearOff.TipoCalculo_PDEmp
				End If
				Return Me._TipoCalculo_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property QtdeValor_PDEmp() as JoinCondition
			Get
				IF Me._QtdeValor_PDEmp_J Is Nothing Then
				Me._QtdeValor_PDEmp_J = TearOff.QtdeValor_PDEmp
				End If
				Return Me._QtdeValor_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property Porcentual_PDEmp() as JoinCondition
			Get
				IF Me._Porcentual_PDEmp_J Is Nothing Then
				Me._Porcentual_PDEmp_J = TearOff.Porcentual_PDEmp
				End If
				Return Me._Porcentual_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property BaseCalculo_PDEmp() as JoinCondition
			Get
				IF Me._BaseCalculo_PDEmp_J Is Nothing Then
				Me._BaseCalculo_PDEmp_J = TearOff.BaseCalculo_PDEmp
				End If
				Return Me._BaseCalculo_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property HoraExtraDSR_PDEmp() as JoinCondition
			Get
				IF Me._HoraExtraDSR_PDEmp_J Is Nothing Then
				Me._HoraExtraDSR_PDEmp_J = TearOff.HoraExtraDSR_PDEmp
				End If
				Return Me._HoraExtraDSR_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property PorcDSR_PDEmp() as JoinCondition
			Get
				IF Me._PorcDSR_PDEmp_J Is Nothing Then
				Me._PorcDSR_PDEmp_J = TearOff.PorcDSR_PDEmp
				End If
				Return Me._PorcDSR_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property RAIS_PDEmp() as JoinCondition
			Get
				IF Me._RAIS_PDEmp_J Is Nothing Then
				Me._RAIS_PDEmp_J = TearOff.RAIS_PDEmp
				End If
				Return Me._RAIS_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property CategDirf_PDEmp() as JoinCondition
			Get
				IF Me._CategDirf_PDEmp_J Is Nothing Then
				Me._CategDirf_PDEmp_J = TearOff.CategDirf_PDEmp
				End If
				Return Me._CategDirf_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property Rescisao_PDEmp() as JoinCondition
			Get
				IF Me._Rescisao_PDEmp_J Is Nothing Then
				Me._Rescisao_PDEmp_J = TearOff.Rescisao_PDEmp
				End If
				Return Me._Rescisao_PDEmp_J
			End Get
		End Property

		''' <summary>
		''' Same pattern. The value stays cached until ClearJoinConditions runs.
		''' </summary>
		Public ReadOnly Property Irrf_PDEmp() as JoinCondition
			Get
				IF Me._Irrf_PDEmp_J Is Nothing Then
				Me._Irrf_PDEmp_J = TearOff.Irrf_PDEmp
				End If
				Return Me._Irrf_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property Inss_PDEmp() as JoinCondition
			Get
				IF Me._Inss_PDEmp_J Is Nothing Then
				Me._Inss_PDEmp_J = TearOff.Inss_PDEmp
				End If
				Return Me._Inss_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property Fgts_PDEmp() as JoinCondition
			Get
				IF Me._Fgts_PDEmp_J Is Nothing Then
				Me._Fgts_PDEmp_J = TearOff.Fgts_PDEmp
				End If
				Return Me._Fgts_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property DecTerceiro_PDEmp() as JoinCondition
			Get
				IF Me._DecTerceiro_PDEmp_J Is Nothing Then
				Me._DecTerceiro_PDEmp_J = TearOff.DecTerceiro_PDEmp
				End If
				Return Me._DecTerceiro_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property Ferias_PDEmp() as JoinCondition
			Get
				IF Me._Ferias_PDEmp_J Is Nothing Then
				Me._Ferias_PDEmp_J = TearOff.Ferias_PDEmp
				End If
				Return Me._Ferias_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property PensaoAl_PDEmp() as JoinCondition
			Get
				IF Me._PensaoAl_PDEmp_J Is Nothing Then
				Me._PensaoAl_PDEmp_J = TearOff.PensaoAl_PDEmp
				End If
				Return Me._PensaoAl_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property ContSindical_PDEmp() as JoinCondition
			Get
				IF Me._ContSindical_PDEmp_J Is Nothing Then
				Me._ContSindical_PDEmp_J = TearOff.ContSindical_PDEmp
				End If
				Return Me._ContSindical_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property BaseAdtoQuinz_PDEmp() as JoinCondition
			Get
				IF Me._BaseAdtoQuinz_PDEmp_J Is Nothing Then
				Me._BaseAdtoQuinz_PDEmp_J = TearOff.BaseAdtoQuinz_PDEmp
				End If
				Return Me._BaseAdtoQuinz_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property AtInat_PDEmp() as JoinCondition
			Get
				IF Me._AtInat_PDEmp_J Is Nothing Then
				Me._AtInat_PDEmp_J = TearOff.AtInat_PDEmp
				End If
				Return Me._AtInat_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property VerbaIrrf_PDEmp() as JoinCondition
			Get
				IF Me._VerbaIrrf_PDEmp_J Is Nothing Then
				Me._VerbaIrrf_PDEmp_J = TearOff.VerbaIrrf_PDEmp
				End If
				Return Me._VerbaIrrf_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property VerbaDec_PDEmp() as JoinCondition
			Get
				IF Me._VerbaDec_PDEmp_J Is Nothing Then
				Me._VerbaDec_PDEmp_J = TearOff.VerbaDec_PDEmp
				End If
				Return Me._VerbaDec_PDEmp_J
			End Get
		End Property

		''' <summary>
		''' Same pattern. Copying a block to add a column means changing the field name in all three
		''' places.
		''' </summary>
		Public ReadOnly Property VerbaInss_PDEmp() as JoinCondition
			Get
				IF Me._VerbaInss_PDEmp_J Is Nothing Then
				Me._VerbaInss_PDEmp_J = TearOff.VerbaInss_PDEmp
				End If
				Return Me._VerbaInss_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property Fixo_PDEmp() as JoinCondition
			Get
				IF Me._Fixo_PDEmp_J Is Nothing Then
				Me._Fixo_PDEmp_J = TearOff.Fixo_PDEmp
				End If
				Return Me._Fixo_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property ValorLimite_PDEmp() as JoinCondition
			Get
				IF Me._ValorLimite_PDEmp_J Is Nothing Then
				Me._ValorLimite_PDEmp_J = TearOff.ValorLimite_PDEmp
				End If
				Return Me._ValorLimite_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property ValorExterno_PDEmp() as JoinCondition
			Get
				IF Me._ValorExterno_PDEmp_J Is Nothing Then
				Me._ValorExterno_PDEmp_J = TearOff.ValorExterno_PDEmp
				End If
				Return Me._ValorExterno_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property Instituto_PDEmp() as JoinCondition
			Get
				IF Me._Instituto_PDEmp_J Is Nothing Then
				Me._Instituto_PDEmp_J = TearOff.Instituto_PDEmp
				End If
				Return Me._Instituto_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_PDEmp() as JoinCondition
			Get
				IF Me._UsrCad_PDEmp_J Is Nothing Then
				Me._UsrCad_PDEmp_J = TearOff.UsrCad_PDEmp
				End If
				Return Me._UsrCad_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property DataCad_PDEmp() as JoinCondition
			Get
				IF Me._DataCad_PDEmp_J Is Nothing Then
				Me._DataCad_PDEmp_J = TearOff.DataCad_PDEmp
				End If
				Return Me._DataCad_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property CodEntidade_PDEmp() as JoinCondition
			Get
				IF Me._CodEntidade_PDEmp_J Is Nothing Then
				Me._CodEntidade_PDEmp_J = TearOff.CodEntidade_PDEmp
				End If
				Return Me._CodEntidade_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property Cap_PDEmp() as JoinCondition
			Get
				IF Me._Cap_PDEmp_J Is Nothing Then
				Me._Cap_PDEmp_J = TearOff.Cap_PDEmp
				End If
				Return Me._Cap_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_PDEmp() as JoinCondition
			Get
				IF Me._UsrAlt_PDEmp_J Is Nothing Then
				Me._UsrAlt_PDEmp_J = TearOff.UsrAlt_PDEmp
				End If
				Return Me._UsrAlt_PDEmp_J
			End Get
		End Property

		''' <summary>
		''' Same pattern. Reading this property never calls AddJoinCondition directly; it goes only
		''' through TearOff.
		''' </summary>
		Public ReadOnly Property DataAlt_PDEmp() as JoinCondition
			Get
				IF Me._DataAlt_PDEmp_J Is Nothing Then
				Me._DataAlt_PDEmp_J = TearOff.DataAlt_PDEmp
				End If
				Return Me._DataAlt_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property Retencao_PDEmp() as JoinCondition
			Get
				IF Me._Retencao_PDEmp_J Is Nothing Then
				Me._Retencao_PDEmp_J = TearOff.Retencao_PDEmp
				End If
				Return Me._Retencao_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property CodTv_PDEmp() as JoinCondition
			Get
				IF Me._CodTv_PDEmp_J Is Nothing Then
				Me._CodTv_PDEmp_J = TearOff.CodTv_PDEmp
				End If
				Return Me._CodTv_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property CodPesFav_PDEmp() as JoinCondition
			Get
				IF Me._CodPesFav_PDEmp_J Is Nothing Then
				Me._CodPesFav_PDEmp_J = TearOff.CodPesFav_PDEmp
				End If
				Return Me._CodPesFav_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property ChequeNominal_PDEmp() as JoinCondition
			Get
				IF Me._ChequeNominal_PDEmp_J Is Nothing Then
				Me._ChequeNominal_PDEmp_J = TearOff.ChequeNominal_PDEmp
				End If
				Return Me._ChequeNominal_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property DiasTrab_PDEmp() as JoinCondition
			Get
				IF Me._DiasTrab_PDEmp_J Is Nothing Then
				Me._DiasTrab_PDEmp_J = TearOff.DiasTrab_PDEmp
				End If
				Return Me._DiasTrab_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property CodEventoRes_PDEmp() as JoinCondition
			Get
				IF Me._CodEventoRes_PDEmp_J Is Nothing Then
				Me._CodEventoRes_PDEmp_J = TearOff.CodEventoRes_PDEmp
				End If
				Return Me._CodEventoRes_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property CodEventoPonto_PDEmp() as JoinCondition
			Get
				IF Me._CodEventoPonto_PDEmp_J Is Nothing Then
				Me._CodEventoPonto_PDEmp_J = TearOff.CodEventoPonto_PDEmp
				End If
				Return Me._CodEventoPonto_PDEmp_J
			End Get
		End Property

		''' <summary>
		''' Same lazy cache over the matching TearOff property.
		''' </summary>
		Public ReadOnly Property Salario_PDEmp() as JoinCondition
			Get
				IF Me._Salario_PDEmp_J Is Nothing Then
				Me._Salario_PDEmp_J = TearOff.Salario_PDEmp
				End If
				Return Me._Salario_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property Anexos_PDEmp() as JoinCondition
			Get
				IF Me._Anexos_PDEmp_J Is Nothing Then
				Me._Anexos_PDEmp_J = TearOff.Anexos_PDEmp
				End If
				Return Me._Anexos_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property NumProcINSS_PDEmp() as JoinCondition
			Get
				IF Me._NumProcINSS_PDEmp_J Is Nothing Then
				Me._NumProcINSS_PDEmp_J = TearOff.NumProcINSS_PDEmp
				End If
				Return Me._NumProcINSS_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property NumProcIRRF_PDEmp() as JoinCondition
			Get
				IF Me._NumProcIRRF_PDEmp_J Is Nothing Then
				Me._NumProcIRRF_PDEmp_J = TearOff.NumProcIRRF_PDEmp
				End If
				Return Me._NumProcIRRF_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property NumProcFGTS_PDEmp() as JoinCondition
			Get
				IF Me._NumProcFGTS_PDEmp_J Is Nothing Then
				Me._NumProcFGTS_PDEmp_J = TearOff.NumProcFGTS_PDEmp
				End If
				Return Me._NumProcFGTS_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property VerbaIrrfPlr_PDEmp() as JoinCondition
			Get
				IF Me._VerbaIrrfPlr_PDEmp_J Is Nothing Then
				Me._VerbaIrrfPlr_PDEmp_J = TearOff.VerbaIrrfPlr_PDEmp
				End If
				Return Me._VerbaIrrfPlr_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property DiasHoras_PDEmp() as JoinCondition
			Get
				IF Me._DiasHoras_PDEmp_J Is Nothing Then
				Me._DiasHoras_PDEmp_J = TearOff.DiasHoras_PDEmp
				End If
				Return Me._DiasHoras_PDEmp_J
			End Get
		End Property

		''' <summary>
		''' Same pattern. ClearJoinConditions has a matching reset line for this field.
		''' </summary>
		Public ReadOnly Property CodIncINSS_PDEmp() as JoinCondition
			Get
				IF Me._CodIncINSS_PDEmp_J Is Nothing Then
				Me._CodIncINSS_PDEmp_J = TearOff.CodIncINSS_PDEmp
				End If
				Return Me._CodIncINSS_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property CodIncIRRF_PDEmp() as JoinCondition
			Get
				IF Me._CodIncIRRF_PDEmp_J Is Nothing Then
				Me._CodIncIRRF_PDEmp_J = TearOff.CodIncIRRF_PDEmp
				End If
				Return Me._CodIncIRRF_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property CodIncFGTS_PDEmp() as JoinCondition
			Get
				IF Me._CodIncFGTS_PDEmp_J Is Nothing Then
				Me._CodIncFGTS_PDEmp_J = TearOff.CodIncFGTS_PDEmp
				End If
				Return Me._CodIncFGTS_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property ExtensaoDecisao_PDEmp() as JoinCondition
			Get
				IF Me._ExtensaoDecisao_PDEmp_J Is Nothing Then
				Me._ExtensaoDecisao_PDEmp_J = TearOff.ExtensaoDecisao_PDEmp
				End If
				Return Me._ExtensaoDecisao_PDEmp_J
			End Get
		End Property

		Public ReadOnly Property InicioValidade_PDEmp() as JoinCondition
			Get
				IF Me._InicioValidade_PDEmp_J Is Nothing Then
				Me._InicioValidade_PDEmp_J = TearOff.InicioValidade_PDEmp
				End If
				Return Me._InicioValidade_PDEmp_J
			End Get
		End Property

		''' <summary>
		''' Last cached join property. A new one needs this property, a field below and a reset line
		''' in ClearJoinConditions.
		''' </summary>
		Public ReadOnly Property TerminoValidade_PDEmp() as JoinCondition
			Get
				IF Me._TerminoValidade_PDEmp_J Is Nothing Then
				Me._TerminoValidade_PDEmp_J = TearOff.TerminoValidade_PDEmp
				End If
				Return Me._TerminoValidade_PDEmp_J
			End Get
		End Property
		#End Region	

		#Region "Private Instance Join Conditions"
		''' <summary>
		''' Per-column caches for the properties above. All start as Nothing so that the first read
		''' fills them through TearOff, and ClearJoinConditions returns them to that state.
		''' </summary>
		Private _CodProvDesc_PDEmp_J as JoinCondition = Nothing
		Private _CodEmp_PDEmp_J as JoinCondition = Nothing
		Private _Descricao_PDEmp_J as JoinCondition = Nothing
		Private _Tipo_PDEmp_J as JoinCondition = Nothing
		Private _TipoCalculo_PDEmp_J as JoinCondition = Nothing
		Private _QtdeValor_PDEmp_J as JoinCondition = Nothing
		Private _Porcentual_PDEmp_J as JoinCondition = Nothing
		Private _BaseCalculo_PDEmp_J as JoinCondition = Nothing
		Private _HoraExtraDSR_PDEmp_J as JoinCondition = Nothing
		Private _PorcDSR_PDEmp_J as JoinCondition = Nothing
		Private _RAIS_PDEmp_J as JoinCondition = Nothing
		Private _CategDirf_PDEmp_J as JoinCondition = Nothing
		Private _Rescisao_PDEmp_J as JoinCondition = Nothing
		Private _Irrf_PDEmp_J as JoinCondition = Nothing
		Private _Inss_PDEmp_J as JoinCondition = Nothing
		Private _Fgts_PDEmp_J as JoinCondition = Nothing
		Private _DecTerceiro_PDEmp_J as JoinCondition = Nothing
		Private _Ferias_PDEmp_J as JoinCondition = Nothing
		Private _PensaoAl_PDEmp_J as JoinCondition = Nothing
		Private _ContSindical_PDEmp_J as JoinCondition = Nothing
		Private _BaseAdtoQuinz_PDEmp_J as JoinCondition = Nothing
		Private _AtInat_PDEmp_J as JoinCondition = Nothing
		Private _VerbaIrrf_PDEmp_J as JoinCondition = Nothing
		Private _VerbaDec_PDEmp_J as JoinCondition = Nothing
		Private _VerbaInss_PDEmp_J as JoinCondition = Nothing
		Private _Fixo_PDEmp_J as JoinCondition = Nothing
		Private _ValorLimite_PDEmp_J as JoinCondition = Nothing
		Private _ValorExterno_PDEmp_J as JoinCondition = Nothing
		Private _Instituto_PDEmp_J as JoinCondition = Nothing
		Private _UsrCad_PDEmp_J as JoinCondition = Nothing
		Private _DataCad_PDEmp_J as JoinCondition = Nothing
		Private _CodEntidade_PDEmp_J as JoinCondition = Nothing
		Private _Cap_PDEmp_J as JoinCondition = Nothing
		Private _UsrAlt_PDEmp_J as JoinCondition = Nothing
		Private _DataAlt_PDEmp_J as JoinCondition = Nothing
		Private _Retencao_PDEmp_J as JoinCondition = Nothing
		Private _CodTv_PDEmp_J as JoinCondition = Nothing
		Private _CodPesFav_PDEmp_J as JoinCondition = Nothing
		Private _ChequeNominal_PDEmp_J as JoinCondition = Nothing
		Private _DiasTrab_PDEmp_J as JoinCondition = Nothing
		Private _CodEventoRes_PDEmp_J as JoinCondition = Nothing
		Private _CodEventoPonto_PDEmp_J as JoinCondition = Nothing
		Private _Salario_PDEmp_J as JoinCondition = Nothing
		Private _Anexos_PDEmp_J as JoinCondition = Nothing
		Private _NumProcINSS_PDEmp_J as JoinCondition = Nothing
		Private _NumProcIRRF_PDEmp_J as JoinCondition = Nothing
		Private _NumProcFGTS_PDEmp_J as JoinCondition = Nothing
		Private _VerbaIrrfPlr_PDEmp_J as JoinCondition = Nothing
		Private _DiasHoras_PDEmp_J as JoinCondition = Nothing
		Private _CodIncINSS_PDEmp_J as JoinCondition = Nothing
		Private _CodIncIRRF_PDEmp_J as JoinCondition = Nothing
		Private _CodIncFGTS_PDEmp_J as JoinCondition = Nothing
		Private _ExtensaoDecisao_PDEmp_J as JoinCondition = Nothing
		Private _InicioValidade_PDEmp_J as JoinCondition = Nothing
		Private _TerminoValidade_PDEmp_J as JoinCondition = Nothing
		''' <summary>
		''' Declared and reset like the other caches. ClearJoinConditions sets them to Nothing as
		''' well.
		''' </summary>
		Private _DiasTrabDescFolha_PDEmp_J as JoinCondition = Nothing
		Private _DiasTrabDescAdiant_PDEmp_J as JoinCondition = Nothing
		Private _DiasTrabDescRescisao_PDEmp_J as JoinCondition = Nothing
		Private _CapEstorno_PDEmp_J as JoinCondition = Nothing
		Private _Observacao_PDEmp_J as JoinCondition = Nothing
		Private _Natureza_PDEmp_J as JoinCondition = Nothing
		Private _Alocacao_PDEmp_J as JoinCondition = Nothing
		Private _AlocacaoDiasTrabDesc_PDEmp_J as JoinCondition = Nothing
		Private _IncImp_PDEmp_J as JoinCondition = Nothing
		#End Region	

		''' <summary>
		''' The JoinParameter given to the constructor. Every method here reads or changes it, and
		''' TearOff is built over it.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Created on the first read of TearOff and kept for the life of the clause.
		''' ClearJoinConditions leaves it in place.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

	End Class
	#End Region	

End Class
