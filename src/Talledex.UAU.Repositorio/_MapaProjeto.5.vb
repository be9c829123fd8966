' Declares, for the abstract _MapaProjeto entity built on DAL.SqlClientEntity, a set of
' column-name string constants and a private holder of UADODB.Field references, with exactly one
' holder member for each constant. ColumnNames gives callers the column text as compile-time
' constants, while MyFields keeps one Field slot per column for use inside the entity. The two
' nested classes share no state and line up only by name, so adding or renaming a column means
' changing the constant and its matching MyFields member together.
Imports Talledex.UAU
Imports UADODB = UAUADODB
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _MapaProjeto
    Inherits DAL.SqlClientEntity

#Region " Class Code "

    ''' <summary>
    ''' This class provides column names for the MapaProjeto object.
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class MapaProjetoColumnNames

    End Class

    ''' <summary>
    ''' ComVisible(False) keeps these constants out of the COM type library even if the assembly is
    ''' exposed to COM, so COM clients cannot see them.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' Each constant's value repeats its identifier exactly. Callers get the string literal,
        ''' not the identifier, so a rename must change both or lookups by this name will stop
        ''' matching.
        ''' </summary>
        Public Const Num_mpprj As String = "Num_mpprj"
        Public Const Empresa_mpprj As String = "Empresa_mpprj"
        Public Const Descr_mpprj As String = "Descr_mpprj"
        Public Const DataCad_mpprj As String = "DataCad_mpprj"
        Public Const UsrCad_mpprj As String = "UsrCad_mpprj"
        Public Const Anexos_mpprj As String = "Anexos_mpprj"
        Public Const CorrigirCustoOrcado_mpprj As String = "CorrigirCustoOrcado_mpprj"
        Public Const CodIdx_mpprj As String = "CodIdx_mpprj"
        Public Const RetroagirIdx_mpprj As String = "RetroagirIdx_mpprj"
        Public Const PorcProvManutencao_mpprj As String = "PorcProvManutencao_mpprj"
        Public Const PorcBaseIRPJ_mpprj As String = "PorcBaseIRPJ_mpprj"
        Public Const PorcBaseCSLL_mpprj As String = "PorcBaseCSLL_mpprj"
        Public Const PorcAliqIRPJ_mpprj As String = "PorcAliqIRPJ_mpprj"
        Public Const PorcAliqCSLL_mpprj As String = "PorcAliqCSLL_mpprj"
        Public Const PorcAliqPIS_mpprj As String = "PorcAliqPIS_mpprj"
        Public Const PorcAliqCOFINS_mpprj As String = "PorcAliqCOFINS_mpprj"
        Public Const ValLimiteAdicIRPJ_mpprj As String = "ValLimiteAdicIRPJ_mpprj"
        Public Const PorcAliqAdicIRPJ_mpprj As String = "PorcAliqAdicIRPJ_mpprj"
        Public Const ObraFiscal_mpprj As String = "ObraFiscal_mpprj"
        Public Const CalculoAVPpeloPOC_mpprj As String = "CalculoAVPpeloPOC_mpprj"
        Public Const UsarControleFinanceiro_mpprj As String = "UsarControleFinanceiro_mpprj"
        Public Const TerrenoNaDataDeLancamento_mpprj As String = "TerrenoNaDataDeLancamento_mpprj"
        Public Const TipoProvisaoMntCustoIncorrido_mpprj As String = "TipoProvisaoMntCustoIncorrido_mpprj"
        ''' <summary>
        ''' Constants here follow the same naming pattern as the rest, a descriptive stem plus the
        ''' _mpprj suffix, so a name built by string concatenation must include that suffix.
        ''' </summary>
        Public Const ProcessoNaoProvisionadoPelaDataPgto_mpprj As String = "ProcessoNaoProvisionadoPelaDataPgto_mpprj"
        Public Const DataDeposito_mpprj As String = "DataDeposito_mpprj"
        Public Const TerrenoNoCalculoManutencao_mpprj As String = "TerrenoNoCalculoManutencao_mpprj"
        Public Const ConsiderarCapDescAcres_mpprj As String = "ConsiderarCapDescAcres_mpprj"
        Public Const ConsiderarPermutaBaseImposto_mpprj As String = "ConsiderarPermutaBaseImposto_mpprj"
        Public Const UtilizarConfigRETVenda_mpprj As String = "UtilizarConfigRETVenda_mpprj"
        Public Const NumRet_mpprj As String = "NumRet_mpprj"
        Public Const NaoConsiderarUnidadeFracaoIdealZerada_mpprj As String = "NaoConsiderarUnidadeFracaoIdealZerada_mpprj"
        Public Const AvpAteHabite_mpprj As String = "AvpAteHabite_mpprj"
        Public Const AvpTipoDesc_mpprj As String = "AvpTipoDesc_mpprj"
        Public Const ValAvpTaxaDesc_mpprj As String = "ValAvpTaxaDesc_mpprj"
        Public Const ConsiderarConfigReceitaApuracao_mpprj As String = "ConsiderarConfigReceitaApuracao_mpprj"
        Public Const TipoReconhecimentoReceita_mpprj As String = "TipoReconhecimentoReceita_mpprj"
        Public Const TipoRegraCurtoLongoPrazo_mpprj As String = "TipoRegraCurtoLongoPrazo_mpprj"
        Public Const UsaObraFiscalProcessoPgto_mpprj As String = "UsaObraFiscalProcessoPgto_mpprj"
        Public Const ManterVendaDistratada_mpprj As String = "ManterVendaDistratada_mpprj"
        Public Const ConsiderarCurvaDeObra_mpprj As String = "ConsiderarCurvaDeObra_mpprj"
        Public Const AjustarOrcamentoPOC_mpprj As String = "AjustarOrcamentoPOC_mpprj"
        Public Const DescrAjusteOrcamentoPOC_mpprj As String = "DescrAjusteOrcamentoPOC_mpprj"
        Public Const ValLimiteMajoracao_mpprj As String = "ValLimiteMajoracao_mpprj"
        ''' <summary>
        ''' This is the last of 44 constants. Each one from Num_mpprj down to this line has a
        ''' MyFields member of the same stem.
        ''' </summary>
        Public Const PorcMajoracao_mpprj As String = "PorcMajoracao_mpprj"
    End Class

