' Declares the column names and per-column field holders for an abstract data entity built on
' DAL.SqlClientEntity; because the class is MustInherit, it is used only through derived classes.
' ColumnNames supplies one string constant per column. MyFields keeps one UAUADODB.Field reference
' per column under a matching name and exposes them through plain get and set properties. Nothing
' shown here reads or writes the database, so other code has to assign each Field holder before it
' is read, and the constants supply the text that names each column. The nested
' ProvDescColumnNames class is declared here with no members.
Partial Public MustInherit Class _ProvDesc

    Inherits DAL.SqlClientEntity

#Region "Nested type: ProvDescColumnNames"

    Partial Public Class ProvDescColumnNames

    End Class

#End Region

#Region "Nested type: MyFields"

    Partial Private Class MyFields
        ''' <summary>
        ''' MyFields is a Private nested class, so these members are reachable only from code
        ''' inside _ProvDesc and its nested types, and not from classes that inherit _ProvDesc.
        ''' Each field is named after the ColumnNames constant with the same text, so a renamed
        ''' column needs both names changed to keep that match.
        ''' </summary>
        Private _CodProvDesc_PD As UAUADODB.Field
        ''' <summary>
        ''' Fields follow the same order as the ColumnNames constants, from CodProvDesc_PD down to
        ''' IncImp_PD. Comparing the two lists line by line therefore shows at once a name that was
        ''' added to one list and not the other.
        ''' </summary>
        Private _Descricao_PD As UAUADODB.Field
        Private _Tipo_PD As UAUADODB.Field
        Private _TipoCalculo_PD As UAUADODB.Field
        Private _QtdeValor_PD As UAUADODB.Field
        Private _Porcentual_PD As UAUADODB.Field
        Private _BaseCalculo_PD As UAUADODB.Field
        Private _HoraExtraDSR_PD As UAUADODB.Field
        Private _PorcDSR_PD As UAUADODB.Field
        Private _RAIS_PD As UAUADODB.Field
        Private _CategDirf_PD As UAUADODB.Field
        Private _Rescisao_PD As UAUADODB.Field
        Private _Irrf_PD As UAUADODB.Field
        Private _Inss_PD As UAUADODB.Field
        Private _Fgts_PD As UAUADODB.Field
        Private _DecTerceiro_PD As UAUADODB.Field
        Private _Ferias_PD As UAUADODB.Field
        Private _PensaoAl_PD As UAUADODB.Field
        Private _ContSindical_PD As UAUADODB.Field
        Private _BaseAdtoQuinz_PD As UAUADODB.Field
        Private _AtInat_PD As UAUADODB.Field
        Private _VerbaIrrf_PD As UAUADODB.Field
        Private _VerbaDec_PD As UAUADODB.Field
        Private _VerbaInss_PD As UAUADODB.Field
        Private _Fixo_PD As UAUADODB.Field
        Private _ValorLimite_PD As UAUADODB.Field
        Private _ValorExterno_PD As UAUADODB.Field
        Private _Instituto_PD As UAUADODB.Field
        Private _UsrCad_PD As UAUADODB.Field
        Private _DataCad_PD As UAUADODB.Field
        Private _CodEntidade_PD As UAUADODB.Field
        Private _Cap_PD As UAUADODB.Field
        Private _UsrAlt_PD As UAUADODB.Field
        Private _DataAlt_PD As UAUADODB.Field
        Private _Retencao_PD As UAUADODB.Field
        Private _CodTv_PD As UAUADODB.Field
        Private _CodPesFav_PD As UAUADODB.Field
        Private _ChequeNominal_PD As UAUADODB.Field
        Private _DiasTrab_PD As UAUADODB.Field
        Private _CodEventoRes_PD As UAUADODB.Field
        Private _CodEventoPonto_PD As UAUADODB.Field
        Private _Anexos_PD As UAUADODB.Field
        Private _Salario_PD As UAUADODB.Field
        Private _Natureza_PD As UAUADODB.Field
        Private _NumProcINSS_PD As UAUADODB.Field
        Private _NumProcIRRF_PD As UAUADODB.Field
        Private _NumProcFGTS_PD As UAUADODB.Field
        Private _VerbaIrrfPlr_PD As UAUADODB.Field
        Private _DiasHoras_PD As UAUADODB.Field
        Private _CodIncINSS_PD As UAUADODB.Field
        Private _CodIncIRRF_PD As UAUADODB.Field
        Private _CodIncFGTS_PD As UAUADODB.Field
        Private _ExtensaoDecisao_PD As UAUADODB.Field
        Private _InicioValidade_PD As UAUADODB.Field
        Private _TerminoValidade_PD As UAUADODB.Field
        Private _DiasTrabDescFolha_PD As UAUADODB.Field
        Private _DiasTrabDescAdiant_PD As UAUADODB.Field
        Private _DiasTrabDescRescisao_PD As UAUADODB.Field
        Private _CapEstorno_PD As UAUADODB.Field
        Private _Observacao_PD As UAUADODB.Field
        Private _Alocacao_PD As UAUADODB.Field
        Private _AlocacaoDiasTrabDesc_PD As UAUADODB.Field
        ''' <summary>
        ''' No field has an initializer, so each one starts as Nothing and stays that way until some
        ''' code assigns it through its property or directly inside MyFields.
        ''' </summary>
        Private _IncImp_PD As UAUADODB.Field


        ''' <summary>
        ''' Each property here only stores and returns the value handed to its setter, with no
        ''' check and no database access. A getter returns whatever was last assigned, including
        ''' Nothing, and reading or writing the column goes through the object itself.
        ''' </summary>
        Public Property CodProvDesc_PD() As UAUADODB.Field
            Get
                ' The getter never creates or fetches a Field. If code reads CodProvDesc_PD before
                ' anything has set it, any member access on the result, such as reading its value,
                ' raises a NullReferenceException, so callers that cannot be sure of the
                ' assignment order should test for Nothing first.
                Return _CodProvDesc_PD
            End Get
            Set
                ' Value is the implicit parameter of a VB setter written without a parameter list,
                ' and it has the property's own type, UAUADODB.Field.
                _CodProvDesc_PD = Value
            End Set
        End Property
        ''' <summary>
        ''' Each property name is its backing field's name without the leading underscore. VB
        ''' identifiers ignore case, so only the underscore keeps field and property apart. For
        ''' example, a new field named descricao_PD would collide with this Descricao_PD property.
        ''' </summary>
        Public Property Descricao_PD() As UAUADODB.Field
            Get
                Return _Descricao_PD
            End Get
            Set
                _Descricao_PD = Value
            End Set
        End Property
        ''' <summary>
        ''' Tipo_PD and TipoCalculo_PD have separate backing fields, and the shared prefix does not
        ''' link them: assigning one leaves the other exactly as it was.
        ''' </summary>
        Public Property Tipo_PD() As UAUADODB.Field
            Get
                Return _Tipo_PD
            End Get
            Set
                _Tipo_PD = Value
            End Set
        End Property
        Public Property TipoCalculo_PD() As UAUADODB.Field
            Get
                Return _TipoCalculo_PD
            End Get
            Set
                _TipoCalculo_PD = Value
            End Set
        End Property
        Public Property QtdeValor_PD() As UAUADODB.Field
            Get
                Return _QtdeValor_PD
            End Get
            Set
                _QtdeValor_PD = Value
            End Set
        End Property
        Public Property Porcentual_PD() As UAUADODB.Field
            Get
                Return _Porcentual_PD
            End Get
            Set
                _Porcentual_PD = Value
            End Set
        End Property
        Public Property BaseCalculo_PD() As UAUADODB.Field
            Get
                Return _BaseCalculo_PD
            End Get
            Set
                _BaseCalculo_PD = Value
            End Set
        End Property
        Public Property HoraExtraDSR_PD() As UAUADODB.Field
            Get
                Return _HoraExtraDSR_PD
            End Get
            Set
                _HoraExtraDSR_PD = Value
            End Set
        End Property
        Public Property PorcDSR_PD() As UAUADODB.Field
            Get
                Return _PorcDSR_PD
            End Get
            Set
                _PorcDSR_PD = Value
            End Set
        End Property
        ''' <summary>
        ''' Because identifier lookup ignores case, code may write rais_pd or Rais_Pd and still
        ''' reach this property. The column text in ColumnNames.RAIS_PD keeps its exact casing as
        ''' quoted.
        ''' </summary>
        Public Property RAIS_PD() As UAUADODB.Field
            Get
                Return _RAIS_PD
            End Get
            Set
                _RAIS_PD = Value
            End Set
        End Property
        Public Property CategDirf_PD() As UAUADODB.Field
            Get
                Return _CategDirf_PD
            End Get
            Set
                _CategDirf_PD = Value
            End Set
        End Property
        Public Property Rescisao_PD() As UAUADODB.Field
            Get
                Return _Rescisao_PD
            End Get
            Set
                _Rescisao_PD = Value
            End Set
        End Property
        Public Property Irrf_PD() As UAUADODB.Field
            Get
                Return _Irrf_PD
            End Get
            Set
                _Irrf_PD = Value
            End Set
        End Property
        Public Property Inss_PD() As UAUADODB.Field
            Get
                Return _Inss_PD
            End Get
            Set
                _Inss_PD = Value
            End Set
        End Property
        Public Property Fgts_PD() As UAUADODB.Field
            Get
                Return _Fgts_PD
            End Get
            Set
                _Fgts_PD = Value
            End Set
        End Property
        Public Property DecTerceiro_PD() As UAUADODB.Field
            Get
                Return _DecTerceiro_PD
            End Get
            Set
                _DecTerceiro_PD = Value
            End Set
        End Property
        Public Property Ferias_PD() As UAUADODB.Field
            Get
                Return _Ferias_PD
            End Get
            Set
                _Ferias_PD = Value
            End Set
        End Property
        Public Property PensaoAl_PD() As UAUADODB.Field
            Get
                Return _PensaoAl_PD
            End Get
            Set
                _PensaoAl_PD = Value
            End Set
        End Property
        Public Property ContSindical_PD() As UAUADODB.Field
            Get
                Return _ContSindical_PD
            End Get
            Set
                _ContSindical_PD = Value
            End Set
        End Property
        Public Property BaseAdtoQuinz_PD() As UAUADODB.Field
            Get
                Return _BaseAdtoQuinz_PD
            End Get
            Set
                _BaseAdtoQuinz_PD = Value
            End Set
        End Property
        Public Property AtInat_PD() As UAUADODB.Field
            Get
                Return _AtInat_PD
            End Get
            Set
                _AtInat_PD = Value
            End Set
        End Property
        ''' <summary>
        ''' Like every property here, this setter accepts any Field, including one that belongs to a
        ''' different column. Nothing checks that the Field assigned to VerbaIrrf_PD actually came
        ''' from the VerbaIrrf_PD column, so the caller that fills these holders has to pair each
        ''' property with the right column name.
        ''' </summary>
        Public Property VerbaIrrf_PD() As UAUADODB.Field
            Get
                Return _VerbaIrrf_PD
            End Get
            Set
                _VerbaIrrf_PD = Value
            End Set
        End Property
        Public Property VerbaDec_PD() As UAUADODB.Field
            Get
                Return _VerbaDec_PD
            End Get
            Set
                _VerbaDec_PD = Value
            End Set
        End Property
        Public Property VerbaInss_PD() As UAUADODB.Field
            Get
                Return _VerbaInss_PD
            End Get
            Set
                _VerbaInss_PD = Value
            End Set
        End Property
        Public Property Fixo_PD() As UAUADODB.Field
            Get
                Return _Fixo_PD
            End Get
            Set
                _Fixo_PD = Value
            End Set
        End Property
        Public Property ValorLimite_PD() As UAUADODB.Field
            Get
                Return _ValorLimite_PD
            End Get
            Set
                _ValorLimite_PD = Value
            End Set
        End Property
        Public Property ValorExterno_PD() As UAUADODB.Field
            Get
                Return _ValorExterno_PD
            End Get
            Set
                _ValorExterno_PD = Value
            End Set
        End Property
        Public Property Instituto_PD() As UAUADODB.Field
            Get
                Return _Instituto_PD
            End Get
            Set
                _Instituto_PD = Value
            End Set
        End Property
        ''' <summary>
        ''' Every property is typed UAUADODB.Field, whatever the column holds. This class therefore
        ''' gives no compile-time check of the stored value's type, and a wrong type only shows up
        ''' when code reads the value out of the Field object.
        ''' </summary>
        Public Property UsrCad_PD() As UAUADODB.Field
            Get
                Return _UsrCad_PD
            End Get
            Set
                _UsrCad_PD = Value
            End Set
        End Property
        Public Property DataCad_PD() As UAUADODB.Field
            Get
                Return _DataCad_PD
            End Get
            Set
                _DataCad_PD = Value
            End Set
        End Property
        Public Property CodEntidade_PD() As UAUADODB.Field
            Get
                Return _CodEntidade_PD
            End Get
            Set
                _CodEntidade_PD = Value
            End Set
        End Property
        ''' <summary>
        ''' The getters and setters have no side effects, so the order in which the column holders
        ''' are assigned does not matter. Assigning a holder again simply replaces what its getter
        ''' returns from then on.
        ''' </summary>
        Public Property Cap_PD() As UAUADODB.Field
            Get
                Return _Cap_PD
            End Get
            Set
                _Cap_PD = Value
            End Set
        End Property
    End Class

