' Supplies fixed column-name strings for the _PDFunc columns, in two forms nested inside the
' MustInherit SqlClientEntity subclass. HistoricoProvDescFuncColumnNames exposes them as read-only
' instance properties, so a caller needs an instance to read them. ColumnNames exposes them as
' Public Const fields, read straight off the type. No state is kept, so nothing here depends on
' call order. Every string equals the name of the member that returns it, and both forms must give
' the same text for the same name. The InteropServices import is there only for the ComVisible
' attribute on ColumnNames.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Partial Public MustInherit Class _HistoricoProvDescFunc
    Inherits SqlClientEntity

    Partial Public Class HistoricoProvDescFuncColumnNames


        ''' <summary>
        ''' Each property in this nested class follows one pattern: a getter with no backing field
        ''' that returns its own name as a literal. For example, New
        ''' _HistoricoProvDescFunc.HistoricoProvDescFuncColumnNames().PorcDSR_PDFunc gives
        ''' "PorcDSR_PDFunc", the same as ColumnNames.PorcDSR_PDFunc. A nested type can be created
        ''' without any instance of the outer MustInherit class. To add a column, add a property
        ''' here and a same-named constant in ColumnNames, with the same spelling and casing.
        ''' </summary>
        Public ReadOnly Property PorcDSR_PDFunc() As String
            Get
                ' The literal is returned exactly as written, so any change to its text or casing
                ' changes what every caller gets. There is no fallback or validation.
                Return "PorcDSR_PDFunc"
            End Get
        End Property


        Public ReadOnly Property RAIS_PDFunc() As String
            Get
                Return "RAIS_PDFunc"
            End Get
        End Property


        Public ReadOnly Property CategDirf_PDFunc() As String
            Get
                Return "CategDirf_PDFunc"
            End Get
        End Property


        Public ReadOnly Property Rescisao_PDFunc() As String
            Get
                Return "Rescisao_PDFunc"
            End Get
        End Property


        ''' <summary>
        ''' Irrf, Inss and Fgts make a trio whose stems recur in the VerbaIrrf/VerbaInss, NumProc
        ''' and CodInc families below. Their casing is not uniform: mixed case here, upper case in
        ''' NumProcINSS_PDFunc and CodIncINSS_PDFunc. Each literal must keep its own casing rather
        ''' than be normalised to one style.
        ''' </summary>
        Public ReadOnly Property Irrf_PDFunc() As String
            Get
                Return "Irrf_PDFunc"
            End Get
        End Property


        Public ReadOnly Property Inss_PDFunc() As String
            Get
                Return "Inss_PDFunc"
            End Get
        End Property


        Public ReadOnly Property Fgts_PDFunc() As String
            Get
                Return "Fgts_PDFunc"
            End Get
        End Property


        Public ReadOnly Property DecTerceiro_PDFunc() As String
            Get
                Return "DecTerceiro_PDFunc"
            End Get
        End Property


        Public ReadOnly Property Ferias_PDFunc() As String
            Get
                Return "Ferias_PDFunc"
            End Get
        End Property


        Public ReadOnly Property PensaoAl_PDFunc() As String
            Get
                Return "PensaoAl_PDFunc"
            End Get
        End Property


        Public ReadOnly Property ContSindical_PDFunc() As String
            Get
                Return "ContSindical_PDFunc"
            End Get
        End Property


        Public ReadOnly Property BaseAdtoQuinz_PDFunc() As String
            Get
                Return "BaseAdtoQuinz_PDFunc"
            End Get
        End Property


        Public ReadOnly Property AtInat_PDFunc() As String
            Get
                Return "AtInat_PDFunc"
            End Get
        End Property


        ''' <summary>
        ''' VerbaIrrf_PDFunc and the later VerbaIrrfPlr_PDFunc are two separate columns whose names
        ''' share a prefix. Code that matches column names by prefix rather than by the whole string
        ''' would confuse them.
        ''' </summary>
        Public ReadOnly Property VerbaIrrf_PDFunc() As String
            Get
                Return "VerbaIrrf_PDFunc"
            End Get
        End Property


        Public ReadOnly Property VerbaDec_PDFunc() As String
            Get
                Return "VerbaDec_PDFunc"
            End Get
        End Property


        Public ReadOnly Property VerbaInss_PDFunc() As String
            Get
                Return "VerbaInss_PDFunc"
            End Get
        End Property


        Public ReadOnly Property Fixo_PDFunc() As String
            Get
                Return "Fixo_PDFunc"
            End Get
        End Property


        Public ReadOnly Property ValorLimite_PDFunc() As String
            Get
                Return "ValorLimite_PDFunc"
            End Get
        End Property


        Public ReadOnly Property ValorExterno_PDFunc() As String
            Get
                Return "ValorExterno_PDFunc"
            End Get
        End Property


        Public ReadOnly Property Instituto_PDFunc() As String
            Get
                Return "Instituto_PDFunc"
            End Get
        End Property


        ''' <summary>
        ''' UsrCad_PDFunc and DataCad_PDFunc form one pair, and UsrAlt_PDFunc and DataAlt_PDFunc
        ''' further down form a parallel pair. Keep the four literals distinct and spelled as shown.
        ''' </summary>
        Public ReadOnly Property UsrCad_PDFunc() As String
            Get
                Return "UsrCad_PDFunc"
            End Get
        End Property


        Public ReadOnly Property DataCad_PDFunc() As String
            Get
                Return "DataCad_PDFunc"
            End Get
        End Property


        Public ReadOnly Property CodEntidade_PDFunc() As String
            Get
                Return "CodEntidade_PDFunc"
            End Get
        End Property


        ''' <summary>
        ''' Cap_PDFunc and CapEstorno_PDFunc, further down, are separate names. The shorter one is a
        ''' prefix of the longer, so only a match on the whole string tells them apart.
        ''' </summary>
        Public ReadOnly Property Cap_PDFunc() As String
            Get
                Return "Cap_PDFunc"
            End Get
        End Property


        Public ReadOnly Property UsrAlt_PDFunc() As String
            Get
                Return "UsrAlt_PDFunc"
            End Get
        End Property


        Public ReadOnly Property DataAlt_PDFunc() As String
            Get
                Return "DataAlt_PDFunc"
            End Get
        End Property


        Public ReadOnly Property Retencao_PDFunc() As String
            Get
                Return "Retencao_PDFunc"
            End Get
        End Property


        Public ReadOnly Property CodTv_PDFunc() As String
            Get
                Return "CodTv_PDFunc"
            End Get
        End Property


        Public ReadOnly Property CodPesFav_PDFunc() As String
            Get
                Return "CodPesFav_PDFunc"
            End Get
        End Property


        Public ReadOnly Property ChequeNominal_PDFunc() As String
            Get
                Return "ChequeNominal_PDFunc"
            End Get
        End Property


        Public ReadOnly Property DiasTrab_PDFunc() As String
            Get
                Return "DiasTrab_PDFunc"
            End Get
        End Property


        ''' <summary>
        ''' CodEventoRes_PDFunc, CodEventoPonto_PDFunc and the later CodEvento_PDFunc are three
        ''' distinct columns. The last is a prefix of the first two, so it should not be used as a
        ''' pattern to find them.
        ''' </summary>
        Public ReadOnly Property CodEventoRes_PDFunc() As String
            Get
                Return "CodEventoRes_PDFunc"
            End Get
        End Property


        Public ReadOnly Property CodEventoPonto_PDFunc() As String
            Get
                Return "CodEventoPonto_PDFunc"
            End Get
        End Property


        Public ReadOnly Property Anexos_PDFunc() As String
            Get
                Return "Anexos_PDFunc"
            End Get
        End Property


        Public ReadOnly Property Salario_PDFunc() As String
            Get
                Return "Salario_PDFunc"
            End Get
        End Property


        Public ReadOnly Property Natureza_PDFunc() As String
            Get
                Return "Natureza_PDFunc"
            End Get
        End Property


        ''' <summary>
        ''' Along with the CodInc properties below, these three repeat the INSS/IRRF/FGTS trio in
        ''' upper case. The getter returns them with exactly that casing.
        ''' </summary>
        Public ReadOnly Property NumProcINSS_PDFunc() As String
            Get
                Return "NumProcINSS_PDFunc"
            End Get
        End Property


        Public ReadOnly Property NumProcIRRF_PDFunc() As String
            Get
                Return "NumProcIRRF_PDFunc"
            End Get
        End Property


        Public ReadOnly Property NumProcFGTS_PDFunc() As String
            Get
                Return "NumProcFGTS_PDFunc"
            End Get
        End Property


        Public ReadOnly Property VerbaIrrfPlr_PDFunc() As String
            Get
                Return "VerbaIrrfPlr_PDFunc"
            End Get
        End Property


        Public ReadOnly Property DiasHoras_PDFunc() As String
            Get
                Return "DiasHoras_PDFunc"
            End Get
        End Property


        Public ReadOnly Property CodIncINSS_PDFunc() As String
            Get
                Return "CodIncINSS_PDFunc"
            End Get
        End Property


        Public ReadOnly Property CodIncIRRF_PDFunc() As String
            Get
                Return "CodIncIRRF_PDFunc"
            End Get
        End Property


        Public ReadOnly Property CodIncFGTS_PDFunc() As String
            Get
                Return "CodIncFGTS_PDFunc"
            End Get
        End Property


        Public ReadOnly Property ExtensaoDecisao_PDFunc() As String
            Get
                Return "ExtensaoDecisao_PDFunc"
            End Get
        End Property


        ''' <summary>
        ''' InicioValidade_PDFunc/TerminoValidade_PDFunc and the later
        ''' DataInicio_PDFunc/DataTermino_PDFunc are two independent pairs of names. Neither pair
        ''' stands in for the other.
        ''' </summary>
        Public ReadOnly Property InicioValidade_PDFunc() As String
            Get
                Return "InicioValidade_PDFunc"
            End Get
        End Property


        Public ReadOnly Property TerminoValidade_PDFunc() As String
            Get
                Return "TerminoValidade_PDFunc"
            End Get
        End Property


        ''' <summary>
        ''' These three DiasTrabDesc names and the later AlocacaoDiasTrabDesc_PDFunc share the
        ''' DiasTrabDesc stem. They differ only in suffix or prefix, so each literal must stay
        ''' whole.
        ''' </summary>
        Public ReadOnly Property DiasTrabDescFolha_PDFunc() As String
            Get
                Return "DiasTrabDescFolha_PDFunc"
            End Get
        End Property


        Public ReadOnly Property DiasTrabDescAdiant_PDFunc() As String
            Get
                Return "DiasTrabDescAdiant_PDFunc"
            End Get
        End Property


        Public ReadOnly Property DiasTrabDescRescisao_PDFunc() As String
            Get
                Return "DiasTrabDescRescisao_PDFunc"
            End Get
        End Property


        Public ReadOnly Property CapEstorno_PDFunc() As String
            Get
                Return "CapEstorno_PDFunc"
            End Get
        End Property


        Public ReadOnly Property Observacao_PDFunc() As String
            Get
                Return "Observacao_PDFunc"
            End Get
        End Property


        Public ReadOnly Property DataInicio_PDFunc() As String
            Get
                Return "DataInicio_PDFunc"
            End Get
        End Property


        Public ReadOnly Property DataTermino_PDFunc() As String
            Get
                Return "DataTermino_PDFunc"
            End Get
        End Property


        Public ReadOnly Property Acao_PDFunc() As String
            Get
                Return "Acao_PDFunc"
            End Get
        End Property


        Public ReadOnly Property CodEvento_PDFunc() As String
            Get
                Return "CodEvento_PDFunc"
            End Get
        End Property


        Public ReadOnly Property Alocacao_PDFunc() As String
            Get
                Return "Alocacao_PDFunc"
            End Get
        End Property


        Public ReadOnly Property AlocacaoDiasTrabDesc_PDFunc() As String
            Get
                Return "AlocacaoDiasTrabDesc_PDFunc"
            End Get
        End Property


        Public ReadOnly Property TipoHistorico_PDFunc() As String
            Get
                Return "TipoHistorico_PDFunc"
            End Get
        End Property


        ''' <summary>
        ''' IncImp_PDFunc is the last property and matches the last constant in ColumnNames. Both
        ''' lists end on the same name, and new names go after it in both to keep the order aligned.
        ''' </summary>
        Public ReadOnly Property IncImp_PDFunc() As String
            Get
                Return "IncImp_PDFunc"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' ComVisible(False) hides this class from COM callers while leaving it public to .NET code.
    ''' Its members are Public Const fields, which are compile-time constants. They can be read as
    ''' _HistoricoProvDescFunc.ColumnNames.X with no instance, and used in Select Case labels and
    ''' attribute arguments. A constant's value is copied into each assembly that uses it when that
    ''' assembly is compiled, so after a value changes, those assemblies must be rebuilt to see it.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' The eleven constants from Num_PDFunc through HoraExtraDSR_PDFunc have no same-named
        ''' property in the HistoricoProvDescFuncColumnNames body above. Only these constants
        ''' provide those names here.
        ''' </summary>
        Public Const Num_PDFunc As String = "Num_PDFunc"
        Public Const CodProvDesc_PDFunc As String = "CodProvDesc_PDFunc"
        Public Const NumCapRH_PDFunc As String = "NumCapRH_PDFunc"
        Public Const CodEmp_PDFunc As String = "CodEmp_PDFunc"
        Public Const Descricao_PDFunc As String = "Descricao_PDFunc"
        Public Const Tipo_PDFunc As String = "Tipo_PDFunc"
        Public Const TipoCalculo_PDFunc As String = "TipoCalculo_PDFunc"
        Public Const QtdeValor_PDFunc As String = "QtdeValor_PDFunc"
        Public Const Porcentual_PDFunc As String = "Porcentual_PDFunc"
        Public Const BaseCalculo_PDFunc As String = "BaseCalculo_PDFunc"
        Public Const HoraExtraDSR_PDFunc As String = "HoraExtraDSR_PDFunc"
        ''' <summary>
        ''' From PorcDSR_PDFunc onward, each constant pairs one-to-one, in the same order, with a
        ''' property in HistoricoProvDescFuncColumnNames, and holds the same string. Editing either
        ''' side alone makes the two forms give different names.
        ''' </summary>
        Public Const PorcDSR_PDFunc As String = "PorcDSR_PDFunc"
        Public Const RAIS_PDFunc As String = "RAIS_PDFunc"
        Public Const CategDirf_PDFunc As String = "CategDirf_PDFunc"
        Public Const Rescisao_PDFunc As String = "Rescisao_PDFunc"
        Public Const Irrf_PDFunc As String = "Irrf_PDFunc"
        Public Const Inss_PDFunc As String = "Inss_PDFunc"
        Public Const Fgts_PDFunc As String = "Fgts_PDFunc"
        Public Const DecTerceiro_PDFunc As String = "DecTerceiro_PDFunc"
        ''' <summary>
        ''' Ferias_PDFunc, PensaoAl_PDFunc and ContSindical_PDFunc keep the same layout as every
        ''' other constant: the value equals the field name. A maintainer can check each entry by
        ''' comparing the two sides of its declaration.
        ''' </summary>
        Public Const Ferias_PDFunc As String = "Ferias_PDFunc"
        Public Const PensaoAl_PDFunc As String = "PensaoAl_PDFunc"
        Public Const ContSindical_PDFunc As String = "ContSindical_PDFunc"
        Public Const BaseAdtoQuinz_PDFunc As String = "BaseAdtoQuinz_PDFunc"
        Public Const AtInat_PDFunc As String = "AtInat_PDFunc"
        Public Const VerbaIrrf_PDFunc As String = "VerbaIrrf_PDFunc"
        Public Const VerbaDec_PDFunc As String = "VerbaDec_PDFunc"
        Public Const VerbaInss_PDFunc As String = "VerbaInss_PDFunc"
        Public Const Fixo_PDFunc As String = "Fixo_PDFunc"
        Public Const ValorLimite_PDFunc As String = "ValorLimite_PDFunc"
        Public Const ValorExterno_PDFunc As String = "ValorExterno_PDFunc"
        Public Const Instituto_PDFunc As String = "Instituto_PDFunc"
        Public Const UsrCad_PDFunc As String = "UsrCad_PDFunc"
        Public Const DataCad_PDFunc As String = "DataCad_PDFunc"
        ''' <summary>
        ''' CodEntidade_PDFunc begins a run of Cod-prefixed names, with CodTv_PDFunc and
        ''' CodPesFav_PDFunc following. None of them is a prefix of another except CodEvento_PDFunc,
        ''' which is a prefix of the CodEventoRes and CodEventoPonto names.
        ''' </summary>
        Public Const CodEntidade_PDFunc As String = "CodEntidade_PDFunc"
        Public Const Cap_PDFunc As String = "Cap_PDFunc"
        Public Const UsrAlt_PDFunc As String = "UsrAlt_PDFunc"
        Public Const DataAlt_PDFunc As String = "DataAlt_PDFunc"
        Public Const Retencao_PDFunc As String = "Retencao_PDFunc"
        Public Const CodTv_PDFunc As String = "CodTv_PDFunc"
        Public Const CodPesFav_PDFunc As String = "CodPesFav_PDFunc"
        Public Const ChequeNominal_PDFunc As String = "ChequeNominal_PDFunc"
        Public Const DiasTrab_PDFunc As String = "DiasTrab_PDFunc"
        Public Const CodEventoRes_PDFunc As String = "CodEventoRes_PDFunc"
        Public Const CodEventoPonto_PDFunc As String = "CodEventoPonto_PDFunc"
        Public Const Anexos_PDFunc As String = "Anexos_PDFunc"
        Public Const Salario_PDFunc As String = "Salario_PDFunc"
        Public Const Natureza_PDFunc As String = "Natureza_PDFunc"
        ''' <summary>
        ''' The NumProc and CodInc constants keep the upper-case INSS/IRRF/FGTS spelling of their
        ''' paired properties. Matching the casing here and in the getters keeps both forms
        ''' returning the same text.
        ''' </summary>
        Public Const NumProcINSS_PDFunc As String = "NumProcINSS_PDFunc"
        Public Const NumProcIRRF_PDFunc As String = "NumProcIRRF_PDFunc"
        Public Const NumProcFGTS_PDFunc As String = "NumProcFGTS_PDFunc"
        Public Const VerbaIrrfPlr_PDFunc As String = "VerbaIrrfPlr_PDFunc"
        Public Const DiasHoras_PDFunc As String = "DiasHoras_PDFunc"
        Public Const CodIncINSS_PDFunc As String = "CodIncINSS_PDFunc"
        Public Const CodIncIRRF_PDFunc As String = "CodIncIRRF_PDFunc"
        Public Const CodIncFGTS_PDFunc As String = "CodIncFGTS_PDFunc"
        Public Const ExtensaoDecisao_PDFunc As String = "ExtensaoDecisao_PDFunc"
        Public Const InicioValidade_PDFunc As String = "InicioValidade_PDFunc"
        Public Const TerminoValidade_PDFunc As String = "TerminoValidade_PDFunc"
        Public Const DiasTrabDescFolha_PDFunc As String = "DiasTrabDescFolha_PDFunc"
        Public Const DiasTrabDescAdiant_PDFunc As String = "DiasTrabDescAdiant_PDFunc"
        Public Const DiasTrabDescRescisao_PDFunc As String = "DiasTrabDescRescisao_PDFunc"
        ''' <summary>
        ''' CapEstorno_PDFunc is a separate column from Cap_PDFunc above, even though Cap_PDFunc is
        ''' its prefix.
        ''' </summary>
        Public Const CapEstorno_PDFunc As String = "CapEstorno_PDFunc"
        Public Const Observacao_PDFunc As String = "Observacao_PDFunc"
        Public Const DataInicio_PDFunc As String = "DataInicio_PDFunc"
        Public Const DataTermino_PDFunc As String = "DataTermino_PDFunc"
        Public Const Acao_PDFunc As String = "Acao_PDFunc"
        Public Const CodEvento_PDFunc As String = "CodEvento_PDFunc"
        Public Const Alocacao_PDFunc As String = "Alocacao_PDFunc"
        ''' <summary>
        ''' AlocacaoDiasTrabDesc_PDFunc has Alocacao_PDFunc above as its prefix and contains the
        ''' DiasTrabDesc stem, so it has to be matched in full.
        ''' </summary>
        Public Const AlocacaoDiasTrabDesc_PDFunc As String = "AlocacaoDiasTrabDesc_PDFunc"
        Public Const TipoHistorico_PDFunc As String = "TipoHistorico_PDFunc"
        ''' <summary>
        ''' IncImp_PDFunc closes the list. A new column needs a constant after this line and a
        ''' property after IncImp_PDFunc in HistoricoProvDescFuncColumnNames, so the two lists keep
        ''' their pairing.
        ''' </summary>
        Public Const IncImp_PDFunc As String = "IncImp_PDFunc"
    End Class
End Class
