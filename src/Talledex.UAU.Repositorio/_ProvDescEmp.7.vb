' Describes, for the abstract SqlClientEntity _ProvDescEmp, one record's columns through two
' nested classes; being MustInherit, _ProvDescEmp is used only through a derived class. MyFields
' keeps one recordset Field reference per column and exposes pass-through properties so code
' inside _ProvDescEmp can read or replace each reference. ColumnNames gives each column a public
' string constant spelled exactly like the matching slot and property, so the text used to look a
' column up and the member holding its Field can be matched by name. Neither nested class opens,
' reads or writes data by itself; they only hold references and names.
Option Strict On
Option Explicit On

Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ProvDescEmp
    Inherits SqlClientEntity

#Region "Model"

    Partial Private Class MyFields
#Region "Local Fields"

        ''' <summary>
        ''' Each slot holds one column's recordset Field, not a copied value. It is Nothing until
        ''' assigned, and any column never bound keeps returning Nothing. MyFields is Private, so
        ''' only _ProvDescEmp itself can reach these slots; classes derived from it cannot.
        ''' </summary>
        Private _CodProvDesc_PDEmp As Field
        ''' <summary>
        ''' Slots are declared in the same order as the ColumnNames constants, from
        ''' CodProvDesc_PDEmp down to IncImp_PDEmp, so comparing the two lists side by side shows
        ''' quickly whether a column was added to one and not the other.
        ''' </summary>
        Private _CodEmp_PDEmp As Field
        ''' <summary>
        ''' Calling any member on a slot that is still Nothing, for example reading something from
        ''' Descricao_PDEmp before it was bound, throws NullReferenceException, so code that cannot
        ''' be sure a column was bound has to test for Nothing first.
        ''' </summary>
        Private _Descricao_PDEmp As Field
        Private _Tipo_PDEmp As Field
        Private _TipoCalculo_PDEmp As Field
        Private _QtdeValor_PDEmp As Field
        Private _Porcentual_PDEmp As Field
        ''' <summary>
        ''' These are instance fields, so each MyFields object carries its own set of bindings; two
        ''' MyFields instances never share a slot, even when both point at the same column name.
        ''' </summary>
        Private _BaseCalculo_PDEmp As Field
        Private _HoraExtraDSR_PDEmp As Field
        Private _PorcDSR_PDEmp As Field
        Private _RAIS_PDEmp As Field
        Private _CategDirf_PDEmp As Field
        Private _Rescisao_PDEmp As Field
        Private _Irrf_PDEmp As Field
        Private _Inss_PDEmp As Field
        Private _Fgts_PDEmp As Field
        Private _DecTerceiro_PDEmp As Field
        Private _Ferias_PDEmp As Field
        Private _PensaoAl_PDEmp As Field
        Private _ContSindical_PDEmp As Field
        Private _BaseAdtoQuinz_PDEmp As Field
        Private _AtInat_PDEmp As Field
        Private _VerbaIrrf_PDEmp As Field
        Private _VerbaDec_PDEmp As Field
        Private _VerbaInss_PDEmp As Field
        Private _Fixo_PDEmp As Field
        ''' <summary>
        ''' The declared type is Field, so only a Field or Nothing can be stored; with Option Strict
        ''' On, code holding the Field as Object must convert it explicitly with CType or DirectCast
        ''' before assigning.
        ''' </summary>
        Private _ValorLimite_PDEmp As Field
        Private _ValorExterno_PDEmp As Field
        Private _Instituto_PDEmp As Field
        Private _UsrCad_PDEmp As Field
        Private _DataCad_PDEmp As Field
        Private _CodEntidade_PDEmp As Field
        Private _Cap_PDEmp As Field
        Private _UsrAlt_PDEmp As Field
        ''' <summary>
        ''' While a slot refers to a Field, that reference keeps the object reachable for garbage
        ''' collection, so it stays usable through this slot even after the code that supplied it
        ''' has dropped its own reference.
        ''' </summary>
        Private _DataAlt_PDEmp As Field
        Private _Retencao_PDEmp As Field
        Private _CodTv_PDEmp As Field
        Private _CodPesFav_PDEmp As Field
        Private _ChequeNominal_PDEmp As Field
        Private _DiasTrab_PDEmp As Field
        Private _CodEventoRes_PDEmp As Field
        Private _CodEventoPonto_PDEmp As Field
        Private _Salario_PDEmp As Field
        Private _Anexos_PDEmp As Field
        Private _NumProcINSS_PDEmp As Field
        Private _NumProcIRRF_PDEmp As Field
        Private _NumProcFGTS_PDEmp As Field
        Private _VerbaIrrfPlr_PDEmp As Field
        Private _DiasHoras_PDEmp As Field
        Private _CodIncINSS_PDEmp As Field
        Private _CodIncIRRF_PDEmp As Field
        Private _CodIncFGTS_PDEmp As Field
        Private _ExtensaoDecisao_PDEmp As Field
        Private _InicioValidade_PDEmp As Field
        Private _TerminoValidade_PDEmp As Field
        Private _DiasTrabDescFolha_PDEmp As Field
        Private _DiasTrabDescAdiant_PDEmp As Field
        Private _DiasTrabDescRescisao_PDEmp As Field
        Private _CapEstorno_PDEmp As Field
        Private _Observacao_PDEmp As Field
        Private _Natureza_PDEmp As Field
        Private _Alocacao_PDEmp As Field
        Private _AlocacaoDiasTrabDesc_PDEmp As Field
        ''' <summary>
        ''' A new column needs a slot here and a ColumnNames constant with identical text. If it
        ''' must be reached through a property, it also needs an entry in the Field Properties
        ''' region, placed in the same relative position to keep the lists aligned.
        ''' </summary>
        Private _IncImp_PDEmp As Field