#End Region

#Region "Nested type: ColumnNames"

    ''' <summary>
    ''' ComVisible(False) keeps this nested class out of the COM type library when the assembly
    ''' is exported, so COM clients cannot see these constants. It has no effect on .NET
    ''' callers.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Each constant's value is spelled exactly like its own identifier. The quoted string
        ''' is the column name used against the table, so renaming a database column means
        ''' editing the quoted text. Changing only the identifier breaks callers but leaves the
        ''' column text as it was.
        ''' </summary>
        Public Const CodProvDesc_PD As String = "CodProvDesc_PD"
        ''' <summary>
        ''' Because these are Const, the compiler copies their text into each place that uses them.
        ''' Code in another assembly keeps the old text until it is rebuilt, so after changing a
        ''' column string, rebuild every assembly that refers to the constant.
        ''' </summary>
        Public Const Descricao_PD As String = "Descricao_PD"
        ''' <summary>
        ''' Worked case: ColumnNames.Tipo_PD yields the 7-character text "Tipo_PD", which is not the
        ''' start of "TipoCalculo_PD" because that name continues with "Calculo" where this one has
        ''' "_PD". Any matching done on these names should compare the whole string so that similar
        ''' columns stay distinct.
        ''' </summary>
        Public Const Tipo_PD As String = "Tipo_PD"
        Public Const TipoCalculo_PD As String = "TipoCalculo_PD"
        Public Const QtdeValor_PD As String = "QtdeValor_PD"
        Public Const Porcentual_PD As String = "Porcentual_PD"
        Public Const BaseCalculo_PD As String = "BaseCalculo_PD"
        Public Const HoraExtraDSR_PD As String = "HoraExtraDSR_PD"
        Public Const PorcDSR_PD As String = "PorcDSR_PD"
        Public Const RAIS_PD As String = "RAIS_PD"
        Public Const CategDirf_PD As String = "CategDirf_PD"
        Public Const Rescisao_PD As String = "Rescisao_PD"
        Public Const Irrf_PD As String = "Irrf_PD"
        Public Const Inss_PD As String = "Inss_PD"
        Public Const Fgts_PD As String = "Fgts_PD"
        Public Const DecTerceiro_PD As String = "DecTerceiro_PD"
        Public Const Ferias_PD As String = "Ferias_PD"
        Public Const PensaoAl_PD As String = "PensaoAl_PD"
        Public Const ContSindical_PD As String = "ContSindical_PD"
        Public Const BaseAdtoQuinz_PD As String = "BaseAdtoQuinz_PD"
        Public Const AtInat_PD As String = "AtInat_PD"
        Public Const VerbaIrrf_PD As String = "VerbaIrrf_PD"
        Public Const VerbaDec_PD As String = "VerbaDec_PD"
        Public Const VerbaInss_PD As String = "VerbaInss_PD"
        Public Const Fixo_PD As String = "Fixo_PD"
        Public Const ValorLimite_PD As String = "ValorLimite_PD"
        Public Const ValorExterno_PD As String = "ValorExterno_PD"
        Public Const Instituto_PD As String = "Instituto_PD"
        Public Const UsrCad_PD As String = "UsrCad_PD"
        Public Const DataCad_PD As String = "DataCad_PD"
        Public Const CodEntidade_PD As String = "CodEntidade_PD"
        Public Const Cap_PD As String = "Cap_PD"
        Public Const UsrAlt_PD As String = "UsrAlt_PD"
        Public Const DataAlt_PD As String = "DataAlt_PD"
        Public Const Retencao_PD As String = "Retencao_PD"
        Public Const CodTv_PD As String = "CodTv_PD"
        Public Const CodPesFav_PD As String = "CodPesFav_PD"
        Public Const ChequeNominal_PD As String = "ChequeNominal_PD"
        Public Const DiasTrab_PD As String = "DiasTrab_PD"
        Public Const CodEventoRes_PD As String = "CodEventoRes_PD"
        Public Const CodEventoPonto_PD As String = "CodEventoPonto_PD"
        Public Const Anexos_PD As String = "Anexos_PD"
        Public Const Salario_PD As String = "Salario_PD"
        Public Const Natureza_PD As String = "Natureza_PD"
        ''' <summary>
        ''' NumProcINSS_PD, NumProcIRRF_PD and NumProcFGTS_PD differ only in their middle letters.
        ''' Using the constants means a misspelled name fails to compile, whereas a misspelled
        ''' quoted string typed directly in calling code compiles without complaint.
        ''' </summary>
        Public Const NumProcINSS_PD As String = "NumProcINSS_PD"
        Public Const NumProcIRRF_PD As String = "NumProcIRRF_PD"
        Public Const NumProcFGTS_PD As String = "NumProcFGTS_PD"
        Public Const VerbaIrrfPlr_PD As String = "VerbaIrrfPlr_PD"
        Public Const DiasHoras_PD As String = "DiasHoras_PD"
        Public Const CodIncINSS_PD As String = "CodIncINSS_PD"
        Public Const CodIncIRRF_PD As String = "CodIncIRRF_PD"
        Public Const CodIncFGTS_PD As String = "CodIncFGTS_PD"
        Public Const ExtensaoDecisao_PD As String = "ExtensaoDecisao_PD"
        Public Const InicioValidade_PD As String = "InicioValidade_PD"
        Public Const TerminoValidade_PD As String = "TerminoValidade_PD"
        ''' <summary>
        ''' DiasTrab_PD, DiasTrabDescFolha_PD, DiasTrabDescAdiant_PD, DiasTrabDescRescisao_PD and
        ''' AlocacaoDiasTrabDesc_PD all contain the text DiasTrab. A text search for that fragment
        ''' finds every one of them, so search for the full constant name to find the uses of a
        ''' single column.
        ''' </summary>
        Public Const DiasTrabDescFolha_PD As String = "DiasTrabDescFolha_PD"
        Public Const DiasTrabDescAdiant_PD As String = "DiasTrabDescAdiant_PD"
        Public Const DiasTrabDescRescisao_PD As String = "DiasTrabDescRescisao_PD"
        Public Const CapEstorno_PD As String = "CapEstorno_PD"
        Public Const Observacao_PD As String = "Observacao_PD"
        Public Const Alocacao_PD As String = "Alocacao_PD"
        Public Const AlocacaoDiasTrabDesc_PD As String = "AlocacaoDiasTrabDesc_PD"
        ''' <summary>
        ''' A new column follows the same pattern as this last entry. It needs a constant here whose
        ''' text equals its identifier, such as IncImp_PD = "IncImp_PD", and a field in MyFields
        ''' with the same name plus a leading underscore, such as _IncImp_PD, placed at the same
        ''' position in that list.
        ''' </summary>
        Public Const IncImp_PD As String = "IncImp_PD"
    End Class

#End Region

End Class
