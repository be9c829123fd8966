' Supplies per-column aggregate parameters for the sales entity's query, creating each one on
' demand and caching it, so that reads through the clause register a column with the query once
' until a reset. A property on AggregateClause checks its backing field. On the first read it gets
' a parameter from the TearOff helper, whose getter builds a new AggregateParameter from the
' column name and its Parameters entry, adds it to the owning entity's Query and returns it. Later
' reads return the cached instance and register nothing more. AggregateClauseReset clears the
' cached fields and then calls the query's FlushAggregateParameters, so the cache and the query
' are reset together and the next read starts a fresh registration.
Imports System

Imports System.Data.SqlClient


Imports Talledex.UAU.DAL


Partial Public MustInherit Class _Vendas
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

		''' <summary>
		''' Reading this property changes state: the first read adds the column's parameter to the
		''' entity's query. Just touching the property, for example while inspecting it in a
		''' debugger or in a logging call, therefore affects the query even if the caller then
		''' ignores the value.
		''' </summary>
		Public ReadOnly Property CobrarJurosRecPosChave_ven() As AggregateParameter
			Get
				' Nothing means no parameter has been obtained for this column since the clause
				' was created or since the last AggregateClauseReset. Only then is a new one
				' requested from TearOff.
				If _CobrarJurosRecPosChave_ven_W Is Nothing Then
					' TearOff's getter both creates the parameter and registers it with the query.
					' Storing the result here is what stops a second read from adding a duplicate
					' entry.
					_CobrarJurosRecPosChave_ven_W = TearOff.CobrarJurosRecPosChave_ven
				End If
				' The same object comes back on every read until a reset, so changes made to it
				' through one read are visible through later reads and in the query that holds it.
				Return _CobrarJurosRecPosChave_ven_W
			End Get
		End Property
		
		''' <summary>
		''' Follows the same lazy pattern as the property above. Its backing field is one of those
		''' cleared in AggregateClauseReset, so a renamed or added column needs its field kept in
		''' step there.
		''' </summary>
		Public ReadOnly Property DataIniContrato_Ven() As AggregateParameter
			Get
				If _DataIniContrato_Ven_W Is Nothing Then
					_DataIniContrato_Ven_W = TearOff.DataIniContrato_Ven
				End If
				Return _DataIniContrato_Ven_W
			End Get
		End Property
		
		''' <summary>
		''' The start and end contract date properties have separate cache fields. Reading both
		''' registers two independent parameters, one per column, and reading one never registers
		''' the other.
		''' </summary>
		Public ReadOnly Property DataFimContrato_Ven() As AggregateParameter
			Get
				If _DataFimContrato_Ven_W Is Nothing Then
					_DataFimContrato_Ven_W = TearOff.DataFimContrato_Ven
				End If
				Return _DataFimContrato_Ven_W
			End Get
		End Property
		
		Public ReadOnly Property TipoFianca_ven() As AggregateParameter
			Get
				If _TipoFianca_ven_W Is Nothing Then
					_TipoFianca_ven_W = TearOff.TipoFianca_ven
				End If
				Return _TipoFianca_ven_W
			End Get
		End Property
		
		''' <summary>
		''' Each of the three Fianca text columns has its own cached parameter. Asking for one of
		''' them leaves the other two unregistered until they are read.
		''' </summary>
		Public ReadOnly Property Txt1Fianca_ven() As AggregateParameter
			Get
				If _Txt1Fianca_ven_W Is Nothing Then
					_Txt1Fianca_ven_W = TearOff.Txt1Fianca_ven
				End If
				Return _Txt1Fianca_ven_W
			End Get
		End Property
		
		Public ReadOnly Property Txt2Fianca_ven() As AggregateParameter
			Get
				If _Txt2Fianca_ven_W Is Nothing Then
					_Txt2Fianca_ven_W = TearOff.Txt2Fianca_ven
				End If
				Return _Txt2Fianca_ven_W
			End Get
		End Property
		
		Public ReadOnly Property Txt3Fianca_ven() As AggregateParameter
			Get
				If _Txt3Fianca_ven_W Is Nothing Then
					_Txt3Fianca_ven_W = TearOff.Txt3Fianca_ven
				End If
				Return _Txt3Fianca_ven_W
			End Get
		End Property
		
		Public ReadOnly Property DataFianca_ven() As AggregateParameter
			Get
				If _DataFianca_ven_W Is Nothing Then
					_DataFianca_ven_W = TearOff.DataFianca_ven
				End If
				Return _DataFianca_ven_W
			End Get
		End Property
		
		''' <summary>
		''' Same lazy pattern. The column name used for the parameter comes from TearOff's getter
		''' for this column, not from this property.
		''' </summary>
		Public ReadOnly Property ValFianca_ven() As AggregateParameter
			Get
				If _ValFianca_ven_W Is Nothing Then
					_ValFianca_ven_W = TearOff.ValFianca_ven
				End If
				Return _ValFianca_ven_W
			End Get
		End Property
		
		Public ReadOnly Property NomeSegIncendio_ven() As AggregateParameter
			Get
				If _NomeSegIncendio_ven_W Is Nothing Then
					_NomeSegIncendio_ven_W = TearOff.NomeSegIncendio_ven
				End If
				Return _NomeSegIncendio_ven_W
			End Get
		End Property
		
		Public ReadOnly Property ApoliceSegIncendio_ven() As AggregateParameter
			Get
				If _ApoliceSegIncendio_ven_W Is Nothing Then
					_ApoliceSegIncendio_ven_W = TearOff.ApoliceSegIncendio_ven
				End If
				Return _ApoliceSegIncendio_ven_W
			End Get
		End Property
		
		Public ReadOnly Property ValSegIncendio_ven() As AggregateParameter
			Get
				If _ValSegIncendio_ven_W Is Nothing Then
					_ValSegIncendio_ven_W = TearOff.ValSegIncendio_ven
				End If
				Return _ValSegIncendio_ven_W
			End Get
		End Property
		
		''' <summary>
		''' As with every property here, a reset between two reads makes the second read return a
		''' new object, and the object from the first read is no longer the cached one.
		''' </summary>
		Public ReadOnly Property DataVencSegIncendio_ven() As AggregateParameter
			Get
				If _DataVencSegIncendio_ven_W Is Nothing Then
					_DataVencSegIncendio_ven_W = TearOff.DataVencSegIncendio_ven
				End If
				Return _DataVencSegIncendio_ven_W
			End Get
		End Property
		
		Public ReadOnly Property MultaFracionada_ven() As AggregateParameter
			Get
				If _MultaFracionada_ven_W Is Nothing Then
					_MultaFracionada_ven_W = TearOff.MultaFracionada_ven
				End If
				Return _MultaFracionada_ven_W
			End Get
		End Property
		
		Public ReadOnly Property AntecipaJurosLinear_ven() As AggregateParameter
			Get
				If _AntecipaJurosLinear_ven_W Is Nothing Then
					_AntecipaJurosLinear_ven_W = TearOff.AntecipaJurosLinear_ven
				End If
				Return _AntecipaJurosLinear_ven_W
			End Get
		End Property
		
		Public ReadOnly Property ValDescontoImposto_ven() As AggregateParameter
			Get
				If _ValDescontoImposto_ven_W Is Nothing Then
					_ValDescontoImposto_ven_W = TearOff.ValDescontoImposto_ven
				End If
				Return _ValDescontoImposto_ven_W
			End Get
		End Property
		
		''' <summary>
		''' Same lazy pattern. No argument or validation is involved; the property only decides
		''' whether to reuse the cached parameter or fetch a new one.
		''' </summary>
		Public ReadOnly Property PeriodoMesReajuste_ven() As AggregateParameter
			Get
				If _PeriodoMesReajuste_ven_W Is Nothing Then
					_PeriodoMesReajuste_ven_W = TearOff.PeriodoMesReajuste_ven
				End If
				Return _PeriodoMesReajuste_ven_W
			End Get
		End Property
		
		Public ReadOnly Property HistLanc_ven() As AggregateParameter
			Get
				If _HistLanc_ven_W Is Nothing Then
					_HistLanc_ven_W = TearOff.HistLanc_ven
				End If
				Return _HistLanc_ven_W
			End Get
		End Property
		
		Public ReadOnly Property HistLancRec_ven() As AggregateParameter
			Get
				If _HistLancRec_ven_W Is Nothing Then
					_HistLancRec_ven_W = TearOff.HistLancRec_ven
				End If
				Return _HistLancRec_ven_W
			End Get
		End Property
		
		Public ReadOnly Property HistLancJurosCorrecao_ven() As AggregateParameter
			Get
				If _HistLancJurosCorrecao_ven_W Is Nothing Then
					_HistLancJurosCorrecao_ven_W = TearOff.HistLancJurosCorrecao_ven
				End If
				Return _HistLancJurosCorrecao_ven_W
			End Get
		End Property
		
		Public ReadOnly Property ZerarCorrecaoNegativa_ven() As AggregateParameter
			Get
				If _ZerarCorrecaoNegativa_ven_W Is Nothing Then
					_ZerarCorrecaoNegativa_ven_W = TearOff.ZerarCorrecaoNegativa_ven
				End If
				Return _ZerarCorrecaoNegativa_ven_W
			End Get
		End Property
		
		''' <summary>
		''' Same lazy pattern. Nothing here locks the check-then-assign, so two threads reading at
		''' once on a fresh clause could both reach TearOff.
		''' </summary>
		Public ReadOnly Property JuroAtrasoMensal_ven() As AggregateParameter
			Get
				If _JuroAtrasoMensal_ven_W Is Nothing Then
					_JuroAtrasoMensal_ven_W = TearOff.JuroAtrasoMensal_ven
				End If
				Return _JuroAtrasoMensal_ven_W
			End Get
		End Property
		
		Public ReadOnly Property CorrecaoCrescente_ven() As AggregateParameter
			Get
				If _CorrecaoCrescente_ven_W Is Nothing Then
					_CorrecaoCrescente_ven_W = TearOff.CorrecaoCrescente_ven
				End If
				Return _CorrecaoCrescente_ven_W
			End Get
		End Property
		
		Public ReadOnly Property SPEDPisCofins_ven() As AggregateParameter
			Get
				If _SPEDPisCofins_ven_W Is Nothing Then
					_SPEDPisCofins_ven_W = TearOff.SPEDPisCofins_ven
				End If
				Return _SPEDPisCofins_ven_W
			End Get
		End Property
		
		Public ReadOnly Property CorrecaoAtrasoPerson_ven() As AggregateParameter
			Get
				If _CorrecaoAtrasoPerson_ven_W Is Nothing Then
					_CorrecaoAtrasoPerson_ven_W = TearOff.CorrecaoAtrasoPerson_ven
				End If
				Return _CorrecaoAtrasoPerson_ven_W
			End Get
		End Property
		
		Public ReadOnly Property ContratoCEF_ven() As AggregateParameter
			Get
				If _ContratoCEF_ven_W Is Nothing Then
					_ContratoCEF_ven_W = TearOff.ContratoCEF_ven
				End If
				Return _ContratoCEF_ven_W
			End Get
		End Property
		
		Public ReadOnly Property Atividade_ven() As AggregateParameter
			Get
				If _Atividade_ven_W Is Nothing Then
					_Atividade_ven_W = TearOff.Atividade_ven
				End If
				Return _Atividade_ven_W
			End Get
		End Property
		
		''' <summary>
		''' Each of the provision value and capitalisation columns that follow is cached separately.
		''' Registering one has no effect on the others.
		''' </summary>
		Public ReadOnly Property ValProvisaoCurtoBaixa_ven() As AggregateParameter
			Get
				If _ValProvisaoCurtoBaixa_ven_W Is Nothing Then
					_ValProvisaoCurtoBaixa_ven_W = TearOff.ValProvisaoCurtoBaixa_ven
				End If
				Return _ValProvisaoCurtoBaixa_ven_W
			End Get
		End Property
		
		Public ReadOnly Property ValProvisaoLongoBaixa_ven() As AggregateParameter
			Get
				If _ValProvisaoLongoBaixa_ven_W Is Nothing Then
					_ValProvisaoLongoBaixa_ven_W = TearOff.ValProvisaoLongoBaixa_ven
				End If
				Return _ValProvisaoLongoBaixa_ven_W
			End Get
		End Property
		
		Public ReadOnly Property ValProvisaoCurtoCessao_ven() As AggregateParameter
			Get
				If _ValProvisaoCurtoCessao_ven_W Is Nothing Then
					_ValProvisaoCurtoCessao_ven_W = TearOff.ValProvisaoCurtoCessao_ven
				End If
				Return _ValProvisaoCurtoCessao_ven_W
			End Get
		End Property
		
		Public ReadOnly Property ValProvisaoLongoCessao_ven() As AggregateParameter
			Get
				If _ValProvisaoLongoCessao_ven_W Is Nothing Then
					_ValProvisaoLongoCessao_ven_W = TearOff.ValProvisaoLongoCessao_ven
				End If
				Return _ValProvisaoLongoCessao_ven_W
			End Get
		End Property
		
		Public ReadOnly Property CapProvisaoCurtoBaixa_ven() As AggregateParameter
			Get
				If _CapProvisaoCurtoBaixa_ven_W Is Nothing Then
					_CapProvisaoCurtoBaixa_ven_W = TearOff.CapProvisaoCurtoBaixa_ven
				End If
				Return _CapProvisaoCurtoBaixa_ven_W
			End Get
		End Property
		
		Public ReadOnly Property CapProvisaoLongoBaixa_ven() As AggregateParameter
			Get
				If _CapProvisaoLongoBaixa_ven_W Is Nothing Then
					_CapProvisaoLongoBaixa_ven_W = TearOff.CapProvisaoLongoBaixa_ven
				End If
				Return _CapProvisaoLongoBaixa_ven_W
			End Get
		End Property
		
		Public ReadOnly Property HistLancBaixaProvisao_ven() As AggregateParameter
			Get
				If _HistLancBaixaProvisao_ven_W Is Nothing Then
					_HistLancBaixaProvisao_ven_W = TearOff.HistLancBaixaProvisao_ven
				End If
				Return _HistLancBaixaProvisao_ven_W
			End Get
		End Property
		
		''' <summary>
		''' Same lazy pattern. The cached field here is also listed in AggregateClauseReset, which
		''' keeps a reset from leaving it behind.
		''' </summary>
		Public ReadOnly Property Validador_ven() As AggregateParameter
			Get
				If _Validador_ven_W Is Nothing Then
					_Validador_ven_W = TearOff.Validador_ven
				End If
				Return _Validador_ven_W
			End Get
		End Property
		
		Public ReadOnly Property JurosAnual_ven() As AggregateParameter
			Get
				If _JurosAnual_ven_W Is Nothing Then
					_JurosAnual_ven_W = TearOff.JurosAnual_ven
				End If
				Return _JurosAnual_ven_W
			End Get
		End Property
		
		Public ReadOnly Property PeriodoMesJuros_ven() As AggregateParameter
			Get
				If _PeriodoMesJuros_ven_W Is Nothing Then
					_PeriodoMesJuros_ven_W = TearOff.PeriodoMesJuros_ven
				End If
				Return _PeriodoMesJuros_ven_W
			End Get
		End Property
		
		Public ReadOnly Property ValPrestServico_ven() As AggregateParameter
			Get
				If _ValPrestServico_ven_W Is Nothing Then
					_ValPrestServico_ven_W = TearOff.ValPrestServico_ven
				End If
				Return _ValPrestServico_ven_W
			End Get
		End Property
		
		Public ReadOnly Property AnteciparCorrecaoProxPer_ven() As AggregateParameter
			Get
				If _AnteciparCorrecaoProxPer_ven_W Is Nothing Then
					_AnteciparCorrecaoProxPer_ven_W = TearOff.AnteciparCorrecaoProxPer_ven
				End If
				Return _AnteciparCorrecaoProxPer_ven_W
			End Get
		End Property
		
		''' <summary>
		''' Same lazy pattern, used for the RET column.
		''' </summary>
		Public ReadOnly Property RET_ven() As AggregateParameter
			Get
				If _RET_ven_W Is Nothing Then
					_RET_ven_W = TearOff.RET_ven
				End If
				Return _RET_ven_W
			End Get
		End Property
		
		Public ReadOnly Property NumRet_ven() As AggregateParameter
			Get
				If _NumRet_ven_W Is Nothing Then
					_NumRet_ven_W = TearOff.NumRet_ven
				End If
				Return _NumRet_ven_W
			End Get
		End Property
		
		Public ReadOnly Property NumCsf_ven() As AggregateParameter
			Get
				If _NumCsf_ven_W Is Nothing Then
					_NumCsf_ven_W = TearOff.NumCsf_ven
				End If
				Return _NumCsf_ven_W
			End Get
		End Property
		
		''' <summary>
		''' This is the last lazily cached property in this class. A new column needs a property
		''' like this one, a backing field, a TearOff getter and a line in AggregateClauseReset.
		''' Without that line, a reset would leave a cached parameter the query no longer holds.
		''' </summary>
		Public ReadOnly Property UtilizarDescUltimaParc_ven() As AggregateParameter
			Get
				If _UtilizarDescUltimaParc_ven_W Is Nothing Then
					_UtilizarDescUltimaParc_ven_W = TearOff.UtilizarDescUltimaParc_ven
				End If
				Return _UtilizarDescUltimaParc_ven_W
			End Get
		End Property
		
		''' <summary>
		''' Returns the clause to its initial state so the next reads register fresh parameters. It
		''' is also the only way to register a column a second time through the clause, because the
		''' properties otherwise keep returning their cached instance.
		''' </summary>
		Public Sub AggregateClauseReset()
	
			' Setting a field to Nothing makes the next read of its property go through TearOff
			' again, which creates and registers a new parameter.
			Me._Empresa_ven_W = Nothing
			Me._Obra_Ven_W = Nothing
			Me._Num_Ven_W = Nothing
			Me._Contrato_Ven_W = Nothing
			Me._Vendedor_Ven_W = Nothing
			Me._Cliente_Ven_W = Nothing
			Me._ValorTot_Ven_W = Nothing
			Me._Juros_Ven_W = Nothing
			Me._Multa_Ven_W = Nothing
			Me._Desconto_Ven_W = Nothing
			Me._User_Ven_W = Nothing
			Me._IntExt_Ven_W = Nothing
			Me._Data_Ven_W = Nothing
			Me._Status_Ven_W = Nothing
			Me._UserStatus_Ven_W = Nothing
			Me._Acrescimo_Ven_W = Nothing
			Me._PlanoIndexador_Ven_W = Nothing
			Me._JurContrato_ven_W = Nothing
			Me._Adiantamento_ven_W = Nothing
			Me._StatusEscritura_Ven_W = Nothing
			Me._StatusCobranca_Ven_W = Nothing
			Me._VlrCorretagem_Ven_W = Nothing
			Me._VlrLiberarCorretor_Ven_W = Nothing
			Me._ReajusteAnual_Ven_W = Nothing
			Me._GerarResiduo_Ven_W = Nothing
			Me._CarenciaAtraso_Ven_W = Nothing
			Me._RetroagirIdx_Ven_W = Nothing
			Me._DataBaseResiduo_Ven_W = Nothing
			Me._CorrecaoAtr_Ven_W = Nothing
			Me._CorrecaoProRata_Ven_W = Nothing
			Me._Anexos_ven_W = Nothing
			Me._DataCessao_Ven_W = Nothing
			Me._DataCancel_Ven_W = Nothing
			Me._CodDvg_Ven_W = Nothing
			Me._NumFin_Ven_W = Nothing
			Me._AniversarioContr_Ven_W = Nothing
			Me._CobrarTaxaBol_Ven_W = Nothing
			Me._DataCad_Ven_W = Nothing
			Me._AlmoxCentral_Ven_W = Nothing
			Me._ObraFiscal_Ven_W = Nothing
			Me._TipoVenda_Ven_W = Nothing
			Me._DiaRepasse_Ven_W = Nothing
			Me._ValProvisaoCurto_Ven_W = Nothing
			Me._ValProvisaoLongo_Ven_W = Nothing
			Me._CapProvisaoCurto_Ven_W = Nothing
			Me._CapProvisaoLongo_Ven_W = Nothing
			Me._CarenciaAtrasoCorrecao_ven_W = Nothing
			Me._AntecipaCorrecao_ven_W = Nothing
			' The fields from here down back the properties defined in this class. Each must be
			' cleared here, or its property would keep handing out the parameter from before the
			' reset instead of registering a new one.
			Me._CobrarJurosRecPosChave_ven_W = Nothing
			Me._DataIniContrato_Ven_W = Nothing
			Me._DataFimContrato_Ven_W = Nothing
			Me._TipoFianca_ven_W = Nothing
			Me._Txt1Fianca_ven_W = Nothing
			Me._Txt2Fianca_ven_W = Nothing
			Me._Txt3Fianca_ven_W = Nothing
			Me._DataFianca_ven_W = Nothing
			Me._ValFianca_ven_W = Nothing
			Me._NomeSegIncendio_ven_W = Nothing
			Me._ApoliceSegIncendio_ven_W = Nothing
			Me._ValSegIncendio_ven_W = Nothing
			Me._DataVencSegIncendio_ven_W = Nothing
			Me._MultaFracionada_ven_W = Nothing
			Me._AntecipaJurosLinear_ven_W = Nothing
			Me._ValDescontoImposto_ven_W = Nothing
			Me._PeriodoMesReajuste_ven_W = Nothing
			Me._HistLanc_ven_W = Nothing
			Me._HistLancRec_ven_W = Nothing
			Me._HistLancJurosCorrecao_ven_W = Nothing
			Me._ZerarCorrecaoNegativa_ven_W = Nothing
			Me._JuroAtrasoMensal_ven_W = Nothing
			Me._CorrecaoCrescente_ven_W = Nothing
			Me._SPEDPisCofins_ven_W = Nothing
			Me._CorrecaoAtrasoPerson_ven_W = Nothing
			Me._ContratoCEF_ven_W = Nothing
			Me._Atividade_ven_W = Nothing
			Me._ValProvisaoCurtoBaixa_ven_W = Nothing
			Me._ValProvisaoLongoBaixa_ven_W = Nothing
			Me._ValProvisaoCurtoCessao_ven_W = Nothing
			Me._ValProvisaoLongoCessao_ven_W = Nothing
			Me._CapProvisaoCurtoBaixa_ven_W = Nothing
			Me._CapProvisaoLongoBaixa_ven_W = Nothing
			Me._HistLancBaixaProvisao_ven_W = Nothing
			Me._Validador_ven_W = Nothing
			Me._JurosAnual_ven_W = Nothing
			Me._PeriodoMesJuros_ven_W = Nothing
			Me._ValPrestServico_ven_W = Nothing
			Me._AnteciparCorrecaoProxPer_ven_W = Nothing
			Me._RET_ven_W = Nothing
			Me._NumRet_ven_W = Nothing
			Me._NumCsf_ven_W = Nothing
			Me._UtilizarDescUltimaParc_ven_W = Nothing

			' This runs after the fields are cleared. Without it, the parameters added by earlier
			' reads would stay registered on the query while the next reads added new ones beside
			' them, so the same column could appear twice.
			Me._entity.Query.FlushAggregateParameters()
	
		End Sub
		
		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' The clause is the only link these getters have to the entity. Each one reaches the
			''' query through it, so a tear-off always registers into the query of the clause it was
			''' built for.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Unlike the AggregateClause properties, these getters do not cache. Each read builds
			''' and registers a new parameter, so reading Empresa_ven twice here adds two entries to
			''' the query. Callers should normally go through the clause.
			''' </summary>
			Public ReadOnly Property Empresa_ven() As AggregateParameter
				Get
					' The string literal is the column name the parameter refers to, and it is
					' paired with the Parameters entry for the same column. If the two disagree,
					' the parameter names one column but carries another column's definition.
					Dim where As AggregateParameter = New AggregateParameter("Empresa_ven", Parameters.Empresa_ven)
					' Registration happens inside the getter, before the caller ever sees the
					' object. So the parameter is already part of the query even if the caller
					' discards it.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The query and the caller now share this same object, and the clause caches
					' it. Later changes made through the cached reference are therefore seen by
					' the query.
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obra_Ven", Parameters.Obra_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same create, register and return steps, for the Num_Ven column.
			''' </summary>
			Public ReadOnly Property Num_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Num_Ven", Parameters.Num_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Contrato_Ven", Parameters.Contrato_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Vendedor_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Vendedor_Ven", Parameters.Vendedor_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cliente_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Cliente_Ven", Parameters.Cliente_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same steps as the getters above. Nothing here checks the column's data type, so
			''' numeric and text columns are registered the same way.
			''' </summary>
			Public ReadOnly Property ValorTot_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorTot_Ven", Parameters.ValorTot_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Juros_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Juros_Ven", Parameters.Juros_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Multa_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Multa_Ven", Parameters.Multa_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desconto_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Desconto_Ven", Parameters.Desconto_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property User_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("User_Ven", Parameters.User_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExt_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("IntExt_Ven", Parameters.IntExt_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Date columns follow the same pattern. The tear-off does not treat them differently
			''' from numeric or text columns.
			''' </summary>
			Public ReadOnly Property Data_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Data_Ven", Parameters.Data_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Status_Ven", Parameters.Status_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UserStatus_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UserStatus_Ven", Parameters.UserStatus_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Acrescimo_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Acrescimo_Ven", Parameters.Acrescimo_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PlanoIndexador_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PlanoIndexador_Ven", Parameters.PlanoIndexador_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The column literals mix _ven and _Ven suffixes. Each string must match the matching
			''' Parameters member and the name the query expects, so copy it exactly rather than
			''' normalising the case.
			''' </summary>
			Public ReadOnly Property JurContrato_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("JurContrato_ven", Parameters.JurContrato_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Adiantamento_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Adiantamento_ven", Parameters.Adiantamento_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusEscritura_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("StatusEscritura_Ven", Parameters.StatusEscritura_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusCobranca_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("StatusCobranca_Ven", Parameters.StatusCobranca_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlrCorretagem_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VlrCorretagem_Ven", Parameters.VlrCorretagem_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlrLiberarCorretor_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("VlrLiberarCorretor_Ven", Parameters.VlrLiberarCorretor_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same steps. A new getter built by copying one of these must change both the string
			''' literal and the Parameters member, or it registers the wrong column.
			''' </summary>
			Public ReadOnly Property ReajusteAnual_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ReajusteAnual_Ven", Parameters.ReajusteAnual_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GerarResiduo_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("GerarResiduo_Ven", Parameters.GerarResiduo_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CarenciaAtraso_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CarenciaAtraso_Ven", Parameters.CarenciaAtraso_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RetroagirIdx_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("RetroagirIdx_Ven", Parameters.RetroagirIdx_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same create, register and return steps, for the DataBaseResiduo_Ven column.
			''' </summary>
			Public ReadOnly Property DataBaseResiduo_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataBaseResiduo_Ven", Parameters.DataBaseResiduo_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrecaoAtr_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CorrecaoAtr_Ven", Parameters.CorrecaoAtr_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrecaoProRata_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CorrecaoProRata_Ven", Parameters.CorrecaoProRata_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Anexos_ven", Parameters.Anexos_ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCessao_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCessao_Ven", Parameters.DataCessao_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCancel_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCancel_Ven", Parameters.DataCancel_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the last tear-off getter in this class. It follows the same steps, and its
			''' result is cached by the matching AggregateClause property.
			''' </summary>
			Public ReadOnly Property CodDvg_Ven() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodDvg_Ven", Parameters.CodDvg_Ven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once in the constructor and never reassigned in this class. Every getter uses it
			''' to reach the entity and its query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
	End Class
#End Region	

End Class
