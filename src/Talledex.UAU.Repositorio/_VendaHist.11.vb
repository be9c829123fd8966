' Declares, for the private nested MyFields helper of _VendaHist, one UAUADODB.Field slot per
' compiled column and a public property over each slot, so code inside _VendaHist can keep the
' Field objects of one record together under typed names. Sixty-one slots are compiled. Each one
' has exactly one property, declared in the same order as the slots. Forty-three further
' declarations sit in an #If False block that the compiler skips. Instances share no state and no
' call order is enforced: the caller fills slots and later reads them back. Because MyFields is
' Private, its Public properties are reachable only from code within _VendaHist.
#If _MyType <> "CompactFramework" Then

Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Imports Talledex.UAU.DAL

Imports UAUADODB

Partial Public MustInherit Class _VendaHist
	Inherits Talledex.UAU.DAL.SqlClientEntity


      Partial Private Class MyFields

          ''' <summary>
          ''' Each member is a UAUADODB.Field for one column of a sales contract history entry,
          ''' not a stored value. Read or write the column through the Field, since this class
          ''' holds no data of its own. The whole file compiles only when _MyType is not
          ''' "CompactFramework", so none of it exists on that target.
          ''' </summary>
          Private _Empresa_vhist As UAUADODB.Field
	''' <summary>
	''' Each property name is the backing field's name without the leading underscore, and
	''' every name ends in "_vhist". When adding a column, keep the name the same in both
	''' places, since the class relies only on that pairing.
	''' </summary>
	Private _Obra_vhist As UAUADODB.Field
	''' <summary>
	''' The compiled slots are declared in the same order as their properties below, from
	''' Empresa_vhist through TipoFianca_vhist, so walking both lists side by side is the quickest
	''' way to check that a new column got both a field and a property.
	''' </summary>
	Private _NumVend_vhist As UAUADODB.Field
	Private _Num_vhist As UAUADODB.Field
	Private _UsrCad_vhist As UAUADODB.Field
	Private _DataCad_vhist As UAUADODB.Field
	Private _TipoMnt_vhist As UAUADODB.Field
	''' <summary>
	''' NumNovaVend_vhist holds its own Field, and nothing here copies NumVend_vhist into it or the
	''' other way round, so code that needs both must assign both.
	''' </summary>
	Private _NumNovaVend_vhist As UAUADODB.Field
	Private _Juros_vhist As UAUADODB.Field
	Private _Multa_vhist As UAUADODB.Field
	Private _CarenciaAtraso_vhist As UAUADODB.Field
	Private _RetroagirIdx_vhist As UAUADODB.Field
	Private _DataBaseResiduo_vhist As UAUADODB.Field
	''' <summary>
	''' JurContrato_vhist is a separate slot from Juros_vhist and from the JurosAnual_vhist name in
	''' the disabled block below, and only the first two of these are compiled.
	''' </summary>
	Private _JurContrato_vhist As UAUADODB.Field
	Private _GerarResiduo_vhist As UAUADODB.Field
	Private _ReajusteAnual_vhist As UAUADODB.Field
	Private _CorrecaoProRata_vhist As UAUADODB.Field
	Private _CorrecaoAtr_vhist As UAUADODB.Field
	Private _AniversarioContr_vhist As UAUADODB.Field
	Private _PlanoIndexador_vhist As UAUADODB.Field
	Private _CarenciaAtrasoCorrecao_vhist As UAUADODB.Field
	Private _AntecipaCorrecao_vhist As UAUADODB.Field
	Private _CobrarJurosRecPosChave_vhist As UAUADODB.Field
	Private _DataMnt_vhist As UAUADODB.Field
	Private _ObraFiscal_vhist As UAUADODB.Field
	Private _MultaFracionada_vhist As UAUADODB.Field
	Private _AntecipaJurosLinear_vhist As UAUADODB.Field
	Private _PeriodoMesReajuste_vhist As UAUADODB.Field
	''' <summary>
	''' In this class Contrato_vhist has no tie to DataIniContrato_vhist, DataFimContrato_vhist or
	''' JurContrato_vhist despite the shared stem, so assigning it leaves all three as they were.
	''' </summary>
	Private _Contrato_vhist As UAUADODB.Field
	Private _Vendedor_vhist As UAUADODB.Field
	Private _Cliente_vhist As UAUADODB.Field
	Private _ValorTot_vhist As UAUADODB.Field
	Private _ValDesconto_vhist As UAUADODB.Field
	Private _UsrCadVen_vhist As UAUADODB.Field
	Private _UsrStatus_vhist As UAUADODB.Field
	Private _IntExt_vhist As UAUADODB.Field
	Private _DataVen_vhist As UAUADODB.Field
	Private _StatusVen_vhist As UAUADODB.Field
	Private _ValAcrescimo_vhist As UAUADODB.Field
	Private _Adiantamento_vhist As UAUADODB.Field
	Private _StatusEscritura_vhist As UAUADODB.Field
	Private _StatusCobranca_vhist As UAUADODB.Field
	Private _ValCorretagem_vhist As UAUADODB.Field
	''' <summary>
	''' No member compares ValLiberarCorretor_vhist with ValCorretagem_vhist, so any limit of one by
	''' the other has to be checked by the code that fills them.
	''' </summary>
	Private _ValLiberarCorretor_vhist As UAUADODB.Field
	Private _Anexos_vhist As UAUADODB.Field
	Private _DataCessao_vhist As UAUADODB.Field
	Private _DataCancel_vhist As UAUADODB.Field
	Private _CodDvg_vhist As UAUADODB.Field
	Private _NumFin_vhist As UAUADODB.Field
	Private _CobrarTaxaBol_vhist As UAUADODB.Field
	Private _DataCadVen_vhist As UAUADODB.Field
	Private _AlmoxCentral_vhist As UAUADODB.Field
	Private _TipoVenda_vhist As UAUADODB.Field
	Private _DiaRepasse_vhist As UAUADODB.Field
	Private _ValProvisaoCurto_vhist As UAUADODB.Field
	Private _ValProvisaoLongo_vhist As UAUADODB.Field
	Private _CapProvisaoCurto_vhist As UAUADODB.Field
	Private _CapProvisaoLongo_vhist As UAUADODB.Field
	Private _DataIniContrato_vhist As UAUADODB.Field
	Private _DataFimContrato_vhist As UAUADODB.Field
	''' <summary>
	''' TipoFianca_vhist is the last compiled slot, and a new column added after it must go above
	''' the #If False line, or the compiler drops it along with the block.
	''' </summary>
	Private _TipoFianca_vhist As UAUADODB.Field
