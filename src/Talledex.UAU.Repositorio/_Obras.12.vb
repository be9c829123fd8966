' Holds per-column helper state for an entity that derives from SqlClientEntity, through two
' nested classes. MyFields keeps one data-access Field reference per column behind plain get/set
' properties, so code that fills it and code that later reads it work with the same references.
' WhereClause is created with a BusinessEntity and, on the first read of any column property,
' builds one TearOffWhereParameter from itself through the TearOff property. Each column property
' then asks that tear-off for its WhereParameter once and caches it, so later reads, and any
' filter values set on them, return the same object for the life of the clause. Option Strict On
' rules out implicit narrowing conversions and late binding across all these members, so every
' assignment must already be of the declared Field or WhereParameter type.
Option Strict On
Option Explicit On


Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Obras
	Inherits SqlClientEntity

	Partial Private Class MyFields

		''' <summary>
		''' One reference per column of the project table, each typed as the data-access Field
		''' wrapper. Every field starts as Nothing and holds whatever was last assigned through
		''' its property.
		''' </summary>
		Private _NumCreci_obr As UAUADODB.Field
		''' <summary>
		''' Declared without an initializer, like its siblings, so the Nothing default is the only
		''' starting state, and no separate flag records whether a column was ever assigned; a
		''' Nothing reference and a never-set column look the same to a reader.
		''' </summary>
		Private _TipoCreci_obr As UAUADODB.Field
		Private _FimAnuncio_obr As UAUADODB.Field
		Private _DiaUtil_Obr As UAUADODB.Field
		Private _EmpresaIntermediadora_Obr As UAUADODB.Field
		Private _EmpSet_obr As UAUADODB.Field
		Private _CustoDesembolso_Obr As UAUADODB.Field
		Private _DDDFone_Obr As UAUADODB.Field
		Private _DDDFoneEntr_Obr As UAUADODB.Field
		Private _DDDFax_Obr As UAUADODB.Field
		Private _DDDFaxEnt_Obr As UAUADODB.Field
		Private _BoletoDetalhado_obr As UAUADODB.Field
		Private _PorcTxAdm_Obr As UAUADODB.Field
		Private _FecharMesAutomatico_obr As UAUADODB.Field
		Private _TipoCaucaoTxAdm_Obr As UAUADODB.Field
		Private _CaucaoTxAdm_Obr As UAUADODB.Field
		Private _ImpostosTxAdm_Obr As UAUADODB.Field
		Private _NumPcbObra_obr As UAUADODB.Field
		Private _NumPcbAdm_obr As UAUADODB.Field
		Private _NumPcbAvulso_obr As UAUADODB.Field
		Private _AtInat_obr As UAUADODB.Field
		Private _TipoTxAdm_Obr As UAUADODB.Field
		Private _ApropriarCustoDtPgto_Obr As UAUADODB.Field
		Private _ProcessoPago_Obr As UAUADODB.Field
		Private _NumeroBancoBI_obr As UAUADODB.Field
		Private _ContaBi_obr As UAUADODB.Field
		Private _PorcTotPrecoUnit_Obr As UAUADODB.Field
		Private _ApontSiAplic_obr As UAUADODB.Field
		Private _ControlaEstornoPL_obr As UAUADODB.Field
		Private _FiscFolha_obr As UAUADODB.Field
		Private _ParcCustaAdm_obr As UAUADODB.Field
		Private _ConvenioBancoPg_obr As UAUADODB.Field
		Private _ControlaValorLimite_obr As UAUADODB.Field
		Private _PorcInadimp_obr As UAUADODB.Field
		Private _ControleSolicitacao_obr As UAUADODB.Field
		Private _ObraTipoDepart_Obr As UAUADODB.Field
		Private _CodGrupoContabil_obr As UAUADODB.Field
		Private _ControlaServExterno_obr As UAUADODB.Field
		Private _MaxParcelamento_obr As UAUADODB.Field
		Private _ModalidadesCartao_obr As UAUADODB.Field
		Private _FiscControleFin_obr As UAUADODB.Field
		Private _CodPesObra_obr As UAUADODB.Field
		Private _PorcTotPrecoUnitReducao_Obr As UAUADODB.Field
		''' <summary>
		''' List order has no effect on behaviour, because in the code here each field is read and
		''' written only by its own property, so adding a column means adding one field and one
		''' matching property pair.
		''' </summary>
		Private _NumPcbAvulsoPIX_obr As UAUADODB.Field

		''' <summary>
		''' The getters and setters here only pass the reference through. They do no validation,
		''' conversion or null check, so the getter returns exactly what the setter received,
		''' including Nothing.
		''' </summary>
		Public Property NumCreci_obr() As UAUADODB.Field
			Get
				' A read never creates or refreshes anything, so before the setter has run this
				' yields Nothing and any caller that dereferences the result needs the column to
				' have been assigned first.
				Return _NumCreci_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				' The previous reference is simply overwritten; nothing is released or notified
				' here, so whoever supplied the old Field still decides what happens to it.
				_NumCreci_obr = value
			End Set
		End Property

		''' <summary>
		''' Each property has its own backing field, so assigning this one leaves every other
		''' column's reference exactly as it was.
		''' </summary>
		Public Property TipoCreci_obr() As UAUADODB.Field
			Get
				Return _TipoCreci_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipoCreci_obr = value
			End Set
		End Property

		Public Property FimAnuncio_obr() As UAUADODB.Field
			Get
				Return _FimAnuncio_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_FimAnuncio_obr = value
			End Set
		End Property

		Public Property DiaUtil_Obr() As UAUADODB.Field
			Get
				Return _DiaUtil_Obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DiaUtil_Obr = value
			End Set
		End Property

		Public Property EmpresaIntermediadora_Obr() As UAUADODB.Field
			Get
				Return _EmpresaIntermediadora_Obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpresaIntermediadora_Obr = value
			End Set
		End Property

		Public Property EmpSet_obr() As UAUADODB.Field
			Get
				Return _EmpSet_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpSet_obr = value
			End Set
		End Property

		Public Property CustoDesembolso_Obr() As UAUADODB.Field
			Get
				Return _CustoDesembolso_Obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CustoDesembolso_Obr = value
			End Set
		End Property

		''' <summary>
		''' DDDFone_Obr and DDDFoneEntr_Obr below are independent slots; setting one never fills or
		''' clears the other, even though their names are close.
		''' </summary>
		Public Property DDDFone_Obr() As UAUADODB.Field
			Get
				Return _DDDFone_Obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DDDFone_Obr = value
			End Set
		End Property

		Public Property DDDFoneEntr_Obr() As UAUADODB.Field
			Get
				Return _DDDFoneEntr_Obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DDDFoneEntr_Obr = value
			End Set
		End Property

		Public Property DDDFax_Obr() As UAUADODB.Field
			Get
				Return _DDDFax_Obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DDDFax_Obr = value
			End Set
		End Property

		Public Property DDDFaxEnt_Obr() As UAUADODB.Field
			Get
				Return _DDDFaxEnt_Obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DDDFaxEnt_Obr = value
			End Set
		End Property

		Public Property BoletoDetalhado_obr() As UAUADODB.Field
			Get
				Return _BoletoDetalhado_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_BoletoDetalhado_obr = value
			End Set
		End Property

		Public Property PorcTxAdm_Obr() As UAUADODB.Field
			Get
				Return _PorcTxAdm_Obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PorcTxAdm_Obr = value
			End Set
		End Property

		Public Property FecharMesAutomatico_obr() As UAUADODB.Field
			Get
				Return _FecharMesAutomatico_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_FecharMesAutomatico_obr = value
			End Set
		End Property

		Public Property TipoCaucaoTxAdm_Obr() As UAUADODB.Field
			Get
				Return _TipoCaucaoTxAdm_Obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipoCaucaoTxAdm_Obr = value
			End Set
		End Property

		Public Property CaucaoTxAdm_Obr() As UAUADODB.Field
			Get
				Return _CaucaoTxAdm_Obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CaucaoTxAdm_Obr = value
			End Set
		End Property

		Public Property ImpostosTxAdm_Obr() As UAUADODB.Field
			Get
				Return _ImpostosTxAdm_Obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ImpostosTxAdm_Obr = value
			End Set
		End Property

		''' <summary>
		''' NumPcbObra_obr, NumPcbAdm_obr, NumPcbAvulso_obr and the later NumPcbAvulsoPIX_obr are
		''' four separate references, and the shared prefix does not mean shared storage.
		''' </summary>
		Public Property NumPcbObra_obr() As UAUADODB.Field
			Get
				Return _NumPcbObra_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumPcbObra_obr = value
			End Set
		End Property

		Public Property NumPcbAdm_obr() As UAUADODB.Field
			Get
				Return _NumPcbAdm_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumPcbAdm_obr = value
			End Set
		End Property

		Public Property NumPcbAvulso_obr() As UAUADODB.Field
			Get
				Return _NumPcbAvulso_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumPcbAvulso_obr = value
			End Set
		End Property

		Public Property AtInat_obr() As UAUADODB.Field
			Get
				Return _AtInat_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_AtInat_obr = value
			End Set
		End Property

		Public Property TipoTxAdm_Obr() As UAUADODB.Field
			Get
				Return _TipoTxAdm_Obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipoTxAdm_Obr = value
			End Set
		End Property

		Public Property ApropriarCustoDtPgto_Obr() As UAUADODB.Field
			Get
				Return _ApropriarCustoDtPgto_Obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ApropriarCustoDtPgto_Obr = value
			End Set
		End Property

		Public Property ProcessoPago_Obr() As UAUADODB.Field
			Get
				Return _ProcessoPago_Obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ProcessoPago_Obr = value
			End Set
		End Property

		Public Property NumeroBancoBI_obr() As UAUADODB.Field
			Get
				Return _NumeroBancoBI_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumeroBancoBI_obr = value
			End Set
		End Property

		Public Property ContaBi_obr() As UAUADODB.Field
			Get
				Return _ContaBi_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ContaBi_obr = value
			End Set
		End Property

		''' <summary>
		''' PorcTotPrecoUnit_Obr and PorcTotPrecoUnitReducao_Obr near the end are unrelated slots in
		''' this class, and nothing here links a change in one to the other.
		''' </summary>
		Public Property PorcTotPrecoUnit_Obr() As UAUADODB.Field
			Get
				Return _PorcTotPrecoUnit_Obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PorcTotPrecoUnit_Obr = value
			End Set
		End Property

		Public Property ApontSiAplic_obr() As UAUADODB.Field
			Get
				Return _ApontSiAplic_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ApontSiAplic_obr = value
			End Set
		End Property

		Public Property ControlaEstornoPL_obr() As UAUADODB.Field
			Get
				Return _ControlaEstornoPL_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ControlaEstornoPL_obr = value
			End Set
		End Property

		Public Property FiscFolha_obr() As UAUADODB.Field
			Get
				Return _FiscFolha_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_FiscFolha_obr = value
			End Set
		End Property

		Public Property ParcCustaAdm_obr() As UAUADODB.Field
			Get
				Return _ParcCustaAdm_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ParcCustaAdm_obr = value
			End Set
		End Property

		Public Property ConvenioBancoPg_obr() As UAUADODB.Field
			Get
				Return _ConvenioBancoPg_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ConvenioBancoPg_obr = value
			End Set
		End Property

		Public Property ControlaValorLimite_obr() As UAUADODB.Field
			Get
				Return _ControlaValorLimite_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ControlaValorLimite_obr = value
			End Set
		End Property

		Public Property PorcInadimp_obr() As UAUADODB.Field
			Get
				Return _PorcInadimp_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PorcInadimp_obr = value
			End Set
		End Property

		Public Property ControleSolicitacao_obr() As UAUADODB.Field
			Get
				Return _ControleSolicitacao_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ControleSolicitacao_obr = value
			End Set
		End Property

		Public Property ObraTipoDepart_Obr() As UAUADODB.Field
			Get
				Return _ObraTipoDepart_Obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObraTipoDepart_Obr = value
			End Set
		End Property

		Public Property CodGrupoContabil_obr() As UAUADODB.Field
			Get
				Return _CodGrupoContabil_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodGrupoContabil_obr = value
			End Set
		End Property

		Public Property ControlaServExterno_obr() As UAUADODB.Field
			Get
				Return _ControlaServExterno_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ControlaServExterno_obr = value
			End Set
		End Property

		Public Property MaxParcelamento_obr() As UAUADODB.Field
			Get
				Return _MaxParcelamento_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_MaxParcelamento_obr = value
			End Set
		End Property

		Public Property ModalidadesCartao_obr() As UAUADODB.Field
			Get
				Return _ModalidadesCartao_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ModalidadesCartao_obr = value
			End Set
		End Property

		Public Property FiscControleFin_obr() As UAUADODB.Field
			Get
				Return _FiscControleFin_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_FiscControleFin_obr = value
			End Set
		End Property

		Public Property CodPesObra_obr() As UAUADODB.Field
			Get
				Return _CodPesObra_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodPesObra_obr = value
			End Set
		End Property

		Public Property PorcTotPrecoUnitReducao_Obr() As UAUADODB.Field
			Get
				Return _PorcTotPrecoUnitReducao_Obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PorcTotPrecoUnitReducao_Obr = value
			End Set
		End Property

		''' <summary>
		''' Last pair in the class; a new column added after it needs both a private field in the
		''' list above and a property of this same shape, or the field cannot be reached from
		''' outside.
		''' </summary>
		Public Property NumPcbAvulsoPIX_obr() As UAUADODB.Field
			Get
				Return _NumPcbAvulsoPIX_obr
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumPcbAvulsoPIX_obr = value
			End Set
		End Property

	End Class

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class WhereClause

		''' <summary>
		''' Each parameter field stays Nothing until its property is first read. After that it
		''' holds the cached object for as long as this WhereClause lives. A Nothing field
		''' therefore means that column has not been touched through this clause.
		''' </summary>
		Private _Cod_obr_W As WhereParameter = Nothing
		''' <summary>
		''' The explicit = Nothing only restates the default for a reference field, but it is the
		''' exact state each lazy getter tests for, and a field must still be Nothing for its getter
		''' to go to the tear-off.
		''' </summary>
		Private _Fisc_obr_W As WhereParameter = Nothing
		Private _Descr_obr_W As WhereParameter = Nothing
		Private _Ender_obr_W As WhereParameter = Nothing
		Private _Setor_obr_W As WhereParameter = Nothing
		Private _Cid_obr_W As WhereParameter = Nothing
		Private _Uf_obr_W As WhereParameter = Nothing
		Private _Cep_obr_W As WhereParameter = Nothing
		Private _Dtini_obr_W As WhereParameter = Nothing
		Private _Dtfim_obr_W As WhereParameter = Nothing
		Private _Status_obr_W As WhereParameter = Nothing
		Private _Fone_obr_W As WhereParameter = Nothing
		Private _Fax_obr_W As WhereParameter = Nothing
		Private _CodGrupo_obr_W As WhereParameter = Nothing
		Private _TipoObra_obr_W As WhereParameter = Nothing
		Private _FiscRec_obr_W As WhereParameter = Nothing
		Private _EnderEntr_obr_W As WhereParameter = Nothing
		Private _SetorEntr_obr_W As WhereParameter = Nothing
		Private _CidEntr_obr_W As WhereParameter = Nothing
		Private _UfEntr_obr_W As WhereParameter = Nothing
		Private _CepEntr_obr_W As WhereParameter = Nothing
		Private _TipoOC_obr_W As WhereParameter = Nothing
		Private _EmpPaga_obr_W As WhereParameter = Nothing
		Private _EmpFatura_obr_W As WhereParameter = Nothing
		Private _CodObrNet_obr_W As WhereParameter = Nothing
		Private _CodCentroCustoNet_obr_W As WhereParameter = Nothing
		Private _CodEnderEntregaNet_obr_W As WhereParameter = Nothing
		Private _CodRegiaoNet_obr_W As WhereParameter = Nothing
		Private _DataCad_obr_W As WhereParameter = Nothing
		Private _UsrCad_obr_W As WhereParameter = Nothing
		Private _DataAlt_obr_W As WhereParameter = Nothing
		Private _UsrAlt_obr_W As WhereParameter = Nothing
		Private _Anexos_obr_W As WhereParameter = Nothing
		Private _CarenciaAtraso_obr_W As WhereParameter = Nothing
		Private _Multa_obr_W As WhereParameter = Nothing
		Private _Juros_obr_W As WhereParameter = Nothing
		Private _JurosContrato_obr_W As WhereParameter = Nothing
		Private _CorrecaoAtr_obr_W As WhereParameter = Nothing
		Private _TipoUtilFis_Obr_W As WhereParameter = Nothing
		Private _TipoUtilFin_Obr_W As WhereParameter = Nothing
		Private _FoneEntr_obr_W As WhereParameter = Nothing
		Private _FaxEntr_obr_W As WhereParameter = Nothing
		Private _MesReplanejar_obr_W As WhereParameter = Nothing
		Private _ContaPlc_obr_W As WhereParameter = Nothing
		Private _ContaBanco_obr_W As WhereParameter = Nothing
		Private _NumeroBanco_obr_W As WhereParameter = Nothing
		Private _Carteira_obr_W As WhereParameter = Nothing
		Private _LotacaoFolha_obr_W As WhereParameter = Nothing
		Private _CEI_obr_W As WhereParameter = Nothing
		Private _NumCid_obr_W As WhereParameter = Nothing
		Private _NumCidEntr_obr_W As WhereParameter = Nothing
		Private _PorcTolEntrega_obr_W As WhereParameter = Nothing
		Private _ContaBancoPg_obr_W As WhereParameter = Nothing
		Private _NumeroBancoPg_obr_W As WhereParameter = Nothing
		Private _Empresa_obr_W As WhereParameter = Nothing
		Private _NumeroBancoAdm_obr_W As WhereParameter = Nothing
		Private _ContaBancoAdm_obr_W As WhereParameter = Nothing
		Private _CarteiraAdm_obr_W As WhereParameter = Nothing
		Private _ValidaFeriado_Obr_W As WhereParameter = Nothing
		Private _NumSet_obr_W As WhereParameter = Nothing
		Private _NumContEmpree_obr_W As WhereParameter = Nothing
		Private _NumEmpree_obr_W As WhereParameter = Nothing
		Private _ReajusteAnual_obr_W As WhereParameter = Nothing
		Private _DataLancamento_obr_W As WhereParameter = Nothing
		Private _NumCreci_obr_W As WhereParameter = Nothing
		Private _TipoCreci_obr_W As WhereParameter = Nothing
		Private _FimAnuncio_obr_W As WhereParameter = Nothing
		Private _DiaUtil_Obr_W As WhereParameter = Nothing
		Private _EmpresaIntermediadora_Obr_W As WhereParameter = Nothing
		Private _EmpSet_obr_W As WhereParameter = Nothing
		Private _CustoDesembolso_Obr_W As WhereParameter = Nothing
		Private _DDDFone_Obr_W As WhereParameter = Nothing
		Private _DDDFoneEntr_Obr_W As WhereParameter = Nothing
		Private _DDDFax_Obr_W As WhereParameter = Nothing
		Private _DDDFaxEnt_Obr_W As WhereParameter = Nothing
		Private _BoletoDetalhado_obr_W As WhereParameter = Nothing
		Private _PorcTxAdm_Obr_W As WhereParameter = Nothing
		Private _FecharMesAutomatico_obr_W As WhereParameter = Nothing
		Private _TipoCaucaoTxAdm_Obr_W As WhereParameter = Nothing
		Private _CaucaoTxAdm_Obr_W As WhereParameter = Nothing
		Private _ImpostosTxAdm_Obr_W As WhereParameter = Nothing
		Private _NumPcbObra_obr_W As WhereParameter = Nothing
		Private _NumPcbAdm_obr_W As WhereParameter = Nothing
		Private _NumPcbAvulso_obr_W As WhereParameter = Nothing
		Private _AtInat_obr_W As WhereParameter = Nothing
		Private _TipoTxAdm_Obr_W As WhereParameter = Nothing
		Private _ApropriarCustoDtPgto_Obr_W As WhereParameter = Nothing
		Private _ProcessoPago_Obr_W As WhereParameter = Nothing
		Private _NumeroBancoBI_obr_W As WhereParameter = Nothing
		Private _ContaBi_obr_W As WhereParameter = Nothing
		Private _PorcTotPrecoUnit_Obr_W As WhereParameter = Nothing
		Private _ApontSiAplic_obr_W As WhereParameter = Nothing
		Private _ControlaEstornoPL_obr_W As WhereParameter = Nothing
		Private _FiscFolha_obr_W As WhereParameter = Nothing
		Private _ParcCustaAdm_obr_W As WhereParameter = Nothing
		Private _ConvenioBancoPg_obr_W As WhereParameter = Nothing
		Private _ControlaValorLimite_obr_W As WhereParameter = Nothing
		Private _PorcInadimp_obr_W As WhereParameter = Nothing
		Private _ControleSolicitacao_obr_W As WhereParameter = Nothing
		Private _ObraTipoDepart_Obr_W As WhereParameter = Nothing
		Private _CodGrupoContabil_obr_W As WhereParameter = Nothing
		Private _ControlaServExterno_obr_W As WhereParameter = Nothing
		Private _MaxParcelamento_obr_W As WhereParameter = Nothing
		Private _ModalidadesCartao_obr_W As WhereParameter = Nothing
		Private _FiscControleFin_obr_W As WhereParameter = Nothing
		Private _CodPesObra_obr_W As WhereParameter = Nothing
		Private _PorcTotPrecoUnitReducao_Obr_W As WhereParameter = Nothing
		''' <summary>
		''' A column field left Nothing costs only its reference slot, since no WhereParameter is
		''' built for a column unless its property is read.
		''' </summary>
		Private _NumPcbAvulsoPIX_obr_W As WhereParameter = Nothing

		''' <summary>
		''' Set only by the constructor here.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Created lazily by the TearOff property below. Read it through that property, because
		''' this field is Nothing until the first access.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Only stores the entity. No tear-off or parameter object is built here, so a new
		''' WhereClause costs nothing until a column property is read.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' No null check is made, so a Nothing entity is accepted at construction time without
			' any error.
			Me._entity = entity
		End Sub

		''' <summary>
		''' Builds the tear-off on first use and keeps it for the life of this clause, so all
		''' parameter properties draw from one object. It is given Me, which ties it to this
		''' clause rather than to the entity directly.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The check and the assignment are not locked, so the one-tear-off rule holds when
				' a clause is used from one thread at a time; two simultaneous first reads would
				' each construct a tear-off and the later assignment would be the one kept.
				If _tearOff Is Nothing Then
					' Passing Me binds the tear-off to this clause instance, so a second
					' WhereClause on the same entity gets its own tear-off and its own set of
					' parameter objects.
					_tearOff = New TearOffWhereParameter(Me)
				End If

				' Later calls skip the If and return this same instance, so parameters fetched at
				' different times on one clause all come from one tear-off.
				Return _tearOff
			End Get
		End Property

#Region "WhereParameter TearOff's"

		''' <summary>
		''' Returns one cached parameter per clause. The first read asks TearOff for the Cod_obr
		''' parameter and stores it, and every later read returns that same object. A value or
		''' operator a caller sets on it is therefore still there the next time any code reads
		''' Cod_obr from this WhereClause. The other column properties below follow the same
		''' pattern.
		''' </summary>
		Public ReadOnly Property Cod_obr() As WhereParameter
			Get
				' The check is on the cached field, not on a flag. If TearOff ever handed back
				' Nothing, the field would stay Nothing and the next read would ask TearOff
				' again instead of caching the empty result.
				If _Cod_obr_W Is Nothing Then
					' Going through the TearOff property, not _tearOff, makes sure the
					' tear-off exists before it is used. A property read before any other is
					' still safe.
					_Cod_obr_W = TearOff.Cod_obr
				End If
				' Example: the first read finds _Cod_obr_W Nothing, fetches from TearOff and
				' stores the result; a second read skips the If and returns that stored object, so
				' a value set on the first result is visible through the second.
				Return _Cod_obr_W
			End Get
		End Property

		''' <summary>
		''' Reading Fisc_obr before Cod_obr also creates the tear-off, because the getter goes
		''' through TearOff, so the order in which column properties are first read does not matter.
		''' </summary>
		Public ReadOnly Property Fisc_obr() As WhereParameter
			Get
				If _Fisc_obr_W Is Nothing Then
					' The result is stored before returning, so TearOff.Fisc_obr is asked at most
					' once per clause unless it handed back Nothing.
					_Fisc_obr_W = TearOff.Fisc_obr
				End If
				Return _Fisc_obr_W
			End Get
		End Property

		''' <summary>
		''' Each column keeps its own cache field, so reading Descr_obr neither fetches nor caches
		''' any other column's parameter.
		''' </summary>
		Public ReadOnly Property Descr_obr() As WhereParameter
			Get
				If _Descr_obr_W Is Nothing Then
					_Descr_obr_W = TearOff.Descr_obr
				End If
				Return _Descr_obr_W
			End Get
		End Property

		''' <summary>
		''' Nothing in this clause clears a cache field once it is set, so to drop a filter placed
		''' on Ender_obr a caller works on the returned object itself or starts a new WhereClause.
		''' </summary>
		Public ReadOnly Property Ender_obr() As WhereParameter
			Get
				If _Ender_obr_W Is Nothing Then
					_Ender_obr_W = TearOff.Ender_obr
				End If
				Return _Ender_obr_W
			End Get
		End Property

		Public ReadOnly Property Setor_obr() As WhereParameter
			Get
				If _Setor_obr_W Is Nothing Then
					_Setor_obr_W = TearOff.Setor_obr
				End If
				Return _Setor_obr_W
			End Get
		End Property

		''' <summary>
		''' Cid_obr and Cep_obr are fetched independently; a clause may end up with one of them
		''' cached and the other still Nothing.
		''' </summary>
		Public ReadOnly Property Cid_obr() As WhereParameter
			Get
				If _Cid_obr_W Is Nothing Then
					_Cid_obr_W = TearOff.Cid_obr
				End If
				Return _Cid_obr_W
			End Get
		End Property

		''' <summary>
		''' The getter returns the cached object itself rather than a fresh parameter, so two
		''' callers holding Uf_obr from the same clause share its state and see each other's
		''' changes.
		''' </summary>
		Public ReadOnly Property Uf_obr() As WhereParameter
			Get
				If _Uf_obr_W Is Nothing Then
					_Uf_obr_W = TearOff.Uf_obr
				End If
				Return _Uf_obr_W
			End Get
		End Property

		Public ReadOnly Property Cep_obr() As WhereParameter
			Get
				If _Cep_obr_W Is Nothing Then
					_Cep_obr_W = TearOff.Cep_obr
				End If
				Return _Cep_obr_W
			End Get
		End Property

		''' <summary>
		''' Like Dtfim_obr below, this only hands out the cached parameter. Any date comparison
		''' or range is set by the caller on the returned object.
		''' </summary>
		Public ReadOnly Property Dtini_obr() As WhereParameter
			Get
				' A first read of Dtini_obr does not trigger a read of Dtfim_obr; each date column
				' is fetched only when its own property is read.
				If _Dtini_obr_W Is Nothing Then
					_Dtini_obr_W = TearOff.Dtini_obr
				End If
				Return _Dtini_obr_W
			End Get
		End Property

		Public ReadOnly Property Dtfim_obr() As WhereParameter
			Get
				If _Dtfim_obr_W Is Nothing Then
					_Dtfim_obr_W = TearOff.Dtfim_obr
				End If
				' The parameter cached here belongs to this clause only, so a range begun on one
				' WhereClause and finished on another would live in two separate parameter sets
				' drawn from two tear-offs.
				Return _Dtfim_obr_W
			End Get
		End Property

		''' <summary>
		''' Cached like the others, so filters on status set through this property persist
		''' across reads on the same clause.
		''' </summary>
		Public ReadOnly Property Status_obr() As WhereParameter
			Get
				' Only the Status_obr cache field is filled at this step; the tear-off itself is
				' created by the TearOff property if this happens to be the clause's first column
				' read.
				If _Status_obr_W Is Nothing Then
					_Status_obr_W = TearOff.Status_obr
				End If
				Return _Status_obr_W
			End Get
		End Property

		Public ReadOnly Property Fone_obr() As WhereParameter
			Get
				If _Fone_obr_W Is Nothing Then
					_Fone_obr_W = TearOff.Fone_obr
				End If
				' Every getter in this region has the same shape, test, fetch through TearOff,
				' store, return, so a new column needs a Nothing-initialised field and a getter of
				' exactly this form to keep the fetch-once behaviour.
				Return _Fone_obr_W
			End Get
		End Property

#End Region	'End of the TearOff WhereParameter's

	End Class
#End Region

End Class
