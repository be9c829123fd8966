' Holds a set of string constants grouped under the nested ColumnNames class of the abstract
' partial _Obras class, which derives from SqlClientEntity, so that other code can use a
' compile-checked identifier instead of retyping a literal. Every constant's value is spelled
' exactly like its own identifier, including whether the suffix is _obr or _Obr. The empty partial
' ObrasColumnNames class only declares a type that other partial parts of _Obras may add members
' to. Nothing here holds state or needs any call order, because every member is a Const.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Obras
    Inherits SqlClientEntity


    Partial Public Class ObrasColumnNames
    End Class

    ''' <summary>
    ''' ComVisible(False) hides this nested class from COM clients even when the assembly as a whole
    ''' is exposed to COM. .NET callers can still use it as normal.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' These are Const members, so each string is copied into every assembly that reads it at
        ''' compile time. If a value here changes, other assemblies only see the new value after
        ''' they are rebuilt.
        ''' </summary>
        Public Const Cod_obr As String = "Cod_obr"
        Public Const Fisc_obr As String = "Fisc_obr"
        Public Const Descr_obr As String = "Descr_obr"
        Public Const Ender_obr As String = "Ender_obr"
        Public Const Setor_obr As String = "Setor_obr"
        Public Const Cid_obr As String = "Cid_obr"
        Public Const Uf_obr As String = "Uf_obr"
        Public Const Cep_obr As String = "Cep_obr"
        Public Const Dtini_obr As String = "Dtini_obr"
        Public Const Dtfim_obr As String = "Dtfim_obr"
        Public Const Status_obr As String = "Status_obr"
        Public Const Fone_obr As String = "Fone_obr"
        Public Const Fax_obr As String = "Fax_obr"
        Public Const CodGrupo_obr As String = "CodGrupo_obr"
        Public Const TipoObra_obr As String = "TipoObra_obr"
        Public Const FiscRec_obr As String = "FiscRec_obr"
        Public Const EnderEntr_obr As String = "EnderEntr_obr"
        Public Const SetorEntr_obr As String = "SetorEntr_obr"
        Public Const CidEntr_obr As String = "CidEntr_obr"
        Public Const UfEntr_obr As String = "UfEntr_obr"
        Public Const CepEntr_obr As String = "CepEntr_obr"
        Public Const TipoOC_obr As String = "TipoOC_obr"
        Public Const EmpPaga_obr As String = "EmpPaga_obr"
        Public Const EmpFatura_obr As String = "EmpFatura_obr"
        Public Const CodObrNet_obr As String = "CodObrNet_obr"
        Public Const CodCentroCustoNet_obr As String = "CodCentroCustoNet_obr"
        Public Const CodEnderEntregaNet_obr As String = "CodEnderEntregaNet_obr"
        Public Const CodRegiaoNet_obr As String = "CodRegiaoNet_obr"
        ''' <summary>
        ''' Each value is a bare name with no table or schema prefix. Any qualification has to be
        ''' added by the code that uses the constant.
        ''' </summary>
        Public Const DataCad_obr As String = "DataCad_obr"
        Public Const UsrCad_obr As String = "UsrCad_obr"
        Public Const DataAlt_obr As String = "DataAlt_obr"
        Public Const UsrAlt_obr As String = "UsrAlt_obr"
        Public Const Anexos_obr As String = "Anexos_obr"
        Public Const CarenciaAtraso_obr As String = "CarenciaAtraso_obr"
        Public Const Multa_obr As String = "Multa_obr"
        Public Const Juros_obr As String = "Juros_obr"
        Public Const JurosContrato_obr As String = "JurosContrato_obr"
        Public Const CorrecaoAtr_obr As String = "CorrecaoAtr_obr"
        ''' <summary>
        ''' The suffix casing changes from member to member: _Obr here and _obr in most neighbouring
        ''' lines. The string keeps the identifier's exact casing, so a new entry should copy the
        ''' exact spelling it represents instead of following the surrounding style.
        ''' </summary>
        Public Const TipoUtilFis_Obr As String = "TipoUtilFis_Obr"
        Public Const TipoUtilFin_Obr As String = "TipoUtilFin_Obr"
        Public Const FoneEntr_obr As String = "FoneEntr_obr"
        Public Const FaxEntr_obr As String = "FaxEntr_obr"
        Public Const MesReplanejar_obr As String = "MesReplanejar_obr"
        Public Const ContaPlc_obr As String = "ContaPlc_obr"
        Public Const ContaBanco_obr As String = "ContaBanco_obr"
        Public Const NumeroBanco_obr As String = "NumeroBanco_obr"
        Public Const Carteira_obr As String = "Carteira_obr"
        Public Const LotacaoFolha_obr As String = "LotacaoFolha_obr"
        Public Const CEI_obr As String = "CEI_obr"
        Public Const NumCid_obr As String = "NumCid_obr"
        Public Const NumCidEntr_obr As String = "NumCidEntr_obr"
        Public Const PorcTolEntrega_obr As String = "PorcTolEntrega_obr"
        Public Const ContaBancoPg_obr As String = "ContaBancoPg_obr"
        Public Const NumeroBancoPg_obr As String = "NumeroBancoPg_obr"
        ''' <summary>
        ''' Visual Basic identifiers are case-insensitive. Adding a constant that differs from an
        ''' existing one only by case, such as an Empresa_Obr beside this Empresa_obr, would fail to
        ''' compile as a duplicate declaration.
        ''' </summary>
        Public Const Empresa_obr As String = "Empresa_obr"
        Public Const NumeroBancoAdm_obr As String = "NumeroBancoAdm_obr"
        Public Const ContaBancoAdm_obr As String = "ContaBancoAdm_obr"
        Public Const CarteiraAdm_obr As String = "CarteiraAdm_obr"
        Public Const ValidaFeriado_Obr As String = "ValidaFeriado_Obr"
        Public Const NumSet_obr As String = "NumSet_obr"
        Public Const NumContEmpree_obr As String = "NumContEmpree_obr"
        Public Const NumEmpree_obr As String = "NumEmpree_obr"
        Public Const ReajusteAnual_obr As String = "ReajusteAnual_obr"
        Public Const DataLancamento_obr As String = "DataLancamento_obr"
        Public Const NumCreci_obr As String = "NumCreci_obr"
        Public Const TipoCreci_obr As String = "TipoCreci_obr"
        Public Const FimAnuncio_obr As String = "FimAnuncio_obr"
        Public Const DiaUtil_Obr As String = "DiaUtil_Obr"
        Public Const EmpresaIntermediadora_Obr As String = "EmpresaIntermediadora_Obr"
        Public Const EmpSet_obr As String = "EmpSet_obr"
        Public Const CustoDesembolso_Obr As String = "CustoDesembolso_Obr"
        ''' <summary>
        ''' The DDD group covers four separate constants: DDDFone_Obr, DDDFoneEntr_Obr, DDDFax_Obr
        ''' and DDDFaxEnt_Obr. Note that the last one ends in Ent rather than the Entr used by
        ''' DDDFoneEntr_Obr and the other Entr names. Each string matches its identifier, so a
        ''' caller must use the exact spelling shown.
        ''' </summary>
        Public Const DDDFone_Obr As String = "DDDFone_Obr"
        Public Const DDDFoneEntr_Obr As String = "DDDFoneEntr_Obr"
        Public Const DDDFax_Obr As String = "DDDFax_Obr"
        Public Const DDDFaxEnt_Obr As String = "DDDFaxEnt_Obr"
        Public Const BoletoDetalhado_obr As String = "BoletoDetalhado_obr"
        Public Const PorcTxAdm_Obr As String = "PorcTxAdm_Obr"
        Public Const FecharMesAutomatico_obr As String = "FecharMesAutomatico_obr"
        Public Const TipoCaucaoTxAdm_Obr As String = "TipoCaucaoTxAdm_Obr"
        Public Const CaucaoTxAdm_Obr As String = "CaucaoTxAdm_Obr"
        Public Const ImpostosTxAdm_Obr As String = "ImpostosTxAdm_Obr"
        Public Const NumPcbObra_obr As String = "NumPcbObra_obr"
        Public Const NumPcbAdm_obr As String = "NumPcbAdm_obr"
        Public Const NumPcbAvulso_obr As String = "NumPcbAvulso_obr"
        ''' <summary>
        ''' As with the other entries, the identifier and the string are written out separately.
        ''' Renaming the identifier alone leaves the old string in place, and callers then compile
        ''' against a name that no longer matches its value.
        ''' </summary>
        Public Const AtInat_obr As String = "AtInat_obr"
        Public Const TipoTxAdm_Obr As String = "TipoTxAdm_Obr"
        Public Const ApropriarCustoDtPgto_Obr As String = "ApropriarCustoDtPgto_Obr"
        Public Const ProcessoPago_Obr As String = "ProcessoPago_Obr"
        Public Const NumeroBancoBI_obr As String = "NumeroBancoBI_obr"
        Public Const ContaBi_obr As String = "ContaBi_obr"
        Public Const PorcTotPrecoUnit_Obr As String = "PorcTotPrecoUnit_Obr"
        Public Const ApontSiAplic_obr As String = "ApontSiAplic_obr"
        Public Const ControlaEstornoPL_obr As String = "ControlaEstornoPL_obr"
        Public Const FiscFolha_obr As String = "FiscFolha_obr"
        Public Const ParcCustaAdm_obr As String = "ParcCustaAdm_obr"
        Public Const ConvenioBancoPg_obr As String = "ConvenioBancoPg_obr"
        Public Const ControlaValorLimite_obr As String = "ControlaValorLimite_obr"
        Public Const PorcInadimp_obr As String = "PorcInadimp_obr"
        Public Const ControleSolicitacao_obr As String = "ControleSolicitacao_obr"
        Public Const ObraTipoDepart_Obr As String = "ObraTipoDepart_Obr"
        Public Const CodGrupoContabil_obr As String = "CodGrupoContabil_obr"
        Public Const ControlaServExterno_obr As String = "ControlaServExterno_obr"
        Public Const MaxParcelamento_obr As String = "MaxParcelamento_obr"
        Public Const ModalidadesCartao_obr As String = "ModalidadesCartao_obr"
        Public Const FiscControleFin_obr As String = "FiscControleFin_obr"
        Public Const CodPesObra_obr As String = "CodPesObra_obr"
        Public Const PorcTotPrecoUnitReducao_Obr As String = "PorcTotPrecoUnitReducao_Obr"
        ''' <summary>
        ''' Nothing in this class depends on the order of its entries, so a new constant can go
        ''' anywhere in it. The convention to keep is that the value is exactly equal to the
        ''' identifier, as it is for each existing entry.
        ''' </summary>
        Public Const NumPcbAvulsoPIX_obr As String = "NumPcbAvulsoPIX_obr"
    End Class


End Class
