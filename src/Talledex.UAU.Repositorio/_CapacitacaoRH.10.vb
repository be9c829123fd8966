' Declares the abstract base for an entity over the CapacitacaoRH table, deriving from
' SqlClientEntity and nesting a ColumnNames class of string constants whose values repeat their
' own identifiers exactly. Callers name columns through these constants instead of literal
' strings, so a renamed column needs only one value edited while every reference keeps compiling.
' Being MustInherit, the class is never instantiated directly, and being Partial, other
' declarations of the same class can add members beside these. The second nested class,
' CapacitacaoRHColumnNames, is declared here with no members.
Partial Public MustInherit Class _CapacitacaoRH

    Inherits Talledex.UAU.DAL.SqlClientEntity

    ' column names collection
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class ColumnNames


        ' property names as constants (to avoid using "magic strings")
        Public Const Num_CapRH As String = "Num_CapRH"
        ''' <summary>
        ''' Each value is the same text as its identifier, letter case included. When adding or
        ''' renaming a column, keep the two identical so that a constant never reads as one column
        ''' while naming another.
        ''' </summary>
        Public Const CodPes_CapRH As String = "CodPes_CapRH"
        Public Const DtAdimissao_CapRH As String = "DtAdimissao_CapRH"
        Public Const DtDemissao_CapRH As String = "DtDemissao_CapRH"
        Public Const MotivoDemi_CapRH As String = "MotivoDemi_CapRH"
        Public Const Curr_CapRH As String = "Curr_CapRH"
        Public Const Anexos_CapRH As String = "Anexos_CapRH"
        Public Const PorcAdiant_CapRH As String = "PorcAdiant_CapRH"
        Public Const Adiant_CapRH As String = "Adiant_CapRH"
        Public Const Empresa_CapRH As String = "Empresa_CapRH"
        Public Const Obra_CapRH As String = "Obra_CapRH"
        Public Const CodSitR_CapRH As String = "CodSitR_CapRH"
        Public Const CodCTrab_CapRH As String = "CodCTrab_CapRH"
        Public Const CodSitF_CapRH As String = "CodSitF_CapRH"
        ''' <summary>
        ''' From here on most identifiers end in "_CapRh" rather than "_CapRH". The values copy that
        ''' mixed casing, so leave each spelling exactly as it stands instead of making the suffixes
        ''' uniform.
        ''' </summary>
        Public Const CodPesSind_CapRh As String = "CodPesSind_CapRh"
        Public Const CodRes_CapRh As String = "CodRes_CapRh"
        Public Const CodVinc_CapRh As String = "CodVinc_CapRh"
        Public Const CodMov_CapRh As String = "CodMov_CapRh"
        Public Const CodCargo_CapRh As String = "CodCargo_CapRh"
        Public Const NumFunc_CapRh As String = "NumFunc_CapRh"
        Public Const MatFunc_CapRh As String = "MatFunc_CapRh"
        Public Const PisPasep_CapRh As String = "PisPasep_CapRh"
        Public Const SerieCT_CapRh As String = "SerieCT_CapRh"
        Public Const NacaoCT_CapRh As String = "NacaoCT_CapRh"
        Public Const UfCt_CapRh As String = "UfCt_CapRh"
        Public Const ContSindical_CapRh As String = "ContSindical_CapRh"
        Public Const ContSindicalMes_CapRh As String = "ContSindicalMes_CapRh"
        Public Const ContInss_CapRh As String = "ContInss_CapRh"
        Public Const OptFGTS_CapRh As String = "OptFGTS_CapRh"
        ''' <summary>
        ''' Like the other constants in this class, this is a Public Const, so its value is compiled
        ''' into any assembly that references it. Changing a value therefore takes effect elsewhere
        ''' only after those assemblies are rebuilt.
        ''' </summary>
        Public Const DataOpcFgts_CapRh As String = "DataOpcFgts_CapRh"
        Public Const DataRetFgts_CapRh As String = "DataRetFgts_CapRh"
        Public Const TipoSal_CapRh As String = "TipoSal_CapRh"
        Public Const HoraTrab_CapRh As String = "HoraTrab_CapRh"
        Public Const DataRescisao_CapRh As String = "DataRescisao_CapRh"
        Public Const AdicAdiant_CapRh As String = "AdicAdiant_CapRh"
        Public Const FeriasVenc_CapRh As String = "FeriasVenc_CapRh"
        Public Const DepIrrf_CapRh As String = "DepIrrf_CapRh"
        Public Const DepSalFam_CapRh As String = "DepSalFam_CapRh"
        Public Const HoraTrabSem_CapRh As String = "HoraTrabSem_CapRh"
        ''' <summary>
        ''' Unlike its neighbours, this ends in "_Caprh", lowercase after the C. The value matches
        ''' the identifier, so callers using the constant get this exact spelling.
        ''' </summary>
        Public Const BaseInss_Caprh As String = "BaseInss_Caprh"
        Public Const RecInss_CapRh As String = "RecInss_CapRh"
        Public Const BaseIrrf_CapRh As String = "BaseIrrf_CapRh"
        Public Const RecIrrf_CapRh As String = "RecIrrf_CapRh"
        Public Const VerbaFixa_CapRh As String = "VerbaFixa_CapRh"
        Public Const Dependente_CapRh As String = "Dependente_CapRh"
        Public Const ArredAnt_CapRh As String = "ArredAnt_CapRh"
        Public Const NumCartao_CapRh As String = "NumCartao_CapRh"
        Public Const PorcAlim_CapRh As String = "PorcAlim_CapRh"
        Public Const CartaoPonto_CapRh As String = "CartaoPonto_CapRh"
        Public Const ValFgtsAc_CapRh As String = "ValFgtsAc_CapRh"
        Public Const TxConvencao_CapRh As String = "TxConvencao_CapRh"
        Public Const ValDecTercAc_CapRh As String = "ValDecTercAc_CapRh"
        Public Const ValSaldoDev_CapRh As String = "ValSaldoDev_CapRh"
        Public Const QtdeFerias_CapRh As String = "QtdeFerias_CapRh"
        Public Const NumCracha_CapRh As String = "NumCracha_CapRh"
        Public Const DataFerias_CapRh As String = "DataFerias_CapRh"
        Public Const ValeRef_CapRh As String = "ValeRef_CapRh"
        Public Const DataRetLic_CapRh As String = "DataRetLic_CapRh"
        Public Const SegVida_CapRh As String = "SegVida_CapRh"
        Public Const ValeTransp_CapRh As String = "ValeTransp_CapRh"
        Public Const LivroReg_CapRh As String = "LivroReg_CapRh"
        Public Const FolhaReg_CapRh As String = "FolhaReg_CapRh"
        Public Const CartTrab_CapRh As String = "CartTrab_CapRh"
        Public Const DataAfastCorr_CapRh As String = "DataAfastCorr_CapRh"
        Public Const DvSerieCt_CapRh As String = "DvSerieCt_CapRh"
        Public Const NomeAbrev_CapRh As String = "NomeAbrev_CapRh"
        Public Const MatInss_CapRh As String = "MatInss_CapRh"
        Public Const Substituicao_CapRh As String = "Substituicao_CapRh"
        ''' <summary>
        ''' The "_CapRH" casing returns here for a run of constants ending at Estagiario_CapRH. The
        ''' two constants that follow switch back to "_CapRh".
        ''' </summary>
        Public Const NumHor_CapRH As String = "NumHor_CapRH"
        Public Const Foto_CapRH As String = "Foto_CapRH"
        Public Const AtInat_CapRH As String = "AtInat_CapRH"
        Public Const Funcionario_CapRH As String = "Funcionario_CapRH"
        Public Const DiasContratoExp_CapRH As String = "DiasContratoExp_CapRH"
        Public Const DiasContratoExpProrr_CapRH As String = "DiasContratoExpProrr_CapRH"
        Public Const Estagiario_CapRH As String = "Estagiario_CapRH"
        Public Const ContConfederativa_CapRh As String = "ContConfederativa_CapRh"
        Public Const ContAssociativa_CapRh As String = "ContAssociativa_CapRh"
        ''' <summary>
        ''' Back to the "_CapRh" suffix, as are TipoContrato_CapRh and CodDep_CapRh below.
        ''' </summary>
        Public Const PorcAlimFGTSRes_CapRh As String = "PorcAlimFGTSRes_CapRh"
        Public Const TipoContrato_CapRh As String = "TipoContrato_CapRh"
        Public Const CodDep_CapRh As String = "CodDep_CapRh"
        ''' <summary>
        ''' This one uses "_CapRH" again, although both constants on either side of it use "_CapRh".
        ''' </summary>
        Public Const CodMovRes_CapRH As String = "CodMovRes_CapRH"
        Public Const DataAlt_CapRh As String = "DataAlt_CapRh"
        Public Const UsrAlt_CapRh As String = "UsrAlt_CapRh"
        Public Const EmpresaProc_CapRh As String = "EmpresaProc_CapRh"
        Public Const ObraProc_CapRh As String = "ObraProc_CapRh"
        ''' <summary>
        ''' These three constants, through OcorrenciaSefip_CapRH, carry the "_CapRH" suffix. The
        ''' ones after them return to "_CapRh" until EmpAdmissao_CapRH.
        ''' </summary>
        Public Const TipoEmissao_CapRH As String = "TipoEmissao_CapRH"
        Public Const DataEmissaoCT_CapRH As String = "DataEmissaoCT_CapRH"
        Public Const OcorrenciaSefip_CapRH As String = "OcorrenciaSefip_CapRH"
        Public Const MotivoEstabilidade_CapRh As String = "MotivoEstabilidade_CapRh"
        Public Const DataTermEstab_CapRh As String = "DataTermEstab_CapRh"
        Public Const NumEndBeneficio_CapRh As String = "NumEndBeneficio_CapRh"
        Public Const MatriculaBeneficio_CapRh As String = "MatriculaBeneficio_CapRh"
        Public Const RegimeJornada_CapRh As String = "RegimeJornada_CapRh"
        Public Const NumHorTr_CapRh As String = "NumHorTr_CapRh"
        Public Const FeriasColetivas_CapRh As String = "FeriasColetivas_CapRh"
        ''' <summary>
        ''' EmpAdmissao_CapRH and ObraAdmissao_CapRH use "_CapRH". They sit apart from the similar
        ''' EmpresaProc_CapRh and ObraProc_CapRh pair above, which use "_CapRh".
        ''' </summary>
        Public Const EmpAdmissao_CapRH As String = "EmpAdmissao_CapRH"
        Public Const ObraAdmissao_CapRH As String = "ObraAdmissao_CapRH"
        Public Const BancoHora_CapRh As String = "BancoHora_CapRh"
        Public Const ContabilizaPagadora_CapRh As String = "ContabilizaPagadora_CapRh"
        ''' <summary>
        ''' This is the last constant with the CapacitacaoRH suffix. Everything after it names a
        ''' column that has no such suffix.
        ''' </summary>
        Public Const IndicaCalculoIRRF_CapRh As String = "IndicaCalculoIRRF_CapRh"
        ''' <summary>
        ''' Columns of the tables joined to CapacitacaoRH (Pessoas, Departamentos, SituacaoFunc).
        ''' </summary>
        Public Const Nome_pes As String = "Nome_pes"
        ''' <summary>
        ''' These four names carry none of the "_CapRH" suffixes, which keeps them distinct from the
        ''' table's own constants such as CodPes_CapRH. Like the others, each value equals its
        ''' identifier.
        ''' </summary>
        Public Const Cod_pes As String = "Cod_pes"
        ''' <summary>
        ''' Descr_cad follows the same rule as its neighbours: the string is used exactly as
        ''' written, lowercase suffix included.
        ''' </summary>
        Public Const Descr_cad As String = "Descr_cad"
        ''' <summary>
        ''' This is the final constant in ColumnNames. A new column belongs above the joined-table
        ''' group if it carries the CapacitacaoRH suffix, and here otherwise.
        ''' </summary>
        Public Const Descricao_SitF As String = "Descricao_SitF"

    End Class

    '''<summary>
    ''' A class for restricting CapacitacaoRH column names argument values
    '''</summary>
    Partial Public Class CapacitacaoRHColumnNames

    End Class

End Class
