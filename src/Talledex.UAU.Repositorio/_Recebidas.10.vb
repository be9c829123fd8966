' Declares an abstract partial base class on SqlClientEntity whose only members in this file are
' nested name holders: an empty partial class RecebidasColumnNames, which other partial
' declarations of the same class can fill, and ColumnNames, a flat set of string constants. Each
' constant's value is exactly its own identifier, so callers can refer to a field through a
' compile-checked name instead of a typed literal. The class adds no fields, no methods and no
' state, so it imposes no call order.
Imports Talledex.UAU.DAL


''' <summary>
''' The generated superclass for the <see cref="Recebidas"></see> class.
'''
''' This class is generated automatically and should not be modified.
''' </summary>
Partial Public MustInherit Class _Recebidas
	Inherits SqlClientEntity

	Partial Public Class RecebidasColumnNames

	End Class

#Region "Column Names class"
    ''' <summary>
    ''' ComVisible(False) keeps ColumnNames out of COM type export, so only .NET callers see these
    ''' constants even if the assembly itself is exposed to COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
		
		''' <summary>
		''' Every value repeats its identifier with identical spelling and casing, so
		''' ColumnNames.Empresa_rec evaluates to "Empresa_rec"; keep that one-to-one rule when
		''' adding or renaming an entry.
		''' </summary>
		Public Const Empresa_rec As String = "Empresa_rec"
		''' <summary>
		''' Suffix casing is not uniform: Empresa_rec above ends in lowercase rec while this and
		''' most entries end in _Rec, and any case-sensitive match on these values needs the exact
		''' form shown.
		''' </summary>
		Public Const NumVend_Rec As String = "NumVend_Rec"
		Public Const Obra_Rec As String = "Obra_Rec"
		Public Const NumParc_Rec As String = "NumParc_Rec"
		Public Const ParcType_Rec As String = "ParcType_Rec"
		Public Const Tipo_Rec As String = "Tipo_Rec"
		Public Const NumParcGer_Rec As String = "NumParcGer_Rec"
		Public Const NumReceb_Rec As String = "NumReceb_Rec"
		''' <summary>
		''' These are Const fields, so the compiler copies each value into calling code; changing a
		''' value here only reaches another assembly after that assembly is rebuilt.
		''' </summary>
		Public Const Data_Rec As String = "Data_Rec"
		Public Const PorcentVl_Rec As String = "PorcentVl_Rec"
		Public Const Valor_Rec As String = "Valor_Rec"
		Public Const ValorConf_Rec As String = "ValorConf_Rec"
		Public Const VlCorrecao_Rec As String = "VlCorrecao_Rec"
		Public Const VlCorrecaoConf_Rec As String = "VlCorrecaoConf_Rec"
		Public Const VlMulta_Rec As String = "VlMulta_Rec"
		Public Const VlMultaConf_Rec As String = "VlMultaConf_Rec"
		Public Const VlJurosParc_Rec As String = "VlJurosParc_Rec"
		Public Const VlJurosParcConf_Rec As String = "VlJurosParcConf_Rec"
		Public Const VlJuros_Rec As String = "VlJuros_Rec"
		Public Const VlJurosConf_Rec As String = "VlJurosConf_Rec"
		Public Const VlDesconto_Rec As String = "VlDesconto_Rec"
		Public Const VlDescontoConf_Rec As String = "VlDescontoConf_Rec"
		''' <summary>
		''' The Conf variant is declared before its plain counterpart here, reversing the order used
		''' by the Valor, VlCorrecao and VlMulta pairs above; order in this class has no effect on
		''' the values.
		''' </summary>
		Public Const VlAcresConf_Rec As String = "VlAcresConf_Rec"
		Public Const VlAcres_Rec As String = "VlAcres_Rec"
		Public Const Status_Rec As String = "Status_Rec"
		Public Const User_Rec As String = "User_Rec"
		Public Const UserDesc_Rec As String = "UserDesc_Rec"
		Public Const OrigParc_Rec As String = "OrigParc_Rec"
		Public Const DataVenci_Rec As String = "DataVenci_Rec"
		Public Const Cliente_Rec As String = "Cliente_Rec"
		Public Const EParte_Rec As String = "EParte_Rec"
		Public Const JurosParc_Rec As String = "JurosParc_Rec"
		Public Const ComoParc_Rec As String = "ComoParc_Rec"
		Public Const IdxReaj_Rec As String = "IdxReaj_Rec"
		Public Const AmortParc_Rec As String = "AmortParc_Rec"
		Public Const BegEndParc_Rec As String = "BegEndParc_Rec"
		Public Const DtIdxParc_Rec As String = "DtIdxParc_Rec"
		Public Const DtJurParc_Rec As String = "DtJurParc_Rec"
		Public Const Cap_Rec As String = "Cap_Rec"
		Public Const TotParc_Rec As String = "TotParc_Rec"
		Public Const DtParc_Rec As String = "DtParc_Rec"
		Public Const ValorResiduo_Rec As String = "ValorResiduo_Rec"
		Public Const GrupoIdx_Rec As String = "GrupoIdx_Rec"
		Public Const GrupoParc_Rec As String = "GrupoParc_Rec"
		Public Const DtCalReaj_Rec As String = "DtCalReaj_Rec"
		Public Const VlrDescAdiant_Rec As String = "VlrDescAdiant_Rec"
		Public Const VlCorrecaoAtrConf_Rec As String = "VlCorrecaoAtrConf_Rec"
		Public Const VlCorrecaoAtr_Rec As String = "VlCorrecaoAtr_Rec"
		''' <summary>
		''' The Cap-prefixed names form their own group, each value again identical to its
		''' identifier.
		''' </summary>
		Public Const CapCorrecaoAtr_Rec As String = "CapCorrecaoAtr_Rec"
		Public Const CapJuros_Rec As String = "CapJuros_Rec"
		Public Const CapCorrecao_Rec As String = "CapCorrecao_Rec"
		Public Const CapMulta_Rec As String = "CapMulta_Rec"
		Public Const CapJurosAtr_Rec As String = "CapJurosAtr_Rec"
		Public Const CapAcrescimo_Rec As String = "CapAcrescimo_Rec"
		Public Const CapDesconto_Rec As String = "CapDesconto_Rec"
		Public Const Anexos_Rec As String = "Anexos_Rec"
		Public Const CapDescontoAntec_Rec As String = "CapDescontoAntec_Rec"
		Public Const VlJurosParcEmb_Rec As String = "VlJurosParcEmb_Rec"
		Public Const VlJurosParcEmbConf_Rec As String = "VlJurosParcEmbConf_Rec"
		Public Const VlCorrecaoEmb_Rec As String = "VlCorrecaoEmb_Rec"
		Public Const VlCorrecaoEmbConf_Rec As String = "VlCorrecaoEmbConf_Rec"
		Public Const CapTaxaBol_Rec As String = "CapTaxaBol_Rec"
		Public Const VlTaxaBol_Rec As String = "VlTaxaBol_Rec"
		Public Const VlTaxaBolConf_Rec As String = "VlTaxaBolConf_Rec"
		Public Const NumCtp_Rec As String = "NumCtp_Rec"
		Public Const OrigemCusta_Rec As String = "OrigemCusta_Rec"
		''' <summary>
		''' This run of Cobrar and Repassar names uses the lowercase _rec suffix throughout, unlike
		''' most names before it.
		''' </summary>
		Public Const CobrarMulta_rec As String = "CobrarMulta_rec"
		Public Const CobrarJurosAtr_rec As String = "CobrarJurosAtr_rec"
		Public Const CobrarTxAdm_rec As String = "CobrarTxAdm_rec"
		Public Const CobrarImposto_rec As String = "CobrarImposto_rec"
		Public Const CobrarCorrecao_rec As String = "CobrarCorrecao_rec"
		Public Const CobrarCPMF_rec As String = "CobrarCPMF_rec"
		Public Const RepassarLocador_rec As String = "RepassarLocador_rec"
		Public Const ValDescontoCusta_rec As String = "ValDescontoCusta_rec"
		Public Const ValDescontoCustaConf_rec As String = "ValDescontoCustaConf_rec"
		Public Const CapDescontoCusta_rec As String = "CapDescontoCusta_rec"
		Public Const ValDescontoImposto_rec As String = "ValDescontoImposto_rec"
		Public Const ValDescontoImpostoConf_rec As String = "ValDescontoImpostoConf_rec"
		Public Const TotParcGrupo_rec As String = "TotParcGrupo_rec"
		''' <summary>
		''' DataCad_Rec returns to the capital _Rec suffix, while the neighbouring Obs_rec and
		''' DataIniPeriodoAluguel_rec keep lowercase, so the suffix case must be checked name by
		''' name rather than by group.
		''' </summary>
		Public Const DataCad_Rec As String = "DataCad_Rec"
		Public Const DtJurosComJuros_Rec As String = "DtJurosComJuros_Rec"
		Public Const Obs_rec As String = "Obs_rec"
		Public Const DataIniPeriodoAluguel_rec As String = "DataIniPeriodoAluguel_rec"
		Public Const CapRepasse_Rec As String = "CapRepasse_Rec"
		Public Const NumeroBanco_rec As String = "NumeroBanco_rec"
		Public Const ContaBanco_rec As String = "ContaBanco_rec"
		Public Const NumPcb_rec As String = "NumPcb_rec"
		Public Const DataSegJuros_rec As String = "DataSegJuros_rec"
		Public Const PorcSegJuros_rec As String = "PorcSegJuros_rec"
		Public Const CarenciaAtraso_rec As String = "CarenciaAtraso_rec"
		Public Const CarenciaAtrasoCorrecao_rec As String = "CarenciaAtrasoCorrecao_rec"
		Public Const CobrarJurosProRata_rec As String = "CobrarJurosProRata_rec"
		Public Const TipoSeguro_rec As String = "TipoSeguro_rec"
		Public Const ValorPrincipalPrice_rec As String = "ValorPrincipalPrice_rec"
		Public Const ValorJurosPrice_rec As String = "ValorJurosPrice_rec"
		Public Const CobrarJurosProRataPrimeiroMes_rec As String = "CobrarJurosProRataPrimeiroMes_rec"
		Public Const CapDescontoCondicional_rec As String = "CapDescontoCondicional_rec"
		Public Const ValDescontoCondicional_rec As String = "ValDescontoCondicional_rec"
		Public Const ValDescontoCondicionalConf_rec As String = "ValDescontoCondicionalConf_rec"
		''' <summary>
		''' Last constant in the class; an entry added after it follows the same one-to-one value
		''' rule and takes whichever suffix casing its name needs.
		''' </summary>
		Public Const NumMdrPreferencial_rec As String = "NumMdrPreferencial_rec"

    End Class
#End Region

End Class
