' Exposes the exact column names of the _Obras entity, which derives from UAU.DAL.SqlClientEntity,
' as read-only string properties on a nested class that COM clients can create. Callers make an
' instance and read a property instead of typing the column literal. The class has no fields and
' every getter returns a fixed literal, so all instances answer alike and no call order is needed.
' Option Strict Off lets implicit narrowing conversions and late binding compile in this file,
' while Option Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On

Partial Public MustInherit Class _Obras
	Inherits UAU.DAL.SqlClientEntity
	
#Region "ColumnNames Nested Class"
	<ComClass()> _
	Partial Public Class ObrasColumnNames

		''' <summary>
		''' ComClass needs a public constructor with no parameters so COM clients can create the
		''' class. Keep this Sub New even though it only calls the base constructor.
		''' </summary>
		Public Sub New()
			' The class holds no fields, so a new instance is fully usable as soon as this
			' constructor returns, and creating many instances costs nothing beyond the objects
			' themselves.
			MyBase.New()
		End Sub

        ''' <summary>
        ''' These are instance properties rather than Shared because COM exposes only instance
        ''' members. Each property returns its column name as a literal equal to the property name,
        ''' so .NET and COM callers read the same name. The literal must match the database column
        ''' exactly. Renaming a property breaks COM callers that use the old name.
        ''' </summary>
        Public ReadOnly Property Cod_obr() As String
            Get
                ' The literal is a compile-time constant, which .NET interns, so every call to
                ' this getter returns the same string instance and allocates nothing.
                Return "Cod_obr"
            End Get
        End Property

        ''' <summary>
        ''' Four names share the Fisc prefix: this one, FiscRec_obr, FiscFolha_obr and
        ''' FiscControleFin_obr. A prefix search finds all four, so check which one a change is
        ''' meant for.
        ''' </summary>
        Public ReadOnly Property Fisc_obr() As String
            Get
                Return "Fisc_obr"
            End Get
        End Property

        Public ReadOnly Property Descr_obr() As String
            Get
                Return "Descr_obr"
            End Get
        End Property

        ''' <summary>
        ''' Ender_obr, Setor_obr, Cid_obr, Uf_obr and Cep_obr each have a partner further down with
        ''' Entr inserted before the suffix, such as EnderEntr_obr. Each pair is two distinct names,
        ''' so editing one does not change its partner.
        ''' </summary>
        Public ReadOnly Property Ender_obr() As String
            Get
                Return "Ender_obr"
            End Get
        End Property

        Public ReadOnly Property Setor_obr() As String
            Get
                Return "Setor_obr"
            End Get
        End Property

        Public ReadOnly Property Cid_obr() As String
            Get
                Return "Cid_obr"
            End Get
        End Property

        Public ReadOnly Property Uf_obr() As String
            Get
                Return "Uf_obr"
            End Get
        End Property

        Public ReadOnly Property Cep_obr() As String
            Get
                Return "Cep_obr"
            End Get
        End Property

        ''' <summary>
        ''' Dtini_obr and Dtfim_obr differ only in their middle letters, so a typo in one literal
        ''' can silently produce the other column's name rather than a name that does not exist.
        ''' </summary>
        Public ReadOnly Property Dtini_obr() As String
            Get
                Return "Dtini_obr"
            End Get
        End Property

        Public ReadOnly Property Dtfim_obr() As String
            Get
                Return "Dtfim_obr"
            End Get
        End Property

        Public ReadOnly Property Status_obr() As String
            Get
                Return "Status_obr"
            End Get
        End Property

        ''' <summary>
        ''' Fone_obr and Fax_obr keep the lowercase obr suffix. The four DDD names later in the list
        ''' that contain Fone or Fax end in _Obr instead, so build new names by copying an existing
        ''' string rather than by pattern.
        ''' </summary>
        Public ReadOnly Property Fone_obr() As String
            Get
                Return "Fone_obr"
            End Get
        End Property

        Public ReadOnly Property Fax_obr() As String
            Get
                Return "Fax_obr"
            End Get
        End Property

        ''' <summary>
        ''' CodGrupo_obr is a prefix of CodGrupoContabil_obr's name, so a whole-word rename touches
        ''' only this one, while a plain text search catches both.
        ''' </summary>
        Public ReadOnly Property CodGrupo_obr() As String
            Get
                Return "CodGrupo_obr"
            End Get
        End Property

        Public ReadOnly Property TipoObra_obr() As String
            Get
                Return "TipoObra_obr"
            End Get
        End Property

        Public ReadOnly Property FiscRec_obr() As String
            Get
                Return "FiscRec_obr"
            End Get
        End Property

        Public ReadOnly Property EnderEntr_obr() As String
            Get
                Return "EnderEntr_obr"
            End Get
        End Property

        Public ReadOnly Property SetorEntr_obr() As String
            Get
                Return "SetorEntr_obr"
            End Get
        End Property

        Public ReadOnly Property CidEntr_obr() As String
            Get
                Return "CidEntr_obr"
            End Get
        End Property

        Public ReadOnly Property UfEntr_obr() As String
            Get
                Return "UfEntr_obr"
            End Get
        End Property

        Public ReadOnly Property CepEntr_obr() As String
            Get
                Return "CepEntr_obr"
            End Get
        End Property

        ''' <summary>
        ''' The capitals in the middle of TipoOC_obr are part of the literal and must be kept
        ''' exactly as written.
        ''' </summary>
        Public ReadOnly Property TipoOC_obr() As String
            Get
                Return "TipoOC_obr"
            End Get
        End Property

        Public ReadOnly Property EmpPaga_obr() As String
            Get
                Return "EmpPaga_obr"
            End Get
        End Property

        Public ReadOnly Property EmpFatura_obr() As String
            Get
                Return "EmpFatura_obr"
            End Get
        End Property

        ''' <summary>
        ''' The four names containing Net before the suffix sit together here. Each returns its own
        ''' distinct literal even though they share that marker.
        ''' </summary>
        Public ReadOnly Property CodObrNet_obr() As String
            Get
                Return "CodObrNet_obr"
            End Get
        End Property

        Public ReadOnly Property CodCentroCustoNet_obr() As String
            Get
                Return "CodCentroCustoNet_obr"
            End Get
        End Property

        Public ReadOnly Property CodEnderEntregaNet_obr() As String
            Get
                Return "CodEnderEntregaNet_obr"
            End Get
        End Property

        Public ReadOnly Property CodRegiaoNet_obr() As String
            Get
                Return "CodRegiaoNet_obr"
            End Get
        End Property

        ''' <summary>
        ''' DataCad_obr pairs with UsrCad_obr, and DataAlt_obr with UsrAlt_obr. The Cad and Alt
        ''' letters are the only difference inside each kind, so check them when editing.
        ''' </summary>
        Public ReadOnly Property DataCad_obr() As String
            Get
                Return "DataCad_obr"
            End Get
        End Property

        Public ReadOnly Property UsrCad_obr() As String
            Get
                Return "UsrCad_obr"
            End Get
        End Property

        Public ReadOnly Property DataAlt_obr() As String
            Get
                Return "DataAlt_obr"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_obr() As String
            Get
                Return "UsrAlt_obr"
            End Get
        End Property

        Public ReadOnly Property Anexos_obr() As String
            Get
                Return "Anexos_obr"
            End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_obr() As String
            Get
                Return "CarenciaAtraso_obr"
            End Get
        End Property

        Public ReadOnly Property Multa_obr() As String
            Get
                Return "Multa_obr"
            End Get
        End Property

        ''' <summary>
        ''' Juros_obr is a prefix of JurosContrato_obr, so a prefix search on Juros finds both.
        ''' </summary>
        Public ReadOnly Property Juros_obr() As String
            Get
                Return "Juros_obr"
            End Get
        End Property

        Public ReadOnly Property JurosContrato_obr() As String
            Get
                Return "JurosContrato_obr"
            End Get
        End Property

        Public ReadOnly Property CorrecaoAtr_obr() As String
            Get
                Return "CorrecaoAtr_obr"
            End Get
        End Property

        ''' <summary>
        ''' The suffix here is "_Obr" with a capital O, while most columns use "_obr". Keep each
        ''' string's casing as it stands; the Parameters names repeat the same casing.
        ''' </summary>
        Public ReadOnly Property TipoUtilFis_Obr() As String
            Get
                Return "TipoUtilFis_Obr"
            End Get
        End Property

        ''' <summary>
        ''' This name shares the capital-O suffix with TipoUtilFis_Obr. VB identifiers are
        ''' case-insensitive, so a second property differing only by suffix case, such as
        ''' TipoUtilFin_obr, would not compile alongside this one.
        ''' </summary>
        Public ReadOnly Property TipoUtilFin_Obr() As String
            Get
                Return "TipoUtilFin_Obr"
            End Get
        End Property

        Public ReadOnly Property FoneEntr_obr() As String
            Get
                Return "FoneEntr_obr"
            End Get
        End Property

        Public ReadOnly Property FaxEntr_obr() As String
            Get
                Return "FaxEntr_obr"
            End Get
        End Property

        Public ReadOnly Property MesReplanejar_obr() As String
            Get
                Return "MesReplanejar_obr"
            End Get
        End Property

        Public ReadOnly Property ContaPlc_obr() As String
            Get
                Return "ContaPlc_obr"
            End Get
        End Property

        ''' <summary>
        ''' ContaBanco_obr and NumeroBanco_obr have variants with Pg, Adm and BI inserted:
        ''' ContaBancoPg_obr, NumeroBancoPg_obr, ContaBancoAdm_obr, NumeroBancoAdm_obr and
        ''' NumeroBancoBI_obr. ContaBi_obr leaves out the Banco part altogether.
        ''' </summary>
        Public ReadOnly Property ContaBanco_obr() As String
            Get
                Return "ContaBanco_obr"
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_obr() As String
            Get
                Return "NumeroBanco_obr"
            End Get
        End Property

        ''' <summary>
        ''' Carteira_obr has one variant, CarteiraAdm_obr, further down, which follows the same Adm
        ''' pattern as the bank account names.
        ''' </summary>
        Public ReadOnly Property Carteira_obr() As String
            Get
                Return "Carteira_obr"
            End Get
        End Property

        Public ReadOnly Property LotacaoFolha_obr() As String
            Get
                Return "LotacaoFolha_obr"
            End Get
        End Property

        ''' <summary>
        ''' CEI_obr keeps its prefix in all capitals, and the literal must keep that exact casing.
        ''' </summary>
        Public ReadOnly Property CEI_obr() As String
            Get
                Return "CEI_obr"
            End Get
        End Property

        ''' <summary>
        ''' NumCid_obr and NumCidEntr_obr mirror the Cid_obr and CidEntr_obr pair with Num in front,
        ''' giving four related names that differ only by these parts.
        ''' </summary>
        Public ReadOnly Property NumCid_obr() As String
            Get
                Return "NumCid_obr"
            End Get
        End Property

        Public ReadOnly Property NumCidEntr_obr() As String
            Get
                Return "NumCidEntr_obr"
            End Get
        End Property

        Public ReadOnly Property PorcTolEntrega_obr() As String
            Get
                Return "PorcTolEntrega_obr"
            End Get
        End Property

        Public ReadOnly Property ContaBancoPg_obr() As String
            Get
                Return "ContaBancoPg_obr"
            End Get
        End Property

        Public ReadOnly Property NumeroBancoPg_obr() As String
            Get
                Return "NumeroBancoPg_obr"
            End Get
        End Property

        ''' <summary>
        ''' Empresa_obr spells the prefix in full, as does EmpresaIntermediadora_Obr, which ends in
        ''' _Obr. EmpPaga_obr, EmpFatura_obr and EmpSet_obr use the shorter Emp prefix, so a search
        ''' on Empresa misses those three.
        ''' </summary>
        Public ReadOnly Property Empresa_obr() As String
            Get
                Return "Empresa_obr"
            End Get
        End Property

        ''' <summary>
        ''' From here to the end, this list follows the Parameters class in the same order. There is
        ''' one property per parameter, and each name is that parameter's name without the "@". Keep
        ''' the two lists in step when a column is added or renamed.
        ''' </summary>
        Public ReadOnly Property NumeroBancoAdm_obr() As String
            Get
                Return "NumeroBancoAdm_obr"
            End Get
        End Property

        Public ReadOnly Property ContaBancoAdm_obr() As String
            Get
                Return "ContaBancoAdm_obr"
            End Get
        End Property

        Public ReadOnly Property CarteiraAdm_obr() As String
            Get
                Return "CarteiraAdm_obr"
            End Get
        End Property

        ''' <summary>
        ''' ValidaFeriado_Obr ends in _Obr with a capital O, unlike its neighbours in this part of
        ''' the list.
        ''' </summary>
        Public ReadOnly Property ValidaFeriado_Obr() As String
            Get
                Return "ValidaFeriado_Obr"
            End Get
        End Property

        ''' <summary>
        ''' NumSet_obr and EmpSet_obr share the Set ending before the suffix but are separate names.
        ''' </summary>
        Public ReadOnly Property NumSet_obr() As String
            Get
                Return "NumSet_obr"
            End Get
        End Property

        Public ReadOnly Property NumContEmpree_obr() As String
            Get
                Return "NumContEmpree_obr"
            End Get
        End Property

        Public ReadOnly Property NumEmpree_obr() As String
            Get
                Return "NumEmpree_obr"
            End Get
        End Property

        Public ReadOnly Property ReajusteAnual_obr() As String
            Get
                Return "ReajusteAnual_obr"
            End Get
        End Property

        Public ReadOnly Property DataLancamento_obr() As String
            Get
                Return "DataLancamento_obr"
            End Get
        End Property

        ''' <summary>
        ''' NumCreci_obr and TipoCreci_obr share the Creci part and differ only in their leading
        ''' word.
        ''' </summary>
        Public ReadOnly Property NumCreci_obr() As String
            Get
                Return "NumCreci_obr"
            End Get
        End Property

        Public ReadOnly Property TipoCreci_obr() As String
            Get
                Return "TipoCreci_obr"
            End Get
        End Property

        Public ReadOnly Property FimAnuncio_obr() As String
            Get
                Return "FimAnuncio_obr"
            End Get
        End Property

        Public ReadOnly Property DiaUtil_Obr() As String
            Get
                Return "DiaUtil_Obr"
            End Get
        End Property

        Public ReadOnly Property EmpresaIntermediadora_Obr() As String
            Get
                Return "EmpresaIntermediadora_Obr"
            End Get
        End Property

        Public ReadOnly Property EmpSet_obr() As String
            Get
                Return "EmpSet_obr"
            End Get
        End Property

        Public ReadOnly Property CustoDesembolso_Obr() As String
            Get
                Return "CustoDesembolso_Obr"
            End Get
        End Property

        ''' <summary>
        ''' The four DDD names all end in _Obr. The Fone and Fax names they contain end in _obr, so
        ''' converting between a DDD name and its partner must change the suffix casing as well.
        ''' </summary>
        Public ReadOnly Property DDDFone_Obr() As String
            Get
                Return "DDDFone_Obr"
            End Get
        End Property

        Public ReadOnly Property DDDFoneEntr_Obr() As String
            Get
                Return "DDDFoneEntr_Obr"
            End Get
        End Property

        Public ReadOnly Property DDDFax_Obr() As String
            Get
                Return "DDDFax_Obr"
            End Get
        End Property

        ''' <summary>
        ''' This name ends in "Ent", while DDDFoneEntr_Obr and the other delivery columns end in
        ''' "Entr". The string is the column name as spelled and must not be aligned with the
        ''' others.
        ''' </summary>
        Public ReadOnly Property DDDFaxEnt_Obr() As String
            Get
                Return "DDDFaxEnt_Obr"
            End Get
        End Property

        Public ReadOnly Property BoletoDetalhado_obr() As String
            Get
                Return "BoletoDetalhado_obr"
            End Get
        End Property

        ''' <summary>
        ''' Five names contain TxAdm: PorcTxAdm_Obr, TipoCaucaoTxAdm_Obr, CaucaoTxAdm_Obr,
        ''' ImpostosTxAdm_Obr and TipoTxAdm_Obr. All of them use the capital-O suffix.
        ''' </summary>
        Public ReadOnly Property PorcTxAdm_Obr() As String
            Get
                Return "PorcTxAdm_Obr"
            End Get
        End Property

        Public ReadOnly Property FecharMesAutomatico_obr() As String
            Get
                Return "FecharMesAutomatico_obr"
            End Get
        End Property

        Public ReadOnly Property TipoCaucaoTxAdm_Obr() As String
            Get
                Return "TipoCaucaoTxAdm_Obr"
            End Get
        End Property

        Public ReadOnly Property CaucaoTxAdm_Obr() As String
            Get
                Return "CaucaoTxAdm_Obr"
            End Get
        End Property

        Public ReadOnly Property ImpostosTxAdm_Obr() As String
            Get
                Return "ImpostosTxAdm_Obr"
            End Get
        End Property

        ''' <summary>
        ''' NumPcbObra_obr, NumPcbAdm_obr and NumPcbAvulso_obr share the NumPcb prefix with
        ''' NumPcbAvulsoPIX_obr at the end of the list. All four keep the lowercase obr suffix, even
        ''' where Obra also appears inside the name.
        ''' </summary>
        Public ReadOnly Property NumPcbObra_obr() As String
            Get
                Return "NumPcbObra_obr"
            End Get
        End Property

        Public ReadOnly Property NumPcbAdm_obr() As String
            Get
                Return "NumPcbAdm_obr"
            End Get
        End Property

        Public ReadOnly Property NumPcbAvulso_obr() As String
            Get
                Return "NumPcbAvulso_obr"
            End Get
        End Property

        ''' <summary>
        ''' AtInat_obr uses mixed capitals inside the name, and the literal must match them exactly.
        ''' </summary>
        Public ReadOnly Property AtInat_obr() As String
            Get
                Return "AtInat_obr"
            End Get
        End Property

        Public ReadOnly Property TipoTxAdm_Obr() As String
            Get
                Return "TipoTxAdm_Obr"
            End Get
        End Property

        Public ReadOnly Property ApropriarCustoDtPgto_Obr() As String
            Get
                Return "ApropriarCustoDtPgto_Obr"
            End Get
        End Property

        Public ReadOnly Property ProcessoPago_Obr() As String
            Get
                Return "ProcessoPago_Obr"
            End Get
        End Property

        Public ReadOnly Property NumeroBancoBI_obr() As String
            Get
                Return "NumeroBancoBI_obr"
            End Get
        End Property

        ''' <summary>
        ''' This uses "Bi" while NumeroBancoBI_obr uses "BI". Each string keeps its own casing.
        ''' </summary>
        Public ReadOnly Property ContaBi_obr() As String
            Get
                Return "ContaBi_obr"
            End Get
        End Property

        ''' <summary>
        ''' PorcTotPrecoUnit_Obr is a prefix of PorcTotPrecoUnitReducao_Obr, and both end in _Obr.
        ''' The other Porc names, PorcTolEntrega_obr and PorcInadimp_obr, end in _obr.
        ''' </summary>
        Public ReadOnly Property PorcTotPrecoUnit_Obr() As String
            Get
                Return "PorcTotPrecoUnit_Obr"
            End Get
        End Property

        Public ReadOnly Property ApontSiAplic_obr() As String
            Get
                Return "ApontSiAplic_obr"
            End Get
        End Property

        ''' <summary>
        ''' Three names start with Controla: this one, ControlaValorLimite_obr and
        ''' ControlaServExterno_obr. ControleSolicitacao_obr starts with Controle, so a search on
        ''' Controla misses it.
        ''' </summary>
        Public ReadOnly Property ControlaEstornoPL_obr() As String
            Get
                Return "ControlaEstornoPL_obr"
            End Get
        End Property

        Public ReadOnly Property FiscFolha_obr() As String
            Get
                Return "FiscFolha_obr"
            End Get
        End Property

        Public ReadOnly Property ParcCustaAdm_obr() As String
            Get
                Return "ParcCustaAdm_obr"
            End Get
        End Property

        Public ReadOnly Property ConvenioBancoPg_obr() As String
            Get
                Return "ConvenioBancoPg_obr"
            End Get
        End Property

        Public ReadOnly Property ControlaValorLimite_obr() As String
            Get
                Return "ControlaValorLimite_obr"
            End Get
        End Property

        Public ReadOnly Property PorcInadimp_obr() As String
            Get
                Return "PorcInadimp_obr"
            End Get
        End Property

        Public ReadOnly Property ControleSolicitacao_obr() As String
            Get
                Return "ControleSolicitacao_obr"
            End Get
        End Property

        ''' <summary>
        ''' ObraTipoDepart_Obr is the only name here that starts with Obra, and it ends in the
        ''' capital-O suffix.
        ''' </summary>
        Public ReadOnly Property ObraTipoDepart_Obr() As String
            Get
                Return "ObraTipoDepart_Obr"
            End Get
        End Property

        Public ReadOnly Property CodGrupoContabil_obr() As String
            Get
                Return "CodGrupoContabil_obr"
            End Get
        End Property

        Public ReadOnly Property ControlaServExterno_obr() As String
            Get
                Return "ControlaServExterno_obr"
            End Get
        End Property

        ''' <summary>
        ''' MaxParcelamento_obr is the only name with the Max prefix.
        ''' </summary>
        Public ReadOnly Property MaxParcelamento_obr() As String
            Get
                Return "MaxParcelamento_obr"
            End Get
        End Property

        Public ReadOnly Property ModalidadesCartao_obr() As String
            Get
                Return "ModalidadesCartao_obr"
            End Get
        End Property

        Public ReadOnly Property FiscControleFin_obr() As String
            Get
                Return "FiscControleFin_obr"
            End Get
        End Property

        Public ReadOnly Property CodPesObra_obr() As String
            Get
                Return "CodPesObra_obr"
            End Get
        End Property

        Public ReadOnly Property PorcTotPrecoUnitReducao_Obr() As String
            Get
                Return "PorcTotPrecoUnitReducao_Obr"
            End Get
        End Property

        ''' <summary>
        ''' NumPcbAvulsoPIX_obr ends the list. Any property added after it must still return a
        ''' literal identical to its own name, so that .NET and COM callers keep reading one
        ''' spelling.
        ''' </summary>
        Public ReadOnly Property NumPcbAvulsoPIX_obr() As String
            Get
                Return "NumPcbAvulsoPIX_obr"
            End Get
        End Property

	End Class
#End Region
End Class
