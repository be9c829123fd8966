' Declares the abstract partial entity class _VendaHist, derived from SqlClientEntity, with two
' nested classes: an empty partial VendaHistColumnNames and a ColumnNames class of string
' constants. Each constant in ColumnNames holds text identical to its own identifier. Constants
' are implicitly shared in Visual Basic, so callers read them as _VendaHist.ColumnNames.Name
' without creating an instance, even though _VendaHist itself cannot be instantiated.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient

Partial Public MustInherit Class _VendaHist
	Inherits SqlClientEntity

	#Region "ColumnNames Class"

	Partial Public Class VendaHistColumnNames
	End Class 
	
	''' <summary>
	''' ComVisible(false) leaves this class out of COM type export. Const strings are copied as
	''' literals into every assembly that references them when that assembly is compiled, so editing
	''' a value here reaches another assembly only after it is rebuilt.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class ColumnNames
		''' <summary>
		''' Each value repeats its constant's name exactly, including the _vhist suffix and the
		''' letter casing. Keep that pairing when editing, so the identifier a reader sees is the
		''' text passed at runtime.
		''' </summary>
		Public Const Empresa_vhist As String = "Empresa_vhist"
		Public Const Obra_vhist As String = "Obra_vhist"
		Public Const NumVend_vhist As String = "NumVend_vhist"
		Public Const Num_vhist As String = "Num_vhist"
		Public Const UsrCad_vhist As String = "UsrCad_vhist"
		''' <summary>
		''' DataCad_vhist and DataCadVen_vhist further down are separate constants with separate
		''' values, so choose carefully between them when referencing either.
		''' </summary>
		Public Const DataCad_vhist As String = "DataCad_vhist"
		Public Const TipoMnt_vhist As String = "TipoMnt_vhist"
		Public Const NumNovaVend_vhist As String = "NumNovaVend_vhist"
		''' <summary>
		''' Juros_vhist is a separate constant from JurContrato_vhist, JurosAnual_vhist and
		''' JuroAtrasoMensal_vhist, and each has its own distinct text.
		''' </summary>
		Public Const Juros_vhist As String = "Juros_vhist"
		Public Const Multa_vhist As String = "Multa_vhist"
		''' <summary>
		''' CarenciaAtraso_vhist and CarenciaAtrasoCorrecao_vhist differ only by a suffix, and a
		''' reference to one does not reach the other.
		''' </summary>
		Public Const CarenciaAtraso_vhist As String = "CarenciaAtraso_vhist"
		Public Const RetroagirIdx_vhist As String = "RetroagirIdx_vhist"
		Public Const DataBaseResiduo_vhist As String = "DataBaseResiduo_vhist"
		Public Const JurContrato_vhist As String = "JurContrato_vhist"
		Public Const GerarResiduo_vhist As String = "GerarResiduo_vhist"
		Public Const ReajusteAnual_vhist As String = "ReajusteAnual_vhist"
		Public Const CorrecaoProRata_vhist As String = "CorrecaoProRata_vhist"
		Public Const CorrecaoAtr_vhist As String = "CorrecaoAtr_vhist"
		Public Const AniversarioContr_vhist As String = "AniversarioContr_vhist"
		Public Const PlanoIndexador_vhist As String = "PlanoIndexador_vhist"
		Public Const CarenciaAtrasoCorrecao_vhist As String = "CarenciaAtrasoCorrecao_vhist"
		Public Const AntecipaCorrecao_vhist As String = "AntecipaCorrecao_vhist"
		Public Const CobrarJurosRecPosChave_vhist As String = "CobrarJurosRecPosChave_vhist"
		Public Const DataMnt_vhist As String = "DataMnt_vhist"
		Public Const ObraFiscal_vhist As String = "ObraFiscal_vhist"
		Public Const MultaFracionada_vhist As String = "MultaFracionada_vhist"
		Public Const AntecipaJurosLinear_vhist As String = "AntecipaJurosLinear_vhist"
		''' <summary>
		''' PeriodoMesReajuste_vhist has a parallel constant, PeriodoMesJuros_vhist, further down,
		''' and the two values are not interchangeable.
		''' </summary>
		Public Const PeriodoMesReajuste_vhist As String = "PeriodoMesReajuste_vhist"
		Public Const Contrato_vhist As String = "Contrato_vhist"
		Public Const Vendedor_vhist As String = "Vendedor_vhist"
		Public Const Cliente_vhist As String = "Cliente_vhist"
		Public Const ValorTot_vhist As String = "ValorTot_vhist"
		Public Const ValDesconto_vhist As String = "ValDesconto_vhist"
		''' <summary>
		''' UsrCadVen_vhist is distinct from UsrCad_vhist earlier in the list, in the same way the
		''' two DataCad constants are.
		''' </summary>
		Public Const UsrCadVen_vhist As String = "UsrCadVen_vhist"
		Public Const UsrStatus_vhist As String = "UsrStatus_vhist"
		Public Const IntExt_vhist As String = "IntExt_vhist"
		Public Const DataVen_vhist As String = "DataVen_vhist"
		Public Const StatusVen_vhist As String = "StatusVen_vhist"
		Public Const ValAcrescimo_vhist As String = "ValAcrescimo_vhist"
		Public Const Adiantamento_vhist As String = "Adiantamento_vhist"
		Public Const StatusEscritura_vhist As String = "StatusEscritura_vhist"
		Public Const StatusCobranca_vhist As String = "StatusCobranca_vhist"
		Public Const ValCorretagem_vhist As String = "ValCorretagem_vhist"
		Public Const ValLiberarCorretor_vhist As String = "ValLiberarCorretor_vhist"
		Public Const Anexos_vhist As String = "Anexos_vhist"
		Public Const DataCessao_vhist As String = "DataCessao_vhist"
		Public Const DataCancel_vhist As String = "DataCancel_vhist"
		Public Const CodDvg_vhist As String = "CodDvg_vhist"
		Public Const NumFin_vhist As String = "NumFin_vhist"
		Public Const CobrarTaxaBol_vhist As String = "CobrarTaxaBol_vhist"
		Public Const DataCadVen_vhist As String = "DataCadVen_vhist"
		Public Const AlmoxCentral_vhist As String = "AlmoxCentral_vhist"
		Public Const TipoVenda_vhist As String = "TipoVenda_vhist"
		Public Const DiaRepasse_vhist As String = "DiaRepasse_vhist"
		''' <summary>
		''' The four provisao constants here are joined later by Baixa and Cessao variants, for
		''' example ValProvisaoCurtoBaixa_vhist. Each variant is its own string, not a derived form
		''' of these.
		''' </summary>
		Public Const ValProvisaoCurto_vhist As String = "ValProvisaoCurto_vhist"
		Public Const ValProvisaoLongo_vhist As String = "ValProvisaoLongo_vhist"
		Public Const CapProvisaoCurto_vhist As String = "CapProvisaoCurto_vhist"
		Public Const CapProvisaoLongo_vhist As String = "CapProvisaoLongo_vhist"
		Public Const DataIniContrato_vhist As String = "DataIniContrato_vhist"
		Public Const DataFimContrato_vhist As String = "DataFimContrato_vhist"
		Public Const TipoFianca_vhist As String = "TipoFianca_vhist"
		''' <summary>
		''' Txt1Fianca_vhist, Txt2Fianca_vhist and Txt3Fianca_vhist are three independent constants
		''' rather than an indexed set. Code that handles all three must name each one.
		''' </summary>
		Public Const Txt1Fianca_vhist As String = "Txt1Fianca_vhist"
		Public Const Txt2Fianca_vhist As String = "Txt2Fianca_vhist"
		Public Const Txt3Fianca_vhist As String = "Txt3Fianca_vhist"
		Public Const DataFianca_vhist As String = "DataFianca_vhist"
		Public Const ValFianca_vhist As String = "ValFianca_vhist"
		Public Const NomeSegIncendio_vhist As String = "NomeSegIncendio_vhist"
		Public Const ApoliceSegIncendio_vhist As String = "ApoliceSegIncendio_vhist"
		Public Const ValSegIncendio_vhist As String = "ValSegIncendio_vhist"
		Public Const DataVencSegIncendio_vhist As String = "DataVencSegIncendio_vhist"
		Public Const ValDescontoImposto_vhist As String = "ValDescontoImposto_vhist"
		Public Const DataAprovacao_vhist As String = "DataAprovacao_vhist"
		Public Const UsrAprovacao_vhist As String = "UsrAprovacao_vhist"
		Public Const HistLanc_vhist As String = "HistLanc_vhist"
		Public Const HistLancRec_vhist As String = "HistLancRec_vhist"
		Public Const HistLancJurosCorrecao_vhist As String = "HistLancJurosCorrecao_vhist"
		Public Const ZerarCorrecaoNegativa_vhist As String = "ZerarCorrecaoNegativa_vhist"
		Public Const JuroAtrasoMensal_vhist As String = "JuroAtrasoMensal_vhist"
		Public Const CorrecaoCrescente_vhist As String = "CorrecaoCrescente_vhist"
		''' <summary>
		''' The uppercase run in SPEDPisCofins_vhist is part of the literal value, so any
		''' case-sensitive comparison must match it exactly.
		''' </summary>
		Public Const SPEDPisCofins_vhist As String = "SPEDPisCofins_vhist"
		Public Const CorrecaoAtrasoPerson_vhist As String = "CorrecaoAtrasoPerson_vhist"
		Public Const ContratoCEF_vhist As String = "ContratoCEF_vhist"
		Public Const Atividade_vhist As String = "Atividade_vhist"
		''' <summary>
		''' ValProvisaoCurtoBaixa_vhist through CapProvisaoLongoBaixa_vhist mirror the earlier
		''' provisao names with an added suffix, and each holds its own separate text.
		''' </summary>
		Public Const ValProvisaoCurtoBaixa_vhist As String = "ValProvisaoCurtoBaixa_vhist"
		Public Const ValProvisaoLongoBaixa_vhist As String = "ValProvisaoLongoBaixa_vhist"
		Public Const ValProvisaoCurtoCessao_vhist As String = "ValProvisaoCurtoCessao_vhist"
		Public Const ValProvisaoLongoCessao_vhist As String = "ValProvisaoLongoCessao_vhist"
		Public Const CapProvisaoCurtoBaixa_vhist As String = "CapProvisaoCurtoBaixa_vhist"
		Public Const CapProvisaoLongoBaixa_vhist As String = "CapProvisaoLongoBaixa_vhist"
		Public Const HistLancBaixaProvisao_vhist As String = "HistLancBaixaProvisao_vhist"
		Public Const Validador_vhist As String = "Validador_vhist"
		Public Const JurosAnual_vhist As String = "JurosAnual_vhist"
		Public Const PeriodoMesJuros_vhist As String = "PeriodoMesJuros_vhist"
		Public Const ValPrestServico_vhist As String = "ValPrestServico_vhist"
		Public Const AnteciparCorrecaoProxPer_vhist As String = "AnteciparCorrecaoProxPer_vhist"
		Public Const ValDescontoReneg_vhist As String = "ValDescontoReneg_vhist"
		Public Const ValAcrescimoReneg_vhist As String = "ValAcrescimoReneg_vhist"
		Public Const ValRenegociado_vhist As String = "ValRenegociado_vhist"
		Public Const PendenteValidarAlcada_vhist As String = "PendenteValidarAlcada_vhist"
		''' <summary>
		''' RET_vhist is all uppercase while NumRet_vhist uses mixed case. Under the default binary
		''' string comparison in Visual Basic, the two spellings of that fragment do not match.
		''' </summary>
		Public Const RET_vhist As String = "RET_vhist"
		Public Const NumRet_vhist As String = "NumRet_vhist"
		Public Const NumCsf_vhist As String = "NumCsf_vhist"
		Public Const UtilizarDescUltimaParc_vhist As String = "UtilizarDescUltimaParc_vhist"
		''' <summary>
		''' This is the last constant in the class. A new entry should keep the same form, a Public
		''' Const whose string value equals its identifier.
		''' </summary>
		Public Const DataAssinaturaCessao_vhist As String = "DataAssinaturaCessao_vhist"
	End Class 
	#End Region	
End Class
