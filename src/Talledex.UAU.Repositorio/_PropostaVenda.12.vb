' Supplies the per-column query building blocks for the proposal-of-sale entity: equality filters
' on its where clause and lazily cached aggregate parameters on its aggregate clause. Each where
' tear-off property builds a fresh equality WhereParameter for one column, registers it at once
' with the owning entity's Query against that entity's QuerySource, and hands it back. The
' aggregate clause keeps one entity reference and one tear-off helper, created on first use. Its
' column properties fetch their parameter through that helper once and keep it in a matching
' private field.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PropostaVenda
	Inherits SqlClientEntity
	
	
	#Region "Where Clauses"
		
		#Region "WhereClause"
		
		Partial Public Class WhereClause
		
			
			#Region "TearOff's"
			Partial Public Class TearOffWhereParameter

		
				''' <summary>
				''' Reading this property has a side effect. Every read builds a new equality
				''' condition on Atividade_pven and adds it to the entity's query, so two reads
				''' register two conditions rather than reusing the first.
				''' </summary>
				Public ReadOnly Property Atividade_pven() As WhereParameter
					Get
						' The column name string and the entry taken from Parameters must describe
						' the same column; Equal is fixed here, so any other comparison has to be
						' set on the returned object.
						Dim where As WhereParameter = New WhereParameter("Atividade_pven", Parameters.Atividade_pven, WhereParameter.Operand.Equal)
						' Registration happens before the return, so the condition is already part
						' of the query even if the caller discards the result. It is recorded
						' against the entity's current QuerySource.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						' The caller receives the same object the query now holds.
						Return where
					End Get
				End Property

				''' <summary>
				''' Same build, register and return steps as Atividade_pven. Nothing is cached, so
				''' each access adds another DiaRepasse_pven equality condition.
				''' </summary>
				Public ReadOnly Property DiaRepasse_pven() As WhereParameter
					Get
						' The name string must stay in step with Parameters.DiaRepasse_pven; a
						' mismatch would pair one column's name with another column's parameter
						' definition.
						Dim where As WhereParameter = New WhereParameter("DiaRepasse_pven", Parameters.DiaRepasse_pven, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Registers a CobrarImposto_pven equality condition on each read. Because the
				''' getter mutates the query, inspecting it in a debugger watch also adds
				''' conditions.
				''' </summary>
				Public ReadOnly Property CobrarImposto_pven() As WhereParameter
					Get
						' Equal is hard-coded as the operand for every property in this tear-off.
						Dim where As WhereParameter = New WhereParameter("CobrarImposto_pven", Parameters.CobrarImposto_pven, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Each read appends a CobrarTaxaAdm_pven condition through the clause's entity. It
				''' needs the clause and entity references to be set, or the getter fails before
				''' anything is registered.
				''' </summary>
				Public ReadOnly Property CobrarTaxaAdm_pven() As WhereParameter
					Get
						' The string literal duplicates the property name; renaming one without
						' the other breaks the match with the query column.
						Dim where As WhereParameter = New WhereParameter("CobrarTaxaAdm_pven", Parameters.CobrarTaxaAdm_pven, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Builds and registers a NumPcb_pven equality condition on every access, following
				''' the same steps as the other where properties.
				''' </summary>
				Public ReadOnly Property NumPcb_pven() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("NumPcb_pven", Parameters.NumPcb_pven, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Adds an UtilizarDescUltimaParc_pven equality condition per read. The query, not
				''' this class, keeps the list of registered conditions.
				''' </summary>
				Public ReadOnly Property UtilizarDescUltimaParc_pven() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("UtilizarDescUltimaParc_pven", Parameters.UtilizarDescUltimaParc_pven, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Registers a TipoContrato_pven equality filter. The returned instance is the one
				''' registered, so changes made through it affect the query's copy.
				''' </summary>
				Public ReadOnly Property TipoContrato_pven() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("TipoContrato_pven", Parameters.TipoContrato_pven, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Each read adds one MetodoAmortizacao_pven equality condition; reading it in a
				''' loop would add one per iteration.
				''' </summary>
				Public ReadOnly Property MetodoAmortizacao_pven() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("MetodoAmortizacao_pven", Parameters.MetodoAmortizacao_pven, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Builds an IndicPrecoPreObra_pven equality condition and adds it to the entity's
				''' query against its QuerySource.
				''' </summary>
				Public ReadOnly Property IndicPrecoPreObra_pven() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("IndicPrecoPreObra_pven", Parameters.IndicPrecoPreObra_pven, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Same pattern for IndicePrecoPosObra_pven. The column name differs in spelling
				''' from IndicPrecoPreObra_pven and must be kept exactly as written to match
				''' Parameters.
				''' </summary>
				Public ReadOnly Property IndicePrecoPosObra_pven() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("IndicePrecoPosObra_pven", Parameters.IndicePrecoPosObra_pven, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Registers a JurosAnualPercent_pven equality condition on every read, with no
				''' caching.
				''' </summary>
				Public ReadOnly Property JurosAnualPercent_pven() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("JurosAnualPercent_pven", Parameters.JurosAnualPercent_pven, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Adds an AplicacaoJuros_pven equality condition to the query each time the getter
				''' runs.
				''' </summary>
				Public ReadOnly Property AplicacaoJuros_pven() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("AplicacaoJuros_pven", Parameters.AplicacaoJuros_pven, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				''' <summary>
				''' Adds a TermoReserva_pven equality condition per read; it is the same
				''' side-effecting getter as the properties above.
				''' </summary>
				Public ReadOnly Property TermoReserva_pven() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter("TermoReserva_pven", Parameters.TermoReserva_pven, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


			End Class
			#End Region	

		End Class

		#End Region	

	#End Region	
	
	#Region "Aggregate Clause"
	
		#Region "AggregateClause"		

		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class AggregateClause

			''' <summary>
			''' Only stores the entity. The tear-off helper is not built here but on the first read
			''' of TearOff.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			''' <summary>
			''' Lazily creates one helper per clause and reuses it on later reads. Passing Me lets
			''' the helper reach back to this clause. Not synchronized, so concurrent first reads
			''' could each create a helper.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					' Nothing means not yet created; once set, the field is never cleared in this
					' class.
					If _tearOff Is Nothing Then
						_tearOff = New TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			''' <summary>
			''' Unlike the where tear-off, this property caches its result. The first read asks
			''' TearOff for the NumProp_pven aggregate parameter and stores it; later reads return
			''' that same instance.
			''' </summary>
			Public ReadOnly Property NumProp_pven() As AggregateParameter 
				Get
					' The null test is the only guard, so if TearOff returned Nothing the lookup
					' would repeat on every read.
					If _NumProp_pven_W Is Nothing Then
						_NumProp_pven_W = TearOff.NumProp_pven
					End If
					Return _NumProp_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached per clause: Empresa_pven is fetched from the tear-off once and then served
			''' from its field.
			''' </summary>
			Public ReadOnly Property Empresa_pven() As AggregateParameter 
				Get
					If _Empresa_pven_W Is Nothing Then
						_Empresa_pven_W = TearOff.Empresa_pven
					End If
					Return _Empresa_pven_W
				End Get
			End Property

			''' <summary>
			''' Same lazy fetch-and-store as NumProp_pven, for Obra_pven.
			''' </summary>
			Public ReadOnly Property Obra_pven() As AggregateParameter 
				Get
					If _Obra_pven_W Is Nothing Then
						_Obra_pven_W = TearOff.Obra_pven
					End If
					Return _Obra_pven_W
				End Get
			End Property

			''' <summary>
			''' First read pulls NumPptCliente_pven from the tear-off, which itself is created on
			''' demand by TearOff.
			''' </summary>
			Public ReadOnly Property NumPptCliente_pven() As AggregateParameter 
				Get
					If _NumPptCliente_pven_W Is Nothing Then
						_NumPptCliente_pven_W = TearOff.NumPptCliente_pven
					End If
					Return _NumPptCliente_pven_W
				End Get
			End Property

			''' <summary>
			''' Returns the cached CodPesVendedor_pven parameter, filling the field from the
			''' tear-off on first use.
			''' </summary>
			Public ReadOnly Property CodPesVendedor_pven() As AggregateParameter 
				Get
					If _CodPesVendedor_pven_W Is Nothing Then
						_CodPesVendedor_pven_W = TearOff.CodPesVendedor_pven
					End If
					Return _CodPesVendedor_pven_W
				End Get
			End Property

			''' <summary>
			''' ValorTot_pven is cached like the others, so repeated reads never fetch a second
			''' parameter.
			''' </summary>
			Public ReadOnly Property ValorTot_pven() As AggregateParameter 
				Get
					If _ValorTot_pven_W Is Nothing Then
						_ValorTot_pven_W = TearOff.ValorTot_pven
					End If
					Return _ValorTot_pven_W
				End Get
			End Property

			''' <summary>
			''' Lazily filled from TearOff.Juros_pven; each clause instance keeps its own cached
			''' copy.
			''' </summary>
			Public ReadOnly Property Juros_pven() As AggregateParameter 
				Get
					If _Juros_pven_W Is Nothing Then
						_Juros_pven_W = TearOff.Juros_pven
					End If
					Return _Juros_pven_W
				End Get
			End Property

			''' <summary>
			''' First access stores TearOff.Multa_pven; the field then short-circuits every later
			''' read.
			''' </summary>
			Public ReadOnly Property Multa_pven() As AggregateParameter 
				Get
					If _Multa_pven_W Is Nothing Then
						_Multa_pven_W = TearOff.Multa_pven
					End If
					Return _Multa_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached fetch of the Desconto_pven aggregate parameter.
			''' </summary>
			Public ReadOnly Property Desconto_pven() As AggregateParameter 
				Get
					If _Desconto_pven_W Is Nothing Then
						_Desconto_pven_W = TearOff.Desconto_pven
					End If
					Return _Desconto_pven_W
				End Get
			End Property

			''' <summary>
			''' Same cache pattern for Acrescimo_pven.
			''' </summary>
			Public ReadOnly Property Acrescimo_pven() As AggregateParameter 
				Get
					If _Acrescimo_pven_W Is Nothing Then
						_Acrescimo_pven_W = TearOff.Acrescimo_pven
					End If
					Return _Acrescimo_pven_W
				End Get
			End Property

			''' <summary>
			''' Periodo_pven is fetched once through the tear-off and reused.
			''' </summary>
			Public ReadOnly Property Periodo_pven() As AggregateParameter 
				Get
					If _Periodo_pven_W Is Nothing Then
						_Periodo_pven_W = TearOff.Periodo_pven
					End If
					Return _Periodo_pven_W
				End Get
			End Property

			''' <summary>
			''' Caches UsrCad_pven; the matching field starts as Nothing, which marks it as
			''' unfetched.
			''' </summary>
			Public ReadOnly Property UsrCad_pven() As AggregateParameter 
				Get
					If _UsrCad_pven_W Is Nothing Then
						_UsrCad_pven_W = TearOff.UsrCad_pven
					End If
					Return _UsrCad_pven_W
				End Get
			End Property

			''' <summary>
			''' Lazy cache for DataCad_pven.
			''' </summary>
			Public ReadOnly Property DataCad_pven() As AggregateParameter 
				Get
					If _DataCad_pven_W Is Nothing Then
						_DataCad_pven_W = TearOff.DataCad_pven
					End If
					Return _DataCad_pven_W
				End Get
			End Property

			''' <summary>
			''' Lazy cache for UsrAprov_pven, filled on first read.
			''' </summary>
			Public ReadOnly Property UsrAprov_pven() As AggregateParameter 
				Get
					If _UsrAprov_pven_W Is Nothing Then
						_UsrAprov_pven_W = TearOff.UsrAprov_pven
					End If
					Return _UsrAprov_pven_W
				End Get
			End Property

			''' <summary>
			''' DataAprov_pven follows the same fetch-once rule.
			''' </summary>
			Public ReadOnly Property DataAprov_pven() As AggregateParameter 
				Get
					If _DataAprov_pven_W Is Nothing Then
						_DataAprov_pven_W = TearOff.DataAprov_pven
					End If
					Return _DataAprov_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached fetch of UsrCancel_pven from the tear-off.
			''' </summary>
			Public ReadOnly Property UsrCancel_pven() As AggregateParameter 
				Get
					If _UsrCancel_pven_W Is Nothing Then
						_UsrCancel_pven_W = TearOff.UsrCancel_pven
					End If
					Return _UsrCancel_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached fetch of DataCancel_pven.
			''' </summary>
			Public ReadOnly Property DataCancel_pven() As AggregateParameter 
				Get
					If _DataCancel_pven_W Is Nothing Then
						_DataCancel_pven_W = TearOff.DataCancel_pven
					End If
					Return _DataCancel_pven_W
				End Get
			End Property

			''' <summary>
			''' UsrConf_pven is read from the tear-off once per clause.
			''' </summary>
			Public ReadOnly Property UsrConf_pven() As AggregateParameter 
				Get
					If _UsrConf_pven_W Is Nothing Then
						_UsrConf_pven_W = TearOff.UsrConf_pven
					End If
					Return _UsrConf_pven_W
				End Get
			End Property

			''' <summary>
			''' DataConf_pven uses the same null check and store.
			''' </summary>
			Public ReadOnly Property DataConf_pven() As AggregateParameter 
				Get
					If _DataConf_pven_W Is Nothing Then
						_DataConf_pven_W = TearOff.DataConf_pven
					End If
					Return _DataConf_pven_W
				End Get
			End Property

			''' <summary>
			''' Lazy cache for StatusAprov_pven.
			''' </summary>
			Public ReadOnly Property StatusAprov_pven() As AggregateParameter 
				Get
					If _StatusAprov_pven_W Is Nothing Then
						_StatusAprov_pven_W = TearOff.StatusAprov_pven
					End If
					Return _StatusAprov_pven_W
				End Get
			End Property

			''' <summary>
			''' Lazy cache for Status_pven; it is a separate field and parameter from
			''' StatusAprov_pven.
			''' </summary>
			Public ReadOnly Property Status_pven() As AggregateParameter 
				Get
					If _Status_pven_W Is Nothing Then
						_Status_pven_W = TearOff.Status_pven
					End If
					Return _Status_pven_W
				End Get
			End Property

			''' <summary>
			''' PlanoIndexador_pven is fetched once and reused.
			''' </summary>
			Public ReadOnly Property PlanoIndexador_pven() As AggregateParameter 
				Get
					If _PlanoIndexador_pven_W Is Nothing Then
						_PlanoIndexador_pven_W = TearOff.PlanoIndexador_pven
					End If
					Return _PlanoIndexador_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached JurContrato_pven parameter.
			''' </summary>
			Public ReadOnly Property JurContrato_pven() As AggregateParameter 
				Get
					If _JurContrato_pven_W Is Nothing Then
						_JurContrato_pven_W = TearOff.JurContrato_pven
					End If
					Return _JurContrato_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached Adiantamento_pven parameter.
			''' </summary>
			Public ReadOnly Property Adiantamento_pven() As AggregateParameter 
				Get
					If _Adiantamento_pven_W Is Nothing Then
						_Adiantamento_pven_W = TearOff.Adiantamento_pven
					End If
					Return _Adiantamento_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached ReajusteAnual_pven parameter.
			''' </summary>
			Public ReadOnly Property ReajusteAnual_pven() As AggregateParameter 
				Get
					If _ReajusteAnual_pven_W Is Nothing Then
						_ReajusteAnual_pven_W = TearOff.ReajusteAnual_pven
					End If
					Return _ReajusteAnual_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached GerarResiduo_pven parameter.
			''' </summary>
			Public ReadOnly Property GerarResiduo_pven() As AggregateParameter 
				Get
					If _GerarResiduo_pven_W Is Nothing Then
						_GerarResiduo_pven_W = TearOff.GerarResiduo_pven
					End If
					Return _GerarResiduo_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached CarenciaAtraso_pven parameter; it has its own field apart from
			''' CarenciaAtrasoCorrecao_pven.
			''' </summary>
			Public ReadOnly Property CarenciaAtraso_pven() As AggregateParameter 
				Get
					If _CarenciaAtraso_pven_W Is Nothing Then
						_CarenciaAtraso_pven_W = TearOff.CarenciaAtraso_pven
					End If
					Return _CarenciaAtraso_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached RetroagirIdx_pven parameter.
			''' </summary>
			Public ReadOnly Property RetroagirIdx_pven() As AggregateParameter 
				Get
					If _RetroagirIdx_pven_W Is Nothing Then
						_RetroagirIdx_pven_W = TearOff.RetroagirIdx_pven
					End If
					Return _RetroagirIdx_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached DataBaseResiduo_pven parameter.
			''' </summary>
			Public ReadOnly Property DataBaseResiduo_pven() As AggregateParameter 
				Get
					If _DataBaseResiduo_pven_W Is Nothing Then
						_DataBaseResiduo_pven_W = TearOff.DataBaseResiduo_pven
					End If
					Return _DataBaseResiduo_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached CorrecaoAtr_pven parameter.
			''' </summary>
			Public ReadOnly Property CorrecaoAtr_pven() As AggregateParameter 
				Get
					If _CorrecaoAtr_pven_W Is Nothing Then
						_CorrecaoAtr_pven_W = TearOff.CorrecaoAtr_pven
					End If
					Return _CorrecaoAtr_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached CorrecaoProRata_pven parameter.
			''' </summary>
			Public ReadOnly Property CorrecaoProRata_pven() As AggregateParameter 
				Get
					If _CorrecaoProRata_pven_W Is Nothing Then
						_CorrecaoProRata_pven_W = TearOff.CorrecaoProRata_pven
					End If
					Return _CorrecaoProRata_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached CobrarTaxaBol_pven parameter.
			''' </summary>
			Public ReadOnly Property CobrarTaxaBol_pven() As AggregateParameter 
				Get
					If _CobrarTaxaBol_pven_W Is Nothing Then
						_CobrarTaxaBol_pven_W = TearOff.CobrarTaxaBol_pven
					End If
					Return _CobrarTaxaBol_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached ValProvisaoCurto_pven parameter.
			''' </summary>
			Public ReadOnly Property ValProvisaoCurto_pven() As AggregateParameter 
				Get
					If _ValProvisaoCurto_pven_W Is Nothing Then
						_ValProvisaoCurto_pven_W = TearOff.ValProvisaoCurto_pven
					End If
					Return _ValProvisaoCurto_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached ValProvisaoLongo_pven parameter.
			''' </summary>
			Public ReadOnly Property ValProvisaoLongo_pven() As AggregateParameter 
				Get
					If _ValProvisaoLongo_pven_W Is Nothing Then
						_ValProvisaoLongo_pven_W = TearOff.ValProvisaoLongo_pven
					End If
					Return _ValProvisaoLongo_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached CarenciaAtrasoCorrecao_pven parameter.
			''' </summary>
			Public ReadOnly Property CarenciaAtrasoCorrecao_pven() As AggregateParameter 
				Get
					If _CarenciaAtrasoCorrecao_pven_W Is Nothing Then
						_CarenciaAtrasoCorrecao_pven_W = TearOff.CarenciaAtrasoCorrecao_pven
					End If
					Return _CarenciaAtrasoCorrecao_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached AntecipaCorrecao_pven parameter.
			''' </summary>
			Public ReadOnly Property AntecipaCorrecao_pven() As AggregateParameter 
				Get
					If _AntecipaCorrecao_pven_W Is Nothing Then
						_AntecipaCorrecao_pven_W = TearOff.AntecipaCorrecao_pven
					End If
					Return _AntecipaCorrecao_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached CobrarJurosRecPosChave_pven parameter.
			''' </summary>
			Public ReadOnly Property CobrarJurosRecPosChave_pven() As AggregateParameter 
				Get
					If _CobrarJurosRecPosChave_pven_W Is Nothing Then
						_CobrarJurosRecPosChave_pven_W = TearOff.CobrarJurosRecPosChave_pven
					End If
					Return _CobrarJurosRecPosChave_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached TipoVenda_pven parameter.
			''' </summary>
			Public ReadOnly Property TipoVenda_pven() As AggregateParameter 
				Get
					If _TipoVenda_pven_W Is Nothing Then
						_TipoVenda_pven_W = TearOff.TipoVenda_pven
					End If
					Return _TipoVenda_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached CodDvg_pven parameter.
			''' </summary>
			Public ReadOnly Property CodDvg_pven() As AggregateParameter 
				Get
					If _CodDvg_pven_W Is Nothing Then
						_CodDvg_pven_W = TearOff.CodDvg_pven
					End If
					Return _CodDvg_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached NumFin_pven parameter.
			''' </summary>
			Public ReadOnly Property NumFin_pven() As AggregateParameter 
				Get
					If _NumFin_pven_W Is Nothing Then
						_NumFin_pven_W = TearOff.NumFin_pven
					End If
					Return _NumFin_pven_W
				End Get
			End Property

			''' <summary>
			''' Cached CodHrq_pven parameter; this is the last aggregate property declared here.
			''' </summary>
			Public ReadOnly Property CodHrq_pven() As AggregateParameter 
				Get
					If _CodHrq_pven_W Is Nothing Then
						_CodHrq_pven_W = TearOff.CodHrq_pven
					End If
					Return _CodHrq_pven_W
				End Get
			End Property

			''' <summary>
			''' One cache slot per column, each Nothing until its property is first read. This class
			''' never resets them, so a clause returns the same parameter objects for its whole
			''' lifetime.
			''' </summary>
			Private _NumProp_pven_W As AggregateParameter = Nothing
			Private _Empresa_pven_W As AggregateParameter = Nothing
			Private _Obra_pven_W As AggregateParameter = Nothing
			Private _NumPptCliente_pven_W As AggregateParameter = Nothing
			Private _CodPesVendedor_pven_W As AggregateParameter = Nothing
			Private _ValorTot_pven_W As AggregateParameter = Nothing
			Private _Juros_pven_W As AggregateParameter = Nothing
			Private _Multa_pven_W As AggregateParameter = Nothing
			Private _Desconto_pven_W As AggregateParameter = Nothing
			Private _Acrescimo_pven_W As AggregateParameter = Nothing
			Private _Periodo_pven_W As AggregateParameter = Nothing
			Private _UsrCad_pven_W As AggregateParameter = Nothing
			Private _DataCad_pven_W As AggregateParameter = Nothing
			Private _UsrAprov_pven_W As AggregateParameter = Nothing
			Private _DataAprov_pven_W As AggregateParameter = Nothing
			Private _UsrCancel_pven_W As AggregateParameter = Nothing
			Private _DataCancel_pven_W As AggregateParameter = Nothing
			Private _UsrConf_pven_W As AggregateParameter = Nothing
			Private _DataConf_pven_W As AggregateParameter = Nothing
			Private _StatusAprov_pven_W As AggregateParameter = Nothing
			Private _Status_pven_W As AggregateParameter = Nothing
			Private _PlanoIndexador_pven_W As AggregateParameter = Nothing
			Private _JurContrato_pven_W As AggregateParameter = Nothing
			Private _Adiantamento_pven_W As AggregateParameter = Nothing
			Private _ReajusteAnual_pven_W As AggregateParameter = Nothing
			Private _GerarResiduo_pven_W As AggregateParameter = Nothing
			Private _CarenciaAtraso_pven_W As AggregateParameter = Nothing
			Private _RetroagirIdx_pven_W As AggregateParameter = Nothing
			Private _DataBaseResiduo_pven_W As AggregateParameter = Nothing
			Private _CorrecaoAtr_pven_W As AggregateParameter = Nothing
			Private _CorrecaoProRata_pven_W As AggregateParameter = Nothing
			Private _CobrarTaxaBol_pven_W As AggregateParameter = Nothing
			Private _ValProvisaoCurto_pven_W As AggregateParameter = Nothing
			Private _ValProvisaoLongo_pven_W As AggregateParameter = Nothing
			Private _CarenciaAtrasoCorrecao_pven_W As AggregateParameter = Nothing
			Private _AntecipaCorrecao_pven_W As AggregateParameter = Nothing
			Private _CobrarJurosRecPosChave_pven_W As AggregateParameter = Nothing
			Private _TipoVenda_pven_W As AggregateParameter = Nothing
			Private _CodDvg_pven_W As AggregateParameter = Nothing
			Private _NumFin_pven_W As AggregateParameter = Nothing
			Private _CodHrq_pven_W As AggregateParameter = Nothing
			Private _NumComissao_pven_W As AggregateParameter = Nothing
			Private _Obs_pven_W As AggregateParameter = Nothing
			Private _MultaFracionada_pven_W As AggregateParameter = Nothing
			Private _AntecipaJurosLinear_pven_W As AggregateParameter = Nothing
			Private _PeriodoMesReajuste_pven_W As AggregateParameter = Nothing
			Private _DataProposta_pven_W As AggregateParameter = Nothing
			Private _ZerarCorrecaoNegativa_pven_W As AggregateParameter = Nothing
			Private _JuroAtrasoMensal_pven_W As AggregateParameter = Nothing
			Private _CorrecaoCrescente_pven_W As AggregateParameter = Nothing
			Private _CorrecaoAtrasoPerson_pven_W As AggregateParameter = Nothing
			Private _JurosAnual_pven_W As AggregateParameter = Nothing
			Private _PeriodoMesJuros_pven_W As AggregateParameter = Nothing
			Private _AnteciparCorrecaoProxPer_pven_W As AggregateParameter = Nothing
			Private _Anexos_pven_W As AggregateParameter = Nothing
			Private _PorcOportunidade_pven_W As AggregateParameter = Nothing
			Private _AteHabiteSe_pven_W As AggregateParameter = Nothing
			Private _RET_pven_W As AggregateParameter = Nothing
			Private _NumRet_pven_W As AggregateParameter = Nothing
			Private _NumCsf_pven_W As AggregateParameter = Nothing
			Private _DataIniContrato_pven_W As AggregateParameter = Nothing
			Private _DataFimContrato_pven_W As AggregateParameter = Nothing
			Private _TipoFianca_pven_W As AggregateParameter = Nothing
			Private _Txt1Fianca_pven_W As AggregateParameter = Nothing
			Private _Txt2Fianca_pven_W As AggregateParameter = Nothing
			Private _Txt3Fianca_pven_W As AggregateParameter = Nothing
			Private _DataFianca_pven_W As AggregateParameter = Nothing
			Private _ValFianca_pven_W As AggregateParameter = Nothing
			Private _NomeSegIncendio_pven_W As AggregateParameter = Nothing
			Private _ApoliceSegIncendio_pven_W As AggregateParameter = Nothing
			Private _ValSegIncendio_pven_W As AggregateParameter = Nothing
			Private _DataVencSegIncendio_pven_W As AggregateParameter = Nothing
			Private _ContratoCEF_pven_W As AggregateParameter = Nothing
			Private _HistLanc_pven_W As AggregateParameter = Nothing
			Private _HistLancRec_pven_W As AggregateParameter = Nothing
			Private _HistLancJurosCorrecao_pven_W As AggregateParameter = Nothing
			Private _SPEDPisCofins_pven_W As AggregateParameter = Nothing
			Private _Atividade_pven_W As AggregateParameter = Nothing
			Private _DiaRepasse_pven_W As AggregateParameter = Nothing
			Private _CobrarImposto_pven_W As AggregateParameter = Nothing
			Private _CobrarTaxaAdm_pven_W As AggregateParameter = Nothing
			Private _NumPcb_pven_W As AggregateParameter = Nothing
			Private _UtilizarDescUltimaParc_pven_W As AggregateParameter = Nothing
			Private _TipoContrato_pven_W As AggregateParameter = Nothing
			Private _MetodoAmortizacao_pven_W As AggregateParameter = Nothing
			Private _IndicPrecoPreObra_pven_W As AggregateParameter = Nothing
			Private _IndicePrecoPosObra_pven_W As AggregateParameter = Nothing
			Private _JurosAnualPercent_pven_W As AggregateParameter = Nothing
			Private _AplicacaoJuros_pven_W As AggregateParameter = Nothing
			Private _TermoReserva_pven_W As AggregateParameter = Nothing
			''' <summary>
			''' Set only by the constructor; this is the entity the clause works for.
			''' </summary>
			Private _entity As BusinessEntity
			''' <summary>
			''' Created on the first read of TearOff and shared by every cached column property
			''' above.
			''' </summary>
			Private _tearOff As TearOffAggregateParameter
		End Class
		
		#End Region	

	#End Region	
	
End Class