#End Region

#Region "Field Properties"

        ''' <summary>
        ''' Every property below has the same plain shape: Get returns the stored Field reference
        ''' and Set replaces it. There is no check, copy or conversion, so assigning Nothing is
        ''' accepted and stored. Each property name matches a ColumnNames constant whose text is the
        ''' same name. Keep the two in step when adding or renaming a column so the constant can be
        ''' used wherever that property's column is named.
        ''' </summary>
        Public Property CodProvDesc_PDEmp() As Field
            Get
                ' The caller gets the same Field instance that was stored. Anything done through
                ' it acts on that shared object, not on a private copy.
                Return _CodProvDesc_PDEmp
            End Get
            Set(value As Field)
                ' No guard against replacing an already bound Field. The last assignment wins and
                ' the previous reference is dropped from this slot.
                _CodProvDesc_PDEmp = value
            End Set
        End Property

        ''' <summary>
        ''' The empty parentheses declare a property with no parameters, so callers may write
        ''' CodEmp_PDEmp or CodEmp_PDEmp() and receive the same Field reference.
        ''' </summary>
        Public Property CodEmp_PDEmp() As Field
            Get
                ' Reading never touches the data source; it hands back whatever the slot holds
                ' right now, which is Nothing if no Field was assigned.
                Return _CodEmp_PDEmp
            End Get
            Set(value As Field)
                _CodEmp_PDEmp = value
            End Set
        End Property

        Public Property Descricao_PDEmp() As Field
            Get
                Return _Descricao_PDEmp
            End Get
            Set(value As Field)
                ' Assigning Nothing here unbinds the column: every later read returns Nothing
                ' until another Field is stored.
                _Descricao_PDEmp = value
            End Set
        End Property

        Public Property Tipo_PDEmp() As Field
            Get
                Return _Tipo_PDEmp
            End Get
            Set(value As Field)
                _Tipo_PDEmp = value
            End Set
        End Property

        ''' <summary>
        ''' Public here does not widen access beyond the containing Private class, so
        ''' TipoCalculo_PDEmp and its siblings remain reachable only from inside _ProvDescEmp.
        ''' </summary>
        Public Property TipoCalculo_PDEmp() As Field
            Get
                Return _TipoCalculo_PDEmp
            End Get
            Set(value As Field)
                _TipoCalculo_PDEmp = value
            End Set
        End Property

        Public Property QtdeValor_PDEmp() As Field
            Get
                Return _QtdeValor_PDEmp
            End Get
            Set(value As Field)
                _QtdeValor_PDEmp = value
            End Set
        End Property

        Public Property Porcentual_PDEmp() As Field
            Get
                Return _Porcentual_PDEmp
            End Get
            Set(value As Field)
                _Porcentual_PDEmp = value
            End Set
        End Property

        Public Property BaseCalculo_PDEmp() As Field
            Get
                ' What a caller sees through the returned Field is whatever that object reports at
                ' the moment of use, not a snapshot taken when the reference was assigned.
                Return _BaseCalculo_PDEmp
            End Get
            Set(value As Field)
                _BaseCalculo_PDEmp = value
            End Set
        End Property

        Public Property HoraExtraDSR_PDEmp() As Field
            Get
                Return _HoraExtraDSR_PDEmp
            End Get
            Set(value As Field)
                _HoraExtraDSR_PDEmp = value
            End Set
        End Property

        Public Property PorcDSR_PDEmp() As Field
            Get
                Return _PorcDSR_PDEmp
            End Get
            Set(value As Field)
                _PorcDSR_PDEmp = value
            End Set
        End Property

        Public Property RAIS_PDEmp() As Field
            Get
                Return _RAIS_PDEmp
            End Get
            Set(value As Field)
                _RAIS_PDEmp = value
            End Set
        End Property

        ''' <summary>
        ''' Get and Set have no side effects, so reading CategDirf_PDEmp twice in a row with no
        ''' assignment in between returns the same reference both times.
        ''' </summary>
        Public Property CategDirf_PDEmp() As Field
            Get
                Return _CategDirf_PDEmp
            End Get
            Set(value As Field)
                _CategDirf_PDEmp = value
            End Set
        End Property

        Public Property Rescisao_PDEmp() As Field
            Get
                Return _Rescisao_PDEmp
            End Get
            Set(value As Field)
                _Rescisao_PDEmp = value
            End Set
        End Property

        Public Property Irrf_PDEmp() As Field
            Get
                ' Nothing in this getter links Irrf_PDEmp to VerbaIrrf_PDEmp or
                ' VerbaIrrfPlr_PDEmp; each slot is read on its own, and any relation between them
                ' has to be kept by the calling code.
                Return _Irrf_PDEmp
            End Get
            Set(value As Field)
                _Irrf_PDEmp = value
            End Set
        End Property

        Public Property Inss_PDEmp() As Field
            Get
                Return _Inss_PDEmp
            End Get
            Set(value As Field)
                _Inss_PDEmp = value
            End Set
        End Property

        Public Property Fgts_PDEmp() As Field
            Get
                Return _Fgts_PDEmp
            End Get
            Set(value As Field)
                _Fgts_PDEmp = value
            End Set
        End Property

        Public Property DecTerceiro_PDEmp() As Field
            Get
                Return _DecTerceiro_PDEmp
            End Get
            Set(value As Field)
                _DecTerceiro_PDEmp = value
            End Set
        End Property

        Public Property Ferias_PDEmp() As Field
            Get
                Return _Ferias_PDEmp
            End Get
            Set(value As Field)
                _Ferias_PDEmp = value
            End Set
        End Property

        Public Property PensaoAl_PDEmp() As Field
            Get
                Return _PensaoAl_PDEmp
            End Get
            Set(value As Field)
                _PensaoAl_PDEmp = value
            End Set
        End Property

        Public Property ContSindical_PDEmp() As Field
            Get
                Return _ContSindical_PDEmp
            End Get
            Set(value As Field)
                _ContSindical_PDEmp = value
            End Set
        End Property

        Public Property BaseAdtoQuinz_PDEmp() As Field
            Get
                Return _BaseAdtoQuinz_PDEmp
            End Get
            Set(value As Field)
                _BaseAdtoQuinz_PDEmp = value
            End Set
        End Property

        Public Property AtInat_PDEmp() As Field
            Get
                Return _AtInat_PDEmp
            End Get
            Set(value As Field)
                _AtInat_PDEmp = value
            End Set
        End Property

        Public Property VerbaIrrf_PDEmp() As Field
            Get
                Return _VerbaIrrf_PDEmp
            End Get
            Set(value As Field)
                ' Replacing VerbaIrrf_PDEmp only changes this slot; other properties keep their
                ' own references even when they came from the same recordset.
                _VerbaIrrf_PDEmp = value
            End Set
        End Property

        Public Property VerbaDec_PDEmp() As Field
            Get
                Return _VerbaDec_PDEmp
            End Get
            Set(value As Field)
                _VerbaDec_PDEmp = value
            End Set
        End Property

        Public Property VerbaInss_PDEmp() As Field
            Get
                Return _VerbaInss_PDEmp
            End Get
            Set(value As Field)
                _VerbaInss_PDEmp = value
            End Set
        End Property

        Public Property Fixo_PDEmp() As Field
            Get
                Return _Fixo_PDEmp
            End Get
            Set(value As Field)
                _Fixo_PDEmp = value
            End Set
        End Property

        Public Property ValorLimite_PDEmp() As Field
            Get
                Return _ValorLimite_PDEmp
            End Get
            Set(value As Field)
                _ValorLimite_PDEmp = value
            End Set
        End Property

        Public Property ValorExterno_PDEmp() As Field
            Get
                Return _ValorExterno_PDEmp
            End Get
            Set(value As Field)
                _ValorExterno_PDEmp = value
            End Set
        End Property

        Public Property Instituto_PDEmp() As Field
            Get
                Return _Instituto_PDEmp
            End Get
            Set(value As Field)
                _Instituto_PDEmp = value
            End Set
        End Property

        Public Property UsrCad_PDEmp() As Field
            Get
                Return _UsrCad_PDEmp
            End Get
            Set(value As Field)
                ' The setter does not stamp anything; UsrCad_PDEmp and DataCad_PDEmp stay
                ' independent slots that change only when each is assigned.
                _UsrCad_PDEmp = value
            End Set
        End Property

        Public Property DataCad_PDEmp() As Field
            Get
                Return _DataCad_PDEmp
            End Get
            Set(value As Field)
                _DataCad_PDEmp = value
            End Set
        End Property

        Public Property CodEntidade_PDEmp() As Field
            Get
                Return _CodEntidade_PDEmp
            End Get
            Set(value As Field)
                _CodEntidade_PDEmp = value
            End Set
        End Property

        Public Property Cap_PDEmp() As Field
            Get
                Return _Cap_PDEmp
            End Get
            Set(value As Field)
                _Cap_PDEmp = value
            End Set
        End Property

        Public Property UsrAlt_PDEmp() As Field
            Get
                Return _UsrAlt_PDEmp
            End Get
            Set(value As Field)
                _UsrAlt_PDEmp = value
            End Set
        End Property

        Public Property DataAlt_PDEmp() As Field
            Get
                Return _DataAlt_PDEmp
            End Get
            Set(value As Field)
                _DataAlt_PDEmp = value
            End Set
        End Property

        Public Property Retencao_PDEmp() As Field
            Get
                Return _Retencao_PDEmp
            End Get
            Set(value As Field)
                _Retencao_PDEmp = value
            End Set
        End Property

        Public Property CodTv_PDEmp() As Field
            Get
                Return _CodTv_PDEmp
            End Get
            Set(value As Field)
                _CodTv_PDEmp = value
            End Set
        End Property

        Public Property CodPesFav_PDEmp() As Field
            Get
                Return _CodPesFav_PDEmp
            End Get
            Set(value As Field)
                _CodPesFav_PDEmp = value
            End Set
        End Property

        Public Property ChequeNominal_PDEmp() As Field
            Get
                Return _ChequeNominal_PDEmp
            End Get
            Set(value As Field)
                _ChequeNominal_PDEmp = value
            End Set
        End Property

        Public Property DiasTrab_PDEmp() As Field
            Get
                Return _DiasTrab_PDEmp
            End Get
            Set(value As Field)
                ' Assigning DiasTrab_PDEmp leaves DiasTrabDescFolha_PDEmp,
                ' DiasTrabDescAdiant_PDEmp and DiasTrabDescRescisao_PDEmp as they were, since each
                ' one has a separate backing slot.
                _DiasTrab_PDEmp = value
            End Set
        End Property

        Public Property CodEventoRes_PDEmp() As Field
            Get
                Return _CodEventoRes_PDEmp
            End Get
            Set(value As Field)
                _CodEventoRes_PDEmp = value
            End Set
        End Property

        Public Property CodEventoPonto_PDEmp() As Field
            Get
                Return _CodEventoPonto_PDEmp
            End Get
            Set(value As Field)
                _CodEventoPonto_PDEmp = value
            End Set
        End Property

        Public Property Salario_PDEmp() As Field
            Get
                Return _Salario_PDEmp
            End Get
            Set(value As Field)
                _Salario_PDEmp = value
            End Set
        End Property

        Public Property Anexos_PDEmp() As Field
            Get
                Return _Anexos_PDEmp
            End Get
            Set(value As Field)
                _Anexos_PDEmp = value
            End Set
        End Property

        Public Property NumProcINSS_PDEmp() As Field
            Get
                ' The three NumProc properties for INSS, IRRF and FGTS follow the same
                ' pass-through shape, and none validates or formats a process number.
                Return _NumProcINSS_PDEmp
            End Get
            Set(value As Field)
                _NumProcINSS_PDEmp = value
            End Set
        End Property

        Public Property NumProcIRRF_PDEmp() As Field
            Get
                Return _NumProcIRRF_PDEmp
            End Get
            Set(value As Field)
                _NumProcIRRF_PDEmp = value
            End Set
        End Property

        Public Property NumProcFGTS_PDEmp() As Field
            Get
                Return _NumProcFGTS_PDEmp
            End Get
            Set(value As Field)
                _NumProcFGTS_PDEmp = value
            End Set
        End Property

        Public Property VerbaIrrfPlr_PDEmp() As Field
            Get
                Return _VerbaIrrfPlr_PDEmp
            End Get
            Set(value As Field)
                _VerbaIrrfPlr_PDEmp = value
            End Set
        End Property

        Public Property DiasHoras_PDEmp() As Field
            Get
                Return _DiasHoras_PDEmp
            End Get
            Set(value As Field)
                _DiasHoras_PDEmp = value
            End Set
        End Property

        Public Property CodIncINSS_PDEmp() As Field
            Get
                Return _CodIncINSS_PDEmp
            End Get
            Set(value As Field)
                _CodIncINSS_PDEmp = value
            End Set
        End Property

        Public Property CodIncIRRF_PDEmp() As Field
            Get
                Return _CodIncIRRF_PDEmp
            End Get
            Set(value As Field)
                _CodIncIRRF_PDEmp = value
            End Set
        End Property

        Public Property CodIncFGTS_PDEmp() As Field
            Get
                Return _CodIncFGTS_PDEmp
            End Get
            Set(value As Field)
                _CodIncFGTS_PDEmp = value
            End Set
        End Property

        Public Property ExtensaoDecisao_PDEmp() As Field
            Get
                Return _ExtensaoDecisao_PDEmp
            End Get
            Set(value As Field)
                _ExtensaoDecisao_PDEmp = value
            End Set
        End Property

        Public Property InicioValidade_PDEmp() As Field
            Get
                Return _InicioValidade_PDEmp
            End Get
            Set(value As Field)
                ' The setter does not compare InicioValidade_PDEmp with TerminoValidade_PDEmp, so
                ' a start Field can be stored whatever the end Field holds, or with no end Field
                ' bound at all.
                _InicioValidade_PDEmp = value
            End Set
        End Property

        Public Property TerminoValidade_PDEmp() As Field
            Get
                Return _TerminoValidade_PDEmp
            End Get
            Set(value As Field)
                _TerminoValidade_PDEmp = value
            End Set
        End Property

        Public Property DiasTrabDescFolha_PDEmp() As Field
            Get
                Return _DiasTrabDescFolha_PDEmp
            End Get
            Set(value As Field)
                _DiasTrabDescFolha_PDEmp = value
            End Set
        End Property

        Public Property DiasTrabDescAdiant_PDEmp() As Field
            Get
                Return _DiasTrabDescAdiant_PDEmp
            End Get
            Set(value As Field)
                _DiasTrabDescAdiant_PDEmp = value
            End Set
        End Property

        Public Property DiasTrabDescRescisao_PDEmp() As Field
            Get
                Return _DiasTrabDescRescisao_PDEmp
            End Get
            Set(value As Field)
                ' When copying this block to add a property, change the name in all three places,
                ' the property, the Get slot and the Set slot, because a leftover name silently
                ' reads or writes the wrong column.
                _DiasTrabDescRescisao_PDEmp = value
            End Set
        End Property

#End Region

    End Class

#End Region

#Region "Internal ColumnNames Class"

    ''' <summary>
    ''' ComVisible(False) keeps this Public nested class out of the type library exported to COM.
    ''' Its constants stay usable from .NET code only, even if the surrounding assembly is exposed
    ''' to COM.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' Public Const values are copied into every assembly that uses them at compile time. If a
        ''' string here changes, callers built against the old value keep the old column name until
        ''' they are rebuilt. For example, ColumnNames.Tipo_PDEmp compiles to the literal
        ''' "Tipo_PDEmp" inside the calling code.
        ''' </summary>
        Public Const CodProvDesc_PDEmp As String = "CodProvDesc_PDEmp"
        ''' <summary>
        ''' Const members are implicitly Shared, so callers write
        ''' _ProvDescEmp.ColumnNames.CodEmp_PDEmp without creating either a ColumnNames or a
        ''' _ProvDescEmp instance.
        ''' </summary>
        Public Const CodEmp_PDEmp As String = "CodEmp_PDEmp"
        Public Const Descricao_PDEmp As String = "Descricao_PDEmp"
        ''' <summary>
        ''' As constant expressions these can appear in attribute arguments and Select Case labels,
        ''' where a Shared ReadOnly field would not compile; a Select Case on them follows whichever
        ''' Option Compare setting is in effect, and this file sets none.
        ''' </summary>
        Public Const Tipo_PDEmp As String = "Tipo_PDEmp"
        Public Const TipoCalculo_PDEmp As String = "TipoCalculo_PDEmp"
        Public Const QtdeValor_PDEmp As String = "QtdeValor_PDEmp"
        Public Const Porcentual_PDEmp As String = "Porcentual_PDEmp"
        Public Const BaseCalculo_PDEmp As String = "BaseCalculo_PDEmp"
        Public Const HoraExtraDSR_PDEmp As String = "HoraExtraDSR_PDEmp"
        Public Const PorcDSR_PDEmp As String = "PorcDSR_PDEmp"
        ''' <summary>
        ''' The constant keeps the exact casing RAIS_PDEmp; whether a lookup with different casing
        ''' still matches depends on the comparison used by the code doing the lookup, not on this
        ''' value.
        ''' </summary>
        Public Const RAIS_PDEmp As String = "RAIS_PDEmp"
        Public Const CategDirf_PDEmp As String = "CategDirf_PDEmp"
        ''' <summary>
        ''' The constants are plain strings grouped under one class. Nothing here ties a name to a
        ''' real table column, so a misspelling compiles and only shows up when the name is used
        ''' against the data.
        ''' </summary>
        Public Const Rescisao_PDEmp As String = "Rescisao_PDEmp"
        Public Const Irrf_PDEmp As String = "Irrf_PDEmp"
        Public Const Inss_PDEmp As String = "Inss_PDEmp"
        ''' <summary>
        ''' Concatenating constants folds at compile time, so "[" &amp; ColumnNames.Fgts_PDEmp &amp;
        ''' "]" becomes the single literal "[Fgts_PDEmp]" and is itself a constant.
        ''' </summary>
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
        ''' <summary>
        ''' The length follows the identifier: ValorLimite_PDEmp is 17 characters, 11 for
        ''' ValorLimite plus 6 for the _PDEmp suffix shared by every constant here.
        ''' </summary>
        Public Const ValorLimite_PDEmp As String = "ValorLimite_PDEmp"
        Public Const ValorExterno_PDEmp As String = "ValorExterno_PDEmp"
        Public Const Instituto_PDEmp As String = "Instituto_PDEmp"
        Public Const UsrCad_PDEmp As String = "UsrCad_PDEmp"
        ''' <summary>
        ''' Each value repeats its identifier character for character. Keep it that way so code that
        ''' builds a column name from the constant identifier and code that uses the string agree.
        ''' </summary>
        Public Const DataCad_PDEmp As String = "DataCad_PDEmp"
        ''' <summary>
        ''' No constructor is declared, so the compiler supplies a public parameterless one; a
        ''' ColumnNames object can be created, but it holds no state because every member is a
        ''' constant.
        ''' </summary>
        Public Const CodEntidade_PDEmp As String = "CodEntidade_PDEmp"
        Public Const Cap_PDEmp As String = "Cap_PDEmp"
        Public Const UsrAlt_PDEmp As String = "UsrAlt_PDEmp"
        Public Const DataAlt_PDEmp As String = "DataAlt_PDEmp"
        Public Const Retencao_PDEmp As String = "Retencao_PDEmp"
        ''' <summary>
        ''' Inside _ProvDescEmp, NameOf(MyFields.CodTv_PDEmp) yields "CodTv_PDEmp", equal to this
        ''' constant, so a check comparing the two can catch a rename applied to only one side.
        ''' </summary>
        Public Const CodTv_PDEmp As String = "CodTv_PDEmp"
        Public Const CodPesFav_PDEmp As String = "CodPesFav_PDEmp"
        Public Const ChequeNominal_PDEmp As String = "ChequeNominal_PDEmp"
        Public Const DiasTrab_PDEmp As String = "DiasTrab_PDEmp"
        Public Const CodEventoRes_PDEmp As String = "CodEventoRes_PDEmp"
        Public Const CodEventoPonto_PDEmp As String = "CodEventoPonto_PDEmp"
        Public Const Salario_PDEmp As String = "Salario_PDEmp"
        Public Const Anexos_PDEmp As String = "Anexos_PDEmp"
        ''' <summary>
        ''' The three NumProc constants differ only in the tax segment, so a copy-paste slip, such
        ''' as leaving "NumProcINSS_PDEmp" as the value of the IRRF constant, still compiles and is
        ''' easy to miss.
        ''' </summary>
        Public Const NumProcINSS_PDEmp As String = "NumProcINSS_PDEmp"
        Public Const NumProcIRRF_PDEmp As String = "NumProcIRRF_PDEmp"
        Public Const NumProcFGTS_PDEmp As String = "NumProcFGTS_PDEmp"
        Public Const VerbaIrrfPlr_PDEmp As String = "VerbaIrrfPlr_PDEmp"
        Public Const DiasHoras_PDEmp As String = "DiasHoras_PDEmp"
        Public Const CodIncINSS_PDEmp As String = "CodIncINSS_PDEmp"
        Public Const CodIncIRRF_PDEmp As String = "CodIncIRRF_PDEmp"
        Public Const CodIncFGTS_PDEmp As String = "CodIncFGTS_PDEmp"
        ''' <summary>
        ''' Because every value is a compile-time literal, renaming a column here changes nothing at
        ''' run time for callers until they are rebuilt against the new text.
        ''' </summary>
        Public Const ExtensaoDecisao_PDEmp As String = "ExtensaoDecisao_PDEmp"
        ''' <summary>
        ''' InicioValidade_PDEmp and TerminoValidade_PDEmp are only names here. Nothing in this
        ''' class reads, compares or orders the values stored under them.
        ''' </summary>
        Public Const InicioValidade_PDEmp As String = "InicioValidade_PDEmp"
        Public Const TerminoValidade_PDEmp As String = "TerminoValidade_PDEmp"
        ''' <summary>
        ''' The three DiasTrabDesc constants share the prefix DiasTrabDesc and differ only in their
        ''' last word, so any prefix match on the text also catches the other two.
        ''' </summary>
        Public Const DiasTrabDescFolha_PDEmp As String = "DiasTrabDescFolha_PDEmp"
        Public Const DiasTrabDescAdiant_PDEmp As String = "DiasTrabDescAdiant_PDEmp"
        Public Const DiasTrabDescRescisao_PDEmp As String = "DiasTrabDescRescisao_PDEmp"
        ''' <summary>
        ''' CapEstorno_PDEmp starts with the same three letters as Cap_PDEmp, so a prefix test for
        ''' "Cap" would match both names.
        ''' </summary>
        Public Const CapEstorno_PDEmp As String = "CapEstorno_PDEmp"
        Public Const Observacao_PDEmp As String = "Observacao_PDEmp"
        Public Const Natureza_PDEmp As String = "Natureza_PDEmp"
        Public Const Alocacao_PDEmp As String = "Alocacao_PDEmp"
        ''' <summary>
        ''' AlocacaoDiasTrabDesc_PDEmp is the longest name here at 26 characters (8 for Alocacao, 12
        ''' for DiasTrabDesc, 6 for the suffix); any store with a length limit on names must allow
        ''' at least that many.
        ''' </summary>
        Public Const AlocacaoDiasTrabDesc_PDEmp As String = "AlocacaoDiasTrabDesc_PDEmp"
        ''' <summary>
        ''' New constants go after this line in the same order as their slots, and the value must be
        ''' the identifier's exact text, with casing and underscores included.
        ''' </summary>
        Public Const IncImp_PDEmp As String = "IncImp_PDEmp"
    End Class

#End Region

End Class
