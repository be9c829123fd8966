' Builds filter and aggregate parameters for the columns of the _HistoricoProvDescFunc entity.
' Each WhereClause.TearOffWhereParameter property creates an equality WhereParameter for one
' column and adds it to the owning entity's Query straight away, so a filter is added just by
' reading the property. AggregateClause gives out AggregateParameter objects through a single
' TearOffAggregateParameter that is created on demand. It then keeps each parameter in a private
' per-column field, so repeated reads return the same object. The two clauses differ in this way:
' where properties build and register a new parameter on every read, while aggregate properties
' are built once and then reused.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _HistoricoProvDescFunc
	Inherits SqlClientEntity

		Partial Public Class WhereClause

			#Region "TearOff's"
			Partial Public Class TearOffWhereParameter

		''' <summary>
		''' Builds an equality condition from three parts: the column name as a string literal, the
		''' matching Parameters.DiasHoras_PDFunc member, and Operand.Equal. It then adds the
		''' condition to the entity's Query under the entity's QuerySource and returns it so the
		''' caller can work with it. Nothing is cached, so each read makes and registers a new
		''' parameter. Reading this property twice adds two DiasHoras_PDFunc conditions to the same
		''' query.
		''' </summary>
		Public ReadOnly Property DiasHoras_PDFunc() As WhereParameter
			Get
				' The string literal, the Parameters member and the property name are all spelled
				' the same here and in every sibling property. When adding or renaming a column,
				' change all three together, or the condition will name one column while using
				' another column's parameter.
				Dim where As WhereParameter = New WhereParameter("DiasHoras_PDFunc", Parameters.DiasHoras_PDFunc, WhereParameter.Operand.Equal)
				' The path goes from the tear-off to its clause, from the clause to its entity,
				' and from the entity to the Query. Registration happens inside the getter, before
				' anything is returned. A filter is therefore in the query even if the caller
				' throws the returned object away. Code that only inspects this property still
				' changes the query.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Follows the same build-register-return pattern as DiasHoras_PDFunc. Only the column
		''' literal and the Parameters member change. The same holds for the IRRF and FGTS variants
		''' that follow.
		''' </summary>
		Public ReadOnly Property CodIncINSS_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodIncINSS_PDFunc", Parameters.CodIncINSS_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodIncIRRF_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodIncIRRF_PDFunc", Parameters.CodIncIRRF_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodIncFGTS_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodIncFGTS_PDFunc", Parameters.CodIncFGTS_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Like every property in this tear-off, the operand is fixed at Equal. Any other
		''' comparison has to be set on the returned object after the read, or built some other way.
		''' </summary>
		Public ReadOnly Property ExtensaoDecisao_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ExtensaoDecisao_PDFunc", Parameters.ExtensaoDecisao_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The start-of-validity column is filtered by exact equality here, not as a range. A query
		''' for records valid on a given date is not expressed by reading this property together
		''' with TerminoValidade_PDFunc; together they only require both columns to equal given
		''' values.
		''' </summary>
		Public ReadOnly Property InicioValidade_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("InicioValidade_PDFunc", Parameters.InicioValidade_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' This is the end-of-validity counterpart of InicioValidade_PDFunc. Each read adds another
		''' equality condition on this column to the entity's query.
		''' </summary>
		Public ReadOnly Property TerminoValidade_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("TerminoValidade_PDFunc", Parameters.TerminoValidade_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DiasTrabDescFolha_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DiasTrabDescFolha_PDFunc", Parameters.DiasTrabDescFolha_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DiasTrabDescAdiant_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DiasTrabDescAdiant_PDFunc", Parameters.DiasTrabDescAdiant_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DiasTrabDescRescisao_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DiasTrabDescRescisao_PDFunc", Parameters.DiasTrabDescRescisao_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapEstorno_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CapEstorno_PDFunc", Parameters.CapEstorno_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Even this free-text column gets Operand.Equal, so the match is on the whole value and
		''' not on part of it.
		''' </summary>
		Public ReadOnly Property Observacao_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Observacao_PDFunc", Parameters.Observacao_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' DataInicio_PDFunc and DataTermino_PDFunc follow the same pattern. Reading both adds two
		''' separate equality conditions, one per column.
		''' </summary>
		Public ReadOnly Property DataInicio_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataInicio_PDFunc", Parameters.DataInicio_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataTermino_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataTermino_PDFunc", Parameters.DataTermino_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Acao_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Acao_PDFunc", Parameters.Acao_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodEvento_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodEvento_PDFunc", Parameters.CodEvento_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Alocacao_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Alocacao_PDFunc", Parameters.Alocacao_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AlocacaoDiasTrabDesc_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("AlocacaoDiasTrabDesc_PDFunc", Parameters.AlocacaoDiasTrabDesc_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Filters on TipoHistorico_PDFunc by equality through the same Query.AddWhereParemeter
		''' call used by every property above.
		''' </summary>
		Public ReadOnly Property TipoHistorico_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("TipoHistorico_PDFunc", Parameters.TipoHistorico_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' This is the last where property in the tear-off, and it works the same way: one new
		''' WhereParameter per read, registered before it is returned.
		''' </summary>
		Public ReadOnly Property IncImp_PDFunc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("IncImp_PDFunc", Parameters.IncImp_PDFunc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

			End Class
			#End Region	

		End Class

		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class AggregateClause

		''' <summary>
		''' Keeps the entity in _entity. The tear-off built later is handed this clause (Me), not
		''' the entity.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Creates the shared TearOffAggregateParameter on first access and reuses it after that.
		''' Every aggregate property below goes through this one instance, so one AggregateClause
		''' owns exactly one tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The Nothing check makes creation lazy. A clause whose aggregate properties are
				' never read never builds a tear-off.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

			''' <summary>
			''' Asks the tear-off for the Num_PDFunc parameter only while _Num_PDFunc_W is Nothing,
			''' and stores the result. For example, reading Num_PDFunc three times calls
			''' TearOff.Num_PDFunc once; the second and third reads return the stored object. This
			''' is the opposite of the where properties, which build a new parameter on every read.
			''' </summary>
			Public ReadOnly Property Num_PDFunc() As AggregateParameter
				Get
					' If TearOff.Num_PDFunc returned Nothing, the field would stay Nothing, and
					' the next read would ask the tear-off again instead of caching.
					If _Num_PDFunc_W Is Nothing Then
						_Num_PDFunc_W = TearOff.Num_PDFunc
					End If
					Return _Num_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property CodProvDesc_PDFunc() As AggregateParameter
				Get
					If _CodProvDesc_PDFunc_W Is Nothing Then
						_CodProvDesc_PDFunc_W = TearOff.CodProvDesc_PDFunc
					End If
					Return _CodProvDesc_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property NumCapRH_PDFunc() As AggregateParameter
				Get
					If _NumCapRH_PDFunc_W Is Nothing Then
						_NumCapRH_PDFunc_W = TearOff.NumCapRH_PDFunc
					End If
					Return _NumCapRH_PDFunc_W
				End Get
			End Property

			''' <summary>
			''' Uses the same cache-on-first-read pattern, keyed to _CodEmp_PDFunc_W. Whatever the
			''' caller changes on the returned parameter is visible to every later reader of this
			''' property on the same clause.
			''' </summary>
			Public ReadOnly Property CodEmp_PDFunc() As AggregateParameter
				Get
					If _CodEmp_PDFunc_W Is Nothing Then
						_CodEmp_PDFunc_W = TearOff.CodEmp_PDFunc
					End If
					Return _CodEmp_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property Descricao_PDFunc() As AggregateParameter
				Get
					If _Descricao_PDFunc_W Is Nothing Then
						_Descricao_PDFunc_W = TearOff.Descricao_PDFunc
					End If
					Return _Descricao_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property Tipo_PDFunc() As AggregateParameter
				Get
					If _Tipo_PDFunc_W Is Nothing Then
						_Tipo_PDFunc_W = TearOff.Tipo_PDFunc
					End If
					Return _Tipo_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property TipoCalculo_PDFunc() As AggregateParameter
				Get
					If _TipoCalculo_PDFunc_W Is Nothing Then
						_TipoCalculo_PDFunc_W = TearOff.TipoCalculo_PDFunc
					End If
					Return _TipoCalculo_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property QtdeValor_PDFunc() As AggregateParameter
				Get
					If _QtdeValor_PDFunc_W Is Nothing Then
						_QtdeValor_PDFunc_W = TearOff.QtdeValor_PDFunc
					End If
					Return _QtdeValor_PDFunc_W
				End Get
			End Property

			''' <summary>
			''' Uses the same pattern for the percentage column. Only the first read reaches
			''' TearOff.Porcentual_PDFunc.
			''' </summary>
			Public ReadOnly Property Porcentual_PDFunc() As AggregateParameter
				Get
					If _Porcentual_PDFunc_W Is Nothing Then
						_Porcentual_PDFunc_W = TearOff.Porcentual_PDFunc
					End If
					Return _Porcentual_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property BaseCalculo_PDFunc() As AggregateParameter
				Get
					If _BaseCalculo_PDFunc_W Is Nothing Then
						_BaseCalculo_PDFunc_W = TearOff.BaseCalculo_PDFunc
					End If
					Return _BaseCalculo_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property HoraExtraDSR_PDFunc() As AggregateParameter
				Get
					If _HoraExtraDSR_PDFunc_W Is Nothing Then
						_HoraExtraDSR_PDFunc_W = TearOff.HoraExtraDSR_PDFunc
					End If
					Return _HoraExtraDSR_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property PorcDSR_PDFunc() As AggregateParameter
				Get
					If _PorcDSR_PDFunc_W Is Nothing Then
						_PorcDSR_PDFunc_W = TearOff.PorcDSR_PDFunc
					End If
					Return _PorcDSR_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property RAIS_PDFunc() As AggregateParameter
				Get
					If _RAIS_PDFunc_W Is Nothing Then
						_RAIS_PDFunc_W = TearOff.RAIS_PDFunc
					End If
					Return _RAIS_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property CategDirf_PDFunc() As AggregateParameter
				Get
					If _CategDirf_PDFunc_W Is Nothing Then
						_CategDirf_PDFunc_W = TearOff.CategDirf_PDFunc
					End If
					Return _CategDirf_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property Rescisao_PDFunc() As AggregateParameter
				Get
					If _Rescisao_PDFunc_W Is Nothing Then
						_Rescisao_PDFunc_W = TearOff.Rescisao_PDFunc
					End If
					Return _Rescisao_PDFunc_W
				End Get
			End Property

			''' <summary>
			''' The IRRF, INSS and FGTS aggregate properties each keep their own field. Reading one
			''' does not fill or affect the cache of another.
			''' </summary>
			Public ReadOnly Property Irrf_PDFunc() As AggregateParameter
				Get
					If _Irrf_PDFunc_W Is Nothing Then
						_Irrf_PDFunc_W = TearOff.Irrf_PDFunc
					End If
					Return _Irrf_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property Inss_PDFunc() As AggregateParameter
				Get
					If _Inss_PDFunc_W Is Nothing Then
						_Inss_PDFunc_W = TearOff.Inss_PDFunc
					End If
					Return _Inss_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property Fgts_PDFunc() As AggregateParameter
				Get
					If _Fgts_PDFunc_W Is Nothing Then
						_Fgts_PDFunc_W = TearOff.Fgts_PDFunc
					End If
					Return _Fgts_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property DecTerceiro_PDFunc() As AggregateParameter
				Get
					If _DecTerceiro_PDFunc_W Is Nothing Then
						_DecTerceiro_PDFunc_W = TearOff.DecTerceiro_PDFunc
					End If
					Return _DecTerceiro_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property Ferias_PDFunc() As AggregateParameter
				Get
					If _Ferias_PDFunc_W Is Nothing Then
						_Ferias_PDFunc_W = TearOff.Ferias_PDFunc
					End If
					Return _Ferias_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property PensaoAl_PDFunc() As AggregateParameter
				Get
					If _PensaoAl_PDFunc_W Is Nothing Then
						_PensaoAl_PDFunc_W = TearOff.PensaoAl_PDFunc
					End If
					Return _PensaoAl_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property ContSindical_PDFunc() As AggregateParameter
				Get
					If _ContSindical_PDFunc_W Is Nothing Then
						_ContSindical_PDFunc_W = TearOff.ContSindical_PDFunc
					End If
					Return _ContSindical_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property BaseAdtoQuinz_PDFunc() As AggregateParameter
				Get
					If _BaseAdtoQuinz_PDFunc_W Is Nothing Then
						_BaseAdtoQuinz_PDFunc_W = TearOff.BaseAdtoQuinz_PDFunc
					End If
					Return _BaseAdtoQuinz_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property AtInat_PDFunc() As AggregateParameter
				Get
					If _AtInat_PDFunc_W Is Nothing Then
						_AtInat_PDFunc_W = TearOff.AtInat_PDFunc
					End If
					Return _AtInat_PDFunc_W
				End Get
			End Property

			''' <summary>
			''' VerbaIrrf_PDFunc, VerbaDec_PDFunc and VerbaInss_PDFunc each cache independently. A
			''' maintainer adding a column must add both the property and its _W field, and point
			''' the property at that field.
			''' </summary>
			Public ReadOnly Property VerbaIrrf_PDFunc() As AggregateParameter
				Get
					If _VerbaIrrf_PDFunc_W Is Nothing Then
						_VerbaIrrf_PDFunc_W = TearOff.VerbaIrrf_PDFunc
					End If
					Return _VerbaIrrf_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property VerbaDec_PDFunc() As AggregateParameter
				Get
					If _VerbaDec_PDFunc_W Is Nothing Then
						_VerbaDec_PDFunc_W = TearOff.VerbaDec_PDFunc
					End If
					Return _VerbaDec_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property VerbaInss_PDFunc() As AggregateParameter
				Get
					If _VerbaInss_PDFunc_W Is Nothing Then
						_VerbaInss_PDFunc_W = TearOff.VerbaInss_PDFunc
					End If
					Return _VerbaInss_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property Fixo_PDFunc() As AggregateParameter
				Get
					If _Fixo_PDFunc_W Is Nothing Then
						_Fixo_PDFunc_W = TearOff.Fixo_PDFunc
					End If
					Return _Fixo_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property ValorLimite_PDFunc() As AggregateParameter
				Get
					If _ValorLimite_PDFunc_W Is Nothing Then
						_ValorLimite_PDFunc_W = TearOff.ValorLimite_PDFunc
					End If
					Return _ValorLimite_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property ValorExterno_PDFunc() As AggregateParameter
				Get
					If _ValorExterno_PDFunc_W Is Nothing Then
						_ValorExterno_PDFunc_W = TearOff.ValorExterno_PDFunc
					End If
					Return _ValorExterno_PDFunc_W
				End Get
			End Property

			Public ReadOnly Property Instituto_PDFunc() As AggregateParameter
				Get
					If _Instituto_PDFunc_W Is Nothing Then
						_Instituto_PDFunc_W = TearOff.Instituto_PDFunc
					End If
					Return _Instituto_PDFunc_W
				End Get
			End Property

			''' <summary>
			''' UsrCad_PDFunc is the last aggregate property in this clause, and its getter caches
			''' in _UsrCad_PDFunc_W like the others.
			''' </summary>
			Public ReadOnly Property UsrCad_PDFunc() As AggregateParameter
				Get
					If _UsrCad_PDFunc_W Is Nothing Then
						_UsrCad_PDFunc_W = TearOff.UsrCad_PDFunc
					End If
					Return _UsrCad_PDFunc_W
				End Get
			End Property

			''' <summary>
			''' These are per-column caches for the aggregate properties. Each starts as Nothing and
			''' is filled by the first read of its property. Nothing here resets them, so a cached
			''' parameter lasts as long as this AggregateClause instance.
			''' </summary>
			Private _Num_PDFunc_W As AggregateParameter = Nothing
			Private _CodProvDesc_PDFunc_W As AggregateParameter = Nothing
			Private _NumCapRH_PDFunc_W As AggregateParameter = Nothing
			Private _CodEmp_PDFunc_W As AggregateParameter = Nothing
			Private _Descricao_PDFunc_W As AggregateParameter = Nothing
			Private _Tipo_PDFunc_W As AggregateParameter = Nothing
			Private _TipoCalculo_PDFunc_W As AggregateParameter = Nothing
			Private _QtdeValor_PDFunc_W As AggregateParameter = Nothing
			Private _Porcentual_PDFunc_W As AggregateParameter = Nothing
			Private _BaseCalculo_PDFunc_W As AggregateParameter = Nothing
			Private _HoraExtraDSR_PDFunc_W As AggregateParameter = Nothing
			Private _PorcDSR_PDFunc_W As AggregateParameter = Nothing
			Private _RAIS_PDFunc_W As AggregateParameter = Nothing
			Private _CategDirf_PDFunc_W As AggregateParameter = Nothing
			Private _Rescisao_PDFunc_W As AggregateParameter = Nothing
			Private _Irrf_PDFunc_W As AggregateParameter = Nothing
			Private _Inss_PDFunc_W As AggregateParameter = Nothing
			Private _Fgts_PDFunc_W As AggregateParameter = Nothing
			Private _DecTerceiro_PDFunc_W As AggregateParameter = Nothing
			Private _Ferias_PDFunc_W As AggregateParameter = Nothing
			Private _PensaoAl_PDFunc_W As AggregateParameter = Nothing
			Private _ContSindical_PDFunc_W As AggregateParameter = Nothing
			Private _BaseAdtoQuinz_PDFunc_W As AggregateParameter = Nothing
			Private _AtInat_PDFunc_W As AggregateParameter = Nothing
			Private _VerbaIrrf_PDFunc_W As AggregateParameter = Nothing
			Private _VerbaDec_PDFunc_W As AggregateParameter = Nothing
			Private _VerbaInss_PDFunc_W As AggregateParameter = Nothing
			Private _Fixo_PDFunc_W As AggregateParameter = Nothing
			Private _ValorLimite_PDFunc_W As AggregateParameter = Nothing
			Private _ValorExterno_PDFunc_W As AggregateParameter = Nothing
			Private _Instituto_PDFunc_W As AggregateParameter = Nothing
			Private _UsrCad_PDFunc_W As AggregateParameter = Nothing
			''' <summary>
			''' These fields use the same Nothing-until-first-read convention, one per column, named
			''' after the column with a _W suffix.
			''' </summary>
			Private _DataCad_PDFunc_W As AggregateParameter = Nothing
			Private _CodEntidade_PDFunc_W As AggregateParameter = Nothing
			Private _Cap_PDFunc_W As AggregateParameter = Nothing
			Private _UsrAlt_PDFunc_W As AggregateParameter = Nothing
			Private _DataAlt_PDFunc_W As AggregateParameter = Nothing
			Private _Retencao_PDFunc_W As AggregateParameter = Nothing
			Private _CodTv_PDFunc_W As AggregateParameter = Nothing
			Private _CodPesFav_PDFunc_W As AggregateParameter = Nothing
			Private _ChequeNominal_PDFunc_W As AggregateParameter = Nothing
			Private _DiasTrab_PDFunc_W As AggregateParameter = Nothing
			Private _CodEventoRes_PDFunc_W As AggregateParameter = Nothing
			Private _CodEventoPonto_PDFunc_W As AggregateParameter = Nothing
			Private _Anexos_PDFunc_W As AggregateParameter = Nothing
			Private _Salario_PDFunc_W As AggregateParameter = Nothing
			Private _Natureza_PDFunc_W As AggregateParameter = Nothing
			Private _NumProcINSS_PDFunc_W As AggregateParameter = Nothing
			Private _NumProcIRRF_PDFunc_W As AggregateParameter = Nothing
			Private _NumProcFGTS_PDFunc_W As AggregateParameter = Nothing
			Private _VerbaIrrfPlr_PDFunc_W As AggregateParameter = Nothing
			''' <summary>
			''' These cache fields line up by name with the columns that
			''' WhereClause.TearOffWhereParameter above covers. The where properties themselves
			''' never read these fields; only aggregate getters do.
			''' </summary>
			Private _DiasHoras_PDFunc_W As AggregateParameter = Nothing
			Private _CodIncINSS_PDFunc_W As AggregateParameter = Nothing
			Private _CodIncIRRF_PDFunc_W As AggregateParameter = Nothing
			Private _CodIncFGTS_PDFunc_W As AggregateParameter = Nothing
			Private _ExtensaoDecisao_PDFunc_W As AggregateParameter = Nothing
			Private _InicioValidade_PDFunc_W As AggregateParameter = Nothing
			Private _TerminoValidade_PDFunc_W As AggregateParameter = Nothing
			Private _DiasTrabDescFolha_PDFunc_W As AggregateParameter = Nothing
			Private _DiasTrabDescAdiant_PDFunc_W As AggregateParameter = Nothing
			Private _DiasTrabDescRescisao_PDFunc_W As AggregateParameter = Nothing
			Private _CapEstorno_PDFunc_W As AggregateParameter = Nothing
			Private _Observacao_PDFunc_W As AggregateParameter = Nothing
			Private _DataInicio_PDFunc_W As AggregateParameter = Nothing
			Private _DataTermino_PDFunc_W As AggregateParameter = Nothing
			Private _Acao_PDFunc_W As AggregateParameter = Nothing
			Private _CodEvento_PDFunc_W As AggregateParameter = Nothing
			Private _Alocacao_PDFunc_W As AggregateParameter = Nothing
			Private _AlocacaoDiasTrabDesc_PDFunc_W As AggregateParameter = Nothing
			Private _TipoHistorico_PDFunc_W As AggregateParameter = Nothing
			Private _IncImp_PDFunc_W As AggregateParameter = Nothing

			''' <summary>
			''' Set only by the constructor and not reassigned anywhere in this class.
			''' </summary>
			Private _entity As BusinessEntity
			''' <summary>
			''' This is the lazily created tear-off shared by all aggregate properties. It stays
			''' Nothing until TearOff is first read.
			''' </summary>
			Private _tearOff As TearOffAggregateParameter
		End Class

End Class
