' Supplies the database column names of the historic earnings and deductions entity as string
' values, in two forms that agree. The ColumnNames class holds one Const per column, and each
' value is spelled exactly like its identifier. The nested HistoricoProvDescEmpColumnNames class
' wraps part of that list in read-only instance properties that simply return the constants. Code
' that needs a name at compile time, such as an attribute argument or a Select Case label, uses
' the constants, while code holding an instance of the nested class reads the same text through
' its properties. No state is kept and no call order matters, since every member yields a fixed
' string.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _HistoricoProvDescEmp
    Inherits SqlClientEntity

#Region "HistoricoProvDescEmpColumnNames"

    Partial Public Class HistoricoProvDescEmpColumnNames

        ''' <summary>
        ''' Each property takes no arguments and returns the ColumnNames constant of the same
        ''' identifier, so the text seen through an instance is the same as the constant. To add a
        ''' column, declare the Const below first and then a property that returns it; the property
        ''' will not compile until the constant exists.
        ''' </summary>
        Public ReadOnly Property Irrf_PDEmp() As String
            Get
                ' Because Irrf_PDEmp is a Const, its text is embedded into this getter when this
                ' assembly is built. Callers going through the property therefore get this build's
                ' value even if they were compiled against an older one.
                Return ColumnNames.Irrf_PDEmp
            End Get
        End Property

        ''' <summary>
        ''' There is no caching, lookup or computation here, so repeated calls are cheap and always
        ''' return the same string.
        ''' </summary>
        Public ReadOnly Property Inss_PDEmp() As String
            Get
                Return ColumnNames.Inss_PDEmp
            End Get
        End Property

        Public ReadOnly Property Fgts_PDEmp() As String
            Get
                Return ColumnNames.Fgts_PDEmp
            End Get
        End Property

        Public ReadOnly Property DecTerceiro_PDEmp() As String
            Get
                Return ColumnNames.DecTerceiro_PDEmp
            End Get
        End Property

        Public ReadOnly Property Ferias_PDEmp() As String
            Get
                Return ColumnNames.Ferias_PDEmp
            End Get
        End Property

        Public ReadOnly Property PensaoAl_PDEmp() As String
            Get
                Return ColumnNames.PensaoAl_PDEmp
            End Get
        End Property

        Public ReadOnly Property ContSindical_PDEmp() As String
            Get
                Return ColumnNames.ContSindical_PDEmp
            End Get
        End Property

        ''' <summary>
        ''' The properties return plain strings, not column objects, so a caller passes the text
        ''' into whatever query or row access it uses. A literal typed by hand elsewhere would not
        ''' be checked against this list, which is why reading these members matters.
        ''' </summary>
        Public ReadOnly Property BaseAdtoQuinz_PDEmp() As String
            Get
                Return ColumnNames.BaseAdtoQuinz_PDEmp
            End Get
        End Property

        Public ReadOnly Property AtInat_PDEmp() As String
            Get
                Return ColumnNames.AtInat_PDEmp
            End Get
        End Property

        Public ReadOnly Property VerbaIrrf_PDEmp() As String
            Get
                Return ColumnNames.VerbaIrrf_PDEmp
            End Get
        End Property

        Public ReadOnly Property VerbaDec_PDEmp() As String
            Get
                Return ColumnNames.VerbaDec_PDEmp
            End Get
        End Property

        Public ReadOnly Property VerbaInss_PDEmp() As String
            Get
                Return ColumnNames.VerbaInss_PDEmp
            End Get
        End Property

        Public ReadOnly Property Fixo_PDEmp() As String
            Get
                Return ColumnNames.Fixo_PDEmp
            End Get
        End Property

        Public ReadOnly Property ValorLimite_PDEmp() As String
            Get
                Return ColumnNames.ValorLimite_PDEmp
            End Get
        End Property

        Public ReadOnly Property ValorExterno_PDEmp() As String
            Get
                Return ColumnNames.ValorExterno_PDEmp
            End Get
        End Property

        Public ReadOnly Property Instituto_PDEmp() As String
            Get
                Return ColumnNames.Instituto_PDEmp
            End Get
        End Property

        Public ReadOnly Property UsrCad_PDEmp() As String
            Get
                Return ColumnNames.UsrCad_PDEmp
            End Get
        End Property

        ''' <summary>
        ''' The property name and the constant it returns share one identifier, so a rename needs
        ''' both edits. If the getter were pointed at a different existing constant, it would still
        ''' compile and silently return the wrong column name.
        ''' </summary>
        Public ReadOnly Property DataCad_PDEmp() As String
            Get
                Return ColumnNames.DataCad_PDEmp
            End Get
        End Property

        Public ReadOnly Property CodEntidade_PDEmp() As String
            Get
                Return ColumnNames.CodEntidade_PDEmp
            End Get
        End Property

        Public ReadOnly Property Cap_PDEmp() As String
            Get
                Return ColumnNames.Cap_PDEmp
            End Get
        End Property

        Public ReadOnly Property UsrAlt_PDEmp() As String
            Get
                Return ColumnNames.UsrAlt_PDEmp
            End Get
        End Property

        Public ReadOnly Property DataAlt_PDEmp() As String
            Get
                Return ColumnNames.DataAlt_PDEmp
            End Get
        End Property

        Public ReadOnly Property Retencao_PDEmp() As String
            Get
                Return ColumnNames.Retencao_PDEmp
            End Get
        End Property

        Public ReadOnly Property CodTv_PDEmp() As String
            Get
                Return ColumnNames.CodTv_PDEmp
            End Get
        End Property

        Public ReadOnly Property CodPesFav_PDEmp() As String
            Get
                Return ColumnNames.CodPesFav_PDEmp
            End Get
        End Property

        Public ReadOnly Property ChequeNominal_PDEmp() As String
            Get
                Return ColumnNames.ChequeNominal_PDEmp
            End Get
        End Property

        Public ReadOnly Property DiasTrab_PDEmp() As String
            Get
                Return ColumnNames.DiasTrab_PDEmp
            End Get
        End Property

        Public ReadOnly Property CodEventoRes_PDEmp() As String
            Get
                Return ColumnNames.CodEventoRes_PDEmp
            End Get
        End Property

        Public ReadOnly Property CodEventoPonto_PDEmp() As String
            Get
                Return ColumnNames.CodEventoPonto_PDEmp
            End Get
        End Property

        Public ReadOnly Property Anexos_PDEmp() As String
            Get
                Return ColumnNames.Anexos_PDEmp
            End Get
        End Property

        ''' <summary>
        ''' Salario_PDEmp gives only the column's name, never the stored salary value of any row.
        ''' </summary>
        Public ReadOnly Property Salario_PDEmp() As String
            Get
                Return ColumnNames.Salario_PDEmp
            End Get
        End Property

        Public ReadOnly Property Natureza_PDEmp() As String
            Get
                Return ColumnNames.Natureza_PDEmp
            End Get
        End Property

        Public ReadOnly Property NumProcINSS_PDEmp() As String
            Get
                Return ColumnNames.NumProcINSS_PDEmp
            End Get
        End Property

        Public ReadOnly Property NumProcIRRF_PDEmp() As String
            Get
                Return ColumnNames.NumProcIRRF_PDEmp
            End Get
        End Property

        Public ReadOnly Property NumProcFGTS_PDEmp() As String
            Get
                Return ColumnNames.NumProcFGTS_PDEmp
            End Get
        End Property

        Public ReadOnly Property VerbaIrrfPlr_PDEmp() As String
            Get
                Return ColumnNames.VerbaIrrfPlr_PDEmp
            End Get
        End Property

        Public ReadOnly Property DiasHoras_PDEmp() As String
            Get
                Return ColumnNames.DiasHoras_PDEmp
            End Get
        End Property

        Public ReadOnly Property CodIncINSS_PDEmp() As String
            Get
                Return ColumnNames.CodIncINSS_PDEmp
            End Get
        End Property

        Public ReadOnly Property CodIncIRRF_PDEmp() As String
            Get
                Return ColumnNames.CodIncIRRF_PDEmp
            End Get
        End Property

        Public ReadOnly Property CodIncFGTS_PDEmp() As String
            Get
                Return ColumnNames.CodIncFGTS_PDEmp
            End Get
        End Property

        Public ReadOnly Property ExtensaoDecisao_PDEmp() As String
            Get
                Return ColumnNames.ExtensaoDecisao_PDEmp
            End Get
        End Property

        Public ReadOnly Property InicioValidade_PDEmp() As String
            Get
                Return ColumnNames.InicioValidade_PDEmp
            End Get
        End Property

        Public ReadOnly Property TerminoValidade_PDEmp() As String
            Get
                Return ColumnNames.TerminoValidade_PDEmp
            End Get
        End Property

        Public ReadOnly Property DiasTrabDescFolha_PDEmp() As String
            Get
                Return ColumnNames.DiasTrabDescFolha_PDEmp
            End Get
        End Property

        Public ReadOnly Property DiasTrabDescAdiant_PDEmp() As String
            Get
                Return ColumnNames.DiasTrabDescAdiant_PDEmp
            End Get
        End Property

        Public ReadOnly Property DiasTrabDescRescisao_PDEmp() As String
            Get
                Return ColumnNames.DiasTrabDescRescisao_PDEmp
            End Get
        End Property

        Public ReadOnly Property CapEstorno_PDEmp() As String
            Get
                Return ColumnNames.CapEstorno_PDEmp
            End Get
        End Property

        Public ReadOnly Property Observacao_PDEmp() As String
            Get
                Return ColumnNames.Observacao_PDEmp
            End Get
        End Property

        Public ReadOnly Property DataInicio_PDEmp() As String
            Get
                Return ColumnNames.DataInicio_PDEmp
            End Get
        End Property

        Public ReadOnly Property DataTermino_PDEmp() As String
            Get
                Return ColumnNames.DataTermino_PDEmp
            End Get
        End Property

        Public ReadOnly Property Acao_PDEmp() As String
            Get
                Return ColumnNames.Acao_PDEmp
            End Get
        End Property

        Public ReadOnly Property CodEvento_PDEmp() As String
            Get
                Return ColumnNames.CodEvento_PDEmp
            End Get
        End Property

        Public ReadOnly Property Alocacao_PDEmp() As String
            Get
                Return ColumnNames.Alocacao_PDEmp
            End Get
        End Property

        Public ReadOnly Property AlocacaoDiasTrabDesc_PDEmp() As String
            Get
                Return ColumnNames.AlocacaoDiasTrabDesc_PDEmp
            End Get
        End Property

        ''' <summary>
        ''' Each property has only a Get, so no caller can reassign a name at run time. The only way
        ''' to change one is to edit the Const and rebuild.
        ''' </summary>
        Public ReadOnly Property TipoHistorico_PDEmp() As String
            Get
                Return ColumnNames.TipoHistorico_PDEmp
            End Get
        End Property

        ''' <summary>
        ''' This is the last wrapped property. Its order matches the constant order below, which
        ''' makes the two lists easy to compare line by line when a column is added or removed.
        ''' </summary>
        Public ReadOnly Property IncImp_PDEmp() As String
            Get
                Return ColumnNames.IncImp_PDEmp
            End Get
        End Property

    End Class

#End Region

    ''' <summary>
    ''' ComVisible(False) keeps ColumnNames and its members out of the COM type library even when
    ''' the assembly is exposed to COM, so COM clients cannot see these constants.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' The value of each constant is the literal text of its own identifier; for example,
        ''' Num_PDEmp holds the nine-character string Num_PDEmp. Changing a value changes the column
        ''' name sent by every user of the constant, so a value must follow the schema while the
        ''' identifier can stay the same for callers.
        ''' </summary>
        Public Const Num_PDEmp As String = "Num_PDEmp"
        ''' <summary>
        ''' Constants from Num_PDEmp down to Rescisao_PDEmp are read directly as ColumnNames
        ''' members; the property wrapper above starts at Irrf_PDEmp.
        ''' </summary>
        Public Const CodProvDesc_PDEmp As String = "CodProvDesc_PDEmp"
        Public Const CodEmp_PDEmp As String = "CodEmp_PDEmp"
        Public Const Descricao_PDEmp As String = "Descricao_PDEmp"
        Public Const Tipo_PDEmp As String = "Tipo_PDEmp"
        Public Const TipoCalculo_PDEmp As String = "TipoCalculo_PDEmp"
        Public Const QtdeValor_PDEmp As String = "QtdeValor_PDEmp"
        Public Const Porcentual_PDEmp As String = "Porcentual_PDEmp"
        Public Const BaseCalculo_PDEmp As String = "BaseCalculo_PDEmp"
        Public Const HoraExtraDSR_PDEmp As String = "HoraExtraDSR_PDEmp"
        Public Const PorcDSR_PDEmp As String = "PorcDSR_PDEmp"
        Public Const RAIS_PDEmp As String = "RAIS_PDEmp"
        Public Const CategDirf_PDEmp As String = "CategDirf_PDEmp"
        Public Const Rescisao_PDEmp As String = "Rescisao_PDEmp"
        ''' <summary>
        ''' Being Const, each value is copied into any other assembly that references it when that
        ''' assembly is built. After editing a value, every dependent assembly must be rebuilt to
        ''' pick it up, unlike reads through the properties above.
        ''' </summary>
        Public Const Irrf_PDEmp As String = "Irrf_PDEmp"
        Public Const Inss_PDEmp As String = "Inss_PDEmp"
        Public Const Fgts_PDEmp As String = "Fgts_PDEmp"
        Public Const DecTerceiro_PDEmp As String = "DecTerceiro_PDEmp"
        Public Const Ferias_PDEmp As String = "Ferias_PDEmp"
        Public Const PensaoAl_PDEmp As String = "PensaoAl_PDEmp"
        Public Const ContSindical_PDEmp As String = "ContSindical_PDEmp"
        Public Const BaseAdtoQuinz_PDEmp As String = "BaseAdtoQuinz_PDEmp"
        Public Const AtInat_PDEmp As String = "AtInat_PDEmp"
        Public Const VerbaIrrf_PDEmp As String = "VerbaIrrf_PDEmp"
        Public Const VerbaDec_PDEmp As String = "VerbaDec_PDEmp"
        Public Const VerbaInss_PDEmp As String = "VerbaInss_PDEmp"
        Public Const Fixo_PDEmp As String = "Fixo_PDEmp"
        Public Const ValorLimite_PDEmp As String = "ValorLimite_PDEmp"
        Public Const ValorExterno_PDEmp As String = "ValorExterno_PDEmp"
        Public Const Instituto_PDEmp As String = "Instituto_PDEmp"
        ''' <summary>
        ''' The values are compared character for character only where the calling code does so;
        ''' nothing here trims, upper-cases or quotes them. Any escaping a SQL statement needs is
        ''' the caller's job.
        ''' </summary>
        Public Const UsrCad_PDEmp As String = "UsrCad_PDEmp"
        Public Const DataCad_PDEmp As String = "DataCad_PDEmp"
        Public Const CodEntidade_PDEmp As String = "CodEntidade_PDEmp"
        Public Const Cap_PDEmp As String = "Cap_PDEmp"
        Public Const UsrAlt_PDEmp As String = "UsrAlt_PDEmp"
        Public Const DataAlt_PDEmp As String = "DataAlt_PDEmp"
        Public Const Retencao_PDEmp As String = "Retencao_PDEmp"
        Public Const CodTv_PDEmp As String = "CodTv_PDEmp"
        Public Const CodPesFav_PDEmp As String = "CodPesFav_PDEmp"
        Public Const ChequeNominal_PDEmp As String = "ChequeNominal_PDEmp"
        Public Const DiasTrab_PDEmp As String = "DiasTrab_PDEmp"
        Public Const CodEventoRes_PDEmp As String = "CodEventoRes_PDEmp"
        Public Const CodEventoPonto_PDEmp As String = "CodEventoPonto_PDEmp"
        Public Const Anexos_PDEmp As String = "Anexos_PDEmp"
        Public Const Salario_PDEmp As String = "Salario_PDEmp"
        Public Const Natureza_PDEmp As String = "Natureza_PDEmp"
        Public Const NumProcINSS_PDEmp As String = "NumProcINSS_PDEmp"
        Public Const NumProcIRRF_PDEmp As String = "NumProcIRRF_PDEmp"
        Public Const NumProcFGTS_PDEmp As String = "NumProcFGTS_PDEmp"
        Public Const VerbaIrrfPlr_PDEmp As String = "VerbaIrrfPlr_PDEmp"
        Public Const DiasHoras_PDEmp As String = "DiasHoras_PDEmp"
        Public Const CodIncINSS_PDEmp As String = "CodIncINSS_PDEmp"
        Public Const CodIncIRRF_PDEmp As String = "CodIncIRRF_PDEmp"
        Public Const CodIncFGTS_PDEmp As String = "CodIncFGTS_PDEmp"
        Public Const ExtensaoDecisao_PDEmp As String = "ExtensaoDecisao_PDEmp"
        ''' <summary>
        ''' InicioValidade_PDEmp and TerminoValidade_PDEmp are separate, independent names, and
        ''' nothing in this class links one to the other or enforces their order.
        ''' </summary>
        Public Const InicioValidade_PDEmp As String = "InicioValidade_PDEmp"
        Public Const TerminoValidade_PDEmp As String = "TerminoValidade_PDEmp"
        Public Const DiasTrabDescFolha_PDEmp As String = "DiasTrabDescFolha_PDEmp"
        Public Const DiasTrabDescAdiant_PDEmp As String = "DiasTrabDescAdiant_PDEmp"
        Public Const DiasTrabDescRescisao_PDEmp As String = "DiasTrabDescRescisao_PDEmp"
        Public Const CapEstorno_PDEmp As String = "CapEstorno_PDEmp"
        Public Const Observacao_PDEmp As String = "Observacao_PDEmp"
        Public Const DataInicio_PDEmp As String = "DataInicio_PDEmp"
        Public Const DataTermino_PDEmp As String = "DataTermino_PDEmp"
        Public Const Acao_PDEmp As String = "Acao_PDEmp"
        Public Const CodEvento_PDEmp As String = "CodEvento_PDEmp"
        Public Const Alocacao_PDEmp As String = "Alocacao_PDEmp"
        Public Const AlocacaoDiasTrabDesc_PDEmp As String = "AlocacaoDiasTrabDesc_PDEmp"
        Public Const TipoHistorico_PDEmp As String = "TipoHistorico_PDEmp"
        ''' <summary>
        ''' Member order inside this class has no effect on compilation or on the values, so a new
        ''' constant may go anywhere. Keeping it aligned with the property list above helps spot a
        ''' column that has a constant but no property.
        ''' </summary>
        Public Const IncImp_PDEmp As String = "IncImp_PDEmp"

    End Class

End Class