#If False Then ' these columns' storage is the auto-implemented properties of _VendaHist.12.vb
	''' <summary>
	''' The 43 declarations from here to #End If are removed by the preprocessor, so names such as
	''' _DataFianca_vhist cannot be referenced while the condition is False, and a property written
	''' for one of them would fail to compile.
	''' </summary>
	Private _Txt1Fianca_vhist As UAUADODB.Field
	Private _Txt2Fianca_vhist As UAUADODB.Field
	Private _Txt3Fianca_vhist As UAUADODB.Field
	Private _DataFianca_vhist As UAUADODB.Field
	Private _ValFianca_vhist As UAUADODB.Field
	Private _NomeSegIncendio_vhist As UAUADODB.Field
	Private _ApoliceSegIncendio_vhist As UAUADODB.Field
	Private _ValSegIncendio_vhist As UAUADODB.Field
	Private _DataVencSegIncendio_vhist As UAUADODB.Field
	Private _ValDescontoImposto_vhist As UAUADODB.Field
	Private _DataAprovacao_vhist As UAUADODB.Field
	Private _UsrAprovacao_vhist As UAUADODB.Field
	Private _HistLanc_vhist As UAUADODB.Field
	Private _HistLancRec_vhist As UAUADODB.Field
	Private _HistLancJurosCorrecao_vhist As UAUADODB.Field
	Private _ZerarCorrecaoNegativa_vhist As UAUADODB.Field
	Private _JuroAtrasoMensal_vhist As UAUADODB.Field
	Private _CorrecaoCrescente_vhist As UAUADODB.Field
	Private _SPEDPisCofins_vhist As UAUADODB.Field
	Private _CorrecaoAtrasoPerson_vhist As UAUADODB.Field
	Private _ContratoCEF_vhist As UAUADODB.Field
	Private _Atividade_vhist As UAUADODB.Field
	Private _ValProvisaoCurtoBaixa_vhist As UAUADODB.Field
	Private _ValProvisaoLongoBaixa_vhist As UAUADODB.Field
	Private _ValProvisaoCurtoCessao_vhist As UAUADODB.Field
	Private _ValProvisaoLongoCessao_vhist As UAUADODB.Field
	Private _CapProvisaoCurtoBaixa_vhist As UAUADODB.Field
	Private _CapProvisaoLongoBaixa_vhist As UAUADODB.Field
	Private _HistLancBaixaProvisao_vhist As UAUADODB.Field
	Private _Validador_vhist As UAUADODB.Field
	Private _JurosAnual_vhist As UAUADODB.Field
	Private _PeriodoMesJuros_vhist As UAUADODB.Field
	Private _ValPrestServico_vhist As UAUADODB.Field
	Private _AnteciparCorrecaoProxPer_vhist As UAUADODB.Field
	Private _ValDescontoReneg_vhist As UAUADODB.Field
	Private _ValAcrescimoReneg_vhist As UAUADODB.Field
	Private _ValRenegociado_vhist As UAUADODB.Field
	Private _PendenteValidarAlcada_vhist As UAUADODB.Field
	Private _RET_vhist As UAUADODB.Field
	Private _NumRet_vhist As UAUADODB.Field
	Private _NumCsf_vhist As UAUADODB.Field
	Private _UtilizarDescUltimaParc_vhist As UAUADODB.Field
	Private _DataAssinaturaCessao_vhist As UAUADODB.Field
#End If
          ''' <summary>
          ''' Every property here follows one pattern. The getter returns exactly what the setter
          ''' last received, and the setter stores its argument with no check. Nothing is
          ''' accepted, and a property that was never assigned returns the default for
          ''' UAUADODB.Field. Callers must assign a Field before using it.
          ''' </summary>
          Public Property Empresa_vhist() As UAUADODB.Field
		Get
			' The getter has no side effect and does no lookup, creation or caching, so reading a
			' slot any number of times, in any order against the other properties, leaves the
			' object unchanged.
			Return _Empresa_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			' The setter overwrites the slot outright, with no event, history or rollback, so once
			' a new Field is assigned the earlier one is no longer held by this object.
			_Empresa_vhist = value
		End Set
	end property
	''' <summary>
	''' MyFields has no indexer and no table from names to slots, so code that maps a column name to
	''' its Field must name the matching property explicitly; for example, the Obra column is
	''' reached only as Obra_vhist, never by a string key.
	''' </summary>
	Public Property Obra_vhist() As UAUADODB.Field
		Get
			Return _Obra_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_Obra_vhist = value
		End Set
	end property
	Public Property NumVend_vhist() As UAUADODB.Field
		Get
			Return _NumVend_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_NumVend_vhist = value
		End Set
	end property
	''' <summary>
	''' Num_vhist is a separate member from NumVend_vhist and NumNovaVend_vhist. Don't merge
	''' these three when mapping columns.
	''' </summary>
	Public Property Num_vhist() As UAUADODB.Field
		Get
			Return _Num_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_Num_vhist = value
		End Set
	end property
	Public Property UsrCad_vhist() As UAUADODB.Field
		Get
			Return _UsrCad_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_UsrCad_vhist = value
		End Set
	end property
	''' <summary>
	''' DataCad_vhist and DataCadVen_vhist are two separate members, and so are UsrCad_vhist
	''' and UsrCadVen_vhist. Each pair maps to two different columns, so don't assign one
	''' member where its partner is meant.
	''' </summary>
	Public Property DataCad_vhist() As UAUADODB.Field
		Get
			Return _DataCad_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_DataCad_vhist = value
		End Set
	end property
	Public Property TipoMnt_vhist() As UAUADODB.Field
		Get
			Return _TipoMnt_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_TipoMnt_vhist = value
		End Set
	end property
	Public Property NumNovaVend_vhist() As UAUADODB.Field
		Get
			Return _NumNovaVend_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_NumNovaVend_vhist = value
		End Set
	end property
	''' <summary>
	''' Juros_vhist, Multa_vhist and the related grace and correction members that follow
	''' are separate Fields. Setting one has no effect on the others, because nothing in
	''' this class links them.
	''' </summary>
	Public Property Juros_vhist() As UAUADODB.Field
		Get
			Return _Juros_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_Juros_vhist = value
		End Set
	end property
	Public Property Multa_vhist() As UAUADODB.Field
		Get
			Return _Multa_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_Multa_vhist = value
		End Set
	end property
	Public Property CarenciaAtraso_vhist() As UAUADODB.Field
		Get
			Return _CarenciaAtraso_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_CarenciaAtraso_vhist = value
		End Set
	end property
	Public Property RetroagirIdx_vhist() As UAUADODB.Field
		Get
			Return _RetroagirIdx_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_RetroagirIdx_vhist = value
		End Set
	end property
	''' <summary>
	''' DataBaseResiduo_vhist and GerarResiduo_vhist are held apart, and this class does not require
	''' one to be set when the other is, so any such dependency is left to the caller.
	''' </summary>
	Public Property DataBaseResiduo_vhist() As UAUADODB.Field
		Get
			Return _DataBaseResiduo_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_DataBaseResiduo_vhist = value
		End Set
	end property
	Public Property JurContrato_vhist() As UAUADODB.Field
		Get
			Return _JurContrato_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_JurContrato_vhist = value
		End Set
	end property
	Public Property GerarResiduo_vhist() As UAUADODB.Field
		Get
			Return _GerarResiduo_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_GerarResiduo_vhist = value
		End Set
	end property
	Public Property ReajusteAnual_vhist() As UAUADODB.Field
		Get
			Return _ReajusteAnual_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_ReajusteAnual_vhist = value
		End Set
	end property
	''' <summary>
	''' CorrecaoProRata_vhist and CorrecaoAtr_vhist keep whatever Fields they are given, and no
	''' combination of the two is rejected, because neither setter looks at the other slot.
	''' </summary>
	Public Property CorrecaoProRata_vhist() As UAUADODB.Field
		Get
			Return _CorrecaoProRata_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_CorrecaoProRata_vhist = value
		End Set
	end property
	Public Property CorrecaoAtr_vhist() As UAUADODB.Field
		Get
			Return _CorrecaoAtr_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_CorrecaoAtr_vhist = value
		End Set
	end property
	Public Property AniversarioContr_vhist() As UAUADODB.Field
		Get
			Return _AniversarioContr_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_AniversarioContr_vhist = value
		End Set
	end property
	''' <summary>
	''' Like the other slots, PlanoIndexador_vhist keeps only the Field given to it; no value is
	''' read from that Field here, so no type or range is checked at this point.
	''' </summary>
	Public Property PlanoIndexador_vhist() As UAUADODB.Field
		Get
			Return _PlanoIndexador_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_PlanoIndexador_vhist = value
		End Set
	end property
	Public Property CarenciaAtrasoCorrecao_vhist() As UAUADODB.Field
		Get
			Return _CarenciaAtrasoCorrecao_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_CarenciaAtrasoCorrecao_vhist = value
		End Set
	end property
	Public Property AntecipaCorrecao_vhist() As UAUADODB.Field
		Get
			Return _AntecipaCorrecao_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_AntecipaCorrecao_vhist = value
		End Set
	end property
	Public Property CobrarJurosRecPosChave_vhist() As UAUADODB.Field
		Get
			Return _CobrarJurosRecPosChave_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_CobrarJurosRecPosChave_vhist = value
		End Set
	end property
	''' <summary>
	''' DataMnt_vhist and TipoMnt_vhist are separate members with the same "Mnt" stem. Set
	''' each one on its own.
	''' </summary>
	Public Property DataMnt_vhist() As UAUADODB.Field
		Get
			Return _DataMnt_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_DataMnt_vhist = value
		End Set
	end property
	''' <summary>
	''' ObraFiscal_vhist is independent of Obra_vhist, and filling one never fills the other.
	''' </summary>
	Public Property ObraFiscal_vhist() As UAUADODB.Field
		Get
			Return _ObraFiscal_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_ObraFiscal_vhist = value
		End Set
	end property
	Public Property MultaFracionada_vhist() As UAUADODB.Field
		Get
			Return _MultaFracionada_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_MultaFracionada_vhist = value
		End Set
	end property
	Public Property AntecipaJurosLinear_vhist() As UAUADODB.Field
		Get
			Return _AntecipaJurosLinear_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_AntecipaJurosLinear_vhist = value
		End Set
	end property
	''' <summary>
	''' PeriodoMesReajuste_vhist and ReajusteAnual_vhist are not kept in step, so changing one
	''' leaves the other as it was.
	''' </summary>
	Public Property PeriodoMesReajuste_vhist() As UAUADODB.Field
		Get
			Return _PeriodoMesReajuste_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_PeriodoMesReajuste_vhist = value
		End Set
	end property
	Public Property Contrato_vhist() As UAUADODB.Field
		Get
			Return _Contrato_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_Contrato_vhist = value
		End Set
	end property
	''' <summary>
	''' Vendedor_vhist and Cliente_vhist are plain slots of the same type, so a Field meant for one
	''' can be assigned to the other without any error, and such a mapping mistake shows up only
	''' where the Field is later used.
	''' </summary>
	Public Property Vendedor_vhist() As UAUADODB.Field
		Get
			Return _Vendedor_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_Vendedor_vhist = value
		End Set
	end property
	Public Property Cliente_vhist() As UAUADODB.Field
		Get
			Return _Cliente_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_Cliente_vhist = value
		End Set
	end property
	''' <summary>
	''' ValorTot_vhist is held apart from ValDesconto_vhist and ValAcrescimo_vhist. This
	''' class derives no total from them, so any sum has to be worked out by the caller.
	''' </summary>
	Public Property ValorTot_vhist() As UAUADODB.Field
		Get
			Return _ValorTot_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_ValorTot_vhist = value
		End Set
	end property
	Public Property ValDesconto_vhist() As UAUADODB.Field
		Get
			Return _ValDesconto_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_ValDesconto_vhist = value
		End Set
	end property
	Public Property UsrCadVen_vhist() As UAUADODB.Field
		Get
			Return _UsrCadVen_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_UsrCadVen_vhist = value
		End Set
	end property
	Public Property UsrStatus_vhist() As UAUADODB.Field
		Get
			Return _UsrStatus_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_UsrStatus_vhist = value
		End Set
	end property
	Public Property IntExt_vhist() As UAUADODB.Field
		Get
			Return _IntExt_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_IntExt_vhist = value
		End Set
	end property
	''' <summary>
	''' DataVen_vhist, DataCadVen_vhist and DataCad_vhist are three distinct date slots, so a caller
	''' that copies dates between them must do it explicitly.
	''' </summary>
	Public Property DataVen_vhist() As UAUADODB.Field
		Get
			Return _DataVen_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_DataVen_vhist = value
		End Set
	end property
	''' <summary>
	''' StatusVen_vhist, StatusEscritura_vhist, StatusCobranca_vhist and UsrStatus_vhist are four
	''' independent slots, and setting one leaves the other three as they were.
	''' </summary>
	Public Property StatusVen_vhist() As UAUADODB.Field
		Get
			Return _StatusVen_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_StatusVen_vhist = value
		End Set
	end property
	Public Property ValAcrescimo_vhist() As UAUADODB.Field
		Get
			Return _ValAcrescimo_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_ValAcrescimo_vhist = value
		End Set
	end property
	Public Property Adiantamento_vhist() As UAUADODB.Field
		Get
			Return _Adiantamento_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_Adiantamento_vhist = value
		End Set
	end property
	Public Property StatusEscritura_vhist() As UAUADODB.Field
		Get
			Return _StatusEscritura_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_StatusEscritura_vhist = value
		End Set
	end property
	Public Property StatusCobranca_vhist() As UAUADODB.Field
		Get
			Return _StatusCobranca_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_StatusCobranca_vhist = value
		End Set
	end property
	Public Property ValCorretagem_vhist() As UAUADODB.Field
		Get
			Return _ValCorretagem_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_ValCorretagem_vhist = value
		End Set
	end property
	Public Property ValLiberarCorretor_vhist() As UAUADODB.Field
		Get
			Return _ValLiberarCorretor_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_ValLiberarCorretor_vhist = value
		End Set
	end property
	''' <summary>
	''' Anexos_vhist is stored like any other slot, and whatever its Field carries is neither
	''' inspected nor copied here.
	''' </summary>
	Public Property Anexos_vhist() As UAUADODB.Field
		Get
			Return _Anexos_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_Anexos_vhist = value
		End Set
	end property
	Public Property DataCessao_vhist() As UAUADODB.Field
		Get
			Return _DataCessao_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_DataCessao_vhist = value
		End Set
	end property
	''' <summary>
	''' DataCancel_vhist and DataCessao_vhist are set independently, and nothing here stops both
	''' from being assigned on the same object.
	''' </summary>
	Public Property DataCancel_vhist() As UAUADODB.Field
		Get
			Return _DataCancel_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_DataCancel_vhist = value
		End Set
	end property
	Public Property CodDvg_vhist() As UAUADODB.Field
		Get
			Return _CodDvg_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_CodDvg_vhist = value
		End Set
	end property
	Public Property NumFin_vhist() As UAUADODB.Field
		Get
			Return _NumFin_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_NumFin_vhist = value
		End Set
	end property
	Public Property CobrarTaxaBol_vhist() As UAUADODB.Field
		Get
			Return _CobrarTaxaBol_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_CobrarTaxaBol_vhist = value
		End Set
	end property
	Public Property DataCadVen_vhist() As UAUADODB.Field
		Get
			Return _DataCadVen_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_DataCadVen_vhist = value
		End Set
	end property
	Public Property AlmoxCentral_vhist() As UAUADODB.Field
		Get
			Return _AlmoxCentral_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_AlmoxCentral_vhist = value
		End Set
	end property
	''' <summary>
	''' TipoVenda_vhist is not consulted by any other member, so its content does not decide which
	''' other slots must be filled.
	''' </summary>
	Public Property TipoVenda_vhist() As UAUADODB.Field
		Get
			Return _TipoVenda_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_TipoVenda_vhist = value
		End Set
	end property
	''' <summary>
	''' DiaRepasse_vhist gets no range check here, so any limit on its value is up to the code that
	''' reads or writes the Field.
	''' </summary>
	Public Property DiaRepasse_vhist() As UAUADODB.Field
		Get
			Return _DiaRepasse_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_DiaRepasse_vhist = value
		End Set
	end property
	''' <summary>
	''' The short-term and long-term provision values and their Cap counterparts are four
	''' independent Fields. No member here keeps them consistent with one another.
	''' </summary>
	Public Property ValProvisaoCurto_vhist() As UAUADODB.Field
		Get
			Return _ValProvisaoCurto_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_ValProvisaoCurto_vhist = value
		End Set
	end property
	Public Property ValProvisaoLongo_vhist() As UAUADODB.Field
		Get
			Return _ValProvisaoLongo_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_ValProvisaoLongo_vhist = value
		End Set
	end property
	Public Property CapProvisaoCurto_vhist() As UAUADODB.Field
		Get
			Return _CapProvisaoCurto_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_CapProvisaoCurto_vhist = value
		End Set
	end property
	Public Property CapProvisaoLongo_vhist() As UAUADODB.Field
		Get
			Return _CapProvisaoLongo_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_CapProvisaoLongo_vhist = value
		End Set
	end property
	''' <summary>
	''' DataIniContrato_vhist and DataFimContrato_vhist are not compared anywhere in this
	''' class. Any rule about their order belongs to the caller.
	''' </summary>
	Public Property DataIniContrato_vhist() As UAUADODB.Field
		Get
			Return _DataIniContrato_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_DataIniContrato_vhist = value
		End Set
	end property
	Public Property DataFimContrato_vhist() As UAUADODB.Field
		Get
			Return _DataFimContrato_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			_DataFimContrato_vhist = value
		End Set
	end property
	''' <summary>
	''' TipoFianca_vhist is the last member in this part that has a property. Fields
	''' declared after it are reached only through their private names.
	''' </summary>
	Public Property TipoFianca_vhist() As UAUADODB.Field
		Get
			' As with every slot, this returns whatever was last assigned to TipoFianca_vhist,
			' even when that assignment came from another part of _VendaHist, since any code in
			' that class can reach MyFields.
			Return _TipoFianca_vhist
		End Get
		Set(ByVal value As UAUADODB.Field)
			' This is the last compiled setter in this part, so a new compiled column needs its
			' property added after this one and its field declared above the #If False line.
			_TipoFianca_vhist = value
		End Set
	end property

      End Class

End Class

#End If