#End Region

#Region "Fields"

    Partial Private Class MyFields
        ''' <summary>
        ''' The six columns from ManterVendaDistratada_mpprj to PorcMajoracao_mpprj are held as
        ''' plain private fields rather than properties. Only code inside MyFields can read or
        ''' assign them, unlike the 38 public auto-properties below.
        ''' </summary>
        Private _ManterVendaDistratada_mpprj As UADODB.Field
        Private _ConsiderarCurvaDeObra_mpprj As UADODB.Field
        Private _AjustarOrcamentoPOC_mpprj As UADODB.Field
        Private _DescrAjusteOrcamentoPOC_mpprj As UADODB.Field
        Private _ValLimiteMajoracao_mpprj As UADODB.Field
        ''' <summary>
        ''' Like the auto-properties, these fields start as Nothing, and nothing in this class
        ''' assigns them.
        ''' </summary>
        Private _PorcMajoracao_mpprj As UADODB.Field

        ''' <summary>
        ''' Each auto-property stays Nothing until some code assigns a Field to it. A caller reading
        ''' one before then, for example reading .Value on it, gets a NullReferenceException.
        ''' </summary>
        Public Property Num_mpprj As UADODB.Field
        Public Property Empresa_mpprj As UADODB.Field
        Public Property Descr_mpprj As UADODB.Field
        Public Property DataCad_mpprj As UADODB.Field
        Public Property UsrCad_mpprj As UADODB.Field
        Public Property Anexos_mpprj As UADODB.Field
        Public Property CorrigirCustoOrcado_mpprj As UADODB.Field
        Public Property CodIdx_mpprj As UADODB.Field
        Public Property RetroagirIdx_mpprj As UADODB.Field
        Public Property PorcProvManutencao_mpprj As UADODB.Field
        Public Property PorcBaseIRPJ_mpprj As UADODB.Field
        Public Property PorcBaseCSLL_mpprj As UADODB.Field
        Public Property PorcAliqIRPJ_mpprj As UADODB.Field
        Public Property PorcAliqCSLL_mpprj As UADODB.Field
        Public Property PorcAliqPIS_mpprj As UADODB.Field
        Public Property PorcAliqCOFINS_mpprj As UADODB.Field
        Public Property ValLimiteAdicIRPJ_mpprj As UADODB.Field
        Public Property PorcAliqAdicIRPJ_mpprj As UADODB.Field
        ''' <summary>
        ''' The order of these properties mirrors the order of the ColumnNames constants, which
        ''' makes a missing or extra member easy to spot when columns change.
        ''' </summary>
        Public Property ObraFiscal_mpprj As UADODB.Field
        Public Property CalculoAVPpeloPOC_mpprj As UADODB.Field
        Public Property UsarControleFinanceiro_mpprj As UADODB.Field
        Public Property TerrenoNaDataDeLancamento_mpprj As UADODB.Field
        Public Property TipoProvisaoMntCustoIncorrido_mpprj As UADODB.Field
        Public Property ProcessoNaoProvisionadoPelaDataPgto_mpprj As UADODB.Field
        Public Property DataDeposito_mpprj As UADODB.Field
        Public Property TerrenoNoCalculoManutencao_mpprj As UADODB.Field
        Public Property ConsiderarCapDescAcres_mpprj As UADODB.Field
        Public Property ConsiderarPermutaBaseImposto_mpprj As UADODB.Field
        Public Property UtilizarConfigRETVenda_mpprj As UADODB.Field
        Public Property NumRet_mpprj As UADODB.Field
        Public Property NaoConsiderarUnidadeFracaoIdealZerada_mpprj As UADODB.Field
        Public Property AvpAteHabite_mpprj As UADODB.Field
        Public Property AvpTipoDesc_mpprj As UADODB.Field
        Public Property ValAvpTaxaDesc_mpprj As UADODB.Field
        Public Property ConsiderarConfigReceitaApuracao_mpprj As UADODB.Field
        Public Property TipoReconhecimentoReceita_mpprj As UADODB.Field
        Public Property TipoRegraCurtoLongoPrazo_mpprj As UADODB.Field
        ''' <summary>
        ''' This is the 38th property and matches the constant UsaObraFiscalProcessoPgto_mpprj. The
        ''' remaining six constants map to the private fields above, so the two sets together cover
        ''' all 44 names once each.
        ''' </summary>
        Public Property UsaObraFiscalProcessoPgto_mpprj As UADODB.Field
    End Class

#End Region

End Class
