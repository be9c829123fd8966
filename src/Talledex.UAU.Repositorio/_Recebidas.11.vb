' Declares, inside the abstract _Recebidas entity derived from SqlClientEntity, a nested MyFields
' holder whose members each hold a reference to a UAUADODB.Field rather than a column value. Both
' classes are Partial, so these declarations merge with any other Partial declarations of the same
' names into one type each. No member here has logic or an initializer, so every slot stays
' Nothing until something assigns it.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Recebidas
	Inherits Talledex.UAU.DAL.SqlClientEntity
	Partial Private Class MyFields
		''' <summary>
		''' These fields are Private, so only code inside MyFields can reach them, unlike the
		''' Public properties below.
		''' </summary>
		Private _NumCtp_Rec As UAUADODB.Field
		''' <summary>
		''' Other Partial declarations of MyFields count as MyFields code too, so they can read and
		''' write these Private fields directly.
		''' </summary>
		Private _OrigemCusta_Rec As UAUADODB.Field
		''' <summary>
		''' These are plain fields, not properties, so a read or write runs no getter or setter and
		''' cannot add checks or side effects.
		''' </summary>
		Private _CobrarMulta_rec As UAUADODB.Field
		Private _CobrarJurosAtr_rec As UAUADODB.Field
		Private _CobrarTxAdm_rec As UAUADODB.Field
		Private _CobrarImposto_rec As UAUADODB.Field
		Private _CobrarCorrecao_rec As UAUADODB.Field
		Private _CobrarCPMF_rec As UAUADODB.Field
		Private _RepassarLocador_rec As UAUADODB.Field
		Private _ValDescontoCusta_rec As UAUADODB.Field
		Private _ValDescontoCustaConf_rec As UAUADODB.Field
		Private _CapDescontoCusta_rec As UAUADODB.Field
		Private _ValDescontoImposto_rec As UAUADODB.Field
		Private _ValDescontoImpostoConf_rec As UAUADODB.Field
		Private _TotParcGrupo_rec As UAUADODB.Field
		Private _DataCad_Rec As UAUADODB.Field
		Private _DtJurosComJuros_Rec As UAUADODB.Field
		Private _Obs_rec As UAUADODB.Field
		Private _DataIniPeriodoAluguel_rec As UAUADODB.Field
		Private _CapRepasse_Rec As UAUADODB.Field
		Private _NumeroBanco_rec As UAUADODB.Field
		Private _ContaBanco_rec As UAUADODB.Field
		Private _NumPcb_rec As UAUADODB.Field
		''' <summary>
		''' Like every slot here, each field holds only a reference. Setting one changes no other
		''' slot, even where names look related.
		''' </summary>
		Private _DataSegJuros_rec As UAUADODB.Field
		Private _PorcSegJuros_rec As UAUADODB.Field
		Private _CarenciaAtraso_rec As UAUADODB.Field
		Private _CarenciaAtrasoCorrecao_rec As UAUADODB.Field
		Private _CobrarJurosProRata_rec As UAUADODB.Field
		Private _TipoSeguro_rec As UAUADODB.Field
		Private _ValorPrincipalPrice_rec As UAUADODB.Field
		Private _ValorJurosPrice_rec As UAUADODB.Field
		Private _CobrarJurosProRataPrimeiroMes_rec As UAUADODB.Field
		Private _CapDescontoCondicional_rec As UAUADODB.Field
		Private _ValDescontoCondicional_rec As UAUADODB.Field
		Private _ValDescontoCondicionalConf_rec As UAUADODB.Field
		''' <summary>
		''' This is the last Private field. None of these names matches a Public property below or
		''' its hidden backing field, which keeps the class compilable.
		''' </summary>
		Private _NumMdrPreferencial_rec As UAUADODB.Field

		''' <summary>
		''' Each property holds a reference to a Field object, not a column value, and starts as
		''' Nothing until something assigns it. Reading Value through an unassigned property
		''' throws a NullReferenceException.
		''' </summary>
		Public Property Empresa_rec() As UAUADODB.Field
		''' <summary>
		''' MyFields is Private inside _Recebidas, so these Public properties are reachable only
		''' from code within _Recebidas and its nested types. Classes deriving from _Recebidas
		''' cannot name MyFields at all.
		''' </summary>
		Public Property NumVend_Rec() As UAUADODB.Field
		Public Property Obra_Rec() As UAUADODB.Field
		Public Property NumParc_Rec() As UAUADODB.Field
		Public Property ParcType_Rec() As UAUADODB.Field
		Public Property Tipo_Rec() As UAUADODB.Field
		''' <summary>
		''' Each auto-implemented property gets a hidden backing field named with a leading
		''' underscore, such as _NumParcGer_Rec. Adding a Private field with that exact name would
		''' cause a compile error.
		''' </summary>
		Public Property NumParcGer_Rec() As UAUADODB.Field
		Public Property NumReceb_Rec() As UAUADODB.Field
		Public Property Data_Rec() As UAUADODB.Field
		Public Property PorcentVl_Rec() As UAUADODB.Field
		Public Property Valor_Rec() As UAUADODB.Field
		''' <summary>
		''' Valor_Rec and ValorConf_Rec are separate Field references, so setting one leaves the
		''' other as it was. The same holds for every other pair that differs only by Conf.
		''' </summary>
		Public Property ValorConf_Rec() As UAUADODB.Field
		Public Property VlCorrecao_Rec() As UAUADODB.Field
		Public Property VlCorrecaoConf_Rec() As UAUADODB.Field
		Public Property VlMulta_Rec() As UAUADODB.Field
		Public Property VlMultaConf_Rec() As UAUADODB.Field
		Public Property VlJurosParc_Rec() As UAUADODB.Field
		Public Property VlJurosParcConf_Rec() As UAUADODB.Field
		Public Property VlJuros_Rec() As UAUADODB.Field
		Public Property VlJurosConf_Rec() As UAUADODB.Field
		Public Property VlDesconto_Rec() As UAUADODB.Field
		Public Property VlDescontoConf_Rec() As UAUADODB.Field
		''' <summary>
		''' This pair lists the Conf property first, unlike the pairs before it. Declaration order
		''' has no effect on behaviour.
		''' </summary>
		Public Property VlAcresConf_Rec() As UAUADODB.Field
		Public Property VlAcres_Rec() As UAUADODB.Field
		Public Property Status_Rec() As UAUADODB.Field
		Public Property User_Rec() As UAUADODB.Field
		Public Property UserDesc_Rec() As UAUADODB.Field
		Public Property OrigParc_Rec() As UAUADODB.Field
		Public Property DataVenci_Rec() As UAUADODB.Field
		Public Property Cliente_Rec() As UAUADODB.Field
		Public Property EParte_Rec() As UAUADODB.Field
		Public Property JurosParc_Rec() As UAUADODB.Field
		Public Property ComoParc_Rec() As UAUADODB.Field
		Public Property IdxReaj_Rec() As UAUADODB.Field
		Public Property AmortParc_Rec() As UAUADODB.Field
		Public Property BegEndParc_Rec() As UAUADODB.Field
		Public Property DtIdxParc_Rec() As UAUADODB.Field
		Public Property DtJurParc_Rec() As UAUADODB.Field
		''' <summary>
		''' The Cap properties from here down are separate references. Assigning a Cap slot leaves
		''' any Vl slot with a similar name untouched.
		''' </summary>
		Public Property Cap_Rec() As UAUADODB.Field
		Public Property TotParc_Rec() As UAUADODB.Field
		Public Property DtParc_Rec() As UAUADODB.Field
		Public Property ValorResiduo_Rec() As UAUADODB.Field
		Public Property GrupoIdx_Rec() As UAUADODB.Field
		Public Property GrupoParc_Rec() As UAUADODB.Field
		Public Property DtCalReaj_Rec() As UAUADODB.Field
		Public Property VlrDescAdiant_Rec() As UAUADODB.Field
		Public Property VlCorrecaoAtrConf_Rec() As UAUADODB.Field
		Public Property VlCorrecaoAtr_Rec() As UAUADODB.Field
		Public Property CapCorrecaoAtr_Rec() As UAUADODB.Field
		Public Property CapJuros_Rec() As UAUADODB.Field
		Public Property CapCorrecao_Rec() As UAUADODB.Field
		Public Property CapMulta_Rec() As UAUADODB.Field
		Public Property CapJurosAtr_Rec() As UAUADODB.Field
		Public Property CapAcrescimo_Rec() As UAUADODB.Field
		Public Property CapDesconto_Rec() As UAUADODB.Field
		''' <summary>
		''' Anexos_Rec has the same Field type as every other slot, so the declaration sets no limit
		''' on what its Value holds.
		''' </summary>
		Public Property Anexos_Rec() As UAUADODB.Field
		Public Property CapDescontoAntec_Rec() As UAUADODB.Field
		Public Property VlJurosParcEmb_Rec() As UAUADODB.Field
		Public Property VlJurosParcEmbConf_Rec() As UAUADODB.Field
		Public Property VlCorrecaoEmb_Rec() As UAUADODB.Field
		Public Property VlCorrecaoEmbConf_Rec() As UAUADODB.Field
		Public Property CapTaxaBol_Rec() As UAUADODB.Field
		Public Property VlTaxaBol_Rec() As UAUADODB.Field
		''' <summary>
		''' This is the last Public property. A new one follows the same pattern and also starts as
		''' Nothing until assigned.
		''' </summary>
		Public Property VlTaxaBolConf_Rec() As UAUADODB.Field
	End Class
End Class
