' Defines the column names and a per-column holder of Field objects for the abstract _Ferias
' entity, which derives from SqlClientEntity. ColumnNames gives one string constant per column,
' and each constant's value is its own identifier, so callers can name a column without typing a
' literal. MyFields is visible only inside _Ferias and keeps one Field for each of the same 68
' columns: 58 as public auto-properties and 10 as private fields. The constants and the MyFields
' members correspond name for name, so a new column has to be added to both with the same
' spelling.
Imports UAUADODB


Partial Public MustInherit Class _Ferias
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' ComVisible(False) hides ColumnNames from COM type libraries and COM callers even when the
	''' assembly itself is COM-visible. The trailing underscore carries the attribute onto the class
	''' declaration line.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class ColumnNames
	
		''' <summary>
		''' Each value repeats its constant's name exactly, so ColumnNames.Empresa_Fer yields the
		''' text "Empresa_Fer". Renaming only the constant or only the string makes the two
		''' disagree.
		''' </summary>
		Public Const Empresa_Fer As String = "Empresa_Fer"
		Public Const Obra_Fer As String = "Obra_Fer"
		Public Const DataInicio_Fer As String = "DataInicio_Fer"
		Public Const DataTermino_Fer As String = "DataTermino_Fer"
		Public Const Valor_Fer As String = "Valor_Fer"
		Public Const ValAbono_Fer As String = "ValAbono_Fer"
		Public Const ValAbonoParc_Fer As String = "ValAbonoParc_Fer"
		Public Const ValIrrf_Fer As String = "ValIrrf_Fer"
		Public Const ValInss_Fer As String = "ValInss_Fer"
		Public Const ValAdiantamento_Fer As String = "ValAdiantamento_Fer"
		Public Const ValAdiantDecTer_Fer As String = "ValAdiantDecTer_Fer"
		Public Const ValAdicional_Fer As String = "ValAdicional_Fer"
		Public Const ValSalBase_Fer As String = "ValSalBase_Fer"
		Public Const PorcIrrf_Fer As String = "PorcIrrf_Fer"
		Public Const PorcInss_Fer As String = "PorcInss_Fer"
		Public Const QtdeDias_Fer As String = "QtdeDias_Fer"
		Public Const QtdeFaltas_Fer As String = "QtdeFaltas_Fer"
		Public Const FeriasDefinit_Fer As String = "FeriasDefinit_Fer"
		Public Const ValTotalDesc_Fer As String = "ValTotalDesc_Fer"
		Public Const ValAssiduidade_Fer As String = "ValAssiduidade_Fer"
		Public Const ValFerDobro_Fer As String = "ValFerDobro_Fer"
		Public Const ValAbonoDobro_Fer As String = "ValAbonoDobro_Fer"
		Public Const ValMedias_Fer As String = "ValMedias_Fer"
		Public Const QtdeDiasCol_Fer As String = "QtdeDiasCol_Fer"
		Public Const MediaHoraExtra_Fer As String = "MediaHoraExtra_Fer"
		Public Const ValGratificacao_Fer As String = "ValGratificacao_Fer"
		Public Const ValLicencaRemun_Fer As String = "ValLicencaRemun_Fer"
		Public Const DataPgto_Fer As String = "DataPgto_Fer"
		Public Const UsrCad_Fer As String = "UsrCad_Fer"
		Public Const DataCad_Fer As String = "DataCad_Fer"
		Public Const NumFer_Fer As String = "NumFer_Fer"
		Public Const NumCapRH_Fer As String = "NumCapRH_Fer"
		Public Const DataAnoAq_Fer As String = "DataAnoAq_Fer"
		Public Const Coletiva_Fer As String = "Coletiva_Fer"
		Public Const NumProc_Fer As String = "NumProc_Fer"
		Public Const DescVerbaFixa_Fer As String = "DescVerbaFixa_Fer"
		Public Const CalcDsrHxAdicNot_Fer As String = "CalcDsrHxAdicNot_Fer"
		Public Const CalcSobPerAquisitivo_Fer As String = "CalcSobPerAquisitivo_Fer"
		Public Const EmpresaProc_Fer As String = "EmpresaProc_Fer"
		Public Const ObraProc_Fer As String = "ObraProc_Fer"
		Public Const ValTribFgtsD_Fer As String = "ValTribFgtsD_Fer"
		Public Const ValFgtsD_Fer As String = "ValFgtsD_Fer"
		Public Const LicencaRemunerada_Fer As String = "LicencaRemunerada_Fer"
		Public Const CAP_Fer As String = "CAP_Fer"
		Public Const ValTribIrrf_Fer As String = "ValTribIrrf_Fer"
		Public Const AbonoAntesDepois_Fer As String = "AbonoAntesDepois_Fer"
		Public Const QtdeDiasAbono_Fer As String = "QtdeDiasAbono_Fer"
		Public Const AvosInteiroFracionado_Fer As String = "AvosInteiroFracionado_Fer"
		Public Const FeriasConvencao_Fer As String = "FeriasConvencao_Fer"
		Public Const DataIniFerias_Fer As String = "DataIniFerias_Fer"
		Public Const DataFimFerias_Fer As String = "DataFimFerias_Fer"
		Public Const CodCargo_Fer As String = "CodCargo_Fer"
		Public Const NumFunc_Fer As String = "NumFunc_Fer"
		Public Const CodDep_Fer As String = "CodDep_Fer"
		Public Const MediasHoraExtraSeparada_Fer As String = "MediasHoraExtraSeparada_Fer"
		Public Const Observacao_Fer As String = "Observacao_Fer"
		Public Const QtdeDiasLicRemunerada_Fer As String = "QtdeDiasLicRemunerada_Fer"
		''' <summary>
		''' This constant and the next two end in lowercase "_fer" instead of "_Fer". Their values
		''' and the matching MyFields members keep that exact casing.
		''' </summary>
		Public Const QtdeDiasNConsiderados_fer As String = "QtdeDiasNConsiderados_fer"
		''' <summary>
		''' The last ten constants, from here through DataPrevistaPgto_Fer, are the columns that
		''' MyFields holds as explicit private fields rather than auto-properties.
		''' </summary>
		Public Const AbonoDasFaltas_fer As String = "AbonoDasFaltas_fer"
		Public Const DobroParcial_fer As String = "DobroParcial_fer"
		Public Const CalculoUmTerco_Fer As String = "CalculoUmTerco_Fer"
		Public Const NumFerSemUmTerco_Fer As String = "NumFerSemUmTerco_Fer"
		Public Const RemuneracaoUmTerco_Fer As String = "RemuneracaoUmTerco_Fer"
		Public Const BaseBrutaIRRF_Fer As String = "BaseBrutaIRRF_Fer"
		Public Const VlrDedIRRFPensao_Fer As String = "VlrDedIRRFPensao_Fer"
		Public Const VlrDedIRRFDependente_Fer As String = "VlrDedIRRFDependente_Fer"
		Public Const IndicaCalculoIRRF_Fer As String = "IndicaCalculoIRRF_Fer"
		Public Const DataPrevistaPgto_Fer As String = "DataPrevistaPgto_Fer"
		
	End Class

#Region "Convenience Class Wrapper"

	Partial Private Class MyFields
		
		''' <summary>
		''' These ten are plain private fields, reachable only from code inside MyFields. VB gives
		''' an auto-property named X a hidden backing field named _X, so adding an auto-property
		''' with any of these names to this class would clash with the field already declared here.
		''' </summary>
		Private _AbonoDasFaltas_fer As Field
		Private _DobroParcial_fer As Field
		Private _CalculoUmTerco_Fer As Field
		Private _NumFerSemUmTerco_Fer As Field
		Private _RemuneracaoUmTerco_Fer As Field
		Private _BaseBrutaIRRF_Fer As Field
		Private _VlrDedIRRFPensao_Fer As Field
		Private _VlrDedIRRFDependente_Fer As Field
		Private _IndicaCalculoIRRF_Fer As Field
		Private _DataPrevistaPgto_Fer As Field

		''' <summary>
		''' Each auto-property matches the ColumnNames constant of the same name and follows the
		''' same order, from Empresa_Fer through QtdeDiasNConsiderados_fer. A column added to
		''' ColumnNames needs a member here or among the private fields above to keep the
		''' one-for-one match.
		''' </summary>
		Public Property Empresa_Fer As Field
		Public Property Obra_Fer As Field
		Public Property DataInicio_Fer As Field
		Public Property DataTermino_Fer As Field
		Public Property Valor_Fer As Field
		Public Property ValAbono_Fer As Field
		Public Property ValAbonoParc_Fer As Field
		Public Property ValIrrf_Fer As Field
		Public Property ValInss_Fer As Field
		Public Property ValAdiantamento_Fer As Field
		Public Property ValAdiantDecTer_Fer As Field
		Public Property ValAdicional_Fer As Field
		Public Property ValSalBase_Fer As Field
		Public Property PorcIrrf_Fer As Field
		Public Property PorcInss_Fer As Field
		Public Property QtdeDias_Fer As Field
		Public Property QtdeFaltas_Fer As Field
		Public Property FeriasDefinit_Fer As Field
		Public Property ValTotalDesc_Fer As Field
		Public Property ValAssiduidade_Fer As Field
		Public Property ValFerDobro_Fer As Field
		Public Property ValAbonoDobro_Fer As Field
		Public Property ValMedias_Fer As Field
		Public Property QtdeDiasCol_Fer As Field
		Public Property MediaHoraExtra_Fer As Field
		Public Property ValGratificacao_Fer As Field
		Public Property ValLicencaRemun_Fer As Field
		Public Property DataPgto_Fer As Field
		Public Property UsrCad_Fer As Field
		Public Property DataCad_Fer As Field
		Public Property NumFer_Fer As Field
		Public Property NumCapRH_Fer As Field
		Public Property DataAnoAq_Fer As Field
		Public Property Coletiva_Fer As Field
		Public Property NumProc_Fer As Field
		Public Property DescVerbaFixa_Fer As Field
		Public Property CalcDsrHxAdicNot_Fer As Field
		Public Property CalcSobPerAquisitivo_Fer As Field
		Public Property EmpresaProc_Fer As Field
		Public Property ObraProc_Fer As Field
		Public Property ValTribFgtsD_Fer As Field
		Public Property ValFgtsD_Fer As Field
		Public Property LicencaRemunerada_Fer As Field
		Public Property CAP_Fer As Field
		Public Property ValTribIrrf_Fer As Field
		Public Property AbonoAntesDepois_Fer As Field
		Public Property QtdeDiasAbono_Fer As Field
		Public Property AvosInteiroFracionado_Fer As Field
		Public Property FeriasConvencao_Fer As Field
		Public Property DataIniFerias_Fer As Field
		Public Property DataFimFerias_Fer As Field
		Public Property CodCargo_Fer As Field
		Public Property NumFunc_Fer As Field
		Public Property CodDep_Fer As Field
		Public Property MediasHoraExtraSeparada_Fer As Field
		Public Property Observacao_Fer As Field
		Public Property QtdeDiasLicRemunerada_Fer As Field
		''' <summary>
		''' This last auto-property keeps the lowercase "_fer" suffix of its constant. VB
		''' identifiers ignore case, so a member that differs from it only in case would be a
		''' duplicate declaration.
		''' </summary>
		Public Property QtdeDiasNConsiderados_fer As Field
	End Class

#End Region

End Class
